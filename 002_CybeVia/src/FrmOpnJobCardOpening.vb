' Windows form for entering or editing an opening job card. The header holds a date, a voucher
' number, an optional party, a BOM and a process BOM, the item to produce with quantities in three
' units, a narration and a tracking ID, and a grid holds process names. On load, configuration
' flags decide which fields are visible; when VchCode is above zero, Modify reads the voucher's
' header rows (TranType 1) and process rows (TranType 2) and copies its parameter rows into the
' temporary store. Quantity fields convert between main, alternate and sub units using conversion
' types and factors cached in form fields by whichever item-loading path ran last. Lookup fields
' open master forms on F3/Alt+C or Alt/Ctrl+M and receive the new or changed name through the
' shared globals Master_F3 and Master_AltM.
Imports System.Data.SqlClient
Imports ADODB
Imports CybeVia.MasterStuctures
Imports GALRAZO.NewMasterService

''' <summary>
''' The caller sets VchCode, and Vchtype where needed, before showing the form, because Load reads
''' VchCode to choose between a blank entry and loading an existing voucher through Modify.
''' </summary>
Public Class FrmOpnJobCardOpening

    ''' <summary>
    ''' Zero means a new voucher and a positive value is the voucher being edited. It gates the
    ''' delete shortcut and the Modify call in Load, and GetDuplicateVch excludes this code so a
    ''' voucher never clashes with its own number. cmdSave_Click assigns it when it is zero.
    ''' </summary>
    Public VchCode As Long
    ''' <summary>
    ''' Used as the VchType filter in GetDuplicateVch and passed to the parameter dialog and to the
    ''' long-narration lookup in txtNarration_Text_KeyDown.
    ''' </summary>
    Public Vchtype As Long
    Dim ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting
    'ItemWise Type
    Dim tmpQty_beforeChange As Double
    ''' <summary>
    ''' The item's group code from the item master, passed to the parameter dialog as ItemGrpCode.
    ''' </summary>
    Dim Item_Group As Long
    Dim Item_ConFAU As Double '' NewMasterService.udtMasterItem.AltConFact
    ''' <summary>
    ''' Built from unit names as "Alt/Main" or "Main/Alt"; the quantity validators compare it with
    ''' the label captions to decide whether to multiply or divide by Item_ConFAU.
    ''' </summary>
    Dim Item_ConFTypeAU As String '' NewMasterService.udtMasterItem.AltConType
    Dim Item_ConFSU As Double '' NewMasterService.udtMasterItem.SubConFact
    ''' <summary>
    ''' Holds one of four "Unit/Unit" strings pairing the sub unit with the alt or main unit; the
    ''' matching branch in the validators decides which box feeds txtSubQty and whether Item_ConFSU
    ''' multiplies or divides.
    ''' </summary>
    Dim Item_ConFTypeSU As String '' NewMasterService.udtMasterItem.subConType

    ''' <summary>
    ''' Unique per form instance and set in Load; temporary-store rows (ExportBilling,
    ''' VchItemParameterDetails) are filtered by it so this form touches only its own rows.
    ''' </summary>
    Dim FormID As String
    ''' <summary>
    ''' Index of the process-name column in KpGridW1; every grid read and write here goes through
    ''' it, and it is 0, which RowColKeyPress tests directly.
    ''' </summary>
    Dim GrdTag_Process As Integer = 0

    ''' <summary>
    ''' Form-level shortcuts: Escape closes the form, Alt+A copies processes, Ctrl/Alt+S or F2
    ''' saves, and F8 or Ctrl/Alt+D deletes. The branches are tested in order, so the first match
    ''' wins.
    ''' </summary>
    Private Sub frmJobCardCreation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()

        ElseIf e.Alt = True And e.KeyCode = Keys.A Then
            cmdPickProcess_Click(sender, e)
        ElseIf (e.KeyCode = Keys.S And e.Control = True) Or (e.KeyCode = Keys.S And e.Alt = True) Or e.KeyCode = Keys.F2 Then
            ' cmdSave_Click disables the button while it runs, so this check keeps a repeated key
            ' press from starting a second save.
            If cmdSave.Enabled = False Then
                Exit Sub
            End If
            cmdSave_Click(sender, e)
        ElseIf VchCode > 0 And (e.KeyCode = Keys.F8 Or (e.KeyCode = Keys.D And e.Control = True) Or (e.KeyCode = Keys.D And e.Alt = True)) Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Delete Voucher ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to delete this Voucher ?"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            ' A YesNoClick of 0 (left unchanged by the dialog) or 27 counts as "No" and leaves the
            ' voucher untouched; any other value proceeds to delete.
            If YesNoClick = 0 Or YesNoClick = 27 Then
                Exit Sub
            Else
                ' The form is closed right after deletion, so it never keeps showing a voucher
                ' whose rows are gone.
                DeleteJobCard(VchCode)
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.PageDown And VchCode > 0 Then
            Exit Sub
        ElseIf e.KeyCode = Keys.PageUp And VchCode > 0 Then
            Exit Sub
        End If
    End Sub
    Private Sub PageDown_ModifyNextVch()
        Dim VchCode As Long
        If VchCode > 0 Then
            NewBlankVchSetting()
            Me.VchCode = VchCode
            Modify()
        Else
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Next Voucher "
            frmMsgOk.lblMsg.Text = "No more records found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
    End Sub
    Private Sub PageUp_PageDown_ModifyPrvVch()
        Dim VchCode As Long
        If VchCode > 0 Then
            NewBlankVchSetting()
            Me.VchCode = VchCode
            Modify()
        Else
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Previous Voucher "
            frmMsgOk.lblMsg.Text = "No more records found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Sets up the form: size and colours, shortcut captions, which fields are visible per
    ''' configuration, the date and type defaults, and the process grid. It then loads an existing
    ''' voucher when VchCode is set.
    ''' </summary>
    Private Sub frmJobCardCreation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Taken once per form instance; all FormID-scoped temporary rows depend on this value
        ' staying fixed while the form is open.
        FormID = GlobalConstant.FormUniqueID()

        ' The tracking-ID field appears only when the work-order setting asks for item tracking
        ' numbers; txtVchNo_Text_Change still copies the voucher number into it when hidden.
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo = False Then
            lblTrackID.Visible = False
            txtTrackID.Visible = False
        Else
            lblTrackID.Visible = True
            txtTrackID.Visible = True
        End If
        KpBackScreen1.frm = Me
        ' Fills the screen width and leaves room at the top and bottom, using screen sizes stored
        ' in CompInfo.
        Me.Height = CInt(CompInfo.ScreenHeight - 112)
        Me.Width = CInt(CompInfo.ScreenWidth)
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        BackColor = Color.FromArgb(235, 235, 250)

        ' KpBackScreen1_ShortCutId dispatches on these exact caption strings, so a caption changed
        ' here must be changed there too.
        KpBackScreen1.lbl_Short1.Text = "F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc. - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2 - Save"
        KpBackScreen1.lbl_Short25.Text = "Alt. D - Delete"
        KpBackScreen1.lbl_Short27.Text = "List"

        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True
        KpBackScreen1.lbl_Short27.Visible = True
        KpBackScreen1.lbl_Short25.Visible = False

        ' The delete caption is shown only for an existing voucher, so the "Alt. D - Delete"
        ' branch in ShortCutId runs only when VchCode is set.
        If VchCode > 0 Then
            KpBackScreen1.lbl_Short25.Visible = True
        End If
        KpBackScreen1.lblTitle.Text = "Open Job Card Opening"
        ' Party, BOM and process-BOM fields are each shown or hidden by their job-card tag
        ' setting; the caption label is disabled rather than hidden.
        If GlobalConstant.ConfInventoryVij.udtInvJobCardDet.TagParty = False Then
            Me.txtParty.Visible = False
            Me.Label2.Enabled = False
        Else
            Me.txtParty.Visible = True
            Me.Label2.Enabled = True
        End If
        If GlobalConstant.ConfInventoryVij.udtInvJobCardDet.TagBom = False Then
            Me.txtBom.Visible = False
            Me.Label4.Enabled = False
        Else
            Me.txtBom.Visible = True
            Me.Label4.Enabled = True
        End If

        ' Copying processes from the previous voucher needs both manufacture features and process
        ' management enabled.
        If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement Then
            Me.cmdPickProcess.Visible = True
        Else
            Me.cmdPickProcess.Visible = False
        End If

        ' The process-BOM field and the button that fills the grid from it appear only when
        ' process-BOM tagging and process management are both on.
        If GlobalConstant.ConfInventoryVij.udtInvJobCardDet.TagProcessBom And GlobalConstant.ConfInventoryVij.EnableProcessManagement Then
            txtProcessbom.Visible = True
            Label5.Enabled = True
            cmdGetAllProcess.Visible = True
        Else
            txtProcessbom.Visible = False
            Label5.Enabled = False
            cmdGetAllProcess.Visible = False
        End If

        ' The date defaults to the books-from date, and txtDate_Text_KeyDown rejects anything
        ' later, so opening job cards are dated on or before it.
        txtDate.TextLoadDateFormat = GlobalConstant.ConfDefaultInfoVij.DateFormat
        txtDate.TextBox1.Text = NewGlobalConstant.CompanyInfoIxdatix.BooksFrom
        txtDate.TextDateBefore = NewGlobalConstant.CompanyInfoIxdatix.BooksFrom

        txtVchNo.TextBox1.Text = ""


        ' Only "Direct" is added, so the Count > 1 test below hides the type selector; it shows
        ' only if more entries are added here.
        txtType2.ListBox1.Items.Clear()
        txtType2.ListBox1.Items.Add("Direct")

        txtType2.TextBox1.Text = "Direct"
        txtType2.ListBox1.Text = "Direct"
        If txtType2.ListBox1.Items.Count > 1 Then
            txtType2.Visible = True
            lblType2.Visible = True
        Else
            txtType2.Visible = False
            lblType2.Visible = False
        End If

        KpGridW1.Grid.Columns(GrdTag_Process).Name = "Process Name"

        Dim Counter As Integer = 0
        ' Sorting is disabled on every column so row order keeps matching the srno order in which
        ' processes are read and written.
        For Counter = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns(Counter).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        KpGridW1.Grid.Columns(GrdTag_Process).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' The grid has a fixed 100 rows; Modify, cmdPickProcess_Click and cmdGetAllProcess_Click
        ' write by row index from 0, so they rely on at most 100 process rows.
        KpGridW1.Grid.RowCount = 100
        KpGridW1.Grid.Columns(GrdTag_Process).Width = 400


        ' Row headers show 1-based numbers: row index 0 shows "1", up to "100".
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next

        ' A new card starts with "Default Process" in the first row; Modify clears this cell
        ' before loading saved processes.
        KpGridW1.Grid.Rows(0).Cells(GrdTag_Process).Value = "Default Process"

        ' The grid is hidden unless both process management and manufacture features are enabled.
        If (GlobalConstant.ConfInventoryVij.EnableProcessManagement = False) Or (GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = False) Then
            Me.KpGridW1.Visible = False
        End If

        ' Modify runs last so the saved voucher's values overwrite the defaults set above,
        ' including the date and the first grid cell.
        If VchCode > 0 Then
            Modify()
        End If


    End Sub

    ''' <summary>
    ''' Key handling for the popup process list that sits over a grid cell. F3/Alt+C creates a
    ''' process master, Alt/Ctrl+M modifies the typed one, and Enter commits the chosen name into
    ''' the current cell and moves one row down.
    ''' </summary>
    Private Sub ListProcess_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListProcess.Text_KeyDown
        Dim Counter As Integer
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' Without the add right, the key is ignored and the popup stays as it was.
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Add = False Then
                Exit Sub
            End If
            FrmProcessMaster.Master_F3New = True
            Master_F3 = ""
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Process Master - Add"
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            ' An empty Master_F3 means the add form was closed without saving.
            If Master_F3 = "" Then
                Exit Sub
            Else
                ListProcess.ListBox1.Items.Clear()
                ListProcess.ListBox1.Items.Add(Master_F3)
                ListProcess.ListBox1.SelectedIndex = 0
                ListProcess.TextBox1.Text = Master_F3
                Master_F3 = ""
                Master_AltM = ""
                ' After a successful add, the list holds only the new name as its selected item,
                ' and control falls through to the common tail below, which writes it into the
                ' grid cell.
                EnterKey_GridList = True
            End If

        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Modify = False Then
                Exit Sub
            End If
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Process Master"
            ' The modify form is given the code found by looking up the typed name under master
            ' type 206; the same type is used when committing a name below.
            FrmProcessMaster.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(ListProcess.TextBox1.Text, 206)
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()

            If Master_AltM = "" Then
                Exit Sub
            Else
                ListProcess.ListBox1.Items.Clear()
                ListProcess.ListBox1.Items.Add(Master_AltM)
                ListProcess.ListBox1.SelectedIndex = 0
                ListProcess.TextBox1.Text = Master_AltM
                Master_AltM = ""
            End If
        Else
            ' F2 is left for the form-level save shortcut; any other key except Enter exits here
            ' so normal typing keeps filtering the list.
            If e.KeyCode = Keys.F2 Then
                Exit Sub
            End If
            Dim CrColIndex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            If e.KeyCode <> Keys.Enter Then
                Exit Sub
            End If
            ' Choosing the end-of-list marker ends process entry: the popup closes and focus moves
            ' to the Save button.
            If ListProcess.ListBox1.Text = "<-- End of List -->" Then
                ListProcess.Visible = False
                cmdSave.Focus()
                Exit Sub
            End If
        End If

        ' Common tail for Enter and for a successful add or modify: commit the list selection to
        ' the current cell, then advance.
        Dim CrColIndex1 As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim NextColumnIndex As Integer = CrColIndex1
        For Counter = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Counter).Visible = True Then
                NextColumnIndex = Counter
                Exit For
            End If
        Next Counter

        EnterKey_GridList = True
        e.SuppressKeyPress = True
        ' The name is turned into a code and back into a name under master type 206, so the cell
        ' receives the master's stored spelling rather than the text as typed.
        ListProcess.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.C_MS.MasterName2Code(ListProcess.ListBox1.Text, 206))
        KpGridW1.Grid.CurrentCell.Value = ListProcess.TextBox1.Text
        ' Moves to the same column on the next row; on the last of the 100 rows the current cell
        ' stays put.
        If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Process)
        End If
        KpGridW1.Focus()
    End Sub
    ''' <summary>
    ''' Runs when a caption on the background screen is clicked; sender is the caption label, and
    ''' its text selects the action, matching the strings set in Load.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        If sender.text = "F1 - Help" Then

        ElseIf sender.text = "Esc. - Quit" Then
            Me.Close()
        ElseIf sender.text = "F2 - Save" Then
            cmdSave_Click(sender, e)
        ElseIf sender.text = "List" Then
            ' Opens the report filter with the "JobCardCreationList" report ID.
            frmRepFilter.ReportID = "JobCardCreationList"
            frmRepFilter.ShowDialog(Me)
            frmRepFilter.Dispose()

        ElseIf sender.text = "Alt. D - Delete" Then
            ' Same confirmation and delete as the F8/Ctrl+D shortcut; this caption is visible only
            ' when a voucher is loaded.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Delete Voucher ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to delete this Voucher ?"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Or YesNoClick = 27 Then
                Exit Sub
            Else
                DeleteJobCard(VchCode)
                Me.Close()
            End If
        End If
    End Sub
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Copies each row of a parameter recordset into OpnItmInfo.udtItmParameterRef, tagging every
    ''' entry with this voucher's code, number and the 1-based item serial (GridRowIndex + 1).
    ''' </summary>
    Private Sub GetParameterDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As udtVchItemMCBin, ByRef BinCode As Long)
        Dim GetParamInfo As String
        Dim i As Integer

        Dim GetParamDetails_RS As New ADODB.Recordset
        i = 0

        GetParamDetails_RS = C_EQ.RunTmpSqlQueryExecute(GetParamInfo)

        ' One array entry per recordset row, filled in recordset order.
        Do While Not GetParamDetails_RS.EOF
            ' The array is grown to index i + 1 before entry i is filled, so after n rows it has n
            ' + 1 slots with indices 0 to n - 1 filled.
            ReDim Preserve OpnItmInfo.udtItmParameterRef(i + 1)
            ''''Default information
            OpnItmInfo.udtItmParameterRef(i).Vchcode = Me.VchCode
            ' VchType, RecType and AdjRectype are set to 0 for every entry rather than read from
            ' the row.
            OpnItmInfo.udtItmParameterRef(i).Vchtype = 0
            OpnItmInfo.udtItmParameterRef(i).Rectype = 0
            OpnItmInfo.udtItmParameterRef(i).AdjRectype = 0

            OpnItmInfo.udtItmParameterRef(i).VchNo = Me.txtVchNo.TextBox1.Text
            ' Example: a call with GridRowIndex 0, as cmdSave_Click makes, tags every entry with
            ' ItemSrno 1.
            OpnItmInfo.udtItmParameterRef(i).ItemSrno = GridRowIndex + 1

            OpnItmInfo.udtItmParameterRef(i).Dated = GetParamDetails_RS.Fields("Dated").Value
            OpnItmInfo.udtItmParameterRef(i).ItemCode = GetParamDetails_RS.Fields("ItemCode").Value
            OpnItmInfo.udtItmParameterRef(i).MasterCode1 = GetParamDetails_RS.Fields("MasterCode1").Value
            OpnItmInfo.udtItmParameterRef(i).MasterCode2 = GetParamDetails_RS.Fields("MasterCode2").Value
            OpnItmInfo.udtItmParameterRef(i).BinCode = GetParamDetails_RS.Fields("BINCode").Value
            OpnItmInfo.udtItmParameterRef(i).AutoBCN = GetParamDetails_RS.Fields("AutoBCN").Value
            OpnItmInfo.udtItmParameterRef(i).MainPrice = GetParamDetails_RS.Fields("MainPrice").Value
            OpnItmInfo.udtItmParameterRef(i).AltPrice = GetParamDetails_RS.Fields("AltPrice").Value
            OpnItmInfo.udtItmParameterRef(i).SubPrice = GetParamDetails_RS.Fields("SubPrice").Value
            ' A null TargetMC falls back to the row's MasterCode1, and a null TargetBin below
            ' falls back to BINCode, so the target codes are always filled from the row.
            If IsDBNull(GetParamDetails_RS.Fields("TargetMC").Value) Then
                OpnItmInfo.udtItmParameterRef(i).TargetMcCode = GetParamDetails_RS.Fields("MasterCode1").Value
            Else
                OpnItmInfo.udtItmParameterRef(i).TargetMcCode = GetParamDetails_RS.Fields("TargetMC").Value
            End If
            If IsDBNull(GetParamDetails_RS.Fields("TargetBin").Value) Then
                OpnItmInfo.udtItmParameterRef(i).TargetBinCode = GetParamDetails_RS.Fields("BINCode").Value
            Else
                OpnItmInfo.udtItmParameterRef(i).TargetBinCode = GetParamDetails_RS.Fields("TargetBin").Value
            End If
            ' Srno numbers the entries 1, 2, 3 … in the order read, independent of any serial
            ' stored in the row.
            OpnItmInfo.udtItmParameterRef(i).Srno = i + 1

            ''''Dynamic Information

            OpnItmInfo.udtItmParameterRef(i).MainQty = GetParamDetails_RS.Fields("MainQty").Value
            OpnItmInfo.udtItmParameterRef(i).AltQty = GetParamDetails_RS.Fields("AltQty").Value
            OpnItmInfo.udtItmParameterRef(i).SubQty = GetParamDetails_RS.Fields("SubQty").Value

            OpnItmInfo.udtItmParameterRef(i).MRP = GetParamDetails_RS.Fields("MRP").Value
            ' Sale prices, list price, discount and markup pass through KPCurrencyFormat with 2
            ' decimals before storing; MRP and the quantities are stored as read.
            OpnItmInfo.udtItmParameterRef(i).SalePrice1 = GlobalConstant.KPCurrencyFormat(GetParamDetails_RS.Fields("SalePrice1").Value, 2)
            OpnItmInfo.udtItmParameterRef(i).SalePrice2 = GlobalConstant.KPCurrencyFormat(GetParamDetails_RS.Fields("SalePrice2").Value, 2)
            OpnItmInfo.udtItmParameterRef(i).SalePrice3 = GlobalConstant.KPCurrencyFormat(GetParamDetails_RS.Fields("SalePrice3").Value, 2)
            OpnItmInfo.udtItmParameterRef(i).ListPrice = GlobalConstant.KPCurrencyFormat(GetParamDetails_RS.Fields("ListPrice").Value, 2)
            OpnItmInfo.udtItmParameterRef(i).Discount = GlobalConstant.KPCurrencyFormat(GetParamDetails_RS.Fields("Discount").Value, 2)
            OpnItmInfo.udtItmParameterRef(i).Markup = GlobalConstant.KPCurrencyFormat(GetParamDetails_RS.Fields("Markup").Value, 2)

            OpnItmInfo.udtItmParameterRef(i).Para1 = GetParamDetails_RS.Fields("Para1").Value
            OpnItmInfo.udtItmParameterRef(i).Para2 = GetParamDetails_RS.Fields("Para2").Value
            OpnItmInfo.udtItmParameterRef(i).Para3 = GetParamDetails_RS.Fields("Para3").Value
            OpnItmInfo.udtItmParameterRef(i).Para4 = GetParamDetails_RS.Fields("Para4").Value
            OpnItmInfo.udtItmParameterRef(i).Para5 = GetParamDetails_RS.Fields("Para5").Value

            OpnItmInfo.udtItmParameterRef(i).TrackingID = GetParamDetails_RS.Fields("TrackingID").Value
            OpnItmInfo.udtItmParameterRef(i).LotNo = GetParamDetails_RS.Fields("LotNo").Value
            OpnItmInfo.udtItmParameterRef(i).ManuFacDate = GetParamDetails_RS.Fields("MfgDated").Value
            OpnItmInfo.udtItmParameterRef(i).ExpiryDate = GetParamDetails_RS.Fields("ExpDated").Value
            OpnItmInfo.udtItmParameterRef(i).BatchNo = GetParamDetails_RS.Fields("BatchNo").Value


            OpnItmInfo.udtItmParameterRef(i).V1 = GetParamDetails_RS.Fields("v1").Value
            OpnItmInfo.udtItmParameterRef(i).V2 = GetParamDetails_RS.Fields("v2").Value
            OpnItmInfo.udtItmParameterRef(i).V3 = GetParamDetails_RS.Fields("v3").Value
            OpnItmInfo.udtItmParameterRef(i).V4 = GetParamDetails_RS.Fields("v4").Value
            OpnItmInfo.udtItmParameterRef(i).V5 = GetParamDetails_RS.Fields("v5").Value
            OpnItmInfo.udtItmParameterRef(i).Narration = GetParamDetails_RS.Fields("Narration").Value

            ' BCN is copied only when non-empty; otherwise the entry keeps whatever BCN it already
            ' held.
            If Len(GetParamDetails_RS.Fields("BCN").Value) > 0 Then
                OpnItmInfo.udtItmParameterRef(i).BCN = GetParamDetails_RS.Fields("BCN").Value
            End If

            OpnItmInfo.udtItmParameterRef(i).SupplierName = GetParamDetails_RS.Fields("Supplier").Value

            i = i + 1
            GetParamDetails_RS.MoveNext()
        Loop

        ' The recordset is closed once all rows are copied.
        GetParamDetails_RS.Close()

    End Sub

    ''' <summary>
    ''' Save entry point: validates input, checks super-authentication and the create or edit rights
    ''' against the financial-year controls, then assigns a voucher code for a new card and gathers
    ''' parameter details. Every early exit re-enables the Save button.
    ''' </summary>
    Private Async Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim Counter As Integer
        Dim YesSave As Boolean
        Dim tmpStr As String
        'To get the Next Vch Code and RefVchCode and VSRNo 
        Dim IntRefVchCode As Long
        Dim ItmCount As Integer
        Dim RecCount As Integer
        Dim InvFound As Boolean = False

        ' CheckValidData decides whether saving proceeds; on False nothing changes and the button
        ' stays enabled.
        If CheckValidData() = False Then
            Exit Sub
        End If
        Dim SDesc As String = ""
        Dim Cancel_VouDesc As String = ""
        Dim ClosingFYearV As Boolean

        ' Disabling the button here is what the F2/Ctrl+S handler checks, so it blocks re-entry
        ' until this method finishes.
        Me.cmdSave.Enabled = False
        YesSave = True
        ' When super-authentication is required for this operation, a result of "Cancel" aborts
        ' the save.
        If NewGlobalConstant.ReqSuperAuthentication(4) = True Then
            SDesc = GlobalConstant.SuperAuthentication("Voucher Creation")
            If SDesc = "Cancel" Then
                Me.cmdSave.Enabled = True
                Exit Sub
            End If
        End If
        ' A new voucher is checked against creation rights using the typed date; an existing one
        ' against edit rights using the stored VchDateBefore.
        If VchCode = 0 Then
            ' Find_FYear reports, for the given date and the books' financial-year code, the flag
            ' that decides the outcome below when creation rights are off.
            ClosingFYearV = GlobalConstant.Find_FYear(txtDate.TextDateBefore, NewGlobalConstant.CompanyInfoIxdatix.BooksFYearCd)
            If NewGlobalConstant.ConfUserControl.TransactionControl.VoucherCreation = False Then
                If NewGlobalConstant.ConfUserControl.TransactionControl.ClosingFYearVchCreation = False Then
                    If ClosingFYearV = False Then
                        Me.cmdSave.Enabled = True
                        Exit Sub
                    End If
                Else
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Closing FYear Voucher Creation Control"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    ' After the message, the save stops only if YesNoClick is still 0, in which
                    ' case focus returns to the date field with EnterKey_NotValid set.
                    If YesNoClick = 0 Then
                        EnterKey_NotValid = True
                        txtDate.Focus()
                        Me.cmdSave.Enabled = True
                        Exit Sub
                    End If
                End If
            End If
        Else
            Cancel_VouDesc = GlobalConstant.VoucherId_Description(VchCode, 42, Now, False)
            ' For an edit, the financial-year test uses the globally held VchDateBefore rather
            ' than the date currently in the form.
            ClosingFYearV = GlobalConstant.Find_FYear(GlobalConstant.ConfDefaultInfoVij.VchDateBefore, NewGlobalConstant.CompanyInfoIxdatix.BooksFYearCd)
            If NewGlobalConstant.ConfUserControl.TransactionControl.VoucherEdit = False Then
                If NewGlobalConstant.ConfUserControl.TransactionControl.ClosingFYearVchEdit = False Then
                    If ClosingFYearV = False Then
                        Me.cmdSave.Enabled = True
                        Exit Sub
                    End If
                Else
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Closing FYear Voucher Edit Control"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If YesNoClick = 0 Then
                        EnterKey_NotValid = True
                        txtDate.Focus()
                        Me.cmdSave.Enabled = True
                        Exit Sub
                    End If
                End If
            End If
        End If

        ' A new voucher gets the next code, one above the highest in OpenJobCardOpn (see
        ' GetMaxVchcode); an existing one keeps its code.
        If VchCode = 0 Then
            VchCode = GetMaxVchcode()
        End If

        ' Collects parameter rows into the shared OpnItemMCBin structure under item serial 1.
        GetParameterDetails(0, OpnItemMCBin, 0)

        If YesSave = False Then
            Me.cmdSave.Enabled = True
            Exit Sub
        End If

        C_EQ.RunTmpSqlQueryExecute("Delete  from OpenJobCardOpn")

        VchCode = GetMaxRefcode()
        ' The button is re-enabled on the normal path too, so the form can be saved again.
        Me.cmdSave.Enabled = True
    End Sub
    ''' <summary>
    ''' Returns one more than the highest vchcode in OpenJobCardOpn, or 1 when the table is empty or
    ''' the maximum is null. Example: a highest vchcode of 17 returns 18.
    ''' </summary>
    Private Function GetMaxVchcode() As Long
        Dim MaxVchRS As New ADODB.Recordset
        Dim LSql As String

        LSql = "select max(vchcode) as vcode from OpenJobCardOpn "
        MaxVchRS = C_EQ.RunSqlQueryReturn(LSql)
        GetMaxVchcode = 1

        ' An aggregate query returns one row even for an empty table, with a null value, which the
        ' IsDBNull test maps to the default of 1.
        If MaxVchRS.RecordCount > 0 Then
            If Not IsDBNull(MaxVchRS.Fields("vcode").Value) Then
                GetMaxVchcode = MaxVchRS.Fields("vcode").Value + 1
            End If
        End If
        MaxVchRS.Close()
    End Function
    ''' <summary>
    ''' Same max-plus-one rule as GetMaxVchcode, applied to RefCode in OpenJobCardRef: an empty
    ''' table gives 1, and a highest RefCode of 40 gives 41.
    ''' </summary>
    Private Function GetMaxRefcode() As Long
        Dim MaxVchRS As New ADODB.Recordset
        Dim LSql As String

        LSql = "select max(RefCode) as vcode from OpenJobCardRef "

        MaxVchRS = C_EQ.RunSqlQueryReturn(LSql)
        GetMaxRefcode = 1

        If MaxVchRS.RecordCount > 0 Then
            If Not IsDBNull(MaxVchRS.Fields("vcode").Value) Then
                GetMaxRefcode = MaxVchRS.Fields("vcode").Value + 1
            End If
        End If
        MaxVchRS.Close()
    End Function
    ''' <summary>
    ''' Loads the voucher in VchCode into the form: header fields from the TranType 1 rows, grid
    ''' processes from the TranType 2 rows, and parameter rows copied into the temporary store. It
    ''' then reloads the item master to rebuild the unit labels, conversion settings and layout.
    ''' </summary>
    Private Sub Modify()
        Dim tmpAccountInfo As udtOpeningOpenJobCard
        Dim OpnItemInfo As GALRAZO.NewMasterService.udtMasterItem
        Dim JobCardQuery As String
        Dim JobCardOpn_RS As New ADODB.Recordset
        Dim i As Integer
        Dim ArrayUBound As Integer
        Dim VchInfo As String
        Dim SQLstr As String

        ' VchCode is concatenated as a number, so the query needs the Long field and no quoting.
        JobCardQuery = "select * from OpenJobCardOpn where vchcode = " & VchCode & " and trantype = 1 "
        JobCardOpn_RS = C_EQ.RunSqlQueryReturn(JobCardQuery)
        If JobCardOpn_RS.RecordCount > 0 Then
            ' Each header row overwrites tmpAccountInfo, so with several TranType 1 rows the last
            ' one read supplies the header; with none, the controls below are filled from the
            ' structure's default field values.
            Do While Not JobCardOpn_RS.EOF
                tmpAccountInfo.Dated = JobCardOpn_RS.Fields("Dated").Value
                tmpAccountInfo.VchType = JobCardOpn_RS.Fields("VchType").Value
                tmpAccountInfo.VchCode = JobCardOpn_RS.Fields("VchCode").Value
                tmpAccountInfo.TranType = JobCardOpn_RS.Fields("TranType").Value
                tmpAccountInfo.Srno = JobCardOpn_RS.Fields("Srno").Value
                tmpAccountInfo.VchNo = Trim(JobCardOpn_RS.Fields("VchNo").Value)
                tmpAccountInfo.MasterCode1 = JobCardOpn_RS.Fields("MasterCode1").Value
                tmpAccountInfo.MasterCode2 = JobCardOpn_RS.Fields("MasterCode2").Value
                tmpAccountInfo.MasterCode3 = JobCardOpn_RS.Fields("MasterCode3").Value
                tmpAccountInfo.MasterCode4 = JobCardOpn_RS.Fields("MasterCode4").Value
                tmpAccountInfo.MasterCode5 = JobCardOpn_RS.Fields("MasterCode5").Value
                tmpAccountInfo.RecType = JobCardOpn_RS.Fields("RecType").Value
                tmpAccountInfo.AdjRectype = JobCardOpn_RS.Fields("AdjRectype").Value
                tmpAccountInfo.MainQty = JobCardOpn_RS.Fields("MainQty").Value
                tmpAccountInfo.MainUnit = JobCardOpn_RS.Fields("MainUnit").Value
                tmpAccountInfo.AltQty = JobCardOpn_RS.Fields("AltQty").Value
                tmpAccountInfo.AltUnit = JobCardOpn_RS.Fields("AltUnit").Value
                tmpAccountInfo.SubQty = JobCardOpn_RS.Fields("SubQty").Value
                tmpAccountInfo.SubUnit = JobCardOpn_RS.Fields("SubUnit").Value
                tmpAccountInfo.V1 = JobCardOpn_RS.Fields("V1").Value
                tmpAccountInfo.V2 = JobCardOpn_RS.Fields("V2").Value
                tmpAccountInfo.V3 = JobCardOpn_RS.Fields("V3").Value
                tmpAccountInfo.V4 = JobCardOpn_RS.Fields("V4").Value
                tmpAccountInfo.V5 = JobCardOpn_RS.Fields("V5").Value
                tmpAccountInfo.T1 = JobCardOpn_RS.Fields("T1").Value
                tmpAccountInfo.T2 = JobCardOpn_RS.Fields("T2").Value
                tmpAccountInfo.T3 = JobCardOpn_RS.Fields("T3").Value
                tmpAccountInfo.T4 = JobCardOpn_RS.Fields("T4").Value
                tmpAccountInfo.T5 = JobCardOpn_RS.Fields("T5").Value

                tmpAccountInfo.B1 = JobCardOpn_RS.Fields("B1").Value
                tmpAccountInfo.B2 = JobCardOpn_RS.Fields("B2").Value
                tmpAccountInfo.B3 = JobCardOpn_RS.Fields("B3").Value
                tmpAccountInfo.B4 = JobCardOpn_RS.Fields("B4").Value
                tmpAccountInfo.B5 = JobCardOpn_RS.Fields("B5").Value
                tmpAccountInfo.NepaliDate = JobCardOpn_RS.Fields("NepaliDate").Value
                tmpAccountInfo.NepaliFY = JobCardOpn_RS.Fields("NepaliFY").Value
                JobCardOpn_RS.MoveNext()
            Loop
        End If
        KpBackScreen1.lblTitle.Text = "Modify Job Card No Opening"

        ' The date box receives dd-MM-yyyy text while TextDateBefore keeps the real date used by
        ' save checks and the parameter dialog.
        txtDate.TextBox1.Text = Format(tmpAccountInfo.Dated, "dd-MM-yyyy")
        txtDate.TextDateBefore = tmpAccountInfo.Dated
        txtVchNo.TextBox1.Text = tmpAccountInfo.VchNo
        ' MasterCode1 to MasterCode4 hold party, BOM, process BOM and item to produce, turned back
        ' into names for the lookup boxes.
        txtParty.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(tmpAccountInfo.MasterCode1)
        txtBom.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(tmpAccountInfo.MasterCode2)
        txtProcessbom.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(tmpAccountInfo.MasterCode3)
        txtItemToProduce.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(tmpAccountInfo.MasterCode4)
        txtNarration.TextBox1.Text = tmpAccountInfo.T1
        txtTrackID.TextBox1.Text = tmpAccountInfo.T2

        txtType2.TextBox1.Text = "Direct"

        ' B1 stores whether parameter entry is enabled; it is shown as Yes/No text.
        txtEnableParameter.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(tmpAccountInfo.B1)
        txtMainQty.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpAccountInfo.MainQty, 2)
        ' These unit captions come from stored unit codes; the item-master block below sets the
        ' labels again from the item's unit names, so the later values are what remain.
        txtUnit.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(CLng(tmpAccountInfo.MainUnit))
        lblMainQty.Text = GlobalConstant.C_MS.MasterCode2Name(CLng(tmpAccountInfo.MainUnit))
        txtAltQty.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpAccountInfo.AltQty, 2)
        txtSubQty.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpAccountInfo.SubQty, 2)
        lblAltQty.Text = GlobalConstant.C_MS.MasterCode2Name(CLng(tmpAccountInfo.AltUnit))
        lblSubQty.Text = GlobalConstant.C_MS.MasterCode2Name(CLng(tmpAccountInfo.SubUnit))


        ' Process rows are read in srno order, so grid row 0 gets the lowest serial, row 1 the
        ' next, and so on.
        SQLstr = "select * from OpenJobCardOpn where vchcode = " & VchCode & " and trantype = 2 order by srno"
        JobCardOpn_RS = C_EQ.RunSqlQueryReturn(SQLstr)
        ' Clears the "Default Process" placed by Load so a saved voucher shows only its own
        ' processes.
        KpGridW1.Grid.Rows(0).Cells(GrdTag_Process).Value = ""
        If JobCardOpn_RS.RecordCount > 0 Then
            While Not JobCardOpn_RS.EOF
                Dim ProcessName As String = GlobalConstant.C_MS.MasterCode2Name(JobCardOpn_RS.Fields("MasterCode1").Value)

                ' i starts at 0, so the rows fill from the top; more than 100 process rows would
                ' need more grid rows than Load creates.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Process).Value = ProcessName

                i = i + 1
                JobCardOpn_RS.MoveNext()
            End While
        End If


        ' The temporary OpenJobCardOpnParam table is emptied first, so it ends up holding only
        ' this voucher's parameter rows.
        C_EQ.RunTmpSqlQueryExecute("Delete  from OpenJobCardOpnParam")

        ' Parameter rows are read through RunSqlQueryReturn and each is written back through
        ' RunTmpSqlQueryReturn as an INSERT into the temporary store.
        SQLstr = "select * from OpenJobCardOpnParam where vchcode = " & VchCode & " order by srno "
        JobCardOpn_RS = C_EQ.RunSqlQueryReturn(SQLstr)
        If JobCardOpn_RS.RecordCount > 0 Then
            Do While Not JobCardOpn_RS.EOF
                ' The column list and the VALUES list below must stay in the same order: 33
                ' columns in all, from Dated through NepaliFY.
                VchInfo = " Insert into  OpenJobCardOpnParam  ([Dated],[VchType],[VchCode],[ItemSrno],[Srno],[VchNo]"
                VchInfo = VchInfo & ",[ItemCode],[MCCode],[PartyCode],[Bincode]"
                VchInfo = VchInfo & ",[RecType],[AdjRectype]"
                VchInfo = VchInfo & ",[MainQty],[MainUnit],[AltQty],[AltUnit],[SubQty],[SubUnit]"
                VchInfo = VchInfo & ",[MRP],[SP1],[SP2],[SP3],[Price],[Amount]"
                VchInfo = VchInfo & ",[Narr],[Para1],[Para2],[Para3],[Para4],[Para5],[BCN],[LotNo],[TrackId],[HSNNo]"
                VchInfo = VchInfo & ",[NepaliDate],[NepaliFY])"

                ' Dates go in as yyyy-MM-dd between # delimiters, a date literal form the
                ' temporary store reads without ambiguity.
                VchInfo = VchInfo + " VALUES (#" & Format(tmpAccountInfo.Dated, "yyyy-MM-dd") & "#,"
                VchInfo = VchInfo & tmpAccountInfo.VchType & ", " & tmpAccountInfo.VchCode & ","
                ' ItemSrno takes the header's Srno and Srno takes the parameter row's own serial,
                ' so each copy keeps its position within the item.
                VchInfo = VchInfo & tmpAccountInfo.Srno & "," & JobCardOpn_RS.Fields("Srno").Value & ",'"

                VchInfo = VchInfo & Replace(tmpAccountInfo.VchNo, "'", "''") & "'"
                ' ItemCode is the header's item to produce (MasterCode4) and PartyCode is the
                ' header party (MasterCode1), while MCCode and Bincode come from the parameter
                ' row.
                VchInfo = VchInfo & "," & tmpAccountInfo.MasterCode4 & "," & JobCardOpn_RS.Fields("MCCode").Value & "," & tmpAccountInfo.MasterCode1 & "," & JobCardOpn_RS.Fields("Bincode").Value
                VchInfo = VchInfo & "," & tmpAccountInfo.RecType & "," & tmpAccountInfo.AdjRectype
                VchInfo = VchInfo & ""

                VchInfo = VchInfo & "," & CDbl(JobCardOpn_RS.Fields("MainQty").Value) & ", " & JobCardOpn_RS.Fields("MainUnit").Value & ", " & CDbl(JobCardOpn_RS.Fields("AltQty").Value) & " , " & JobCardOpn_RS.Fields("AltUnit").Value & " , " & CDbl(JobCardOpn_RS.Fields("SubQty").Value) & ", " & JobCardOpn_RS.Fields("SubUnit").Value & " "
                VchInfo = VchInfo & "," & CDbl(JobCardOpn_RS.Fields("MRP").Value) & ", " & CDbl(JobCardOpn_RS.Fields("SP1").Value) & ", " & CDbl(JobCardOpn_RS.Fields("SP2").Value) & ", " & CDbl(JobCardOpn_RS.Fields("SP3").Value) & ", " & CDbl(JobCardOpn_RS.Fields("Price").Value) & " , " & CDbl(JobCardOpn_RS.Fields("Amount").Value) & ""

                ' Appending "" turns a null field into an empty string before Replace doubles
                ' single quotes, so a value like O'Neil is written as 'O''Neil'.
                VchInfo = VchInfo & ",'" & Replace(JobCardOpn_RS.Fields("Narr").Value & "", "'", "''") & "' , '"
                VchInfo = VchInfo & Replace(JobCardOpn_RS.Fields("Para1").Value & "", "'", "''") & "', '" & Replace(JobCardOpn_RS.Fields("Para2").Value & "", "'", "''") & "', '"
                VchInfo = VchInfo & Replace(JobCardOpn_RS.Fields("Para3").Value & "", "'", "''") & "', '" & Replace(JobCardOpn_RS.Fields("Para4").Value & "", "'", "''") & "', '"
                ' BCN is always written as an empty string in the copied row.
                VchInfo = VchInfo & Replace(JobCardOpn_RS.Fields("Para5").Value & "", "'", "''") & "','', '"
                VchInfo = VchInfo & Replace(JobCardOpn_RS.Fields("LotNo").Value & "", "'", "''") & "','" & Replace(JobCardOpn_RS.Fields("TrackId").Value & "", "'", "''") & "','" & Replace(JobCardOpn_RS.Fields("HSNNo").Value & "", "'", "''") & "','" & Replace(JobCardOpn_RS.Fields("NepaliDate").Value & "", "'", "''") & "','" & Replace(JobCardOpn_RS.Fields("NepaliFY").Value & "", "'", "''") & "') "

                ' The statement is sent through the query-returning helper of the temporary store;
                ' its result is not used.
                C_EQ.RunTmpSqlQueryReturn(VchInfo)

                JobCardOpn_RS.MoveNext()
            Loop
        End If

        ' The item to produce is reloaded so the unit names, conversion factors and parameter flag
        ' match the current master, not only the stored codes.
        OpnItemInfo = C_NMS.LoadItemMaster(tmpAccountInfo.MasterCode4)
        txtUnit.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(OpnItemInfo.MainUnit)
        Item_Group = OpnItemInfo.UnderGrp

        ' AltConType 0 gives "Alt/Main" (multiply) and 1 gives "Main/Alt" (divide) in
        ' txtMainQty_Text_Validate; any other value leaves Item_ConFTypeAU unchanged from before.
        If OpnItemInfo.AltConType = 0 Then
            Item_ConFTypeAU = OpnItemInfo.AltUnitName & "/" & OpnItemInfo.MainUnitName
        End If
        If OpnItemInfo.AltConType = 1 Then
            Item_ConFTypeAU = OpnItemInfo.MainUnitName & "/" & OpnItemInfo.AltUnitName
        End If
        If OpnItemInfo.subConType = 0 Then
            Item_ConFTypeSU = OpnItemInfo.SubUnitName & "/" & OpnItemInfo.AltUnitName
        End If
        If OpnItemInfo.subConType = 1 Then
            Item_ConFTypeSU = OpnItemInfo.AltUnitName & "/" & OpnItemInfo.SubUnitName
        End If
        If OpnItemInfo.subConType = 2 Then
            Item_ConFTypeSU = OpnItemInfo.SubUnitName & "/" & OpnItemInfo.MainUnitName
        End If
        If OpnItemInfo.subConType = 3 Then
            Item_ConFTypeSU = OpnItemInfo.MainUnitName & "/" & OpnItemInfo.SubUnitName
        End If
        Item_ConFAU = OpnItemInfo.AltConFact
        Item_ConFSU = OpnItemInfo.SubConFact

        ' Each quantity box is placed 5 pixels right of its label, and each label 5 pixels right
        ' of the previous box, so longer unit names push later fields to the right.
        lblMainQty.Text = OpnItemInfo.MainUnitName
        txtMainQty.Left = lblMainQty.Width + lblMainQty.Left + 5
        lblAltQty.Text = OpnItemInfo.AltUnitName
        lblAltQty.Left = txtMainQty.Width + txtMainQty.Left + 5
        txtAltQty.Left = lblAltQty.Width + lblAltQty.Left + 5
        lblSubQty.Text = OpnItemInfo.SubUnitName
        lblSubQty.Left = txtAltQty.Width + txtAltQty.Left + 5
        txtSubQty.Left = lblSubQty.Width + lblSubQty.Left + 5

        ' The alternate quantity shows only when the item's main and alternate units differ.
        If OpnItemInfo.MainUnit <> OpnItemInfo.AltUnit Then
            lblAltQty.Visible = True
            txtAltQty.Visible = True
        Else
            lblAltQty.Visible = False
            txtAltQty.Visible = False
        End If

        ' The sub quantity shows only when the sub unit differs from the alternate unit.
        If OpnItemInfo.SubUnit <> OpnItemInfo.AltUnit Then
            lblSubQty.Visible = True
            txtSubQty.Visible = True
        Else
            lblSubQty.Visible = False
            txtSubQty.Visible = False
        End If

        ' Parameter entry needs both the global ParameterDetails setting and the item's
        ' ParameterDet flag; otherwise the field is hidden and forced to "N" so ShowParameter
        ' cannot be opened from it.
        If (GlobalConstant.ConfInventoryVij.ParameterDetails And OpnItemInfo.ParameterDet) Then
            txtEnableParameter.Visible = True
            Label11.Enabled = True
        Else
            txtEnableParameter.Visible = False
            Label11.Enabled = False
            txtEnableParameter.TextBox1.Text = "N"
        End If

    End Sub
    ''' <summary>
    ''' Raises the lookup above neighbouring controls so its dropdown list is not covered.
    ''' </summary>
    Private Sub txtParty_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.Text_GotFocus
        txtParty.BringToFront()
    End Sub

    ''' <summary>
    ''' F3/Alt+C adds an account and puts its name in the box; Alt/Ctrl+M opens the typed account
    ''' for editing and puts back the possibly renamed name.
    ''' </summary>
    Private Sub txtParty_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParty.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then
                Exit Sub
            End If
            ' Master_F3New puts the account form in create mode, and Master_F3 is cleared so only
            ' a name saved by that form is taken afterwards.
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' An empty Master_F3 after the dialog means nothing was created, so the box keeps its
            ' old value.
            If Master_F3 = "" Then
                Exit Sub
            Else
                txtParty.ListBox1.Items.Clear()
                txtParty.ListBox1.Items.Add(Master_F3)
                txtParty.ListBox1.SelectedIndex = 0
                txtParty.TextBox1.Text = Master_F3
                ' Both return globals are cleared after use so a later lookup on any form does not
                ' pick up a stale name.
                Master_F3 = ""
                Master_AltM = ""
                EnterKey_GridList = True
            End If
        End If
        ' The modify form gets the code found for the typed name under master type 2, and
        ' Master_AltM returns the saved name or stays empty on cancel.
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then
                Exit Sub
            End If
            frmAccount.KpBackScreen1.lblTitle.Text = "Account Master - Modify"
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtParty.TextBox1.Text, 2)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            If Master_AltM = "" Then
                Exit Sub
            Else
                txtParty.ListBox1.Items.Clear()
                txtParty.ListBox1.Items.Add(Master_AltM)
                txtParty.ListBox1.SelectedIndex = 0
                txtParty.TextBox1.Text = Master_AltM
                Master_AltM = ""
            End If
            Exit Sub
        End If
    End Sub

    Private Sub txtBom_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBom.Text_GotFocus
        txtBom.BringToFront()
    End Sub


    ''' <summary>
    ''' Same add/modify pattern as txtParty_Text_KeyDown, for BOM masters, with lookups under master
    ''' type 15.
    ''' </summary>
    Private Sub txtBom_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBom.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.BOM_Add = False Then
                Exit Sub
            End If
            FrmBOM.Master_F3New = True
            Master_F3 = ""
            FrmBOM.KpBackScreen1.lblTitle.Text = "BOM Master - Add"
            FrmBOM.ShowDialog(Me)
            FrmBOM.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            Else
                txtBom.ListBox1.Items.Clear()
                txtBom.ListBox1.Items.Add(Master_F3)
                txtBom.ListBox1.SelectedIndex = 0
                txtBom.TextBox1.Text = Master_F3
                Master_F3 = ""
                Master_AltM = ""
                EnterKey_GridList = True
            End If
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.BOM_Modify = False Then
                Exit Sub
            End If
            FrmBOM.KpBackScreen1.lblTitle.Text = "BOM Master - Modify"
            FrmBOM.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtBom.TextBox1.Text, 15)
            FrmBOM.ShowDialog(Me)
            FrmBOM.Dispose()

            If Master_AltM = "" Then
                Exit Sub
            Else
                txtBom.ListBox1.Items.Clear()
                txtBom.ListBox1.Items.Add(Master_AltM)
                txtBom.ListBox1.SelectedIndex = 0
                txtBom.TextBox1.Text = Master_AltM
                Master_AltM = ""
            End If
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Same add/modify pattern, for process BOM masters, with lookups under master type 208.
    ''' </summary>
    Private Sub txtProcessbom_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProcessbom.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessBOM_Add = False Then
                Exit Sub
            End If
            FrmProcessBOM.Master_F3New = True
            Master_F3 = ""
            FrmProcessBOM.KpBackScreen1.lblTitle.Text = "Process BOM Master - Add"
            FrmProcessBOM.ShowDialog(Me)
            FrmProcessBOM.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            Else
                txtProcessbom.ListBox1.Items.Clear()
                txtProcessbom.ListBox1.Items.Add(Master_F3)
                txtProcessbom.ListBox1.SelectedIndex = 0
                txtProcessbom.TextBox1.Text = Master_F3
                Master_F3 = ""
                Master_AltM = ""
                EnterKey_GridList = True
            End If
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessBOM_Modify = False Then
                Exit Sub
            End If
            FrmProcessBOM.KpBackScreen1.lblTitle.Text = "Modify Process BOM Master"
            FrmProcessBOM.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtProcessbom.TextBox1.Text, 208)
            FrmProcessBOM.ShowDialog(Me)
            FrmProcessBOM.Dispose()

            If Master_AltM = "" Then
                Exit Sub
            Else
                txtProcessbom.ListBox1.Items.Clear()
                txtProcessbom.ListBox1.Items.Add(Master_AltM)
                txtProcessbom.ListBox1.SelectedIndex = 0
                txtProcessbom.TextBox1.Text = Master_AltM
                Master_AltM = ""
            End If
            Exit Sub
        End If
    End Sub

    Private Sub txtVchNo_RightToLeftChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVchNo.RightToLeftChanged

    End Sub

    ''' <summary>
    ''' Every change to the voucher number is copied into the tracking ID, so the tracking ID
    ''' follows the job card number until edited afterwards.
    ''' </summary>
    Private Sub txtVchNo_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVchNo.Text_Change
        txtTrackID.TextBox1.Text = txtVchNo.TextBox1.Text
    End Sub
    ''' <summary>
    ''' Runs when the voucher number is validated: a blank number is rejected, and a number already
    ''' used by another voucher of this type is rejected with that voucher's number and date.
    ''' </summary>
    Private Sub txtJobCardNo_Text_Validate(ByVal sender As Object) Handles txtVchNo.Text_Validate

        Dim JobCardNoLocal As String
        Dim dupVchnO As String

        ' Blank means empty after trimming, so a number of only spaces is also rejected.
        If Len(Trim(txtVchNo.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            Dim frmJobCardNoAuto As New frmMsgOk
            frmJobCardNoAuto.MsgImg.Image = My.Resources.AutoNo
            frmJobCardNoAuto.lblTitle.Text = "Invalid Data !"
            frmJobCardNoAuto.lblMsg.Text = "Job Card Number is Blank."
            frmJobCardNoAuto.ShowDialog()
            frmJobCardNoAuto.Dispose()

            ' Focus returns to the number only when YesNoClick is still 0 after the message;
            ' EnterKey_NotValid tells the lookup control that validation failed.
            If YesNoClick = 0 Then
                EnterKey_NotValid = True
                txtVchNo.Focus()
                Exit Sub
            End If

        End If

        If Len(Trim(txtVchNo.TextBox1.Text)) > 0 Then
            JobCardNoLocal = txtVchNo.TextBox1.Text
            ' GetDuplicateVch returns a ready-made message when a clash exists and an empty string
            ' otherwise.
            dupVchnO = GetDuplicateVch(JobCardNoLocal)

            If dupVchnO <> "" Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = dupVchnO
                frmMsgOk.ShowDialog()
                frmMsgOk.Dispose()

                ' On a duplicate, focus returns to the number field with EnterKey_NotValid set, so
                ' the user must change it before moving on.
                EnterKey_NotValid = True
                txtVchNo.Focus()
            Else
                Exit Sub
            End If
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Removes voucher tmpVchcode from the header/process table, the parameter table and the
    ''' reference table, then empties the temporary parameter table.
    ''' </summary>
    Private Function DeleteJobCard(ByVal tmpVchcode As Long) As Boolean
        Call C_EQ.RunSqlQueryExecute("Delete from OpenJobCardOpn where Vchcode = " & tmpVchcode)
        Call C_EQ.RunSqlQueryExecute("Delete from OpenJobCardOpnParam where Vchcode = " & tmpVchcode)
        ' Only reference rows with TranType 1300 for this voucher are removed; other reference
        ' rows for the same code stay.
        Call C_EQ.RunSqlQueryExecute("delete from OpenJobCardRef where vchcode=" & tmpVchcode & " and TranType=1300")

        ' The temporary parameter table is cleared entirely, not just for this voucher, which
        ' matches how Modify refills it for one voucher at a time.
        C_EQ.RunTmpSqlQueryExecute("Delete  from OpenJobCardOpnParam")

    End Function
    Private Function CancelJobCard(ByVal tmpVchcode As Long) As Boolean

    End Function
    ''' <summary>
    ''' Resets shared state before another voucher is loaded: the global account-reference array,
    ''' the purchase expense values, and this form's ExportBilling rows in the temporary store.
    ''' </summary>
    Private Sub NewBlankVchSetting()
        Dim JobCardOpn_RS As New ADODB.Recordset
        Dim Sqlstr As String

        ' The array is cleared and then re-created with indices 0 to 100, that is 101 empty
        ' entries.
        GlobalConstant.udtAccountRef = Nothing
        ReDim GlobalConstant.udtAccountRef(0 To 100)

        With udtPurAddExpense
            .ExpenseValue1 = 0
            .ExpenseValue2 = 0
            .ExpenseValue3 = 0
            .ExpenseValue4 = 0
            .ExpenseValue5 = 0
        End With

        ' Only ExportBilling rows carrying this form's FormID are removed, so other open forms
        ' keep theirs.
        Sqlstr = "delete from ExportBilling where  FormID = '" & FormID & "' "
        JobCardOpn_RS = C_EQ.RunTmpSqlQueryExecute(Sqlstr)

    End Sub

    ''' <summary>
    ''' Looks for another voucher of the same Vchtype with this number and returns a message naming
    ''' the newest one found, or "" when none exists.
    ''' </summary>
    Private Function GetDuplicateVch(ByVal VchNo As String) As String
        GetDuplicateVch = ""
        Dim DuplicateRS As New ADODB.Recordset
        Dim LSql As String
        ' The stored number is left-trimmed before comparing while the typed number is compared as
        ' given, quotes doubled, and the current VchCode is excluded. When editing voucher 12, its
        ' own number never counts as a duplicate.
        LSql = "Select top 1 dated,vchno from OpenJobCardOpn where Vchcode <> " & VchCode & " and [VchType] = " & Vchtype & "  and ltrim(VchNo) = '" & Replace(VchNo, "'", "''") & "'  order by vchcode desc"
        DuplicateRS = C_EQ.RunSqlQueryReturn(LSql)
        If DuplicateRS.RecordCount > 0 Then
            ' The message shows the stored number trimmed and its date as dd-MM-yyyy;
            ' txtJobCardNo_Text_Validate displays this text unchanged.
            GetDuplicateVch = "This Voucher No. : " & Trim(DuplicateRS.Fields("vchno").Value) & " , Dated : " & Format(DuplicateRS.Fields("dated").Value, "dd-MM-yyyy") & " already exist."
        End If

    End Function
    Private Sub txtItemToProduce_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemToProduce.MouseLeave

    End Sub

    ''' <summary>
    ''' Enter loads the chosen item and rebuilds units, conversion settings, layout and the
    ''' parameter flag, the same steps as Modify and txtItemToProduce_Text_Validate. A change to the
    ''' conversion logic has to be made in all three places.
    ''' </summary>
    Private Sub txtItemToProduce_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemToProduce.Text_KeyDown
        Dim OpnItemInfo As GALRAZO.NewMasterService.udtMasterItem

        If e.KeyCode = Keys.Enter Then
            ' The item is found by the list's selected text under master type 6, so the selected
            ' entry, not the typed text, decides the item.
            OpnItemInfo = C_NMS.LoadItemMaster(GlobalConstant.C_MS.MasterName2Code(txtItemToProduce.ListBox1.Text, 6))
            txtUnit.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(OpnItemInfo.MainUnit)
            Item_Group = OpnItemInfo.UnderGrp

            If OpnItemInfo.AltConType = 0 Then
                Item_ConFTypeAU = OpnItemInfo.AltUnitName & "/" & OpnItemInfo.MainUnitName
            End If
            If OpnItemInfo.AltConType = 1 Then
                Item_ConFTypeAU = OpnItemInfo.MainUnitName & "/" & OpnItemInfo.AltUnitName
            End If
            If OpnItemInfo.subConType = 0 Then
                Item_ConFTypeSU = OpnItemInfo.SubUnitName & "/" & OpnItemInfo.AltUnitName
            End If
            If OpnItemInfo.subConType = 1 Then
                Item_ConFTypeSU = OpnItemInfo.AltUnitName & "/" & OpnItemInfo.SubUnitName
            End If
            If OpnItemInfo.subConType = 2 Then
                Item_ConFTypeSU = OpnItemInfo.SubUnitName & "/" & OpnItemInfo.MainUnitName
            End If
            If OpnItemInfo.subConType = 3 Then
                Item_ConFTypeSU = OpnItemInfo.MainUnitName & "/" & OpnItemInfo.SubUnitName
            End If

            Item_ConFAU = OpnItemInfo.AltConFact
            Item_ConFSU = OpnItemInfo.SubConFact

            lblMainQty.Text = OpnItemInfo.MainUnitName
            txtMainQty.Left = lblMainQty.Width + lblMainQty.Left + 5
            lblAltQty.Text = OpnItemInfo.AltUnitName
            lblAltQty.Left = txtMainQty.Width + txtMainQty.Left + 5
            txtAltQty.Left = lblAltQty.Width + lblAltQty.Left + 5
            lblSubQty.Text = OpnItemInfo.SubUnitName
            lblSubQty.Left = txtAltQty.Width + txtAltQty.Left + 5
            txtSubQty.Left = lblSubQty.Width + lblSubQty.Left + 5

            ' Same visibility rules as in Modify: alternate only if main ≠ alt, sub only if sub ≠
            ' alt.
            If OpnItemInfo.MainUnit <> OpnItemInfo.AltUnit Then
                lblAltQty.Visible = True
                txtAltQty.Visible = True
            Else
                lblAltQty.Visible = False
                txtAltQty.Visible = False
            End If

            If OpnItemInfo.SubUnit <> OpnItemInfo.AltUnit Then
                lblSubQty.Visible = True
                txtSubQty.Visible = True
            Else
                lblSubQty.Visible = False
                txtSubQty.Visible = False
            End If


            If (GlobalConstant.ConfInventoryVij.ParameterDetails And OpnItemInfo.ParameterDet) Then
                txtEnableParameter.Visible = True
                Label11.Enabled = True
            Else
                txtEnableParameter.Visible = False
                Label11.Enabled = False
                txtEnableParameter.TextBox1.Text = "N"
            End If

        End If
        ' F3/Alt+C and Alt/Ctrl+M follow the same Master_F3/Master_AltM return pattern as the
        ' other lookups, using item masters under type 6.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then
                Exit Sub
            End If
            frmItem.Master_F3New = True
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            Else
                txtItemToProduce.ListBox1.Items.Clear()
                txtItemToProduce.ListBox1.Items.Add(Master_F3)
                txtItemToProduce.ListBox1.SelectedIndex = 0
                txtItemToProduce.TextBox1.Text = Master_F3
                Master_F3 = ""
                Master_AltM = ""
                EnterKey_GridList = True
            End If
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then
                Exit Sub
            End If
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            frmItem.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtItemToProduce.TextBox1.Text, 6)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()

            If Master_AltM = "" Then
                Exit Sub
            Else
                txtItemToProduce.ListBox1.Items.Clear()
                txtItemToProduce.ListBox1.Items.Add(Master_AltM)
                txtItemToProduce.ListBox1.SelectedIndex = 0
                txtItemToProduce.TextBox1.Text = Master_AltM
                Master_AltM = ""
            End If
        End If

    End Sub


    ''' <summary>
    ''' Entering a grid cell hides the popup process list, so it shows only while a cell is being
    ''' edited through it.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.BackColor = Color.Transparent
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver

        ListProcess.Visible = False


    End Sub

    ''' <summary>
    ''' Enter on an empty process cell opens the popup list over that cell; Enter anywhere else
    ''' moves down one row in the process column.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim Counter As Integer
        ' Len of an empty or Nothing cell value is 0, so both count as empty; a filled cell skips
        ' the popup and just advances.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Process And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value) = 0 Then
            ListProcess.TextBox1.Text = ""
            ListProcess.TextBox1.SelectionStart = 1
            ' The cell rectangle is relative to the grid, so the grid's own Left and Top are added
            ' to place the list exactly over the cell.
            ListProcess.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListProcess.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListProcess.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListProcess.Visible = True
            ListProcess.Focus()
            ListProcess.TextBox1.Text = ""
            ListProcess.TextBox1.SelectionStart = 1

            ' Typing and erasing a space sends the focused list control real keystrokes without
            ' changing its text; this happens only when the list already has entries.
            If ListProcess.ListBox1.Items.Count > 0 Then
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")
            End If

        Else
            Dim CrColIndex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            If e.KeyCode = Keys.Enter Then
                Dim CrColIndex1 As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
                Dim NextColumnIndex As Integer = CrColIndex1
                For Counter = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Counter).Visible = True Then
                        NextColumnIndex = Counter
                        Exit For
                    End If
                Next Counter
                EnterKey_GridList = True
                e.SuppressKeyPress = True
                ' On the last of the 100 rows the current cell does not move.
                If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Process)
                End If
                KpGridW1.Focus()
                Exit Sub
            End If
        End If


    End Sub
    ''' <summary>
    ''' Typing a visible character in the process column opens the popup seeded with that character,
    ''' so a user can start typing a process name directly in the grid.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ''On Screen List
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then
        Else
            ' Tab, Enter and Escape (codes 9, 13 and 27) are excluded above; only other characters
            ' typed in column 0, the process column, open the list.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                ListProcess.TextBox1.Text = ""
                ListProcess.TextBox1.SelectionStart = 1
                ListProcess.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListProcess.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListProcess.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListProcess.Visible = True
                ListProcess.Focus()
                ' The typed character becomes the list's text with the caret after it; the
                ' space-and-backspace below then pass keystrokes to the list so it reacts as if
                ' the user had typed.
                ListProcess.TextBox1.Text = e.KeyChar
                ListProcess.TextBox1.SelectionStart = 1
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")
            Else

            End If
        End If

        Exit Sub

    End Sub

    ''' <summary>
    ''' Runs when the item box is validated and repeats the Enter-key item setup, so leaving the
    ''' field without pressing Enter still updates units, factors and the parameter flag.
    ''' </summary>
    Private Sub txtItemToProduce_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemToProduce.Text_Validate

        Dim OpnItemInfo As GALRAZO.NewMasterService.udtMasterItem


        ' As in the KeyDown handler, the list's selected text picks the item under master type 6.
        OpnItemInfo = C_NMS.LoadItemMaster(GlobalConstant.C_MS.MasterName2Code(txtItemToProduce.ListBox1.Text, 6))
        txtUnit.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(OpnItemInfo.MainUnit)
        Item_Group = OpnItemInfo.UnderGrp

        If OpnItemInfo.AltConType = 0 Then
            Item_ConFTypeAU = OpnItemInfo.AltUnitName & "/" & OpnItemInfo.MainUnitName
        End If
        If OpnItemInfo.AltConType = 1 Then
            Item_ConFTypeAU = OpnItemInfo.MainUnitName & "/" & OpnItemInfo.AltUnitName
        End If
        If OpnItemInfo.subConType = 0 Then
            Item_ConFTypeSU = OpnItemInfo.SubUnitName & "/" & OpnItemInfo.AltUnitName
        End If
        If OpnItemInfo.subConType = 1 Then
            Item_ConFTypeSU = OpnItemInfo.AltUnitName & "/" & OpnItemInfo.SubUnitName
        End If
        If OpnItemInfo.subConType = 2 Then
            Item_ConFTypeSU = OpnItemInfo.SubUnitName & "/" & OpnItemInfo.MainUnitName
        End If
        If OpnItemInfo.subConType = 3 Then
            Item_ConFTypeSU = OpnItemInfo.MainUnitName & "/" & OpnItemInfo.SubUnitName
        End If

        Item_ConFAU = OpnItemInfo.AltConFact
        Item_ConFSU = OpnItemInfo.SubConFact

        lblMainQty.Text = OpnItemInfo.MainUnitName
        txtMainQty.Left = lblMainQty.Width + lblMainQty.Left + 5
        lblAltQty.Text = OpnItemInfo.AltUnitName
        lblAltQty.Left = txtMainQty.Width + txtMainQty.Left + 5
        txtAltQty.Left = lblAltQty.Width + lblAltQty.Left + 5
        lblSubQty.Text = OpnItemInfo.SubUnitName
        lblSubQty.Left = txtAltQty.Width + txtAltQty.Left + 5
        txtSubQty.Left = lblSubQty.Width + lblSubQty.Left + 5

        If OpnItemInfo.MainUnit <> OpnItemInfo.AltUnit Then
            lblAltQty.Visible = True
            txtAltQty.Visible = True
        Else
            lblAltQty.Visible = False
            txtAltQty.Visible = False
        End If

        If OpnItemInfo.SubUnit <> OpnItemInfo.AltUnit Then
            lblSubQty.Visible = True
            txtSubQty.Visible = True
        Else
            lblSubQty.Visible = False
            txtSubQty.Visible = False
        End If


        If (GlobalConstant.ConfInventoryVij.ParameterDetails And OpnItemInfo.ParameterDet) Then
            txtEnableParameter.Visible = True
            Label11.Enabled = True
        Else
            txtEnableParameter.Visible = False
            Label11.Enabled = False
            txtEnableParameter.TextBox1.Text = "N"
        End If

    End Sub

    ''' <summary>
    ''' Stores the value on entry; the assignment converts the text to Double, so the comparison in
    ''' Validate is numeric.
    ''' </summary>
    Private Sub txtMainQty_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMainQty.Text_GotFocus
        tmpQty_beforeChange = txtMainQty.TextBox1.Text
    End Sub
    ''' <summary>
    ''' Recomputes alt and sub quantities from a changed main quantity, then pushes the three
    ''' quantities into the single temporary parameter row, if exactly one exists.
    ''' </summary>
    Private Sub txtMainQty_Text_Validate(ByVal sender As Object) Handles txtMainQty.Text_Validate
        Dim FirID As Integer
        ' A numeric comparison: changing "5" to "5.00" counts as unchanged, so any manually
        ' entered alt and sub values are kept.
        If tmpQty_beforeChange = txtMainQty.TextBox1.Text Then
            Exit Sub
        End If

        ' Example: main unit Box, alt unit Pcs, AltConType 0 gives "Pcs/Box". With a factor of 12
        ' and main qty 3, alt = 3 × 12 = 36; with "Box/Pcs" it would be 3 / 12 = 0.25. When
        ' neither form matches the labels, the alt qty is left as it was.
        If Item_ConFTypeAU = lblAltQty.Text & "/" & lblMainQty.Text Then
            txtAltQty.TextBox1.Text = GlobalConstant.KPQuantityFormat(txtMainQty.TextBox1.Text * Item_ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        ElseIf Item_ConFTypeAU = lblMainQty.Text & "/" & lblAltQty.Text Then
            txtAltQty.TextBox1.Text = GlobalConstant.KPQuantityFormat(txtMainQty.TextBox1.Text / Item_ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        End If

        ' The sub quantity is derived either from the alt quantity just recomputed or from the
        ' main quantity, depending on which unit Item_ConFTypeSU pairs with. Example: "Pcs/Box"
        ' with factor 12 and main 2 gives sub 24.
        If Item_ConFTypeSU = lblSubQty.Text & "/" & lblAltQty.Text Then
            txtSubQty.TextBox1.Text = GlobalConstant.KPQuantityFormat(txtAltQty.TextBox1.Text * Item_ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        ElseIf Item_ConFTypeSU = lblAltQty.Text & "/" & lblSubQty.Text Then
            txtSubQty.TextBox1.Text = GlobalConstant.KPQuantityFormat(txtAltQty.TextBox1.Text / Item_ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        ElseIf Item_ConFTypeSU = lblSubQty.Text & "/" & lblMainQty.Text Then
            txtSubQty.TextBox1.Text = GlobalConstant.KPQuantityFormat(txtMainQty.TextBox1.Text * Item_ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        ElseIf Item_ConFTypeSU = lblMainQty.Text & "/" & lblSubQty.Text Then
            txtSubQty.TextBox1.Text = GlobalConstant.KPQuantityFormat(txtMainQty.TextBox1.Text / Item_ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        End If

        ' Looks in the temporary store for this form's parameter rows under item serial 1.
        Dim rstObj As New Recordset
        rstObj = C_EQ.RunTmpSqlQueryReturn("Select * from VchItemParameterDetails  where ItemSrno = " & 1 & "  and FormID = '" & FormID & "' ")
        FirID = rstObj.RecordCount
        ' Only when exactly one such row exists is it updated to the new quantities, with
        ' unparsable text written as 0 through KP_DoubleValue; with several rows the split is left
        ' to the parameter dialog.
        If FirID = 1 Then
            C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemParameterDetails SET  MainQty = " & NewGlobalConstant.KP_DoubleValue(txtMainQty.TextBox1.Text, 0) & ",AltQty = " & NewGlobalConstant.KP_DoubleValue(txtAltQty.TextBox1.Text, 0) & ",SubQty = " & NewGlobalConstant.KP_DoubleValue(txtSubQty.TextBox1.Text, 0) & "   where ItemSrno = " & 1 & " and srno = 1 and FormID = '" & FormID & "' ")
        End If


    End Sub
    ''' <summary>
    ''' Same snapshot as for the main quantity, taken before the alternate quantity is edited.
    ''' </summary>
    Private Sub txtAltQty_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltQty.Text_GotFocus
        tmpQty_beforeChange = txtAltQty.TextBox1.Text
    End Sub
    ''' <summary>
    ''' A changed alt quantity updates only the sub quantity; the main quantity is never derived
    ''' backwards from it.
    ''' </summary>
    Private Sub txtAltQty_Text_Validate(ByVal sender As Object) Handles txtAltQty.Text_Validate
        If tmpQty_beforeChange = txtAltQty.TextBox1.Text Then
            Exit Sub
        End If

        ' The two "Sub/Main" and "Main/Sub" branches still use the main quantity, so for those
        ' items editing alt has no effect on sub.
        If Item_ConFTypeSU = lblSubQty.Text & "/" & lblAltQty.Text Then
            txtSubQty.TextBox1.Text = GlobalConstant.KPQuantityFormat(txtAltQty.TextBox1.Text * Item_ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        ElseIf Item_ConFTypeSU = lblAltQty.Text & "/" & lblSubQty.Text Then
            txtSubQty.TextBox1.Text = GlobalConstant.KPQuantityFormat(txtAltQty.TextBox1.Text / Item_ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        ElseIf Item_ConFTypeSU = lblSubQty.Text & "/" & lblMainQty.Text Then
            txtSubQty.TextBox1.Text = GlobalConstant.KPQuantityFormat(txtMainQty.TextBox1.Text * Item_ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        ElseIf Item_ConFTypeSU = lblMainQty.Text & "/" & lblSubQty.Text Then
            txtSubQty.TextBox1.Text = GlobalConstant.KPQuantityFormat(txtMainQty.TextBox1.Text / Item_ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        End If

    End Sub
    ''' <summary>
    ''' Fills the parameter dialog's public fields from the current item, quantities, units and
    ''' conversion settings, then shows it modally and disposes it.
    ''' </summary>
    Private Sub ShowParameter()
        ' The header line names the item and the fixed material-centre and bin codes that are also
        ' passed as MCCode and BinCode below.
        FrmOpnJobCardOpenParam.lblItem.Text = "Item : " & txtItemToProduce.TextBox1.Text & " ; Material Centre : " & GlobalConstant.C_MS.MasterCode2Name(201) & " ; Bin : " & GlobalConstant.C_MS.MasterCode2Name(1395)
        ' Example: units Box/Box/Box show "Main Qty : 5 Box"; Box/Pcs/Pcs show "Main Qty : 5 Box
        ' (60 Pcs)"; any case where alt ≠ sub shows all three quantities.
        If lblMainQty.Text = lblAltQty.Text And lblMainQty.Text = lblSubQty.Text Then
            FrmOpnJobCardOpenParam.lblOpnStk.Text = "Main Qty : " & txtMainQty.TextBox1.Text & " " & lblMainQty.Text
        ElseIf lblMainQty.Text <> lblAltQty.Text And lblAltQty.Text = lblSubQty.Text Then
            FrmOpnJobCardOpenParam.lblOpnStk.Text = "Main Qty : " & txtMainQty.TextBox1.Text & " " & lblMainQty.Text & " (" & txtAltQty.TextBox1.Text & " " & lblAltQty.Text & ")"
        ElseIf lblAltQty.Text <> lblSubQty.Text Then
            FrmOpnJobCardOpenParam.lblOpnStk.Text = "Main Qty : " & txtMainQty.TextBox1.Text & " " & lblMainQty.Text & " (" & txtAltQty.TextBox1.Text & " " & lblAltQty.Text & ") (" & txtSubQty.TextBox1.Text & " " & lblSubQty.Text & ") "
        End If
        ' The item serial is the grid's current row plus one, so it follows whichever process row
        ' is selected.
        FrmOpnJobCardOpenParam.ItemGridSrno = KpGridW1.Grid.CurrentRow.Index + 1
        FrmOpnJobCardOpenParam.ItemCode = GlobalConstant.C_MS.MasterName2Code(txtItemToProduce.TextBox1.Text, 6)
        FrmOpnJobCardOpenParam.tmpMasterPurPrice = 0
        FrmOpnJobCardOpenParam.tmpMasterMrp = 0
        ' The alternate and sub conversion factors are passed under several field names
        ' (tmpMasterAltQty, AltConfactorValue, tmpConFAU and so on), all set from the same two
        ' values.
        FrmOpnJobCardOpenParam.tmpMasterAltQty = Item_ConFAU
        FrmOpnJobCardOpenParam.tmpMasterSubQty = Item_ConFSU
        FrmOpnJobCardOpenParam.MainQty = txtMainQty.TextBox1.Text
        FrmOpnJobCardOpenParam.AltQty = txtAltQty.TextBox1.Text
        FrmOpnJobCardOpenParam.SubQty = txtSubQty.TextBox1.Text
        ' YesNoClick is reset before the dialog, so any value seen afterwards was set by the
        ' dialog itself.
        YesNoClick = 0

        FrmOpnJobCardOpenParam.ItemOpnValue = txtMainQty.TextBox1.Text
        FrmOpnJobCardOpenParam.MainUnit = lblMainQty.Text
        FrmOpnJobCardOpenParam.AltUnit = lblAltQty.Text
        FrmOpnJobCardOpenParam.SubUnit = lblSubQty.Text
        FrmOpnJobCardOpenParam.ItemGrpCode = Item_Group
        FrmOpnJobCardOpenParam.Dated = txtDate.TextDateBefore
        FrmOpnJobCardOpenParam.AltConfactorValue = Item_ConFAU
        FrmOpnJobCardOpenParam.SubConFactorValue = Item_ConFSU
        FrmOpnJobCardOpenParam.MCCode = 201
        FrmOpnJobCardOpenParam.BinCode = 1395
        FrmOpnJobCardOpenParam.tmpAltContype = Item_ConFTypeAU
        FrmOpnJobCardOpenParam.tmpSubContype = Item_ConFTypeSU
        FrmOpnJobCardOpenParam.tmpConFAU = Item_ConFAU
        FrmOpnJobCardOpenParam.tmpConFSU = Item_ConFSU
        FrmOpnJobCardOpenParam.VchMasterType = True
        FrmOpnJobCardOpenParam.Vchtype = Vchtype
        FrmOpnJobCardOpenParam.tmpVchCode = VchCode
        FrmOpnJobCardOpenParam.SupplierCode = 0
        FrmOpnJobCardOpenParam.PartyCode = 0
        FrmOpnJobCardOpenParam.VchNo = txtVchNo.TextBox1.Text
        FrmOpnJobCardOpenParam.MCSrno = 1
        FrmOpnJobCardOpenParam.VchSalePriceOption = 0
        FrmOpnJobCardOpenParam.tmpItemListPrice = 0
        FrmOpnJobCardOpenParam.FormID = FormID

        ' The form is disposed whether or not the dialog set YesNoClick.
        FrmOpnJobCardOpenParam.ShowDialog(Me)
        If YesNoClick = 0 Then
            FrmOpnJobCardOpenParam.Dispose()
            Exit Sub
        Else
            FrmOpnJobCardOpenParam.Dispose()
        End If
    End Sub
    Private Sub txtEnableParameter_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableParameter.Text_GotFocus

    End Sub
    ''' <summary>
    ''' Enter with "Y" opens the parameter dialog and then moves focus to the first visible of BOM,
    ''' party, narration and process BOM. With any other value Enter does nothing here.
    ''' </summary>
    Private Sub txtEnableParameter_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableParameter.Text_KeyDown
        If e.KeyCode = Keys.Enter And txtEnableParameter.TextBox1.Text = "Y" Then
            ShowParameter()
            If txtBom.Visible = True Then
                txtBom.Focus()
            Else
                If txtParty.Visible = True Then
                    txtParty.Focus()
                Else
                    If txtNarration.Visible = True Then
                        txtNarration.Focus()
                    Else
                        If txtProcessbom.Visible = True Then
                            txtProcessbom.Focus()
                        End If

                    End If
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Fills the process grid with the process names linked to the selected process BOM, sorted by
    ''' name, starting from row 0.
    ''' </summary>
    Private Sub cmdGetAllProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetAllProcess.Click

        Dim BOMBomInfo As MasterStuctures.udtMasterProcessBOM
        Dim processRS As ADODB.Recordset
        Dim Counter As Integer


        ' The process BOM is resolved from the typed name and loaded to obtain its MasterCode for
        ' the query below.
        BOMBomInfo = MasterStuctures.LoadProcessBOMMaster(GlobalConstant.C_MS.MasterBOMName2Code(txtProcessbom.TextBox1.Text), "")


        ' The subquery lists the BOM's process codes and the outer query returns their names from
        ' master1, sorted alphabetically rather than by any stored sequence.
        processRS = C_EQ.RunSqlQueryReturn("select name from master1 where code in(SELECT  processCode FROM ProcessBomMaster where MasterCode = " & BOMBomInfo.MasterCode & " ) order by name")

        Counter = 0

        ' One grid row per returned name; the list has to fit within the grid's 100 rows.
        Do While Not processRS.EOF

            KpGridW1.Grid.Rows(Counter).Cells(GrdTag_Process).Value = processRS.Fields("name").Value
            Counter = Counter + 1
            processRS.MoveNext()
        Loop

        KpGridW1.Focus()

    End Sub

    Private Sub txtProcessbom_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProcessbom.Text_GotFocus
        txtProcessbom.BringToFront()
    End Sub

    Private Sub txtNarration_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNarration.Text_GotFocus
        txtNarration.BringToFront()
    End Sub

    ''' <summary>
    ''' Narration shortcuts: F4 picks a standard narration, F7/Alt+R inserts the long narration for
    ''' this Vchtype, and F3/Alt+C creates a standard narration and uses its long text.
    ''' </summary>
    Private Sub txtNarration_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarration.Text_KeyDown
        ' The picker is opened with master type 116 and voucher type 42 and returns its choice
        ' through the global SelectedNarr, which replaces the narration text.
        If e.KeyCode = Keys.F4 Then
            frmF4StdNarr.MasterVchType = 116
            frmF4StdNarr.LongNar1 = True
            frmF4StdNarr.tmpVchtype = 42
            frmF4StdNarr.ShowDialog(Me)
            frmF4StdNarr.Dispose()
            txtNarration.TextBox1.Text = SelectedNarr

        End If

        ' The stored long narration for Vchtype replaces the narration text, whatever was typed
        ' before.
        If e.KeyCode = Keys.F7 Or (e.Alt = True And e.KeyCode = Keys.R) Then
            txtNarration.TextBox1.Text = GlobalConstant.C_MS.GetLongNarration1(Vchtype)
        End If
        ' After the add dialog closes, the narration text is set from Master_F3_LongNarr1,
        ' whatever that global holds at that point.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.StandardNarration_Add = False Then
                Exit Sub
            End If
            Master_F3_ShortNarr = ""
            frmStdNarration.KpBackScreen1.lblTitle.Text = "Standard Narration Master - Add"
            frmStdNarration.F3CreateMaster = True
            frmStdNarration.ShowDialog(Me)
            frmStdNarration.Dispose()
            txtNarration.TextBox1.Text = Master_F3_LongNarr1
            Exit Sub
        End If

    End Sub

    Private Sub txtItemToProduce_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemToProduce.Text_GotFocus
        txtItemToProduce.BringToFront()
    End Sub
    
    ''' <summary>
    ''' Copies the process list from the newest other voucher of type 42 into the grid, clearing the
    ''' grid first; if no such voucher exists a message is shown and the grid is left unchanged.
    ''' </summary>
    Private Sub cmdPickProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPickProcess.Click
        Dim processRS As ADODB.Recordset
        Dim vchcodeRS As ADODB.Recordset

        processRS = New ADODB.Recordset
        vchcodeRS = New ADODB.Recordset

        ' Grouping by vchcode with TOP 1 and descending order picks the highest vchcode other than
        ' the current one; for a new card (VchCode 0) that is simply the highest.
        vchcodeRS = C_EQ.RunSqlQueryReturn("SELECT top 1 vchcode from OpenJobCardOpn where vchtype = 42 and  vchcode <> " & VchCode & " group by vchcode  order by vchcode desc")
        If Not vchcodeRS.EOF AndAlso Not IsDBNull(vchcodeRS.Fields("vchcode").Value) Then
            ' The nested select turns each process row's MasterCode1 into its name, and ordering
            ' by srno keeps the source voucher's process sequence.
            processRS = C_EQ.RunSqlQueryReturn("SELECT (select name from master1 where code=OpenJobCardOpn.mastercode1) as nm FROM OpenJobCardOpn where  vchcode = " & vchcodeRS.Fields("vchcode").Value & " and trantype=2 order by srno ")

            Dim counter As Integer
            ' All 100 rows are blanked first, so no process from an earlier fill remains below the
            ' copied list.
            For counter = 0 To KpGridW1.Grid.RowCount - 1
                KpGridW1.Grid.Rows(counter).Cells(GrdTag_Process).Value = ""
            Next

            counter = 0
            ' Names are written from row 0 in srno order; the source voucher can contribute at
            ' most 100 rows.
            Do While Not processRS.EOF
                KpGridW1.Grid.Rows(counter).Cells(GrdTag_Process).Value = processRS.Fields("nm").Value

                counter = counter + 1
                processRS.MoveNext()
            Loop
            KpGridW1.Focus()

        Else
            ' Reached when no other voucher of type 42 exists or its code is null.
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Voucher Found. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

    End Sub

    Private Sub txtVchNo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVchNo.Load

    End Sub


    Private Sub txtEnableParameter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableParameter.Load

    End Sub

    Private Sub txtDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDate.Load

    End Sub

    ''' <summary>
    ''' Enter checks the typed date; a date later than the books-from date is rejected with a
    ''' message.
    ''' </summary>
    Private Sub txtDate_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDate.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The text goes through CDate, so the check compares dates, not strings. A date one
            ' day after BooksFrom fails, and BooksFrom itself or any earlier date passes.
            If CDate(txtDate.TextBox1.Text) > NewGlobalConstant.CompanyInfoIxdatix.BooksFrom Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Date !"
                frmMsgOk.lblMsg.Text = " Date should be less than or equal to company books date"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                ' The date box is reset to BooksFrom as dd-MM-yyyy, the same format Modify uses,
                ' so the field never keeps a rejected date.
                txtDate.TextBox1.Text = Format(NewGlobalConstant.CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
            End If
        End If
    End Sub

    Private Sub txtAltQty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltQty.Load

    End Sub


End Class
