' Lets the user edit the settings of one process step of a work-order item, passing every value in
' and out through shared `GlobalConstant` fields. Load copies those fields into the controls, and
' the save handler copies the controls back before closing. The caller reads the results from the
' same fields. `settingFields` shows or hides the stock MC, worker, machine and labour-charge
' inputs and limits the item-type choices, based on the process type and working area. It runs at
' load and again whenever those texts or the process name change. Key handlers on the MC, bin,
' worker and machine boxes open master forms to add or modify entries and read the chosen name
' back from `Master_F3` or `Master_AltM`.
Partial Public Class frmWorkOrderItemsDetails
    Public ProcessName, ItemName As String
    ''' <summary>
    ''' Read only in Load, so it must be set before the form is shown. When True, the Save button
    ''' becomes Quit and nothing is written back.
    ''' </summary>
    Public CantChange As Boolean
    ''' <summary>
    ''' Set True by edits to the process name and reset at the end of Load, so text assigned while
    ''' filling the controls does not leave it True.
    ''' </summary>
    Private P_Changed As Boolean = False

    Public Sub New()
        InitializeComponent()
        ' The process-name box's key event is wired here in code rather than through a Handles
        ' clause like the other boxes.
        AddHandler txtProcessName.Text_KeyDown, AddressOf txtProcessName_Text_KeyDown
    End Sub

    ''' <summary>
    ''' Closes without touching the shared fields, so they keep whatever values they held when the
    ''' form opened.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saving means writing the control texts into the shared `GlobalConstant` fields and closing;
    ''' nothing is stored anywhere else here.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' In read-only mode the button reads "Quit", so it closes before any shared field is
        ' overwritten.
        If cmdSave.Text = "Quit" Then Me.Close() : Exit Sub
        ' These fields are blanked first. `ProcessBom_WorkArea` is cleared but not reassigned
        ' below, so it is empty after a save; the working area goes to `Process_WorkArea` instead.
        GlobalConstant.ProcessBom_MC = ""
        GlobalConstant.ProcessBom_BIN = ""
        GlobalConstant.ProcessBom_WorkArea = ""
        GlobalConstant.ProcessBom_Worker = ""
        GlobalConstant.ProcessBom_Machine = ""
        GlobalConstant.Process_LabourCharges = ""
        GlobalConstant.ProcessBom_ItemType = ""
        GlobalConstant.ProcessBom_BaseItem = ""
        GlobalConstant.ProcessBom_WastageType = ""
        GlobalConstant.ProcessBom_PrintWO = ""
        GlobalConstant.ProcessBom_Remark = ""
        GlobalConstant.ProcessBom_Remark1 = ""

        ' From here every control text is copied verbatim, including blanks, so an emptied box
        ' clears the matching shared field.
        GlobalConstant.Process_Name = txtProcessName.TextBox1.Text
        GlobalConstant.Process_WorkArea = txtWorkingArea.TextBox1.Text
        GlobalConstant.Process_Type = txtProcessType.TextBox1.Text
        GlobalConstant.ProcessBom_DefaultMC = txtGridStkMC.TextBox1.Text
        GlobalConstant.ProcessBom_MC = txtGridMC.TextBox1.Text
        GlobalConstant.ProcessBom_BIN = txtGridBin.TextBox1.Text
        GlobalConstant.ProcessBom_Worker = txtGridWorker.TextBox1.Text
        GlobalConstant.ProcessBom_Machine = txtGridMachine.TextBox1.Text
        GlobalConstant.Process_LabourCharges = txtLabourCharges.TextBox1.Text
        GlobalConstant.ProcessBom_ItemType = txtItemType.TextBox1.Text
        GlobalConstant.ProcessBom_BaseItem = txtBaseItem.TextBox1.Text
        GlobalConstant.ProcessBom_WastageType = txtWastageType.TextBox1.Text
        GlobalConstant.ProcessBom_PrintWO = txtPrintRecord.TextBox1.Text
        ' The two free-text boxes map to `Remark` and `Remark1` in that order.
        GlobalConstant.ProcessBom_Remark = KpTextBox1.TextBox1.Text
        GlobalConstant.ProcessBom_Remark1 = KpTextBox2.TextBox1.Text
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape asks before quitting; Alt+S or F2 saves. Both are ignored while the Save button is
    ''' disabled.
    ''' </summary>
    Private Sub frmWorkOrderItemsDetails_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            If cmdSave.Enabled = False Then Exit Sub
            ' The master-form result fields are cleared so that a leftover name cannot be picked
            ' up by a later add or modify lookup.
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            ' Reset to 0 before the dialog, so only a value of 1 read back afterwards counts as
            ' the user confirming the quit.
            CompInfo.YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            ' Disposing the default instance makes the next reference to `frmMsgYesNo` create a
            ' fresh form, so labels set here do not linger.
            frmMsgYesNo.Dispose()
            If CompInfo.YesNoClick = 1 Then Me.Close()
        ElseIf (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2) Then
            If cmdSave.Enabled = False Then Exit Sub
            ' Reuses the button handler, so in read-only mode F2 also just closes because the
            ' button text is "Quit".
            cmdSave_Click(sender, e)
        Else

        End If
    End Sub

    Private Sub frmWorkOrderItemsDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The process-type and working-area lists are fixed and default to their first entry. The
        ' stored texts assigned later in Load replace what the boxes show.
        txtProcessType.ListBox1.Items.Clear()
        txtProcessType.ListBox1.Items.Add("Output Goods")
        txtProcessType.ListBox1.Items.Add("Input Goods")
        txtProcessType.ListBox1.Items.Add("Issued")
        txtProcessType.ListBox1.Items.Add("Received")
        txtProcessType.ListBox1.SelectedIndex = 0
        txtWorkingArea.ListBox1.Items.Clear()
        txtWorkingArea.ListBox1.Items.Add("In-house")
        txtWorkingArea.ListBox1.Items.Add("OS.Job Work")
        txtWorkingArea.ListBox1.Items.Add("Open Area")
        txtWorkingArea.ListBox1.SelectedIndex = 0
        ' This list is filled without a selection; `settingFields` clears and rebuilds it anyway
        ' once the type is known.
        txtItemType.ListBox1.Items.Clear()
        txtItemType.ListBox1.Items.Add("Raw Material")
        txtItemType.ListBox1.Items.Add("Semi FG (Previous Process)")
        txtItemType.ListBox1.Items.Add("Stock")
        txtItemType.ListBox1.Items.Add("Next Process")
        txtWastageType.ListBox1.Items.Clear()
        txtWastageType.ListBox1.Items.Add("Percentage")
        txtWastageType.ListBox1.Items.Add("Lumsum")
        txtWastageType.ListBox1.Items.Add("Per Main Qty.")
        txtWastageType.ListBox1.Items.Add("Per Alt. Qty.")
        txtWastageType.ListBox1.Items.Add("Per Sub Qty.")
        ' "Percentage" is the fallback shown when no wastage type was stored.
        txtWastageType.ListBox1.Text = "Percentage"
        txtWastageType.TextBox1.Text = "Percentage"

        ' The wastage choice is shown only when the standard-wastage feature is switched on in the
        ' inventory configuration.
        If GlobalConstant.ConfInventoryVij.udtInvManufFeatureDet.EnableStandardWastage Then
            txtWastageType.Visible = True
            Label11.Enabled = True
        Else
            txtWastageType.Visible = False
            Label11.Enabled = False
        End If

        ' Only a non-blank stored value replaces the default. For example, a stored value of "  "
        ' trims to length 0 and leaves "Percentage" in place.
        If Len(Trim(GlobalConstant.ProcessBom_WastageType)) > 0 Then
            txtWastageType.ListBox1.Text = GlobalConstant.ProcessBom_WastageType
            txtWastageType.TextBox1.Text = GlobalConstant.ProcessBom_WastageType
        End If


        ' The bin box is bound to the code `MasterName2Code` returns for the stored MC name. This
        ' is done before any text is set, so the bin list matches the loaded MC.
        txtGridBin.ListBinMC_CodeAllocate = GlobalConstant.C_MS.MasterName2Code(GlobalConstant.ProcessBom_MC, 11, 0)
        ' Every input is filled from the shared fields that the save handler writes, so reopening
        ' the form shows the last saved values.
        txtGridMC.TextBox1.Text = GlobalConstant.ProcessBom_MC
        txtGridBin.TextBox1.Text = GlobalConstant.ProcessBom_BIN
        txtGridWorker.TextBox1.Text = GlobalConstant.ProcessBom_Worker
        txtGridMachine.TextBox1.Text = GlobalConstant.ProcessBom_Machine
        txtGridStkMC.TextBox1.Text = GlobalConstant.ProcessBom_DefaultMC
        txtLabourCharges.TextBox1.Text = GlobalConstant.Process_LabourCharges
        txtProcessName.TextBox1.Text = GlobalConstant.Process_Name
        txtWorkingArea.TextBox1.Text = GlobalConstant.Process_WorkArea
        txtProcessType.TextBox1.Text = GlobalConstant.Process_Type
        txtItemType.TextBox1.Text = GlobalConstant.ProcessBom_ItemType
        txtBaseItem.TextBox1.Text = GlobalConstant.ProcessBom_BaseItem
        txtPrintRecord.TextBox1.Text = GlobalConstant.ProcessBom_PrintWO
        KpTextBox1.TextBox1.Text = GlobalConstant.ProcessBom_Remark
        KpTextBox2.TextBox1.Text = GlobalConstant.ProcessBom_Remark1

        ' Bins are both disabled and hidden when bin tracking is off in the configuration.
        If GlobalConstant.ConfInventoryVij.EnableBin Then
            lblBin.Enabled = True
            txtGridBin.Enabled = True
            txtGridBin.Visible = True
        Else
            lblBin.Enabled = False
            txtGridBin.Enabled = False
            txtGridBin.Visible = False
        End If

        ' Worker and machine boxes are only enabled or disabled here. `settingFields` later
        ' changes only their visibility and label state, so a box disabled by configuration stays
        ' disabled even when shown.
        If GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableWorker Then
            lblWorker.Enabled = True
            txtGridWorker.Enabled = True
        Else
            lblWorker.Enabled = False
            txtGridWorker.Enabled = False
        End If
        If GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableMachine Then
            lblMachine.Enabled = True
            txtGridMachine.Enabled = True
        Else
            lblMachine.Enabled = False
            txtGridMachine.Enabled = False
        End If

        ' Read-only mode shows the notice and relabels Save as Quit, which both the button and the
        ' F2 path check.
        If CantChange Then
            lblCantModify.Visible = True
            cmdSave.Text = "Quit"
        End If
        ' Runs after all texts are loaded so the visible fields and item-type list match the
        ' stored type and area.
        settingFields()
        ' Cleared last, because the loading above may already have marked the name as changed.
        P_Changed = False
    End Sub

    ''' <summary>
    ''' The MC box offers add (F3 or Alt+C) and modify (Alt+M or Ctrl+M), each gated by the user's
    ''' rights. Enter also syncs the bin box.
    ''' </summary>
    Private Sub txtGridMC_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGridMC.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Add = False Then Exit Sub
            frmMC.Master_F3New = True
            ' Cleared before the dialog so that a non-empty value afterwards can only come from
            ' the master form saving a new entry.
            GlobalConstant.Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "MC Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            ' An empty result means the add form was closed without saving, so the box is left
            ' unchanged.
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ' The list is replaced with just the new name and that entry is selected, so the box
            ' shows it immediately.
            txtGridMC.ListBox1.Items.Clear()
            txtGridMC.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtGridMC.ListBox1.SelectedIndex = 0
            txtGridMC.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            CompInfo.EnterKey_GridList = True

        ElseIf e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then Exit Sub
            frmMC.KpBackScreen1.lblTitle.Text = "Modify MC Master"
            ' The modify form is opened on the code of the name currently in the box, looked up
            ' with the same kind argument as at load.
            frmMC.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtGridMC.TextBox1.Text, 11, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtGridMC.ListBox1.Items.Clear()
            txtGridMC.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtGridMC.ListBox1.SelectedIndex = 0
            txtGridMC.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""

        End If
        ' Checked separately from the branches above, so Enter always copies the list selection
        ' into the text.
        If e.KeyCode = Keys.Return Then
            txtGridMC.TextBox1.Text = txtGridMC.ListBox1.Text
            ' If the chosen name also resolves to a positive code under kind 130, the bin box is
            ' rebound to that MC. For example, choosing X with a lookup result of 5 sets the bin
            ' text to X and lists the bins for X's code.
            If GlobalConstant.C_MS.MasterName2Code(txtGridMC.TextBox1.Text, 130, 0) > 0 Then
                txtGridBin.ListBinMC_CodeAllocate = GlobalConstant.C_MS.MasterName2Code(txtGridMC.TextBox1.Text, 11, 0)
                txtGridBin.TextBox1.Text = txtGridMC.TextBox1.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same add and modify pattern as the MC box, using the bin master form; there is no Enter
    ''' handling here.
    ''' </summary>
    Private Sub txtGridBin_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGridBin.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Bin_Add = False Then Exit Sub
            FrmBin.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            FrmBin.KpBackScreen1.lblTitle.Text = "BIN Master - Add"
            FrmBin.ShowDialog(Me)
            FrmBin.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtGridBin.ListBox1.Items.Clear()
            txtGridBin.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtGridBin.ListBox1.SelectedIndex = 0
            txtGridBin.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            CompInfo.EnterKey_GridList = True

        ElseIf e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Bin_Modify = False Then Exit Sub
            FrmBin.KpBackScreen1.lblTitle.Text = "Modify MC Master"
            ' The code for the modify form is looked up under kind 130 and converted with `CInt`.
            FrmBin.ModMasterCode = CInt(GlobalConstant.C_MS.MasterName2Code(txtGridBin.TextBox1.Text, 130, 0))
            FrmBin.ShowDialog(Me)
            FrmBin.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtGridBin.ListBox1.Items.Clear()
            txtGridBin.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtGridBin.ListBox1.SelectedIndex = 0
            txtGridBin.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""

        End If
    End Sub

    ''' <summary>
    ''' Same add and modify pattern for workers; the modify lookup uses kind 210.
    ''' </summary>
    Private Sub txtGridWorker_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGridWorker.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Worker_Add = False Then Exit Sub
            frmWorker.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmWorker.KpBackScreen1.lblTitle.Text = "Worker Master - Add"
            frmWorker.ShowDialog(Me)
            frmWorker.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtGridWorker.ListBox1.Items.Clear()
            txtGridWorker.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtGridWorker.ListBox1.SelectedIndex = 0
            txtGridWorker.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            CompInfo.EnterKey_GridList = True

        ElseIf e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Worker_Modify = False Then Exit Sub
            frmWorker.KpBackScreen1.lblTitle.Text = "Modify Worker Master"
            frmWorker.ModMasterCode = CInt(GlobalConstant.C_MS.MasterName2Code(txtGridWorker.TextBox1.Text, 210, 0))
            frmWorker.ShowDialog(Me)
            frmWorker.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtGridWorker.ListBox1.Items.Clear()
            txtGridWorker.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtGridWorker.ListBox1.SelectedIndex = 0
            txtGridWorker.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""

        End If
    End Sub

    ''' <summary>
    ''' Same add and modify pattern for machines; the modify lookup uses kind 211.
    ''' </summary>
    Private Sub txtGridMachine_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGridMachine.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Machine_Add = False Then Exit Sub
            frmMachine.Master_F3New = True
            GlobalConstant.Master_F3 = ""

            frmMachine.KpBackScreen1.lblTitle.Text = "Machine Master - Add"
            frmMachine.ShowDialog(Me)
            frmMachine.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtGridMachine.ListBox1.Items.Clear()
            txtGridMachine.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtGridMachine.ListBox1.SelectedIndex = 0
            txtGridMachine.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""

            CompInfo.EnterKey_GridList = True
        ElseIf e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Machine_Modify = False Then Exit Sub
            frmMachine.KpBackScreen1.lblTitle.Text = "Modify Machine Master"
            frmMachine.ModMasterCode = CInt(GlobalConstant.C_MS.MasterName2Code(txtGridMachine.TextBox1.Text, 211, 0))
            frmMachine.ShowDialog(Me)
            frmMachine.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtGridMachine.ListBox1.Items.Clear()
            txtGridMachine.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtGridMachine.ListBox1.SelectedIndex = 0
            txtGridMachine.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' A change of process type can switch the visible fields and the item-type group.
    ''' </summary>
    Private Sub txtProcessType_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProcessType.Text_Change
        settingFields()
    End Sub

    Private Sub txtWorkingArea_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWorkingArea.Load

    End Sub

    ''' <summary>
    ''' A change of working area re-evaluates which inputs apply.
    ''' </summary>
    Private Sub txtWorkingArea_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWorkingArea.Text_Change
        settingFields()
    End Sub

    Private Sub txtProcessName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProcessName.GotFocus

    End Sub

    ''' <summary>
    ''' Only process-name edits set the changed flag. The type and area handlers refresh the layout
    ''' without setting it.
    ''' </summary>
    Private Sub txtProcessName_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProcessName.Text_Change
        P_Changed = True
        settingFields()
    End Sub
    ''' <summary>
    ''' Picks the layout from the type and area texts. A pair that matches no branch, such as
    ''' "Issued" with "In-house", leaves visibility as it was. The process MC is visible in every
    ''' branch. Worker, machine and labour charges appear only for "Output Goods" with "In-house" or
    ''' "Open Area".
    ''' </summary>
    Private Sub settingFields()
        If txtProcessType.TextBox1.Text = "Input Goods" And txtWorkingArea.TextBox1.Text = "In-house" Then
            lblStkMC.Enabled = True : txtGridStkMC.Visible = True
            lblProcessMC.Enabled = True : txtGridMC.Visible = True
            lblWorker.Enabled = False : txtGridWorker.Visible = False
            lblMachine.Enabled = False : txtGridMachine.Visible = False
            lblLabourCharges.Enabled = False : txtLabourCharges.Visible = False
        ElseIf txtProcessType.TextBox1.Text = "Output Goods" And txtWorkingArea.TextBox1.Text = "In-house" Then
            lblStkMC.Enabled = False : txtGridStkMC.Visible = False
            lblProcessMC.Enabled = True : txtGridMC.Visible = True
            lblWorker.Enabled = True : txtGridWorker.Visible = True
            lblMachine.Enabled = True : txtGridMachine.Visible = True
            lblLabourCharges.Enabled = True : txtLabourCharges.Visible = True
        ElseIf txtProcessType.TextBox1.Text = "Input Goods" And txtWorkingArea.TextBox1.Text = "OS.Job Work" Then
            lblStkMC.Enabled = False : txtGridStkMC.Visible = False
            lblProcessMC.Enabled = True : txtGridMC.Visible = True
            lblWorker.Enabled = False : txtGridWorker.Visible = False
            lblMachine.Enabled = False : txtGridMachine.Visible = False
            lblLabourCharges.Enabled = False : txtLabourCharges.Visible = False

        ElseIf txtProcessType.TextBox1.Text = "Output Goods" And txtWorkingArea.TextBox1.Text = "OS.Job Work" Then
            lblStkMC.Enabled = False : txtGridStkMC.Visible = False
            lblProcessMC.Enabled = True : txtGridMC.Visible = True
            lblWorker.Enabled = False : txtGridWorker.Visible = False
            lblMachine.Enabled = False : txtGridMachine.Visible = False
            lblLabourCharges.Enabled = False : txtLabourCharges.Visible = False

        ElseIf txtProcessType.TextBox1.Text = "Issued" And txtWorkingArea.TextBox1.Text = "OS.Job Work" Then
            lblStkMC.Enabled = False : txtGridStkMC.Visible = False
            lblProcessMC.Enabled = True : txtGridMC.Visible = True
            lblWorker.Enabled = False : txtGridWorker.Visible = False
            lblMachine.Enabled = False : txtGridMachine.Visible = False
            lblLabourCharges.Enabled = False : txtLabourCharges.Visible = False

        ElseIf txtProcessType.TextBox1.Text = "Received" And txtWorkingArea.TextBox1.Text = "OS.Job Work" Then
            lblStkMC.Enabled = False : txtGridStkMC.Visible = False
            lblProcessMC.Enabled = True : txtGridMC.Visible = True
            lblWorker.Enabled = False : txtGridWorker.Visible = False
            lblMachine.Enabled = False : txtGridMachine.Visible = False
            lblLabourCharges.Enabled = False : txtLabourCharges.Visible = False

        ElseIf txtProcessType.TextBox1.Text = "Input Goods" And txtWorkingArea.TextBox1.Text = "Open Area" Then
            lblStkMC.Enabled = True : txtGridStkMC.Visible = True
            lblProcessMC.Enabled = True : txtGridMC.Visible = True
            lblWorker.Enabled = False : txtGridWorker.Visible = False
            lblMachine.Enabled = False : txtGridMachine.Visible = False
            lblLabourCharges.Enabled = False : txtLabourCharges.Visible = False

        ElseIf txtProcessType.TextBox1.Text = "Output Goods" And txtWorkingArea.TextBox1.Text = "Open Area" Then
            lblStkMC.Enabled = True : txtGridStkMC.Visible = True
            lblProcessMC.Enabled = True : txtGridMC.Visible = True
            lblWorker.Enabled = True : txtGridWorker.Visible = True
            lblMachine.Enabled = True : txtGridMachine.Visible = True
            lblLabourCharges.Enabled = True : txtLabourCharges.Visible = True

        ElseIf txtProcessType.TextBox1.Text = "Issued" And txtWorkingArea.TextBox1.Text = "Open Area" Then
            lblStkMC.Enabled = False : txtGridStkMC.Visible = False
            lblProcessMC.Enabled = True : txtGridMC.Visible = True
            lblWorker.Enabled = False : txtGridWorker.Visible = False
            lblMachine.Enabled = False : txtGridMachine.Visible = False
            lblLabourCharges.Enabled = False : txtLabourCharges.Visible = False
        ElseIf txtProcessType.TextBox1.Text = "Received" And txtWorkingArea.TextBox1.Text = "Open Area" Then
            lblStkMC.Enabled = False : txtGridStkMC.Visible = False
            lblProcessMC.Enabled = True : txtGridMC.Visible = True
            lblWorker.Enabled = False : txtGridWorker.Visible = False
            lblMachine.Enabled = False : txtGridMachine.Visible = False
            lblLabourCharges.Enabled = False : txtLabourCharges.Visible = False
        End If
        ' The item-type list is rebuilt each time. "Input Goods" and "Received" offer "Raw
        ' Material" and "Semi FG (Previous Process)"; every other type offers "Stock" and "Next
        ' Process".
        txtItemType.ListBox1.Items.Clear()
        If txtProcessType.TextBox1.Text = "Input Goods" Or txtProcessType.TextBox1.Text = "Received" Then
            txtItemType.ListBox1.Items.Add("Raw Material")
            txtItemType.ListBox1.Items.Add("Semi FG (Previous Process)")
        Else
            txtItemType.ListBox1.Items.Add("Stock")
            txtItemType.ListBox1.Items.Add("Next Process")
        End If
        ' A current item type from the other group is moved to the first entry of the new group.
        ' For example, switching from "Output Goods" with "Stock" to "Input Goods" selects "Raw
        ' Material", while a value already in the group is kept.
        If txtProcessType.TextBox1.Text = "Input Goods" Or txtProcessType.TextBox1.Text = "Received" Then
            If txtItemType.TextControl = "Stock" Or txtItemType.TextControl = "Next Process" Then
                txtItemType.ListBox1.Text = "Raw Material"
            End If
        Else
            If txtItemType.TextControl = "Raw Material" Or txtItemType.TextControl = "Semi FG (Previous Process)" Then
                txtItemType.ListBox1.Text = "Stock"
            End If
        End If

    End Sub

    Private Sub txtGridBin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGridBin.Load

    End Sub

    Private Sub txtProcessType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProcessType.Load

    End Sub

    Private Sub txtWastageType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWastageType.Load
    End Sub

    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label11.Click

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub
End Class
