' Import (CmdImport): each sheet row from Starting Row (to End Row, or while the item cell is filled when End Row
' is 0) is one item line, and consecutive rows with the same voucher number, party and date (the mapped ones) make
' one voucher. Its header comes from the mapped columns or the form's defaults, its lines and postings from the
' form's helpers, and it is saved as the voucher form saves it. A rejected row goes to Error.txt and its voucher is
' skipped. Quit while importing (it enables Import again) stops after the voucher in hand.
Partial Public Class frmImportVchFromExcel

    Private Sub CmdImport_Click(sender As Object, e As EventArgs) Handles CmdImport.Click
        Dim Msg As String = ""
        ' The checks run in this order and only the first failure is shown.
        If Len(Trim(TxtPath.TextBox1.Text)) = 0 Then
            Msg = "Excel File Path is Blank."
        ElseIf Len(Trim(KpTextBox3.TextBox1.Text)) = 0 Then
            Msg = "Sheet Name is Blank."
        ElseIf Val(txtStartRow.TextBox1.Text) = 0 Then
            Msg = "Starting Row No. Must Greater Than Zero."
        ElseIf Len(Trim(ListMaster.TextBox1.Text)) = 0 Then
            Msg = "Format Name is Blank."
        ElseIf Not System.IO.File.Exists(Trim(TxtPath.TextBox1.Text)) Then
            Msg = "Excel File Not Found."
        End If
        If Msg <> "" Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = Msg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ' The format is saved before the early exits below, so it is kept even when nothing is
        ' imported.
        saveFormat()
        ' Open Job Card vouchers are built by SaveJobCard, which is not part of this form's build.
        If InventryVchtype = VchType.OpenJobCard OrElse ItemCode_Field = "" Then Exit Sub
        ' The disabled button also serves as the running flag: ImportVouchers keeps going only
        ' while Import stays disabled.
        CmdImport.Enabled = False
        ImportVouchers()
        CmdImport.Enabled = True
    End Sub

    Private Function Cell(ByVal Col As String, ByVal Row As Integer) As String
        ' An unmapped column reads as "", so it never splits a voucher.
        If Len(Col) = 0 Then Return ""
        Return Trim(CStr(If(wshTest.Range(Col & Row).Value, "")))
    End Function

    Private Function InSheet(ByVal Row As Integer, ByVal LastRow As Integer) As Boolean
        ' With End Row 0, rows count as long as the item cell is filled.
        Return If(LastRow > 0, Row <= LastRow, Cell(ItemCode_Field, Row) <> "")
    End Function

    Private Sub ImportVouchers()
        Dim App As New Microsoft.Office.Interop.Excel.Application
        wbkTest = App.Workbooks.Open(Trim(TxtPath.TextBox1.Text))
        wshTest = wbkTest.Worksheets(Trim(KpTextBox3.TextBox1.Text))
        ' When the number or party comes from the form, its column is "", so it takes no part in
        ' grouping.
        Dim VchNoCol As String = If(Vchno_Visible, "", txtVchNo.TextBox1.Text), PartyCol As String = If(Party_Visible, "", txtParty.TextBox1.Text)
        Dim LastRow As Integer = Val(txtEndRow.TextBox1.Text), b As Integer = Val(txtStartRow.TextBox1.Text), N As Integer
        Do While InSheet(b, LastRow) AndAlso Not CmdImport.Enabled
            ' Example: rows 5 and 6 have key "S1|ABC|01-04" and row 7 differs, so rows 5 to 6 make
            ' one voucher and the next starts at 7. Only adjacent rows are grouped.
            Dim Key As String = Cell(VchNoCol, b) & "|" & Cell(PartyCol, b) & "|" & Cell(tmpDateField, b), Last As Integer = b
            Do While InSheet(Last + 1, LastRow) AndAlso Cell(VchNoCol, Last + 1) & "|" & Cell(PartyCol, Last + 1) & "|" & Cell(tmpDateField, Last + 1) = Key
                Last += 1
            Loop
            ' A rejected voucher is not counted, but the loop still moves past its rows.
            If ImportVoucher(b, Last, VchNoCol, PartyCol) Then N += 1
            Label11.Text = "Imported Vouchers " & N
            ' DoEvents lets a Quit click re-enable Import and end the loop.
            Application.DoEvents()
            b = Last + 1
        Loop
        App.Quit()
        frmMsgOk.MsgImg.Image = My.Resources.smile
        frmMsgOk.lblTitle.Text = "Import"
        frmMsgOk.lblMsg.Text = N & " Voucher(s) Imported."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
    End Sub

    ' Sheet rows b to Last as one voucher.
    Private Function ImportVoucher(ByVal b As Integer, ByVal Last As Integer, ByVal VchNoCol As String, ByVal PartyCol As String) As Boolean
        NewBlankVchSetting()
        vchData = New MasterStuctures.TranSaleVchHeaderDetails
        ' The array has one slot per sheet row, since Last - b + 1 is an upper bound.
        ReDim vchData.GridInfo(Last - b + 1)
        Ak = 0
        vchData.VchType = InventryVchtype
        Dim Rt As udtRectypeID = GetVchRectypeID(InventryVchtype, If(VchMode_Field = "", txtMode.TextBox1.Text, Cell(VchMode_Field, b)), txtType2.TextBox1.Text)
        vchData.Rectype = Rt.newRectypeID
        vchData.RectypeAdjustID = Rt.AdjRectypeID
        Dim D As Object = If(tmpDateField = "", txtDateNepali.TextDateBefore, wshTest.Range(tmpDateField & b).Value)
        ' A real date cell is taken as is; text is parsed as day-month. Without a date column the
        ' form's date is used.
        vchData.VchDate = If(TypeOf D Is Date, CDate(D), SetDateString_2_DateDDMM(CStr(D)))
        vchData.VchDualDate = vchData.VchDate
        vchData.SeriesCode = C_MS.MasterSeriesName2Code(If(VchSeriesName_Field = "", txtSeries.TextBox1.Text, Cell(VchSeriesName_Field, b)), InventryVchtype)
        VchSer = C_Config.LoadVoucherSeriesConfig(vchData.SeriesCode, "")
        vchData.Vchno = If(VchNoCol = "", Trim(txtVchNo.TextBox1.Text), Cell(VchNoCol, b))
        ' A blank number takes the series' next number.
        If vchData.Vchno = "" Then
            Dim S As GALRAZO.MasterService.udtVchSetting = C_MS.GetVchNumber(vchData.SeriesCode, vchData.VchDate, "", CompanyInfoIxdatix.BooksFrom_Roman)
            vchData.Vchno = S.VchNo
            vchData.AutoVchNo = S.AutoVchNo
        End If
        Dim PartyName As String = Trim(If(PartyCol = "", txtParty.TextBox1.Text, Cell(PartyCol, b)))
        ' A missing party is created only when the new-party option is "Y".
        If PartyName <> "" AndAlso C_MS.MasterName2Code(PartyName, 2) = 0 AndAlso txtNewParty.TextBox1.Text = "Y" Then
            Dim M As New GlobalConstant.MasterDetails
            M.Name = PartyName : M.PrintName = PartyName : M.AliasName = "" : M.V6 = 1 : M.V8 = 1
            M.ParentGrp = C_MS.MasterName2Code(txtAccGrp.TextBox1.Text, 1)
            MasterStuctures.SaveAllMaster(M, 2, CurrentUser)
        End If
        vchData.Party = C_MS.MasterName2Code(PartyName, 2)
        If vchData.Party = 0 Then
            createErrorFile("Invalid Party Name ; Row No." & b)
            Return False
        End If
        ' When the sale type is not shown, the picker's text is treated as the column letter to
        ' read. Lookup type 13 is for sale-type lists, 14 otherwise.
        vchData.SalePurType = C_MS.MasterName2Code(If(SaleType_Visible, txtSaleType.TextBox1.Text, Cell(txtSaleType.TextBox1.Text, b)), If(txtSaleType.ListLoadType = ListLoadType.Sale_Type, 13, 14))
        vchData.MatCent = C_MS.MasterName2Code(If(Item_MC_Field = "", txtMatCent.TextBox1.Text, Cell(Item_MC_Field, b)), 11)
        For r As Integer = b To Last
            ' One bad line drops the whole voucher unsaved.
            If Not itemDetails(r - b, r) Then Return False
        Next
        For i As Integer = 0 To Last - b
            vchAcconting_check(i)
        Next
        ' Settlement reads the first row of the voucher; it runs after the per-line postings and
        ' before the combined posting.
        VchSettlement(b)
        Dim AccLineCount As Integer
        vchAcconting_check2(AccLineCount)
        For i As Integer = 0 To Last - b
            GetBinInfo(i)
            If InventryVchtype = VchType.MaterialReceiveFromParty AndAlso JobID_Field <> "" Then jobWorkSave_MaterialReceipt(i)
        Next
        Create_VchItemRef(vchData.Rectype, vchData.RectypeAdjustID)
        UpdateGSTSetting()
        UpdateBSunTax()
        ReDim vchData.GridBSInfo(50)
        Vch_BSunGrid()
        vchData.VchAmount = vchData.VchNetAmt
        ' The saved voucher's code is kept for SaveTrackFinish.
        vchData.VchCode = New InventryVoucherUDT().SaveInvVoucher(vchData, InventryVchtype, Nothing, 0, FormID, CompanyInfoIxdatix.BooksFrom_Roman, False, False)
        SaveTrackFinish()
        Return True
    End Function
End Class
