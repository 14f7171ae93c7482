' Dialog for editing one process's bill-of-materials settings: work area, material centre (MC),
' bin, worker, machine, default process MC, labour charges, transfer direction, wastage type, base
' item, cost calculation and two remarks. Values pass in and out through the shared
' GlobalConstant.ProcessBom_* fields. Load copies them into the controls, and Save copies them
' back before closing. Escape or the Label4 click closes without writing them. The caller must set
' ProcessName, ItemName and ProcessType before the form loads, because Load reads all three. The
' lookup boxes open master forms for adding or modifying entries and read the result back through
' GlobalConstant.Master_F3 and Master_AltM.
Imports System.Windows.Forms
Public Class frmProcessBOMPopUp
    ''' <summary>
    ''' Resolved to a process master code on Load; that master's work area setting decides which
    ''' choices the area list offers.
    ''' </summary>
    Public ProcessName As String
    ''' <summary>
    ''' Only displayed, in Label1; nothing else reads it.
    ''' </summary>
    Public ItemName As String
    ''' <summary>
    ''' Compared with "Input Goods" and "Output Goods" throughout. Any other value takes the
    ''' non-input branch for transfer choices, hides cost calculation and falls into the catch-all
    ''' enablement case.
    ''' </summary>
    Public ProcessType As String
    ''' <summary>
    ''' Closes without copying anything to the ProcessBom_* fields, so the caller sees the values it
    ''' had before opening.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub frmProcessBOMPopUp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' While Save is disabled, Escape and the save shortcuts both do nothing, so the form
            ' can only be closed by other means.
            If cmdSave.Enabled = False Then
                Exit Sub
            End If
            ' Blanks the handoff values that the lookup handlers read after a master form closes,
            ' so an old name cannot be picked up later.
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            ' The form closes only if YesNoClick reads 1 after the message dialog returns;
            ' resetting it first keeps an earlier answer from counting.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            ' Disposing the default instance makes the next use of frmMsgYesNo build a fresh form
            ' instead of reusing this one.
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Me.Close()
            End If
        ElseIf ((e.KeyCode = Keys.S) And e.Alt) Or (e.KeyCode = Keys.F2) Then
            If cmdSave.Enabled = False Then
                Exit Sub
            End If
            cmdSave_Click(sender, e)
        Else
        End If
    End Sub

    Private Sub frmProcessBOMPopUp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim udtProcessMaster As udtMasterProcess
        Dim rsTemp As ADODB.Recordset
        Dim tempStr As String
        Dim tempLngCode As Long = 0
        Label1.Text = ItemName
        ' The process name becomes a code, and that code loads the master record. ProcessWorkArea
        ' 0 offers only In-house, 1 only Out-Side Job Work, and 2 all three areas. Any other value
        ' leaves the area list empty.
        udtProcessMaster = LoadProcessMaster(C_MS.MasterName2Code(ProcessName, ConstMasters.ProcessMaster, tempLngCode))
        txtGridArea.ListBox1.Items.Clear()
        If udtProcessMaster.ProcessWorkArea = 0 Then 'WorkArea = In-house,outer,Both
            txtGridArea.ListBox1.Items.Add("In-house")
        ElseIf udtProcessMaster.ProcessWorkArea = 1 Then
            txtGridArea.ListBox1.Items.Add("Out-Side Job Work")
        ElseIf udtProcessMaster.ProcessWorkArea = 2 Then
            txtGridArea.ListBox1.Items.Add("In-house")
            txtGridArea.ListBox1.Items.Add("Out-Side Job Work")
            txtGridArea.ListBox1.Items.Add("Open Area")
        End If
        txtTransferToFrom.ListBox1.Items.Clear()
        ' Input processes choose where goods come from and default to Raw Material. All others
        ' choose where goods go and default to Next Process. The text box is set along with the
        ' list so the visible text matches.
        If ProcessType = "Input Goods" Then
            Label9.Text = "Transfer From"
            txtTransferToFrom.ListBox1.Items.Add("Raw Material")
            txtTransferToFrom.ListBox1.Items.Add("Semi FG (Previous Process)")
            txtTransferToFrom.ListBox1.Text = "Raw Material"
            txtTransferToFrom.TextBox1.Text = "Raw Material"
        Else
            Label9.Text = "Transfer To"
            txtTransferToFrom.ListBox1.Items.Add("Stock")
            txtTransferToFrom.ListBox1.Items.Add("Next Process")
            txtTransferToFrom.ListBox1.Text = "Next Process"
            txtTransferToFrom.TextBox1.Text = "Next Process"
        End If

        ' Defaults to Percentage; a non-blank saved wastage type replaces this default further
        ' down.
        txtWastageType.ListBox1.Items.Clear()
        txtWastageType.ListBox1.Items.Add("Percentage")
        txtWastageType.ListBox1.Items.Add("Lumsum")
        txtWastageType.ListBox1.Items.Add("Per Main Qty.")
        txtWastageType.ListBox1.Items.Add("Per Alt. Qty.")
        txtWastageType.ListBox1.Items.Add("Per Sub Qty.")
        txtWastageType.ListBox1.Text = "Percentage"
        txtWastageType.TextBox1.Text = "Percentage"
        ' Defaults to NA; for Output Goods the saved value overwrites this further down, even when
        ' it is blank.
        txtCostCal.ListBox1.Items.Clear()
        txtCostCal.ListBox1.Items.Add("NA")
        txtCostCal.ListBox1.Items.Add("Item Master")
        txtCostCal.ListBox1.Items.Add("Input Material")
        txtCostCal.ListBox1.Text = "NA"
        txtCostCal.TextBox1.Text = "NA"
        ' The wastage type box is shown only when standard wastage is enabled, but its value is
        ' still saved either way.
        If GlobalConstant.ConfInventoryVij.udtInvManufFeatureDet.EnableStandardWastage Then
            txtWastageType.Visible = True
            Label11.Enabled = True
        Else
            txtWastageType.Visible = False
            Label11.Enabled = False
        End If


        ' The bin lookup receives the code of the previously saved MC name before the bin text is
        ' restored.
        txtGridBin.ListBinMC_CodeAllocate = C_MS.MasterName2Code(GlobalConstant.ProcessBom_MC, ConstMasters.Location, tempLngCode)
        ' Restores the values from the last save, so reopening the popup shows what was entered
        ' before.
        txtGridArea.TextBox1.Text = GlobalConstant.ProcessBom_WorkArea
        txtGridMC.TextBox1.Text = GlobalConstant.ProcessBom_MC
        txtGridBin.TextBox1.Text = GlobalConstant.ProcessBom_BIN
        txtGridWorker.TextBox1.Text = GlobalConstant.ProcessBom_Worker
        txtGridMachine.TextBox1.Text = GlobalConstant.ProcessBom_Machine
        txtProcessMC.TextBox1.Text = GlobalConstant.ProcessBom_DefaultMC
        ' Labour charges are shown formatted to 2 decimals.
        txtLabourCharges.TextBox1.Text = GlobalConstant.KPCurrencyFormat(GlobalConstant.ProcessBom_Labourcharges, 2)
        txtRemark.TextBox1.Text = GlobalConstant.ProcessBom_Remark
        txtRemark1.TextBox1.Text = GlobalConstant.ProcessBom_Remark1

        ' A blank saved direction keeps the default chosen above.
        If Len(Trim(GlobalConstant.ProcessBom_TransferToFrom)) > 0 Then
            txtTransferToFrom.ListBox1.Text = GlobalConstant.ProcessBom_TransferToFrom
            txtTransferToFrom.TextBox1.Text = GlobalConstant.ProcessBom_TransferToFrom
        End If
        ' A saved direction that is not valid for this process type falls back to the default. For
        ' example, a saved "Stock" on an Input Goods process becomes "Raw Material".
        If ProcessType = "Input Goods" Then
            If txtTransferToFrom.ListBox1.Text <> "Raw Material" And txtTransferToFrom.ListBox1.Text <> "Semi FG (Previous Process)" Then
                txtTransferToFrom.ListBox1.Text = "Raw Material"
                txtTransferToFrom.TextBox1.Text = "Raw Material"
            End If
        Else
            If txtTransferToFrom.ListBox1.Text <> "Stock" And txtTransferToFrom.ListBox1.Text <> "Next Process" Then
                txtTransferToFrom.ListBox1.Text = "Next Process"
                txtTransferToFrom.TextBox1.Text = "Next Process"
            End If
        End If

        ' Unlike the transfer direction, any non-blank saved wastage type is accepted without
        ' being checked against the list.
        If Len(Trim(GlobalConstant.ProcessBom_WastageType)) > 0 Then
            txtWastageType.ListBox1.Text = GlobalConstant.ProcessBom_WastageType
            txtWastageType.TextBox1.Text = GlobalConstant.ProcessBom_WastageType
        End If
        txtBaseItem.TextBox1.Text = GlobalConstant.ProcessBom_BaseItem

        ' Configuration flags decide enablement first. The work-area rules below run afterwards
        ' and can only switch more fields off, so their order matters.
        If GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableWorker Then
            Label5.Enabled = True
            txtGridWorker.Enabled = True
            If GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableWorkerLabourCharges Then
                Label8.Enabled = True
                txtLabourCharges.Enabled = True
            Else
                Label8.Enabled = False
                txtLabourCharges.Enabled = False
            End If
        Else
            Label5.Enabled = False
            txtGridWorker.Enabled = False
            Label8.Enabled = False
            txtLabourCharges.Enabled = False
        End If
        If GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableMachine Then
            Label6.Enabled = True
            txtGridMachine.Enabled = True
        Else
            Label6.Enabled = False
            txtGridMachine.Enabled = False
        End If
        If GlobalConstant.ConfInventoryVij.EnableBin Then
            Label3.Enabled = True
            txtGridBin.Enabled = True
        Else
            Label3.Enabled = False
            txtGridBin.Enabled = False
        End If
        ' Cost calculation applies only to output goods; for every other type the box is hidden
        ' and Save stores NA.
        If ProcessType = "Output Goods" Then
            Label12.Enabled = True
            txtCostCal.Visible = True
            txtCostCal.ListBox1.Text = GlobalConstant.ProcessBom_CostCal
            txtCostCal.TextBox1.Text = GlobalConstant.ProcessBom_CostCal
        Else
            Label12.Enabled = False
            txtCostCal.Visible = False
        End If
        ' Uses the saved work area, which the area box was given above, and mirrors the rules in
        ' txtGridArea_Text_Change, so changes must be made in both places. For example, Out-Side
        ' Job Work with Input Goods leaves only the default process MC enabled among these fields.
        ' A blank or unknown area disables worker, machine, labour and process MC but leaves MC as
        ' the configuration set it.
        If ((GlobalConstant.ProcessBom_WorkArea = "In-house") Or (GlobalConstant.ProcessBom_WorkArea = "Open Area")) And (ProcessType = "Input Goods") Then
            Label5.Enabled = False
            txtGridWorker.Enabled = False
            Label6.Enabled = False
            txtGridMachine.Enabled = False
            Label8.Enabled = False
            txtLabourCharges.Enabled = False
            Label7.Enabled = True
            txtProcessMC.Enabled = True
        ElseIf ((GlobalConstant.ProcessBom_WorkArea = "In-house") Or (GlobalConstant.ProcessBom_WorkArea = "Open Area")) And (ProcessType = "Output Goods") Then
            Label7.Enabled = True
            txtProcessMC.Enabled = True
            Label2.Enabled = False
            txtGridMC.Enabled = False
        ElseIf (GlobalConstant.ProcessBom_WorkArea = "Out-Side Job Work") And (ProcessType = "Output Goods") Then
            Label7.Enabled = True
            txtProcessMC.Enabled = True
            Label2.Enabled = False
            txtGridMC.Enabled = False
        ElseIf (GlobalConstant.ProcessBom_WorkArea = "Out-Side Job Work") And (ProcessType = "Input Goods") Then
            Label7.Enabled = True
            txtProcessMC.Enabled = True
            Label2.Enabled = False
            txtGridMC.Enabled = False
            Label5.Enabled = False
            txtGridWorker.Enabled = False
            Label6.Enabled = False
            txtGridMachine.Enabled = False
            Label8.Enabled = False
            txtLabourCharges.Enabled = False
        Else
            Label5.Enabled = False
            txtGridWorker.Enabled = False
            Label6.Enabled = False
            txtGridMachine.Enabled = False
            Label8.Enabled = False
            txtLabourCharges.Enabled = False
            Label7.Enabled = False
            txtProcessMC.Enabled = False
        End If
        ' The new recordset is replaced right away by the one the query returns.
        rsTemp = New ADODB.Recordset
        ' GROUP BY gives each distinct remark once, sorted; null and blank remarks are skipped
        ' when filling the list.
        tempStr = "select remark from ProcessBomMaster group by remark order by remark"
        rsTemp = C_EQ.RunSqlQueryReturn(tempStr, 1)
        lstRemark.ListBox1.Items.Clear()
        ' An empty result leaves the list empty, and F4 then shows "No Remarks Found" instead of
        ' the list.
        If rsTemp.RecordCount > 0 Then
            Do Until rsTemp.EOF
                If Not IsDBNull(rsTemp.Fields("remark").Value) Then
                    If Len(Trim(rsTemp.Fields("remark").Value)) > 0 Then
                        lstRemark.ListBox1.Items.Add(rsTemp.Fields("remark").Value)
                    End If
                End If
                rsTemp.MoveNext()
            Loop
        End If
        ' Builds the same kind of distinct, sorted pick list for the second remark column.
        tempStr = "select remark1 from ProcessBomMaster group by remark1 order by remark1"
        rsTemp = C_EQ.RunSqlQueryReturn(tempStr, 1)
        lstRemark1.ListBox1.Items.Clear()
        If rsTemp.RecordCount > 0 Then
            Do Until rsTemp.EOF
                If Not IsDBNull(rsTemp.Fields("remark1").Value) Then
                    If Len(Trim(rsTemp.Fields("remark1").Value)) > 0 Then
                        lstRemark1.ListBox1.Items.Add(rsTemp.Fields("remark1").Value)
                    End If
                End If
                rsTemp.MoveNext()
            Loop
        End If
        ' Both remarks start in free-text mode; F4 in a remark box switches to its pick list, and
        ' Save reads whichever control is visible.
        txtRemark1.Visible = True
        lstRemark1.Visible = False
        txtRemark.Visible = True
        lstRemark.Visible = False
        txtGridArea.Focus()
    End Sub


    ''' <summary>
    ''' Copies every control into the shared ProcessBom_* fields and closes; the caller reads those
    ''' fields once the dialog returns.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Most of these blanks are overwritten below. Remark and Remark1 stay blank only if
        ' neither their text box nor their list is visible.
        GlobalConstant.ProcessBom_MC = ""
        GlobalConstant.ProcessBom_BIN = ""
        GlobalConstant.ProcessBom_WorkArea = ""
        GlobalConstant.ProcessBom_Worker = ""
        GlobalConstant.ProcessBom_Machine = ""
        GlobalConstant.ProcessBom_DefaultMC = ""
        GlobalConstant.ProcessBom_CostCal = ""
        GlobalConstant.ProcessBom_Remark = ""
        GlobalConstant.ProcessBom_Remark1 = ""
        GlobalConstant.ProcessBom_Labourcharges = 0
        GlobalConstant.ProcessBom_WorkArea = txtGridArea.TextBox1.Text
        GlobalConstant.ProcessBom_MC = txtGridMC.TextBox1.Text
        GlobalConstant.ProcessBom_BIN = txtGridBin.TextBox1.Text
        GlobalConstant.ProcessBom_Worker = txtGridWorker.TextBox1.Text
        GlobalConstant.ProcessBom_Machine = txtGridMachine.TextBox1.Text
        GlobalConstant.ProcessBom_DefaultMC = txtProcessMC.TextBox1.Text
        ' Empty or non-numeric labour text keeps the 0 set above.
        If IsNumeric(txtLabourCharges.TextBox1.Text) Then
            ' The value is stored as KPCurrencyFormat shows it to 2 decimals, then parsed back to
            ' a Double.
            GlobalConstant.ProcessBom_Labourcharges = CDbl(KPCurrencyFormat(CDbl(txtLabourCharges.TextBox1.Text), 2))
        End If
        GlobalConstant.ProcessBom_TransferToFrom = txtTransferToFrom.TextBox1.Text
        GlobalConstant.ProcessBom_WastageType = txtWastageType.TextBox1.Text
        GlobalConstant.ProcessBom_BaseItem = txtBaseItem.TextBox1.Text
        ' The text box and the list take turns being visible. If both were visible, the list's
        ' value would win because it is checked second.
        If txtRemark.Visible Then
            GlobalConstant.ProcessBom_Remark = txtRemark.TextBox1.Text
        End If
        If txtRemark1.Visible Then
            GlobalConstant.ProcessBom_Remark1 = txtRemark1.TextBox1.Text
        End If
        If lstRemark.Visible Then
            GlobalConstant.ProcessBom_Remark = lstRemark.TextBox1.Text
        End If
        If lstRemark1.Visible Then
            GlobalConstant.ProcessBom_Remark1 = lstRemark1.TextBox1.Text
        End If
        ' Non-output processes always store NA, whatever the hidden box holds.
        If ProcessType = "Output Goods" Then
            GlobalConstant.ProcessBom_CostCal = txtCostCal.TextBox1.Text
        Else
            GlobalConstant.ProcessBom_CostCal = "NA"
        End If
        Me.Close()
    End Sub

    Private Sub txtGridMC_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGridMC.Text_Change

    End Sub

    ''' <summary>
    ''' F3 or Alt+C adds a new MC if the user has add permission. The new form returns the added
    ''' name in Master_F3, and a blank value means nothing was added. On success the list holds only
    ''' the new name, which is selected and copied into the text.
    ''' </summary>
    Private Sub txtGridMC_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGridMC.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.MaterialCenter_Add = False Then
                Exit Sub
            End If
            frmMC.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "MC Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If GlobalConstant.Master_F3 = "" Then
                Exit Sub
            Else
                txtGridMC.ListBox1.Items.Clear()
                txtGridMC.ListBox1.Items.Add(GlobalConstant.Master_F3)
                txtGridMC.ListBox1.SelectedIndex = 0
                txtGridMC.TextBox1.Text = GlobalConstant.Master_F3
                GlobalConstant.Master_F3 = ""
                GlobalConstant.Master_AltM = ""
                EnterKey_GridList = True
            End If
        End If
        ' Alt+M or Ctrl+M opens the MC master for the entry whose name is in the box, using master
        ' type 11. The edited name comes back in Master_AltM, and blank means no change.
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then
                Exit Sub
            End If
            frmMC.KpBackScreen1.lblTitle.Text = "Modify MC Master"
            frmMC.ModMasterCode = C_MS.MasterName2Code(txtGridMC.TextBox1.Text, 11, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If GlobalConstant.Master_AltM = "" Then
                Exit Sub
            Else
                txtGridMC.ListBox1.Items.Clear()
                txtGridMC.ListBox1.Items.Add(GlobalConstant.Master_AltM)
                txtGridMC.ListBox1.SelectedIndex = 0
                txtGridMC.TextBox1.Text = GlobalConstant.Master_AltM
                GlobalConstant.Master_AltM = ""
            End If
        End If
        ' Enter takes the selected MC from the list, points the bin lookup at that MC and fills
        ' the bin box with that MC's default bin name. Picking a new MC therefore replaces any bin
        ' chosen before.
        If e.KeyCode = Keys.Enter Then
            txtGridMC.TextBox1.Text = txtGridMC.ListBox1.Text
            txtGridBin.ListBinMC_CodeAllocate = C_MS.MasterName2Code(txtGridMC.TextBox1.Text, 11, 0)
            txtGridBin.TextBox1.Text = C_MS.MasterCode2Name(C_MS.MasterMC2BinDefCode(C_MS.MasterName2Code(txtGridMC.TextBox1.Text, 11, 0)))
        End If
    End Sub

    ''' <summary>
    ''' Same add/modify pattern as the MC box, using the bin master form and master type 130.
    ''' Choosing a bin does not change the MC.
    ''' </summary>
    Private Sub txtGridBin_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGridBin.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.Bin_Add = False Then
                Exit Sub
            End If
            FrmBin.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            FrmBin.KpBackScreen1.lblTitle.Text = "BIN Master - Add"
            FrmBin.ShowDialog(Me)
            FrmBin.Dispose()
            If GlobalConstant.Master_F3 = "" Then
                Exit Sub
            Else
                txtGridBin.ListBox1.Items.Clear()
                txtGridBin.ListBox1.Items.Add(GlobalConstant.Master_F3)
                txtGridBin.ListBox1.SelectedIndex = 0
                txtGridBin.TextBox1.Text = GlobalConstant.Master_F3
                GlobalConstant.Master_F3 = ""
                GlobalConstant.Master_AltM = ""
                EnterKey_GridList = True
            End If
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Bin_Modify = False Then
                Exit Sub
            End If
            FrmBin.KpBackScreen1.lblTitle.Text = "Modify BIN Master"
            FrmBin.ModMasterCode = CInt(C_MS.MasterName2Code(txtGridBin.TextBox1.Text, 130, 0))
            FrmBin.ShowDialog(Me)
            FrmBin.Dispose()
            If GlobalConstant.Master_AltM = "" Then
                Exit Sub
            Else
                txtGridBin.ListBox1.Items.Clear()
                txtGridBin.ListBox1.Items.Add(GlobalConstant.Master_AltM)
                txtGridBin.ListBox1.SelectedIndex = 0
                txtGridBin.TextBox1.Text = GlobalConstant.Master_AltM
                GlobalConstant.Master_AltM = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same add/modify pattern for workers, using master type 210.
    ''' </summary>
    Private Sub txtGridWorker_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGridWorker.Text_KeyDown

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.Worker_Add = False Then
                Exit Sub
            End If
            frmWorker.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmWorker.KpBackScreen1.lblTitle.Text = "Worker Master - Add"
            frmWorker.ShowDialog(Me)
            frmWorker.Dispose()
            If GlobalConstant.Master_F3 = "" Then
                Exit Sub
            Else
                txtGridWorker.ListBox1.Items.Clear()
                txtGridWorker.ListBox1.Items.Add(GlobalConstant.Master_F3)
                txtGridWorker.ListBox1.SelectedIndex = 0
                txtGridWorker.TextBox1.Text = GlobalConstant.Master_F3
                GlobalConstant.Master_F3 = ""
                GlobalConstant.Master_AltM = ""
                EnterKey_GridList = True
            End If
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Worker_Modify = False Then
                Exit Sub
            End If
            frmWorker.KpBackScreen1.lblTitle.Text = "Modify Worker Master"
            frmWorker.ModMasterCode = CInt(C_MS.MasterName2Code(txtGridWorker.TextBox1.Text, 210, 0))
            frmWorker.ShowDialog(Me)
            frmWorker.Dispose()
            If GlobalConstant.Master_AltM = "" Then
                Exit Sub
            Else
                txtGridWorker.ListBox1.Items.Clear()
                txtGridWorker.ListBox1.Items.Add(GlobalConstant.Master_AltM)
                txtGridWorker.ListBox1.SelectedIndex = 0
                txtGridWorker.TextBox1.Text = GlobalConstant.Master_AltM
                GlobalConstant.Master_AltM = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same add/modify pattern for machines, using master type 211.
    ''' </summary>
    Private Sub txtGridMachine_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGridMachine.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.Machine_Add = False Then
                Exit Sub
            End If
            frmMachine.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmMachine.KpBackScreen1.lblTitle.Text = "Machine Master - Add"
            frmMachine.ShowDialog(Me)
            frmMachine.Dispose()
            If GlobalConstant.Master_F3 = "" Then
                Exit Sub
            Else
                txtGridMachine.ListBox1.Items.Clear()
                txtGridMachine.ListBox1.Items.Add(GlobalConstant.Master_F3)
                txtGridMachine.ListBox1.SelectedIndex = 0
                txtGridMachine.TextBox1.Text = GlobalConstant.Master_F3
                GlobalConstant.Master_F3 = ""
                GlobalConstant.Master_AltM = ""
                EnterKey_GridList = True
            End If
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Machine_Modify = False Then
                Exit Sub
            End If
            frmMachine.KpBackScreen1.lblTitle.Text = "Modify Machine Master"
            frmMachine.ModMasterCode = CInt(C_MS.MasterName2Code(txtGridMachine.TextBox1.Text, 211, 0))
            frmMachine.ShowDialog(Me)
            frmMachine.Dispose()
            If GlobalConstant.Master_AltM = "" Then
                Exit Sub
            Else
                txtGridMachine.ListBox1.Items.Clear()
                txtGridMachine.ListBox1.Items.Add(GlobalConstant.Master_AltM)
                txtGridMachine.ListBox1.SelectedIndex = 0
                txtGridMachine.TextBox1.Text = GlobalConstant.Master_AltM
                GlobalConstant.Master_AltM = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Recalculates enablement whenever the area text changes. It re-enables MC, applies the
    ''' configuration flags, then applies the same area and type rules as Load, but reads the area
    ''' box instead of the saved value. For example, switching an Output Goods process from In-house
    ''' to Out-Side Job Work keeps MC disabled and process MC enabled.
    ''' </summary>
    Private Sub txtGridArea_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGridArea.Text_Change
        Label2.Enabled = True
        txtGridMC.Enabled = True
        If GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableWorker Then
            Label5.Enabled = True
            txtGridWorker.Enabled = True
            If GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableWorkerLabourCharges Then
                Label8.Enabled = True
                txtLabourCharges.Enabled = True
            Else
                Label8.Enabled = False
                txtLabourCharges.Enabled = False
            End If
        Else
            Label5.Enabled = False
            txtGridWorker.Enabled = False
            Label8.Enabled = False
            txtLabourCharges.Enabled = False
        End If
        If GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableMachine Then
            Label6.Enabled = True
            txtGridMachine.Enabled = True
        Else
            Label6.Enabled = False
            txtGridMachine.Enabled = False
        End If
        If GlobalConstant.ConfInventoryVij.EnableBin Then
            Label3.Enabled = True
            txtGridBin.Enabled = True
        Else
            Label3.Enabled = False
            txtGridBin.Enabled = False
        End If
        If ((txtGridArea.TextBox1.Text = "In-house") Or (txtGridArea.TextBox1.Text = "Open Area")) And (ProcessType = "Input Goods") Then
            Label5.Enabled = False
            txtGridWorker.Enabled = False
            Label6.Enabled = False
            txtGridMachine.Enabled = False
            Label8.Enabled = False
            txtLabourCharges.Enabled = False
            Label7.Enabled = True
            txtProcessMC.Enabled = True
        ElseIf ((txtGridArea.TextBox1.Text = "In-house") Or (txtGridArea.TextBox1.Text = "Open Area")) And (ProcessType = "Output Goods") Then
            Label7.Enabled = True
            txtProcessMC.Enabled = True
            Label2.Enabled = False
            txtGridMC.Enabled = False
        ElseIf (txtGridArea.TextBox1.Text = "Out-Side Job Work") And (ProcessType = "Output Goods") Then
            Label7.Enabled = True
            txtProcessMC.Enabled = True
            Label2.Enabled = False
            txtGridMC.Enabled = False
        ElseIf (txtGridArea.TextBox1.Text = "Out-Side Job Work") And (ProcessType = "Input Goods") Then
            Label7.Enabled = True
            txtProcessMC.Enabled = True
            Label2.Enabled = False
            txtGridMC.Enabled = False
            Label5.Enabled = False
            txtGridWorker.Enabled = False
            Label6.Enabled = False
            txtGridMachine.Enabled = False
            Label8.Enabled = False
            txtLabourCharges.Enabled = False
        Else
            Label5.Enabled = False
            txtGridWorker.Enabled = False
            Label6.Enabled = False
            txtGridMachine.Enabled = False
            Label8.Enabled = False
            txtLabourCharges.Enabled = False
            Label7.Enabled = False
            txtProcessMC.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same add/modify pattern for the default process MC, using the MC master with type 11. Unlike
    ''' txtGridMC, Enter does nothing here, so the bin box is not updated.
    ''' </summary>
    Private Sub txtProcessMC_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProcessMC.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.MaterialCenter_Add = False Then
                Exit Sub
            End If
            frmMC.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "MC Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If GlobalConstant.Master_F3 = "" Then
                Exit Sub
            Else
                txtProcessMC.ListBox1.Items.Clear()
                txtProcessMC.ListBox1.Items.Add(GlobalConstant.Master_F3)
                txtProcessMC.ListBox1.SelectedIndex = 0
                txtProcessMC.TextBox1.Text = GlobalConstant.Master_F3
                GlobalConstant.Master_F3 = ""
                GlobalConstant.Master_AltM = ""
                EnterKey_GridList = True
            End If
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then
                Exit Sub
            End If
            frmMC.KpBackScreen1.lblTitle.Text = "Modify MC Master"
            frmMC.ModMasterCode = C_MS.MasterName2Code(txtProcessMC.TextBox1.Text, 11, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If GlobalConstant.Master_AltM = "" Then
                Exit Sub
            Else
                txtProcessMC.ListBox1.Items.Clear()
                txtProcessMC.ListBox1.Items.Add(GlobalConstant.Master_AltM)
                txtProcessMC.ListBox1.SelectedIndex = 0
                txtProcessMC.TextBox1.Text = GlobalConstant.Master_AltM
                GlobalConstant.Master_AltM = ""
            End If
        End If

    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click

    End Sub

    Private Sub txtGridArea_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGridArea.Load

    End Sub

    ''' <summary>
    ''' F4 swaps the remark text box for its pick list if Load found any remarks. If it found none,
    ''' a warning appears and the text box stays visible and focused.
    ''' </summary>
    Private Sub txtRemark_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRemark.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            If lstRemark.ListBox1.Items.Count > 0 Then
                txtRemark.Visible = False
                lstRemark.Visible = True
                lstRemark.Focus()
            Else
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Warning !"
                frmMsgOk.lblMsg.Text = "No Remarks Found. "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtRemark.Focus()
                txtRemark.Visible = True
                lstRemark.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same F4 switch for the second remark and its own pick list.
    ''' </summary>
    Private Sub txtRemark1_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRemark1.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            If lstRemark1.ListBox1.Items.Count > 0 Then
                txtRemark1.Visible = False
                lstRemark1.Visible = True
                lstRemark1.Focus()
            Else
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Warning !"
                frmMsgOk.lblMsg.Text = "No Remarks Found. "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtRemark1.Focus()
                txtRemark1.Visible = True
                lstRemark1.Visible = False
            End If
        End If
    End Sub
End Class
