' The save of the multi-entry screens (FrmMultiEntry, frmPaymentReceipt): each grid row is its own voucher.
Module MultiEntryVoucher
    ' Row R (columns: 0 D/C, 1 account, 2 debit, 3 credit, 6 instrument type, 7 instrument no., 8 short narration,
    ' 9-10 long narration, 11-25 salesmen when the grid has them) saved through SaveAccVoucher as a Payment (VchType 19,
    ' the account debited) or a Receipt (14, credited) against the cash/bank account ModeAcc, in the series of that
    ' type (numbered as it numbers), dated Dated; the row's bill references (udtAccountRefArray(row, n)) go with it.
    Function SaveMultiEntryRow(ByVal R As DataGridViewRow, ByVal VchType As Integer, ByVal ModeAcc As String, ByVal SeriesName As String, ByVal Dated As Date, ByVal Narr1 As String, ByVal Narr2 As String, ByVal ModVchCode As Long) As Long
        Dim DC As String = R.Cells(0).Value & ""
        If DC <> "D" And DC <> "C" Then DC = If(VchType = Vch_Payment, "D", "C")
        Dim Amt As Double = KP_DoubleValue(R.Cells(If(DC = "D", 2, 3)).Value & "")
        Dim Party As New AccountingVoucherUDT.TranAccBodyDetails
        Party.Mastercode1 = C_MS.MasterName2Code(R.Cells(1).Value & "", 2, 0)
        Party.DC_Nature = MasterDrCr2Code(DC)
        If DC = "D" Then Party.DebitAmt = Amt Else Party.CreditAmt = Amt
        Party.Narration = R.Cells(8).Value & ""
        Party.V4 = MultiEntryInstNo(R.Cells(6).Value & "")
        Party.T2 = R.Cells(7).Value & ""
        If R.DataGridView.ColumnCount > 25 Then
            Party.Saleman1 = Val(R.Cells(11).Value & "") : Party.Saleman2 = Val(R.Cells(12).Value & "") : Party.Saleman3 = Val(R.Cells(13).Value & "")
            Party.SalemanMode1 = Val(R.Cells(14).Value & "") : Party.SalemanMode2 = Val(R.Cells(15).Value & "") : Party.SalemanMode3 = Val(R.Cells(16).Value & "")
            Party.SalemanPer1 = Val(R.Cells(17).Value & "") : Party.SalemanPer2 = Val(R.Cells(18).Value & "") : Party.SalemanPer3 = Val(R.Cells(19).Value & "")
            Party.SalemanAmt1 = Val(R.Cells(20).Value & "") : Party.SalemanAmt2 = Val(R.Cells(21).Value & "") : Party.SalemanAmt3 = Val(R.Cells(22).Value & "")
            ' A blanked grid (after a save) holds "" there, which is no Boolean to compare with True.
            Party.SpcSalemanApplied1 = R.Cells(23).Value & "" = CStr(True) : Party.SpcSalemanApplied2 = R.Cells(24).Value & "" = CStr(True) : Party.SpcSalemanApplied3 = R.Cells(25).Value & "" = CStr(True)
        End If
        Dim Mode As New AccountingVoucherUDT.TranAccBodyDetails
        Mode.Mastercode1 = C_MS.MasterName2Code(ModeAcc, 2, 0)
        Mode.DC_Nature = MasterDrCr2Code(If(DC = "D", "C", "D"))
        If DC = "D" Then Mode.CreditAmt = Amt Else Mode.DebitAmt = Amt
        Mode.V4 = Party.V4 : Mode.T2 = Party.T2
        Dim Vch As New AccountingVoucherUDT.TranHeaderDetails
        Vch.GridInfo = New List(Of AccountingVoucherUDT.TranAccBodyDetails) From {Party, Mode}
        Dim Refs As New List(Of InventryVoucherUDT.udtMasterOpn)
        For n As Integer = 0 To UBound(udtAccountRefArray, 2)
            Dim Ref As InventryVoucherUDT.udtMasterOpn = udtAccountRefArray(R.Index, n)
            If Len(Trim(Ref.RefNo)) = 0 Then Exit For
            Ref.MasterCode = Party.Mastercode1 : Ref.SrNo = n + 1 : Ref.AccountRow = 1
            Refs.Add(Ref)
        Next
        Vch.OpnInfo = Refs.ToArray()
        Vch.SeriesCode = C_MS.MasterSeriesName2Code(SeriesName, VchType)
        Vch.VchDate = Dated
        If C_MS.GetVchNo_Type(Vch.SeriesCode) = 0 Then
            Dim Setting As MasterService.udtVchSetting = C_MS.GetVchNumber(Vch.SeriesCode, Dated.ToString("dd.MM.yyyy"), "", CompanyInfoIxdatix.BooksFrom_Roman)
            Vch.Vchno = Trim(Setting.VchNo).PadLeft(20, " "c)   ' stored right-aligned in 20, as the other vouchers
            Vch.AutoVchNo = Setting.AutoVchNo
        End If
        Vch.amount = Amt
        Vch.Narr1 = If(Len(R.Cells(9).Value & "") > 0, R.Cells(9).Value & "", Narr1)
        Vch.Narr2 = If(Len(R.Cells(10).Value & "") > 0, R.Cells(10).Value & "", Narr2)
        Vch.GstNature = If(VchType = Vch_Payment, "Not Applicable/Non-GST", "Not Applicable")   ' the GST Nature the screen shows, stored as the accounting voucher stores its box's
        Vch.CurrencyCode = GlobalConstant.tmpCurrencyCode
        Vch.UserName = CurrentUser
        Return C_AccVchUdt.SaveAccVoucher(Vch, VchType, ModVchCode)
    End Function

    ' Instrument type code as the screens' GetInstNo gives it ("--N.A.--" and unknown: 0).
    Function MultiEntryInstNo(ByVal Inst As String) As Long
        Dim i As Integer = Array.IndexOf(New String() {"RTGS", "NEFT", "CHQ", "P.O.", "D.D.", "ECS", "A2A", "Other"}, Inst)
        Return If(i < 0, 0, i + 1)
    End Function
End Module

Partial Class FrmMultiEntry
    ' One grid row as its own Payment or Receipt against the Mode account (KpListBox3), in the Payment (KpListBox2) or
    ' Receipt (KpListBox1) series, with the voucher narration when the row has none of its own; in modification the
    ' first row replaces the voucher being modified and any further row is a new voucher.
    Private Sub SaveMultiEntryVch(ByVal Row As Integer, ByVal VchType As Integer)
        SaveMultiEntryRow(KpGridV1.Grid.Rows(Row), VchType, KpListBox3.TextBox1.Text, If(VchType = Vch_Payment, KpListBox2, KpListBox1).TextBox1.Text, Date.ParseExact(txtDate.TextBox1.Text, "dd-MM-yyyy", Nothing), txtNarration1.TextBox1.Text, txtNarration2.TextBox1.Text, If(Row = 0, ModVchCode, 0))
    End Sub

    ' A cell taking focus closes the pick lists left open over the grid.
    Private Sub KpGridV1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        ListMaster.Visible = False
        ListInstType.Visible = False
        ListTranType.Visible = False
        txtDescription.Visible = False
    End Sub
End Class
