' FrmWorkOrder's start (working tables, line grid, lists, date and number, or the work order it modifies) and its save:
' the lines the grid keeps in WorkorderVch (read back by LoadDataFromInsertGrid) go through the inventory voucher save as
' the voucher's item lines, each with its job card, a reference of RecType 41 in frmWorkOrderRef's layout (V1 wastage,
' V2 worker, V3 machine, V4 process, V5 working area, V6 mode, T1 tracking no., T2 labour charges, T4 wastage type);
' the header keeps the process BOM (v3), its quantity (amount) and the Single / Multi Item choice (t1).
Partial Public Class FrmWorkOrder
    Private SaveData As New GALRAZO.InventryVoucherUDT

    Private Sub FrmWorkOrder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormID = GlobalConstant.FormUniqueID()
        KpBackScreen1.frm = Me
        VchSer = C_Config.LoadVoucherSeriesConfig(tmpSeriescode, "")
        Dim Heads() As String = {"Item", "Tracking No.", "Process", "Working Area", "Mode", "Material Centre", "Bin", "Qty.", "Main Qty.", "Alt. Qty.", "Sub Qty.", "Unit", "Sequence", "Wastage", "Wastage Unit", "Main Unit", "Alt. Unit", "Sub Unit", "", "", "", "", "Worker", "Machine", "", "", "", "", "Stock MC", "Labour Charges", "", "Item Type", "Base Item", "Parameter", "Wastage Type", "Print", "Remarks 1", "Remarks 2"}
        KpGridW1.Grid.ColumnCount = GrdTag_ColCount
        For i As Integer = 0 To GrdTag_ColCount - 1
            KpGridW1.Grid.Columns(i).HeaderText = Heads(i)
            KpGridW1.Grid.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            KpGridW1.Grid.Columns(i).Visible = Array.IndexOf(New Integer() {GrdTag_Item, GrdTag_ProcessName, GrdTag_WorkArea, GrdTag_ModeType, GrdTag_MC, GrdTag_Qty, GrdTag_Unit, GrdTag_Worker, GrdTag_LabourCharges}, i) >= 0
        Next
        KpGridW1.Grid.Columns(GrdTag_TrackingID).Visible = ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo
        KpGridW1.Grid.Columns(GrdTag_Item).Width = 250
        KpGridW1.Grid.RowCount = 999
        txtType.ListBox1.Items.Clear() : txtType.ListBox1.Items.AddRange({"Single Item", "Multi Item"}) : txtType.TextControl = "Single Item"
        txtWType.ListBox1.Items.Clear() : txtWType.ListBox1.Items.AddRange({"Direct", "Against Sales Order", "Against Production Order"}) : txtWType.TextControl = "Direct"
        txtMode.ListBox1.Items.Clear() : txtMode.ListBox1.Items.AddRange({"Fixed", "Open"}) : txtMode.TextControl = "Fixed"
        KpBackScreen1.lbl_Short3.Text = "F2 - Save" : KpBackScreen1.lbl_Short3.Visible = True
        KpBackScreen1.lbl_Short22.Text = "Alt. P - Print" : KpBackScreen1.lbl_Short25.Text = "Alt. D - Delete" : KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"
        vchData.SeriesCode = tmpSeriescode
        ReDim vchData.GridInfoWorkOrder(999)
        txtDateNepali.TextDateBefore = C_MS.GetLastVchDate(tmpSeriescode, CompanyInfoIxdatix.BooksFrom)
        vchData.VchDate = txtDateNepali.TextDateBefore
        If ModVchCode > 0 Then
            vchData = SaveData.LoadInvVoucher(ModVchCode)
            vchData.BOMCode = Val(vchData.SalePurType) : vchData.BOMQty = vchData.VchAmount : vchData.udtSalesman.SpecifySalesman1 = vchData.T1 = "Multi Item"
            vchData.BomUnitCode = LoadProcessBOMMaster(vchData.BOMCode, "").Unit
            vchData.GridInfoWorkOrder = WorkOrderLines(ModVchCode)
            SaveData.LoadInvVoucherItemRef(ModVchCode, FormID)
            LoadModify_InvData()
            ' The lines shown go back to the working table the save reads, as an edit of each row writes them.
            For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
                If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_Item).Value & "") = 0 Then Exit For
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_Item)
                UpdateRowSetting(i, GrdTag_Item)
            Next
        Else
            Dim VchSet As MasterService.udtVchSetting = C_MS.GetVchNumber(tmpSeriescode, txtDateNepali.TextDateBefore.ToString("dd.MM.yyyy"), "", CompanyInfoIxdatix.BooksFrom)
            txtVchNo.TextBox1.Text = VchSet.VchNo
            vchData.AutoVchNo = VchSet.AutoVchNo
            txtVchNo.Enabled = C_MS.GetVchNo_Type(tmpSeriescode) <> 0
        End If
    End Sub

    ' A saved work order's lines (Tran2) with what each line's job card keeps (its reference of RecType 41 whose ItemSrNo
    ' is the line), as LoadModify_InvData shows them.
    Private Function WorkOrderLines(ByVal VchCode As Long) As MasterStuctures.TranInvBodyDetails()
        Dim Lines() As MasterStuctures.TranInvBodyDetails = Nothing
        SaveData.LoadInvVoucherLines(VchCode, Lines)
        For i As Integer = 0 To UBound(Lines)
            If Lines(i).ItemCode = 0 Then Exit For
            Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select * From VchItemRef where vchcode = ? and rectype = 41 and method = 1 and ItemSrNo = ?", 1, VchCode, Lines(i).SrNo)
            Lines(i).TagQty = Lines(i).MainQty : Lines(i).TagUnit = Lines(i).MainUnit : Lines(i).MCCode = Lines(i).MatCentCode
            If rs.EOF Then Continue For
            Lines(i).StkMCCode = GetFieldVal(rs.Fields("PartyCode").Value) : Lines(i).BINCode = GetFieldVal(rs.Fields("BinCode").Value)
            Lines(i).WastageMainQty = GetFieldVal(rs.Fields("V1").Value) : Lines(i).Worker = GetFieldVal(rs.Fields("V2").Value) : Lines(i).Machine = GetFieldVal(rs.Fields("V3").Value)
            Lines(i).ProcessCode = GetFieldVal(rs.Fields("V4").Value) : Lines(i).WorkingArea = GetFieldVal(rs.Fields("V5").Value) : Lines(i).ModeType = GetFieldVal(rs.Fields("V6").Value)
            Lines(i).LabourCharges = GetFieldVal(rs.Fields("T2").Value) : Lines(i).WastageType = GetFieldVal(rs.Fields("T4").Value)
        Next
        Return Lines
    End Function

    Private Sub FrmWorkOrder_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.F2 Or (e.KeyCode = Keys.S And e.Alt)) And cmdSave.Enabled Then cmdSave_Click(sender, e)
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        LoadDataFromInsertGrid(1000)
        If vchData.GridInfoWorkOrder Is Nothing OrElse vchData.GridInfoWorkOrder(0).ItemCode = 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No item to save."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to save the voucher?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Then Exit Sub
        cmdSave.Enabled = False
        ModVchCode = SaveWorkOrder()
        If Me.Modal Then Me.Close() Else cmdSave.Enabled = True
    End Sub

    ' The header from the form's boxes and the lines of vchData.GridInfoWorkOrder, each line's job card updated (or added)
    ' among the working references, saved through the inventory voucher save; gives the voucher code.
    Private Function SaveWorkOrder() As Long
        vchData.VchType = InventryVchtype : vchData.SeriesCode = tmpSeriescode : vchData.VchDate = txtDateNepali.TextDateBefore
        vchData.Vchno = txtVchNo.TextBox1.Text.PadLeft(20, " ") : vchData.Narr1 = txtNarration1.TextBox1.Text : vchData.Narr2 = txtNarration2.TextBox1.Text
        vchData.Party = C_MS.MasterName2Code(txtParty.TextBox1.Text, 2, 0)
        vchData.SalePurType = C_MS.MasterName2Code(txtProcessBom.TextBox1.Text, 208, 0) : vchData.VchAmount = Val(txtBomQty.TextBox1.Text)
        vchData.Type = Math.Max(0, txtWType.ListBox1.SelectedIndex) : vchData.MatIssRecType = If(txtMode.TextControl = "Open", 1, 0)
        vchData.T1 = txtType.TextControl
        vchData.UserName = CurrentUser
        vchData.GridInfo = vchData.GridInfoWorkOrder
        Dim n As Integer = 0
        For Each L As MasterStuctures.TranInvBodyDetails In vchData.GridInfoWorkOrder
            If L.ItemCode = 0 Then Exit For
            n = L.SrNo
            Dim Where As String = " where FormID = ? and rectype = 41 and method = 1 and ItemSrNo = ?"
            If GlobalConstant.KP_Query("Select * From VchItemRef" & Where, 2, FormID, L.SrNo).EOF Then GlobalConstant.KP_Query("Insert into VchItemRef (FormID, SrNo, ItemSrNo, rectype, method, refcode) values (?, 1, ?, 41, 1, 0)", 2, FormID, L.SrNo)
            ' The line's own fields go to each of its references (its worker and machine where a reference names none); a
            ' line split by frmWorkOrderRef keeps each reference's number, due date, quantity, wastage, worker, machine and
            ' tracking no.; a line of one reference takes the line's (keeping a number and due date it already has).
            GlobalConstant.KP_Query("Update VchItemRef set ItemCode = ?, PartyCode = ?, MCCode = ?, BinCode = ?, V2 = iif(V2 > 0, V2, ?), V3 = iif(V3 > 0, V3, ?), V4 = ?, V5 = ?, V6 = ?, T2 = ?, T3 = '', T4 = ?" & Where, 2,
                L.ItemCode, L.StkMCCode, L.MCCode, L.BINCode, L.Worker, L.Machine, L.ProcessCode, L.WorkingArea, L.ModeType, CStr(L.LabourCharges), CStr(L.WastageType), FormID, L.SrNo)
            If GlobalConstant.KP_Query("Select count(*) as n From VchItemRef" & Where, 2, FormID, L.SrNo).Fields("n").Value = 1 Then
                GlobalConstant.KP_Query("Update VchItemRef set RefNo = iif(len(RefNo) > 0, RefNo, ?), DueDate = iif(DueDate Is Null, ?, DueDate), MainQty = ?, AltQty = ?, SubQty = ?, V1 = ?, V2 = ?, V3 = ?, T1 = ?" & Where, 2,
                    Trim(vchData.Vchno) & "/" & L.SrNo, vchData.VchDate, L.MainQty, L.AltQty, L.SubQty, L.WastageMainQty, L.Worker, L.Machine,
                    If(Len(L.AddFld1 & "") > 0, L.AddFld1, Trim(vchData.Vchno)), FormID, L.SrNo)
            End If
        Next
        GlobalConstant.KP_Query("Delete From VchItemRef where FormID = ? and rectype = 41 and method = 1 and ItemSrNo > ?", 2, FormID, n)
        Return SaveData.SaveInvVoucher(vchData, InventryVchtype, Nothing, ModVchCode, FormID, CompanyInfoIxdatix.BooksFrom_Roman, False, False)
    End Function
End Class
