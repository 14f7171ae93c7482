' Handles the line grid of a payment or receipt voucher: it loads default salesmen into a row and
' copies a row's three salesman slots to and from the shared `udtVchItemSalemanDetail` structure.
' It also handles the Enter key in the pop-up editors (debit/credit chooser, account list, amount
' box, transaction type, post-dated date), which write into the grid's current row and move to the
' next visible cell. The account list also opens `frmAccount` for adding or changing an account
' and takes the result back through `Master_F3` and `Master_AltM`. Every routine works on
' `KpGridW1.Grid.CurrentRow`, so a current row must exist. The account cell must be filled before
' `SetDefaultSalesman` reads it.
Partial Public Class frmPaymentReceipt
    Inherits System.Windows.Forms.Form


    '--Sales Man

    Private Sub GetOrSerSalesMan(ByVal P_ID As String)
        Dim tmpCurRow As Integer
        ' The current row is read once here, so both directions act on the row that is current
        ' when the method starts, even if the current cell moves later.
        tmpCurRow = KpGridW1.Grid.CurrentRow.Index
        ' "GET" pushes the structure's fifteen values (name, mode, percentage, amount and applied
        ' flag for each of slots 1 to 3) into the row. Any other argument copies the row back into
        ' the structure.
        If P_ID = "GET" Then

            KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_Saleman1).Value = udtVchItemSalemanDetail.SalesmanName1
            KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_Saleman2).Value = udtVchItemSalemanDetail.SalesmanName2
            KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_Saleman3).Value = udtVchItemSalemanDetail.SalesmanName3

            KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanMode1).Value = udtVchItemSalemanDetail.Mode1
            KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanMode2).Value = udtVchItemSalemanDetail.Mode2
            KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanMode3).Value = udtVchItemSalemanDetail.Mode3

            KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanPer1).Value = udtVchItemSalemanDetail.Commission1
            KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanPer2).Value = udtVchItemSalemanDetail.Commission2
            KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanPer3).Value = udtVchItemSalemanDetail.Commission3


            KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanAmt1).Value = udtVchItemSalemanDetail.CommissionAmt1
            KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanAmt2).Value = udtVchItemSalemanDetail.CommissionAmt2
            KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanAmt3).Value = udtVchItemSalemanDetail.CommissionAmt3

            KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanApplied1).Value = udtVchItemSalemanDetail.SpecifySalesman1
            KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanApplied2).Value = udtVchItemSalemanDetail.SpecifySalesman2
            KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanApplied3).Value = udtVchItemSalemanDetail.SpecifySalesman3

        Else
            ' The cell values come in as Object, so the type of each field decides how the cell's
            ' value is converted on assignment.
            udtVchItemSalemanDetail.SalesmanName1 = KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_Saleman1).Value

            udtVchItemSalemanDetail.SalesmanName2 = KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_Saleman2).Value
            udtVchItemSalemanDetail.SalesmanName3 = KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_Saleman3).Value

            udtVchItemSalemanDetail.Mode1 = KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanMode1).Value
            udtVchItemSalemanDetail.Mode2 = KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanMode2).Value
            udtVchItemSalemanDetail.Mode3 = KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanMode3).Value
            udtVchItemSalemanDetail.Commission1 = KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanPer1).Value
            udtVchItemSalemanDetail.Commission2 = KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanPer2).Value
            udtVchItemSalemanDetail.Commission3 = KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanPer3).Value

            udtVchItemSalemanDetail.CommissionAmt1 = KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanAmt1).Value
            udtVchItemSalemanDetail.CommissionAmt2 = KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanAmt2).Value
            udtVchItemSalemanDetail.CommissionAmt3 = KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanAmt3).Value

            udtVchItemSalemanDetail.SpecifySalesman1 = KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanApplied1).Value
            udtVchItemSalemanDetail.SpecifySalesman2 = KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanApplied2).Value
            udtVchItemSalemanDetail.SpecifySalesman3 = KpGridW1.Grid.Rows(tmpCurRow).Cells(GrdTag_SalemanApplied3).Value

        End If


    End Sub

    ''' <summary>
    ''' Looks up the account named `P_MastName` among masters of type 2 and fills the current row's
    ''' three salesman slots from columns v38 to v46. Slot 1 takes v38, v39 and v40; slot 2 takes
    ''' v41, v42 and v43; slot 3 takes v44, v45 and v46, in the order salesman, mode and percentage.
    ''' Only the first matching record is read.
    ''' </summary>
    Private Sub SetDefaultSalesman(ByVal P_MastName As String)
        Dim sqlRS As ADODB.Recordset
        sqlRS = New ADODB.Recordset
        Dim TmpCurRow As Integer

        Dim tmpSql As String
        ' Each single quote in the name is doubled so it stays inside the SQL string literal. For
        ' example, A'B is sent as 'A''B'.
        tmpSql = "Select  v38,v39,v40,v41,v42,v43,v44,v45,v46 " & _
                  "From Master1  " & _
                   "Where MasterType=2 and Name='" & Replace(P_MastName, "'", "''") & "'"
        sqlRS.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        sqlRS = C_EQ.RunSqlQueryReturn(tmpSql)
        TmpCurRow = KpGridW1.Grid.CurrentRow.Index
        ' If no account matches, all three slots are reset to 0 and their applied flags to False.
        ' A leftover salesman from an earlier account therefore never stays on the row.
        If sqlRS.RecordCount = 0 Then
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_Saleman1).Value = 0
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_Saleman2).Value = 0
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_Saleman3).Value = 0
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanMode1).Value = 0
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanMode2).Value = 0
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanMode3).Value = 0
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanPer1).Value = 0
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanPer2).Value = 0
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanPer3).Value = 0
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanAmt1).Value = 0
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanAmt2).Value = 0
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanAmt3).Value = 0
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanApplied1).Value = False
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanApplied2).Value = False
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanApplied3).Value = False
        Else
            ' Appending "" turns a database Null into an empty string, and Val of that gives 0.
            ' Val also keeps only a leading number, so "12x" becomes 12.
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_Saleman1).Value = Val(sqlRS.Fields("V38").Value & "")
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_Saleman2).Value = Val(sqlRS.Fields("V41").Value & "")
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_Saleman3).Value = Val(sqlRS.Fields("V44").Value & "")
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanMode1).Value = Val(sqlRS.Fields("V39").Value & "")
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanMode2).Value = Val(sqlRS.Fields("V42").Value & "")
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanMode3).Value = Val(sqlRS.Fields("V45").Value & "")
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanPer1).Value = Val(sqlRS.Fields("V40").Value & "")
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanPer2).Value = Val(sqlRS.Fields("V43").Value & "")
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanPer3).Value = Val(sqlRS.Fields("V46").Value & "")


            ' A default load never brings commission amounts. Amounts start at 0 and applied flags
            ' start at False, and the checks below then set only the flags.
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanAmt1).Value = 0
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanAmt2).Value = 0
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanAmt3).Value = 0
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanApplied1).Value = False
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanApplied2).Value = False
            KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanApplied3).Value = False

            ' A slot with no salesman (0, or none kept) stays unapplied; any other marks it applied.
            If KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_Saleman1).Value <> "0" Then
                KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanApplied1).Value = True
            End If
            If KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_Saleman2).Value <> "0" Then
                KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanApplied2).Value = True
            End If
            If KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_Saleman3).Value <> "0" Then
                KpGridW1.Grid.Rows(TmpCurRow).Cells(GrdTag_SalemanApplied3).Value = True
            End If

        End If

    End Sub


    Private Sub lstDC_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstDC.Text_KeyDown
        ' Only Enter is handled. The two flags are set before any cell changes, for the grid's own
        ' handlers to read.
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            ' The highlighted list item becomes the chosen value, whatever was typed into the text
            ' box.
            lstDC.TextBox1.Text = lstDC.ListBox1.Text
            ' The current cell is forced to the DC column first, so the writes and tests below
            ' apply to that column whatever cell was active.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC)

            KpGridW1.Grid.CurrentCell.Value = lstDC.TextBox1.Text
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = lstDC.TextBox1.Text
            ' Choosing the side moves the amount across rather than retyping it. For example,
            ' Debit 500 with "C" chosen gives Credit 500 and a blank Debit. Any choice other than
            ' "C" moves the amount the other way.
            If KpGridW1.Grid.CurrentCell.Value = "C" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value = ""
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit).Value = ""
            End If
            ' The DC column is current here, so focus moves one column right unless DC is the
            ' ShortNarr column. In that case focus goes to the first cell of the next row, which
            ' must exist.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_ShortNarr Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If


    End Sub

    Private Sub ListMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMaster.Text_KeyDown
        ' F3 or Alt+C adds a new account, but only if the user's Account_Add right allows it.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            ' `Master_F3` is cleared before the dialog opens. If it is still empty afterwards, the
            ' add was cancelled and the list is left as it was.
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog()
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ' The list is reduced to the new account and that item is selected, so a following
            ' Enter picks it.
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            ' Alt+M or Ctrl+M edits the account whose name is typed in the box. The name is turned
            ' into a code with type 2 and then handed to the form.
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(ListMaster.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog()
            frmAccount.Dispose()
            ' The form returns the changed name in `Master_AltM`. An empty value means nothing
            ' changed, and the list is left alone.
            If Master_AltM = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then
            EnterKey_GridList = True
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
            ' The chosen name is converted to its code and back, so the cell holds the name
            ' exactly as the master lookup returns it.
            KpGridW1.Grid.CurrentCell.Value = C_MS.MasterCode2Name(C_MS.MasterName2Code(ListMaster.TextBox1.Text, 2, 0))
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account)
            ' Default salesmen are loaded only when salesman tracking is on and enabled for
            ' receipts or payments. The call must come after the line above, because it reads the
            ' Account cell.
            If GlobalConstant.ConfAcctVij.SalesManBroker And (GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMReceipt Or GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMPayment) Then SetDefaultSalesman(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value)
            ' An empty instrument type gets the placeholder "--N.A.--", which keeps a value the
            ' user has already entered.
            If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value = "--N.A.--"
            lblCurBalance.Visible = True
            ' The balance is taken for the chosen account at the voucher date, in
            ' `tmpCurrencyCode`, using the "FY1" option. The base balance and the account-currency
            ' balance must be stored in the two Temp fields before `AccountBalance` runs.
            getBal = C_MS.GetAccountBal(C_MS.MasterName2Code(ListMaster.TextBox1.Text, 2, 0), txtDateNepali.TextBox1.Text, 0, tmpCurrencyCode, 0, Date.MinValue, "FY1")
            Dim tmpCurBalForOtherCurr As Double
            tmpCurBalForOtherCurr = getBal.AccountBalance
            TempBaseCurrency = getBal.AccountBalance
            TempMultiCurrency = getBal.AccountCurrencyBalance
            AccountBalance()
            KpGridW1.Focus()
            ' Totals are recalculated after focus returns to the grid, so they include the account
            ' just placed.
            ReCalculate()

            Dim drCr As Integer = 0
            Dim ColNo As Integer = 0
            ColNo = KpGridW1.Grid.CurrentCell.ColumnIndex + 2

            ' Once an account is set, focus jumps to column 3 for a credit row and to column 2 for
            ' any other row. These indexes are literals rather than GrdTag constants, so they must
            ' follow any change in column order.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Account And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value) > 0 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
                End If
            End If
            ' The list is emptied and hidden, so the next time it opens it starts blank.
            ListMaster.TextBox1.Text = ""
            ListMaster.ListBox1.Items.Clear()
            ListMaster.Visible = False
        End If
    End Sub

    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The typed amount is formatted to two decimals and placed on the side the DC cell
            ' names, and the opposite side is blanked. If DC is neither "D" nor "C", no amount is
            ' written.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "D" Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit)
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit)
                KpGridW1.Grid.CurrentCell.Value = ""
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value = "C" Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Credit)
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Debit)
                KpGridW1.Grid.CurrentCell.Value = ""
            End If
            ' Focus moves to the first visible cell among PDCType, InstType and ShortNarr, in that
            ' order. If none of them is visible, the current cell stays on the amount side just
            ' written.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PDCType).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PDCType)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr)
                KpGridW1.Focus()
            End If
            txtNumber.Visible = False
            ' The balance display and totals are refreshed only after the amount is in its cell,
            ' so they include it.
            AccountBalance()
            ReCalculate()
        End If
    End Sub

    Private Sub txtTranType_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTranType.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            txtTranType.TextBox1.Text = txtTranType.ListBox1.Text
            KpGridW1.Grid.CurrentCell.Value = txtTranType.TextBox1.Text
            ' Every choice resets the PDC date to the start date of the books, formatted as
            ' dd-MM-yyyy. A date entered earlier is replaced.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PDCDate).Value = Format$(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
            ' A "Regular" entry skips the date and goes on to instrument type or narration. Any
            ' other type moves to the PDC date cell, so the date can be edited.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PDCType).Value = "Regular" Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType)
                    KpGridW1.Focus()
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr)
                    KpGridW1.Focus()
                End If
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PDCDate)
            End If
            KpGridW1.Focus()
            ' The box is emptied and hidden, so it does not keep the last choice.
            txtTranType.TextBox1.Text = ""
            txtTranType.Visible = False

        End If
    End Sub

    Private Sub txtPDCDate_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPDCDate.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PDCDate)
            ' The typed text is stored as it is, with no date parsing or range check here.
            KpGridW1.Grid.CurrentCell.Value = txtPDCDate.TextBox1.Text
            txtPDCDate.Visible = False
            ' After the date, focus goes to instrument type if it is visible, otherwise to the
            ' short narration. If neither is visible, focus stays on the date cell.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_InstType)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortNarr)
                KpGridW1.Focus()
            End If

            KpGridW1.Focus()
            txtPDCDate.Visible = False
        End If
    End Sub



End Class
