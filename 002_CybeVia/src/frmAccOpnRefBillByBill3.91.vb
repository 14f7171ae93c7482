' Lets the user enter the bill-by-bill references of one currency's opening balance, passing
' CurrConverRate to both AccOpnRefSetup and AccOpnRefCollect, unlike the zero-rate form. Save
' stores the rows only after AccOpnRefAllocated accepts the allocation.
Partial Class frmAccOpnRefBillByBill3
    ' The references of one currency's opening balance with their rupee amounts (AccOpnRefGrid, frmAccOpnRefBillByBill.91.vb).
    Private Sub frmAccOpnRefBillByBill2_Load(ByVal sender As Object, ByVal e As EventArgs)
        ' With no opening date handed in, the references are dated from the books-from date.
        If CrOpDate = Nothing Then CrOpDate = NewGlobalConstant.CompanyInfoIxdatix.BooksFrom
        lastVisible_Colindex = AccOpnRefSetup(KpGridW1.Grid, tmpGrdIndex, False, MasterAccountSaleman, CrOpDate, CurrConverRate)
        lblTitle.Text = "Bill By Bill Reference : " & AccountName & " (" & MultiCurrSymbol & ")"
        RecalculateGrid()
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_Ref)
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Not AccOpnRefAllocated(Me, lblOnAccount, "Bill By Bill Amount is Not Fully Allocated. : " & OnAccountAmount & " " & AccountDC_Nataure & "r and Allocated Amt. : " & lblCrDr_Amt.Text & " " & lblCrDr_Nature.Text & " Bill By Bill Ref. is not fully adjusted.") Then Exit Sub
        If Not AccOpnRefCollect(Me, KpGridW1.Grid, C_MS.MasterName2Code(AccountName, 2, 0), C_MS.MasterName2Code(MultiCurrSymbol, 7, 0), CrOpDate, CurrConverRate) Then Exit Sub
        ' Set only after both the allocation check and the collect succeed, so the caller can tell
        ' a save from a quit.
        YesNoClick = 1
        Me.Close()
    End Sub
End Class
