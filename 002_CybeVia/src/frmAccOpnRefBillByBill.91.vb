' Load and Ok of the opening-balance reference forms frmAccOpnRefBillByBill, 2 and 3 (the layout of the kept
' frmAccOpnRefBillByBill4): the references come in and go back in udtRefresh.udtRefreshMasterOpn.
Module AccOpnRefGrid
    ' Columns: 0 Ref. No., 1 Date, 2 Amount, 3 Orig. Amount, 4 D/C, 5 Due Date, 6 Currency, 7 Currency Amt., 8 Ref. Group,
    ' 9 Narration, 10-12 salesman codes, 13-15 salesman switches, 16 Conv. Rate, 17 Amount (Rs.); a form has the first Cols.
    ' ShowCurr shows 6 and 7 (an account in one currency with a foreign-currency part). Returns the last visible column.
    Function AccOpnRefSetup(ByVal G As DataGridView, ByVal Cols As Integer, ByVal ShowCurr As Boolean, ByVal Saleman As Boolean, ByVal CrOpDate As Date, ByVal ConvRate As Double) As Integer
        Dim BBB = GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet
        ' Holds 18 names, so Cols above 18 fails at Names(k); 13 to 15 are blank because those
        ' columns are always hidden.
        Dim Names() As String = {"Ref. No.", "Date", "Amount", "Orig. Amount", "D/C", "Due Date", "Currency", "Currency Amt.", "Ref. Group", "Narration", "Salesman 1", "Salesman 2", "Salesman 3", "", "", "", "Conv. Rate", "Amount (Rs.)"}
        G.ColumnCount = Cols
        For k As Integer = 0 To Cols - 1
            G.Columns(k).Name = Names(k)
            G.Columns(k).SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case k
                Case 6, 7 : G.Columns(k).Visible = ShowCurr
                Case 8 : G.Columns(k).Visible = BBB.EnableGrpRef
                Case 9 : G.Columns(k).Visible = BBB.EnableBillRefNarration
                ' Needs both the setting and the caller's flag; the load below passes False, so
                ' that form never shows them.
                Case 10 To 12 : G.Columns(k).Visible = BBB.EnableSaleMan And Saleman
                Case 13 To 15 : G.Columns(k).Visible = False
            End Select
        Next
        ' Fixed at 100 rows, so stored references past the hundredth are not shown (see the
        ' Math.Min below).
        G.RowCount = 100
        For Each Row As DataGridViewRow In G.Rows
            Row.HeaderCell.Value = String.Format("{0}", Row.Index + 1)
        Next
        Dim Refs() As InventryVoucherUDT.udtMasterOpn = udtRefresh.udtRefreshMasterOpn
        If Refs IsNot Nothing Then
            For i As Integer = 0 To Math.Min(Refs.Length, G.RowCount) - 1
                ' Stops at the first blank reference number, as AccOpnRefCollect leaves a blank
                ' last element.
                If Len(Trim(Refs(i).RefNo)) = 0 Then Exit For
                ' Built in column order, with amounts made positive and the sign given by the D/C
                ' column, so -1500 shows as 1500 with the credit code's text. Missing dates fall
                ' back to CrOpDate, and a zero rate falls back to ConvRate.
                Dim Vals() As Object = {Refs(i).RefNo, Format(If(Refs(i).Dated = Nothing, CrOpDate, Refs(i).Dated), "dd-MM-yyyy"), KPCurrencyFormat(Math.Abs(Refs(i).Amount), 2),
                    KPCurrencyFormat(Math.Abs(Refs(i).OrgnalBillAmt), 2), GlobalConstant.MasterCode2DrCr(Refs(i).DC_Nature), If(Refs(i).DueDate = Nothing, "", Format(Refs(i).DueDate, "dd-MM-yyyy")),
                    If(Refs(i).MultiCur = 0, "", C_MS.MasterCode2Name(Refs(i).MultiCur)), KPCurrencyFormat(Math.Abs(Refs(i).MiltiCurrAmt), 2), C_MS.MasterCode2Name(Refs(i).RefGrp), Refs(i).Narration,
                    Refs(i).SaleMan1, Refs(i).SaleMan2, Refs(i).SaleMan3, Refs(i).SaleManEnable1, Refs(i).SaleManEnable2, Refs(i).SaleManEnable3,
                    If(Refs(i).CurrencyRate = 0, ConvRate, Refs(i).CurrencyRate), KPCurrencyFormat(Math.Abs(Refs(i).DefaultAmtRS), 2)}
                For k As Integer = 0 To Cols - 1
                    G.Rows(i).Cells(k).Value = Vals(k)
                Next
            Next
        End If
        ' With Cols 10, narration off and groups on, column 9 is hidden and 8 is returned; 0 comes
        ' back when none shows.
        For k As Integer = Cols - 1 To 0 Step -1
            If G.Columns(k).Visible Then Return k
        Next
        Return 0
    End Function

    ' Puts the rows up to the first without a reference number into udtRefresh.udtRefreshMasterOpn (credit amounts
    ' negative); CurrCode <> 0 marks them as that currency's (the per-currency forms), else the Currency column says.
    ' False, after the message, when a row has no reference group while that column shows.
    Function AccOpnRefCollect(ByVal Owner As Form, ByVal G As DataGridView, ByVal MasterCode As Long, ByVal CurrCode As Long, ByVal CrOpDate As Date, ByVal ConvRate As Double) As Boolean
        ' Each row does ReDim to n + 1 before filling Refs(n), so n rows leave n + 1 elements with
        ' an empty last one. With no rows, one empty element remains.
        Dim Refs(0) As InventryVoucherUDT.udtMasterOpn
        Dim n As Integer = 0
        For i As Integer = 0 To G.RowCount - 1
            With G.Rows(i)
                If Len(Trim(.Cells(0).Value & "")) = 0 Then Exit For
                ' Returning here leaves udtRefresh untouched, so rows gathered before the bad one
                ' are dropped.
                If .Cells(8).Value & "" = "" And G.Columns(8).Visible = True Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Invalid Ref Group Name Row No : " & (i + 1)
                    frmMsgOk.ShowDialog(Owner)
                    frmMsgOk.Dispose()
                    Return False
                End If
                ReDim Preserve Refs(n + 1)
                ' Anything but exactly "D", blank included, counts as credit.
                Dim Credit As Boolean = (.Cells(4).Value & "") <> "D"
                Dim Sign As Integer = If(Credit, -1, 1)
                ' Commas are stripped before Val, so "1,500.00" gives 1500, and for a credit that
                ' gives Amount -1500 and CreditAmt 1500.
                Dim Amt As Double = Val(Replace(.Cells(2).Value & "", ",", ""))
                Dim D As Date
                Refs(n).SrNo = n + 1
                Refs(n).MasterCode = MasterCode
                Refs(n).Method = "New Ref."
                Refs(n).RefNo = Trim(.Cells(0).Value & "")
                ' An unparsable date becomes CrOpDate, while an unparsable due date leaves DueDate
                ' unset.
                Refs(n).Dated = If(Date.TryParseExact(.Cells(1).Value & "", "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.None, D), D, CrOpDate)
                If Date.TryParseExact(.Cells(5).Value & "", "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.None, D) Then Refs(n).DueDate = D
                Refs(n).DC_Nature = GlobalConstant.MasterDrCr2Code(If(Credit, "C", "D"))
                If Credit Then Refs(n).CreditAmt = Amt Else Refs(n).DebitAmt = Amt
                Refs(n).Amount = Sign * Amt
                Refs(n).OrgnalBillAmt = Val(Replace(.Cells(3).Value & "", ",", ""))
                ' A non-zero CurrCode wins over the Currency column and copies the signed amount
                ' as the currency amount.
                If CurrCode <> 0 Then
                    Refs(n).CurrencyCode = CurrCode
                    Refs(n).MultiCur = CurrCode
                    Refs(n).MiltiCurrAmt = Refs(n).Amount
                ElseIf Len(.Cells(6).Value & "") > 0 Then
                    Refs(n).MultiCur = C_MS.MasterName2Code(.Cells(6).Value & "", 7, 0)
                    Refs(n).MiltiCurrAmt = Sign * Val(Replace(.Cells(7).Value & "", ",", ""))
                End If
                Refs(n).CurrencyRate = ConvRate
                ' Columns 16 and 17 exist only when the grid has 18 columns; otherwise the rate
                ' stays ConvRate.
                If G.ColumnCount > 17 Then
                    If Val(.Cells(16).Value & "") <> 0 Then Refs(n).CurrencyRate = Val(.Cells(16).Value & "")
                    Refs(n).DefaultAmtRS = Sign * Val(Replace(.Cells(17).Value & "", ",", ""))
                    Refs(n).DefCurrencyAmt = Refs(n).DefaultAmtRS
                End If
                ' Cells 0 to 9 are read without a check, so the grid needs at least ten columns.
                Refs(n).Narration = .Cells(9).Value & ""
                Refs(n).RefGrp = C_MS.MasterName2Code(.Cells(8).Value & "", 115, 0)
                If G.ColumnCount > 15 Then
                    Refs(n).SaleMan1 = Val(.Cells(10).Value & "")
                    Refs(n).SaleMan2 = Val(.Cells(11).Value & "")
                    Refs(n).SaleMan3 = Val(.Cells(12).Value & "")
                    ' A cell that is Nothing counts as False.
                    Refs(n).SaleManEnable1 = CBool(If(.Cells(13).Value, False))
                    Refs(n).SaleManEnable2 = CBool(If(.Cells(14).Value, False))
                    Refs(n).SaleManEnable3 = CBool(If(.Cells(15).Value, False))
                End If
                n += 1
            End With
        Next
        ' The stored references are replaced only after every row has passed the group check.
        udtRefresh.udtRefreshMasterOpn = Refs
        Return True
    End Function

    ' The amount left on account, asked about before Ok goes on: False when it is not accepted.
    Function AccOpnRefAllocated(ByVal Owner As Form, ByVal lblOnAccount As Label, ByVal Msg As String) As Boolean
        ' A hidden label counts as fully allocated, so no question is asked.
        If lblOnAccount.Visible = False Then Return True
        ' Reset first, so only a non-zero value set while the dialog is open lets the caller go
        ' on.
        YesNoClick = 0
        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
        frmMsgOk.lblTitle.Text = "Invalid Data !"
        frmMsgOk.lblMsg.Text = Msg
        frmMsgOk.ShowDialog(Owner)
        frmMsgOk.Dispose()
        Return YesNoClick <> 0
    End Function
End Module

Partial Class frmAccOpnRefBillByBill
    Private Sub frmAccBillByBillOpn_Load(ByVal sender As Object, ByVal e As EventArgs)
        If CrOpDate = Nothing Then CrOpDate = NewGlobalConstant.CompanyInfoIxdatix.BooksFrom
        ' No salesman columns and a zero fallback rate are used here, with tmpGrdIndex as the
        ' column count.
        lastVisible_Colindex = AccOpnRefSetup(KpGridV1.Grid, tmpGrdIndex, MultiCurrINAccount, False, CrOpDate, 0)
        lblAccount.Text = "Account : " & AccountName
        ' "r" follows the nature letter, so a D shows as Dr.
        lblAmount.Text = "Amount : Rs. " & KPCurrencyFormat(AccountAmount, 2) & " " & AccountDC_Nataure & "r"
        RecalculateGrid()
        KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(0).Cells(GrdTag_Ref)
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Not AccOpnRefAllocated(Me, lblOnAccount, "Bill By Bill Amount is Not Fully Allocated. : " & OnAccountAmount & " " & AccountDC_Nataure & "r and Allocated Amt. : " & lblCrDr_Amt.Text & " " & lblCrDr_Nature.Text & " Bill By Bill Ref. is not fully adjusted.") Then Exit Sub
        ' CurrCode 0 lets each row's Currency column decide.
        If Not AccOpnRefCollect(Me, KpGridV1.Grid, C_MS.MasterName2Code(AccountName, 2, 0), 0, CrOpDate, 0) Then Exit Sub
        ' Set to 1 only once both checks and the collect succeed; an early exit keeps whatever
        ' value the dialog left.
        YesNoClick = 1
        Me.Close()
    End Sub
End Class
