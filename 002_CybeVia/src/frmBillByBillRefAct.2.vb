' Load, the Enter of the pop-ups the grid opens over a cell (method, D/C, amount, due date, group) and Quit.
Partial Class frmBillByBillRefAct
    ' Sets up the reference grid (its columns by the bill-by-bill settings) and shows the references this voucher
    ' row already holds in udtAccountRefArray(AccountRow, ...).
    Private Sub frmBillByBillRefAct_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim BBB = GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet
        GrdTag_Method = 0 : GrdTag_Ref = 1 : GrdTag_Amount = 2 : GrdTag_OrigAmt = 3 : GrdTag_DC = 4 : GrdTag_DueDate = 5 : GrdTag_MultiCurr = 6
        GrdTag_MultiCurrAmt = 7 : GrdTag_Group = 8 : GrdTag_Narration = 9 : GrdTag_NepaliDueDate = 10 : GrdTag_NepaliDate = 11 : tmpGrdIndex = 12
        KpGridW1.Grid.ColumnCount = tmpGrdIndex
        Dim Names() As String = {"Method", "Ref. No.", "Amount", "Orig. Amount", "D/C", "Due Date", "Currency", "Currency Amt.", "Ref. Group", "Narration", "Due Date", "Nepali Date"}
        For k As Integer = 0 To tmpGrdIndex - 1
            KpGridW1.Grid.Columns(k).Name = Names(k)
            KpGridW1.Grid.Columns(k).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        KpGridW1.Grid.Columns(GrdTag_MultiCurr).Visible = MultiCurrINAccount
        KpGridW1.Grid.Columns(GrdTag_MultiCurrAmt).Visible = MultiCurrINAccount
        KpGridW1.Grid.Columns(GrdTag_Group).Visible = BBB.EnableGrpRef
        KpGridW1.Grid.Columns(GrdTag_Narration).Visible = BBB.EnableBillRefNarration
        KpGridW1.Grid.Columns(GrdTag_NepaliDueDate).Visible = False
        KpGridW1.Grid.Columns(GrdTag_NepaliDate).Visible = NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany
        For k As Integer = tmpGrdIndex - 1 To 0 Step -1
            If KpGridW1.Grid.Columns(k).Visible Then lastVisible_Colindex = k : Exit For
        Next
        KpGridW1.Grid.RowCount = 100
        For Each Row As DataGridViewRow In KpGridW1.Grid.Rows
            Row.HeaderCell.Value = String.Format("{0}", Row.Index + 1)
        Next
        lstDC.ListBox1.Items.Clear()
        lstDC.ListBox1.Items.Add("D")
        lstDC.ListBox1.Items.Add("C")
        lblAccount.Text = "Account : " & AccountName
        lblAmount.Text = "Amount : " & KPCurrencyFormat(AccountAmount, 2) & " " & AccountDC_Nataure & "r"
        lblCrDaySale.Text = "Credit Days Sale : " & LimitSaleDays
        lblCrDayPur.Text = "Credit Days Pur : " & LimitPurDays
        If GlobalConstant.udtAccountRefArray IsNot Nothing Then
            For i As Integer = 0 To Math.Min(UBound(GlobalConstant.udtAccountRefArray, 2), KpGridW1.Grid.RowCount - 1)
                Dim R As InventryVoucherUDT.udtMasterOpn = GlobalConstant.udtAccountRefArray(AccountRow, i)
                If Len(R.RefNo) = 0 Then Exit For
                With KpGridW1.Grid.Rows(i)
                    .Cells(GrdTag_Method).Value = R.Method
                    .Cells(GrdTag_Ref).Value = R.RefNo
                    .Cells(GrdTag_Amount).Value = KPCurrencyFormat(Math.Abs(R.Amount), 2)
                    .Cells(GrdTag_OrigAmt).Value = KPCurrencyFormat(R.OrgnalBillAmt, 2)
                    .Cells(GrdTag_DC).Value = GlobalConstant.MasterCode2DrCr(R.DC_Nature)
                    .Cells(GrdTag_DueDate).Value = Format(R.DueDate, "dd-MM-yyyy")
                    If MultiCurrINAccount Then .Cells(GrdTag_MultiCurr).Value = C_MS.MasterCode2Name(R.MultiCur) : .Cells(GrdTag_MultiCurrAmt).Value = R.MiltiCurrAmt
                    If R.RefGrp <> 0 Then .Cells(GrdTag_Group).Value = C_MS.MasterCode2Name(R.RefGrp)
                    .Cells(GrdTag_Narration).Value = R.Narration
                End With
            Next
        End If
        txtDateNepali.TextDateBefore = CrOpDate   ' a due date typed in part (or refused) takes the voucher date's parts
        RecalculateGrid()
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_Method)
    End Sub

    ' Writes a pop-up's pick into the current row's column Col, hides the pop-up and hands the Enter on to the
    ' grid's own Enter (the next visible column, or Ok after the last row).
    Private Sub CellPicked(ByVal Col As Integer, ByVal Value As Object, ByVal PopUp As Control)
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Col)
        KpGridW1.Grid.CurrentCell.Value = Value
        PopUp.Visible = False
        KpGridW1.Focus()
        KpGridW1_RowColEnter(KpGridW1.Grid, New KeyEventArgs(Keys.Enter))
        RecalculateGrid()
    End Sub

    ' Enter takes the method. An adjusting or appending row gets RefList filled with the references it may take
    ' (those of the other rows left out); a new or advance row without an amount takes what is still on account, on
    ' the account's own side. A changed method drops the row's reference (and its original amount) and closes the reference list the old method
    ' left open over it (Enter there would take a line of that list into the row, or end the program on an empty one).
    Private Sub ListMethod_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ListMethod.Text_KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.SuppressKeyPress = True
        CompInfo.EnterKey_NotValid = True : CompInfo.EnterKey_GridList = True
        Dim Method As String = ListPick(ListMethod)
        If Method = "" Then Exit Sub
        Dim Row As DataGridViewRow = KpGridW1.Grid.CurrentRow
        If Row.Cells(GrdTag_Method).Value & "" <> Method Then Row.Cells(GrdTag_Ref).Value = Nothing : Row.Cells(GrdTag_OrigAmt).Value = Nothing : txtRefList.Visible = False : RefList.Visible = False
        Dim Others As String = "-99999,-99999"
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            If R.Cells(GrdTag_Amount).Value = Nothing Then Exit For
            If R.Index <> Row.Index Then Others = Others & "," & GetRefNo2RefCode(CompInfo.DatabaseFullPath, R.Cells(GrdTag_Ref).Value, 0)
        Next
        If Method = "Adj. Ref." Then LoadPendingAdjust(RefList, C_MS.MasterName2Code(AccountName, 2, 0), AccountDC_Nataure, C_MS.MasterName2Code(MultiCurrSymbol, 7, 0), Others, CrOpDate, False, tmpModvchcode)
        If Method = "Append Ref." Then LoadAppendAdjust(RefList, C_MS.MasterName2Code(AccountName, 2, 0), AccountDC_Nataure, C_MS.MasterName2Code(MultiCurrSymbol, 7, 0), Others, CrOpDate, False, tmpModvchcode, NewGlobalConstant.ConfigMiscIxdatix3.MaintainClearAppendReference)
        If RefList.Items.Count > 0 Then RefList.SelectedIndex = 0
        If (Method = "New Ref." Or Method = "Advance") And Row.Cells(GrdTag_Amount).Value = Nothing And OnAccountAmount > 0 Then
            Row.Cells(GrdTag_Amount).Value = KPCurrencyFormat(OnAccountAmount, 2)
            Row.Cells(GrdTag_DC).Value = AccountDC_Nataure
        End If
        CellPicked(GrdTag_Method, Method, ListMethod)
        ListMethod.TextBox1.Text = ""
    End Sub

    ' The entry a pop-up's text stands for: the entry itself or the first it begins (a key typed on the cell seeds
    ' the text as typed, e.g. "c"), "" for none.
    Private Function ListPick(ByVal L As KPListDefault) As String
        Dim I As Integer = If(Len(L.TextBox1.Text) = 0, -1, L.ListBox1.FindString(L.TextBox1.Text))
        Return If(I < 0, "", L.ListBox1.Items(I).ToString())
    End Function

    Private Sub lstDC_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lstDC.Text_KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.SuppressKeyPress = True
        CompInfo.EnterKey_NotValid = True : CompInfo.EnterKey_GridList = True
        If ListPick(lstDC) = "" Then Exit Sub
        CellPicked(GrdTag_DC, ListPick(lstDC), lstDC)
        lstDC.TextBox1.Text = ""
    End Sub

    ' Amount, original amount or currency amount; a new or advance reference's original amount is its amount.
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtNumber.Text_KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Dim Col As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim Amt As String = KPCurrencyFormat(Val(Replace(txtNumber.TextBox1.Text, ",", "")), 2)
        Dim Method As String = KpGridW1.Grid.CurrentRow.Cells(GrdTag_Method).Value & ""
        If Col = GrdTag_Amount And (Method = "New Ref." Or Method = "Advance") Then KpGridW1.Grid.CurrentRow.Cells(GrdTag_OrigAmt).Value = Amt
        CellPicked(Col, Amt, txtNumber)
        txtNumber.TextBox1.Text = ""
    End Sub

    Private Sub txtDateNepali_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtDateNepali.Text_KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.SuppressKeyPress = True
        CellPicked(GrdTag_DueDate, Format(txtDateNepali.TextDateBefore, "dd-MM-yyyy"), txtDateNepali)
    End Sub

    ' Reference group (master 115) of the row.
    Private Sub ListMaster_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ListMaster.Text_KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.SuppressKeyPress = True
        CompInfo.EnterKey_NotValid = True : CompInfo.EnterKey_GridList = True
        If ListMaster.ListBox1.SelectedIndex >= 0 Then ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
        If C_MS.MasterName2Code(ListMaster.TextBox1.Text, 115, 0) <= 0 Then Exit Sub
        CellPicked(GrdTag_Group, ListMaster.TextBox1.Text, ListMaster)
        ListMaster.TextBox1.Text = ""
    End Sub

    ' Quit (and the X): the voucher row keeps the references it had.
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click, Label4.Click
        Me.Close()
    End Sub
End Class
