''' <summary>
''' Edits the process-management settings kept in
''' GlobalConstant.ConfInventoryVij.udtInvProcessManageDet, shown as "Y"/"N" text fields and two
''' list pickers. Load fills the pickers, copies each stored setting into its control and then
''' applies the dependency rules. The Text_Change handlers keep applying those rules while the user
''' edits: worker enables labour charges, labour charges enable the accounting entry, the accounting
''' entry enables the default account, and machine enables capacity tracking. Labour-charge markup
''' is offered only when the caller has set EnableMarkup to True before the form loads. Save writes
''' every control back to the shared structure and closes the form, while Escape and Label4 close it
''' without writing anything.
''' </summary>
Public Class frmConfigProcessManage

    ''' <summary>
    ''' Read in Load and in txtEnableWorker_Text_Change, so it must be set before the form is shown.
    ''' When it is False, the markup flag is forced to "N", which makes Save store False even if the
    ''' stored setting was True.
    ''' </summary>
    Public EnableMarkup As Boolean

    ''' <summary>
    ''' Writes every field back with no validation, including controls that are hidden. Hidden Y/N
    ''' fields were forced to "N" by the dependency rules, so they save as False. A hidden default
    ''' account and the two list indices are still written with whatever they currently hold.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click


        GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableProcessWisePrice = MasterYesNo2TrueFalse(txtProcessWisePrice.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableProcessBOM = MasterYesNo2TrueFalse(txtProcessBOM.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableWorker = MasterYesNo2TrueFalse(txtEnableWorker.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableMachine = MasterYesNo2TrueFalse(txtEnableMachine.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableWorkerLabourCharges = MasterYesNo2TrueFalse(txtEnableLabourCharges.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableAccountingEntryForLabour = MasterYesNo2TrueFalse(txtEnableAccLabour.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.DefaultAccount = C_MS.MasterName2Code(txtDefaultAcc.TextBox1.Text, 2, 0)
        ' Stores the position in the list rather than the text, so the item order added in Load
        ' defines what the number means. For example, "Item Wise/Process Wise" is the third item
        ' and is saved as 2. Reordering those items would change the meaning of values already
        ' stored.
        GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.LabourChargesAppiedOn = txtLabourcharges.ListBox1.SelectedIndex
        GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableLabourChargesMarkup = MasterYesNo2TrueFalse(txtEnableLabourChargesMarkup.TextBox1.Text)
        ' Same index scheme as above: choosing "Markup3" saves 2.
        GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.LabourChargesMarkup = txtLabourChargesMarkup.ListBox1.SelectedIndex
        GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.AllowPendingReffromMultipleProcesses = MasterYesNo2TrueFalse(txtEnableMultiProcess.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableTrackMachineCapacity = MasterYesNo2TrueFalse(txtTrackMachineCapacity.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableDateOfCreation = MasterYesNo2TrueFalse(txtDateOfCreation.TextBox1.Text)

        Me.Close()

    End Sub

    ''' <summary>
    ''' Escape discards edits by closing without saving. Alt+S or F2 runs the same code as the Save
    ''' button.
    ''' </summary>
    Private Sub frmConfigProcessManage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = System.Windows.Forms.Keys.Escape) Then


            Me.Close()
        End If
        If (((e.KeyCode = System.Windows.Forms.Keys.S) And e.Alt) Or (e.KeyCode = System.Windows.Forms.Keys.F2)) Then
            ' The key arguments are passed through as the sender and event arguments, and
            ' cmdSave_Click does not use either of them.
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' The lists are filled before the stored indices are applied at the SelectedIndex lines,
    ''' because those indices refer to entries that must already exist. The default selections set
    ''' here are then replaced by the stored ones.
    ''' </summary>
    Private Sub frmConfigProcessManage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Clearing first keeps the entries from being added twice if Load runs again.
        txtLabourcharges.ListBox1.Items.Clear()
        txtLabourcharges.ListBox1.Items.Add("Worker Wise/Item Wise/Process Wise")
        txtLabourcharges.ListBox1.Items.Add("Worker Wise/Item Group Wise/Process Wise")
        txtLabourcharges.ListBox1.Items.Add("Item Wise/Process Wise")
        txtLabourcharges.ListBox1.Items.Add("Item Group Wise/Process Wise")
        txtLabourcharges.ListBox1.Items.Add("Worker Wise/Process Wise")
        txtLabourcharges.ListBox1.Items.Add("Worker Group Wise/Process Wise")
        txtLabourcharges.ListBox1.Items.Add("Process/Worker/Parameter wise Labour Charges")
        txtLabourcharges.ListBox1.Items.Add("Process/Parameter Wise Labour Charges")
        txtLabourcharges.ListBox1.Text = "Worker Wise/Item Wise/Process Wise"
        txtLabourcharges.TextBox1.Text = "Worker Wise/Item Wise/Process Wise"

        txtLabourChargesMarkup.ListBox1.Items.Clear()
        txtLabourChargesMarkup.ListBox1.Items.Add("Markup1")
        txtLabourChargesMarkup.ListBox1.Items.Add("Markup2")
        txtLabourChargesMarkup.ListBox1.Items.Add("Markup3")
        txtLabourChargesMarkup.ListBox1.Items.Add("Markup4")
        txtLabourChargesMarkup.ListBox1.Items.Add("Markup5")
        txtLabourChargesMarkup.ListBox1.Text = "Markup1"
        txtLabourChargesMarkup.TextBox1.Text = "Markup1"

        ' Each stored boolean is shown as "Y"/"N" text, and the dependency checks below compare
        ' against exactly those strings.
        txtProcessWisePrice.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableProcessWisePrice)
        txtDateOfCreation.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableDateOfCreation)
        txtEnableWorker.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableWorker)

        txtEnableMachine.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableMachine)
        txtEnableLabourCharges.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableWorkerLabourCharges)
        txtEnableAccLabour.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableAccountingEntryForLabour)
        txtDefaultAcc.TextBox1.Text = C_MS.MasterCode2Name(GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.DefaultAccount)
        txtLabourcharges.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.LabourChargesAppiedOn
        ' Copies the selected item's text into the visible text box so the field shows the stored
        ' choice instead of the default entry.
        txtLabourcharges.TextBox1.Text = txtLabourcharges.ListBox1.Text
        txtEnableLabourChargesMarkup.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableLabourChargesMarkup)
        txtEnableMultiProcess.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.AllowPendingReffromMultipleProcesses)
        txtLabourChargesMarkup.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.LabourChargesMarkup
        txtLabourChargesMarkup.TextBox1.Text = txtLabourChargesMarkup.ListBox1.Text
        txtTrackMachineCapacity.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableTrackMachineCapacity)

        ' Repeats the rules of the Text_Change handlers once every field holds its stored value.
        ' This makes visibility correct no matter what order the fields were filled in above.
        ' Unlike txtEnableWorker_Text_Change, the "N" branch here hides the whole labour chain
        ' explicitly.
        If txtEnableWorker.TextBox1.Text = "Y" Then
            Label6.Enabled = True
            txtEnableLabourCharges.Visible = True
            If EnableMarkup = True Then
                Label9.Enabled = True
                txtEnableLabourChargesMarkup.Visible = True
                If txtEnableLabourChargesMarkup.TextBox1.Text = "Y" Then
                    txtLabourChargesMarkup.Visible = True
                Else
                    txtLabourChargesMarkup.Visible = False
                End If
            Else
                Label9.Enabled = False
                txtEnableLabourChargesMarkup.Visible = False
                ' Without markup support the flag is reset, so saving turns the markup setting
                ' off.
                txtEnableLabourChargesMarkup.TextBox1.Text = "N"
                txtLabourChargesMarkup.Visible = False
            End If

            ' Labour-charge details are considered only inside the worker branch, because labour
            ' charges depend on workers being enabled.
            If txtEnableLabourCharges.TextBox1.Text = "Y" Then
                Label7.Enabled = True
                txtEnableAccLabour.Visible = True
                txtLabourcharges.Visible = True
                If txtEnableAccLabour.TextBox1.Text = "Y" Then
                    Label8.Enabled = True
                    txtDefaultAcc.Visible = True
                Else
                    Label8.Enabled = False
                    txtDefaultAcc.Visible = False
                End If
            Else
                Label7.Enabled = False
                txtEnableAccLabour.Visible = False
                txtEnableAccLabour.TextBox1.Text = "N"
                Label8.Enabled = False
                txtDefaultAcc.Visible = False
                txtLabourcharges.Visible = False
            End If
        Else
            ' With workers off, every dependent flag is reset to "N", so saving stores False for
            ' labour charges, the accounting entry and markup.
            Label6.Enabled = False
            txtEnableLabourCharges.Visible = False
            txtEnableLabourCharges.TextBox1.Text = "N"
            Label7.Enabled = False
            txtEnableAccLabour.Visible = False
            txtEnableAccLabour.TextBox1.Text = "N"
            Label8.Enabled = False
            txtDefaultAcc.Visible = False
            txtLabourcharges.Visible = False
            Label9.Enabled = False
            txtEnableLabourChargesMarkup.Visible = False
            txtEnableLabourChargesMarkup.TextBox1.Text = "N"
            txtLabourChargesMarkup.Visible = False
        End If


        ' Capacity tracking is tied to machines in the same way: when machines are off, it is
        ' hidden and reset to "N".
        If txtEnableMachine.TextBox1.Text = "Y" Then
            Label11.Enabled = True
            txtTrackMachineCapacity.Visible = True
        Else
            Label11.Enabled = False
            txtTrackMachineCapacity.Visible = False
            txtTrackMachineCapacity.TextBox1.Text = "N"
        End If

    End Sub

    ''' <summary>
    ''' Closes without saving, just like Escape.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' When workers are turned off, this handler hides only the labour-charge flag and the markup
    ''' controls. The accounting entry, default account and labour-charge basis are hidden through
    ''' setting txtEnableLabourCharges to "N", if that assignment raises its Text_Change event. When
    ''' workers are turned back on, labour charges come back as "N", so their dependents stay
    ''' hidden.
    ''' </summary>
    Private Sub txtEnableWorker_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableWorker.Text_Change
        If txtEnableWorker.TextBox1.Text = "Y" Then

            Label6.Enabled = True
            txtEnableLabourCharges.Visible = True
            If EnableMarkup = True Then
                Label9.Enabled = True
                txtEnableLabourChargesMarkup.Visible = True
                If txtEnableLabourChargesMarkup.TextBox1.Text = "Y" Then
                    txtLabourChargesMarkup.Visible = True
                Else
                    txtLabourChargesMarkup.Visible = False
                End If
            Else
                Label9.Enabled = False
                txtEnableLabourChargesMarkup.Visible = False
                txtEnableLabourChargesMarkup.TextBox1.Text = "N"
                txtLabourChargesMarkup.Visible = False
            End If
        Else

            Label6.Enabled = False
            txtEnableLabourCharges.Visible = False
            txtEnableLabourCharges.TextBox1.Text = "N"
            Label9.Enabled = False
            txtEnableLabourChargesMarkup.Visible = False
            txtEnableLabourChargesMarkup.TextBox1.Text = "N"
            txtLabourChargesMarkup.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Hiding the default account does not clear it, so its name is still converted and saved by
    ''' cmdSave_Click.
    ''' </summary>
    Private Sub txtEnableAccLabour_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableAccLabour.Text_Change
        If txtEnableAccLabour.TextBox1.Text = "Y" Then
            Label8.Enabled = True
            txtDefaultAcc.Visible = True
        Else
            Label8.Enabled = False
            txtDefaultAcc.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Showing labour charges also re-checks the accounting entry, because that flag may already be
    ''' "Y" from the stored settings.
    ''' </summary>
    Private Sub txtEnableLabourCharges_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableLabourCharges.Text_Change
        If txtEnableLabourCharges.TextBox1.Text = "Y" Then
            Label7.Enabled = True
            txtEnableAccLabour.Visible = True
            txtLabourcharges.Visible = True

            If txtEnableAccLabour.TextBox1.Text = "Y" Then
                Label8.Enabled = True
                txtDefaultAcc.Visible = True
            Else
                Label8.Enabled = False
                txtDefaultAcc.Visible = False
            End If
        Else
            Label7.Enabled = False
            txtEnableAccLabour.Visible = False
            ' Resetting the accounting entry to "N" keeps a hidden "Y" from being saved. The lines
            ' that follow hide the default account directly rather than relying on the accounting
            ' entry's handler.
            txtEnableAccLabour.TextBox1.Text = "N"
            Label8.Enabled = False
            txtDefaultAcc.Visible = False
            txtLabourcharges.Visible = False
        End If
    End Sub

    Private Sub txtEnableLabourChargesMarkup_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableLabourChargesMarkup.Text_Change
        ' Only the markup choice depends on this flag, and its selected index is kept while the
        ' control is hidden.
        If txtEnableLabourChargesMarkup.TextBox1.Text = "Y" Then
            txtLabourChargesMarkup.Visible = True
        Else
            txtLabourChargesMarkup.Visible = False
        End If
    End Sub

    Private Sub txtLabourChargesMarkup_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLabourChargesMarkup.Text_GotFocus
        ' Raises the control to the top of the z-order on focus so it is drawn above any
        ' overlapping sibling controls.
        txtLabourChargesMarkup.BringToFront()
    End Sub

    Private Sub txtLabourcharges_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLabourcharges.Text_GotFocus
        txtLabourcharges.BringToFront()
    End Sub

    Private Sub txtEnableMachine_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableMachine.Load

    End Sub

    Private Sub txtEnableMachine_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableMachine.Text_Change
        ' Mirrors the machine rule in Load, so turning machines off resets capacity tracking to
        ' "N" and it saves as False.
        If txtEnableMachine.TextBox1.Text = "Y" Then
            Label11.Enabled = True
            txtTrackMachineCapacity.Visible = True
        Else
            Label11.Enabled = False
            txtTrackMachineCapacity.Visible = False
            txtTrackMachineCapacity.TextBox1.Text = "N"
        End If
    End Sub

End Class
