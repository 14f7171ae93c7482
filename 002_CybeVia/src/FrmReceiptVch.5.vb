' Handles keyboard work on the receipt voucher's entry grid and fills in rows from the choices
' made there. Keys pressed in the grid either open an editor laid over the current cell, or run a
' shortcut. The shortcuts are F10 for a calculator, Alt/Ctrl+R for the last saved account, F3 to
' add an account and Alt/Ctrl+M to modify one. The add and modify dialogs hand back the chosen
' name through the shared Master_F3 and Master_AltM values. That name is staged in
' ListMaster.TextBox1, then checked, its balance shown and the name written to the cell.
' RowColValid marks cells that should not take input, and SetDefaultSalesman copies a salesman
' master's defaults into the current row.
Partial Public Class FrmReceiptVch
    Inherits System.Windows.Forms.Form

    Private Sub KpGridV1_RowColKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridV1.RowColKeyDown


        ' Entering the D/C column records that row's D/C flag (column 0) in DefCrDr before any key
        ' is handled.
        If (KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_DC) Then DefCrDr = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value

        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Debit And e.KeyCode = Keys.F10 Then
            ' The calculator result comes back in tmpCalulaterValue; if it is empty after the
            ' dialog closes, the cell is left as it was.
            frmCalculator.ShowDialog(Me)
            frmCalculator.Dispose()
            ' The column is checked again after the dialog returns, so the result is written only
            ' while the Debit cell is still current.
            If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Debit Then
                If Len(tmpCalulaterValue) > 0 Then
                    ' The calculator result is stored with two decimal places, in the same format
                    ' as the other amount cells.
                    KpGridV1.Grid.CurrentCell.Value = KPCurrencyFormat(tmpCalulaterValue, 2)
                End If
            End If
        End If

        ' F10 on the Credit column works the same way as on the Debit column.
        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Credit And e.KeyCode = Keys.F10 Then
            frmCalculator.ShowDialog(Me)
            frmCalculator.Dispose()
            If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Credit Then
                If Len(tmpCalulaterValue) > 0 Then
                    KpGridV1.Grid.CurrentCell.Value = KPCurrencyFormat(tmpCalulaterValue, 2)
                End If
            End If
        End If
        ' Alt+R or Ctrl+R on the account column puts the last saved account for this row's D/C
        ' side into the cell. SuppressKeyPress stops the R from reaching RowColKeyPress, which
        ' would otherwise open the account list with "R" typed in.
        If (KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Account) And (((e.Alt) And (e.KeyCode = Keys.R)) Or ((e.Control) And (e.KeyCode = Keys.R))) Then
            e.SuppressKeyPress = True
            Dim tLastPayAct As Long
            ' The row's D/C flag is passed with 14. A result of zero or less means there is no
            ' earlier account, and the cell is left unchanged.
            tLastPayAct = C_MS.GetLastSavedAct(14, KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value)
            If tLastPayAct > 0 Then
                KpGridV1.Grid.CurrentCell.Value = C_MS.MasterCode2Name(tLastPayAct)
                ' The instrument type is set to "--N.A.--", which makes RowColValid reject edits
                ' to the instrument number cell.
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value = "--N.A.--"
            End If
            ' This path returns before the balance lookup below, so the balance label is not
            ' refreshed for it.
            Exit Sub
        End If

        ' F3 needs the Account_Add permission. Master_F3 is cleared before the dialog opens, so a
        ' non-empty value afterwards can only have come from the dialog.
        If (KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Account And e.KeyCode = Keys.F3) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog()
            frmAccount.Dispose()


            If Master_F3 = "" Then Exit Sub
            ' The new name becomes the only entry in ListMaster and its text. ListMaster.TextBox1
            ' is the handoff that the rest of this method reads.
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            e.SuppressKeyPress = True
        ElseIf (KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Account) And (((e.Alt) And (e.KeyCode = Keys.M)) Or ((e.Control) And (e.KeyCode = Keys.M))) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(KpGridV1.Grid.CurrentCell.Value, 2, 0)
            frmAccount.ShowDialog()
            frmAccount.Dispose()

            ' An empty Master_AltM after the dialog means nothing was returned, and the method
            ' stops; otherwise the returned name goes through the same handoff as F3.
            If Master_AltM = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_AltM
            Master_AltM = ""
        Else
            ' Any other key ends here. The checks, the balance lookup and the cell write below run
            ' only after an F3 add or an Alt/Ctrl+M modify that returned a name.
            Exit Sub
        End If

        ' The voucher accepts only accounts with multi-currency enabled. Any other account shows a
        ' message and leaves the cell unchanged.
        If (KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Account And (Len(ListMaster.TextBox1.Text) > 0)) Then
            If (IsCurrencyEnabledAct(ListMaster.TextBox1.Text) = False) Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "This Voucher can accept accounts which are 'Multi Currency' enabled."
                frmMsgOk.ShowDialog()
                frmMsgOk.Dispose()
                Exit Sub
            End If
        End If
        lblCurBalance.Visible = True
        Dim AccBal As Double

        ' The balance is fetched for the chosen account's code as of the voucher date, with
        ' tmpCurrencyCode and ModVchCode passed along.
        getBal = C_MS.GetAccountBal(C_MS.MasterName2Code(ListMaster.TextBox1.Text, 2, 0), CDate(txtDate.TextBox1.Text), 0, tmpCurrencyCode, ModVchCode, Date.MinValue, "FY1")
        ' If the voucher currency equals the company's base currency symbol, the base balance is
        ' taken; otherwise the balance in the account's currency is taken.
        If txtCurrency.TextBox1.Text = CompanyInfoIxdatix.CurrSymbol Then
            AccBal = getBal.AccountBalance
        Else
            AccBal = getBal.AccountCurrencyBalance
        End If

        ' Both balances are stored before AccountBalance() is called, because AccountBalance()
        ' displays them from these fields.
        TempBaseCurrency = getBal.AccountBalance
        TempMultiCurrency = getBal.AccountCurrencyBalance
        AccountBalance()
        KpGridV1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text

        ' After an F3 add, the cursor moves to the amount cell on the row's own side. That cell is
        ' prefilled with the absolute difference between the credit total and the debit total. For
        ' example, credit 500 and debit 800 give -300, which is written as 300.00.
        If (KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Account And e.KeyCode = Keys.F3) Then
            ' A "D" row moves to the Debit cell; any other flag moves to the Credit cell.
            If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value = "D" Then
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Debit)
                Dim difference As Double = (CDbl(lblCreditAmt.Text) - CDbl(lblDebitAmt.Text))
                KpGridV1.Grid.CurrentCell.Value = KPCurrencyFormat(difference, 2)
                If difference < 0 Then
                    KpGridV1.Grid.CurrentCell.Value = KPCurrencyFormat(difference * -1, 2)

                End If

            Else

                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Credit)
                Dim difference As Double = (CDbl(lblCreditAmt.Text) - CDbl(lblDebitAmt.Text))
                KpGridV1.Grid.CurrentCell.Value = KPCurrencyFormat(difference, 2)
                If difference < 0 Then
                    KpGridV1.Grid.CurrentCell.Value = KPCurrencyFormat(difference * -1, 2)
                End If
            End If
            ' If the amount cell is still empty, it gets a formatted zero and the instrument type
            ' is set to "--N.A.--".
            If KpGridV1.Grid.CurrentCell.Value = "" Then
                KpGridV1.Grid.CurrentCell.Value = KPCurrencyFormat("0", 2)
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value = "--N.A.--"
            End If
        End If

    End Sub
    ''' <summary>
    ''' Any printable key opens an editor over the current cell, with the typed character already in
    ''' it.
    ''' </summary>
    Private Sub KpGridV1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridV1.RowColKeyPress

        If Asc(e.KeyChar) = 9 Then
            Exit Sub
        End If

        ' Tab (9), Enter (13) and Escape (27) are left to the grid's own navigation.
        If (Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27) Then Exit Sub

        If (KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Account) Then
            ' On a debit row that IsDrFirstRow accepts, the list is limited to bank and cash
            ' voucher accounts. Every other row gets the general account list.
            If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value = "D" Then
                If IsDrFirstRow(KpGridV1.Grid.CurrentRow.Index) = True Then
                    ListMaster.ListLoadType = ListLoadType.BankCashVchAcc
                Else
                    ListMaster.ListLoadType = ListLoadType.Account
                End If
            Else
                ListMaster.ListLoadType = ListLoadType.Account
            End If
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            ' GetCellDisplayRectangle gives a position relative to the grid, so KpGridV1's Left
            ' and Top are added to place the overlay over the cell.
            ListMaster.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            ListMaster.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            ListMaster.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True
            ListMaster.Focus()
            ' The typed character seeds the search text, and the caret is placed after it.
            ListMaster.TextBox1.Text = e.KeyChar
            ListMaster.TextBox1.SelectionStart = 1
            ' A space and then a backspace go to the focused list. The text ends up as typed, but
            ' the list's own key handling has run on it.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        Else
            If (KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortNarr) Then

                ' The description editor takes the typed character, and EnterKey_NotValid is set
                ' to True while it opens.
                txtDescription.TextBox1.SelectionStart = 1
                txtDescription.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
                txtDescription.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
                txtDescription.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
                txtDescription.Visible = True
                txtDescription.Focus()
                txtDescription.TextBox1.Text = e.KeyChar
                txtDescription.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True

            End If

            If (KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_InstType) Then


                ' The instrument type list is opened the same way. Only a space is sent, and
                ' DoEvents lets the queued key be handled before this handler returns.
                ListInstType.TextBox1.Text = ""
                ListInstType.TextBox1.SelectionStart = 1
                ListInstType.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
                ListInstType.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
                ListInstType.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
                ListInstType.Visible = True
                ListInstType.Focus()
                ListInstType.TextBox1.Text = e.KeyChar
                ListInstType.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                Application.DoEvents()

            ElseIf (KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_DC) Then

                ' The D/C list opens the same way as the instrument type list.
                ListDC.TextBox1.Text = ""
                ListDC.TextBox1.SelectionStart = 1
                ListDC.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
                ListDC.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
                ListDC.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
                ListDC.Visible = True
                ListDC.Focus()
                ListDC.TextBox1.Text = e.KeyChar
                ListDC.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                Application.DoEvents()

            End If
        End If

    End Sub

    ''' <summary>
    ''' GridValueValid starts as True and is cleared for cells that should not take input. For
    ''' example, on a row flagged "C" with the cursor on Debit, it becomes False.
    ''' </summary>
    Private Sub KpGridV1_RowColValid(ByVal sender As Object) Handles KpGridV1.RowColValid

        GridValueValid = True


        If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value = "C" And KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Debit Then
            GridValueValid = False
        ElseIf KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value = "D" And KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Credit Then
            GridValueValid = False
        End If

        ' The instrument number cannot be entered while the instrument type is "--N.A.--".
        If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_InstType).Value = "--N.A.--" And KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_InstNO Then
            GridValueValid = False
        End If
    End Sub
    ''' <summary>
    ''' Copies the default salesman settings of the salesman master named P_MastName into the
    ''' current row. Single quotes in the name are doubled so that the name fits inside the SQL
    ''' string literal.
    ''' </summary>
    Private Sub SetDefaultSalesman(ByVal P_MastName As String)
        Dim rstVchDetail As ADODB.Recordset
        Dim gridHead As Object
        Dim strSql As String

        rstVchDetail = New ADODB.Recordset
        strSql = "Select  v38,v39,v40,v41,v42,v43,v44,v45,v46 From Master1 " & _
                 " Where MasterType=" & ConstMasters.Saleman & " and Name='" & Replace(P_MastName, "'", "''") & "'"

        rstVchDetail.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rstVchDetail = C_EQ.RunSqlQueryReturn(strSql)
        ' The current row index is captured once, and every cell write below goes to that row.
        gridHead = KpGridV1.Grid.CurrentRow.Index
        ' If no salesman matches, all three salesman slots are zeroed and marked as not applied.
        If rstVchDetail.RecordCount = 0 Then
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_Saleman1).Value = 0
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_Saleman2).Value = 0
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_Saleman3).Value = 0
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanMode1).Value = 0
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanMode2).Value = 0
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanMode3).Value = 0
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanPer1).Value = 0
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanPer2).Value = 0
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanPer3).Value = 0
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanAmt1).Value = 0
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanAmt2).Value = 0
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanAmt3).Value = 0
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanApplied1).Value = False
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanApplied2).Value = False
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanApplied3).Value = False
        Else

            ' Columns V38, V41 and V44 give salesman codes 1 to 3. V39, V42 and V45 give their
            ' modes, and V40, V43 and V46 give their percentages. Amounts start at zero.
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_Saleman1).Value = rstVchDetail.Fields("V38").Value.ToString
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_Saleman2).Value = rstVchDetail.Fields("V41").Value.ToString
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_Saleman3).Value = rstVchDetail.Fields("V44").Value.ToString

            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanMode1).Value = rstVchDetail.Fields("V39").Value.ToString
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanMode2).Value = rstVchDetail.Fields("V42").Value.ToString
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanMode3).Value = rstVchDetail.Fields("V45").Value.ToString

            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanPer1).Value = rstVchDetail.Fields("V40").Value.ToString
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanPer2).Value = rstVchDetail.Fields("V43").Value.ToString
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanPer3).Value = rstVchDetail.Fields("V46").Value.ToString

            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanAmt1).Value = 0
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanAmt2).Value = 0
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanAmt3).Value = 0

            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanApplied1).Value = False
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanApplied2).Value = False
            KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanApplied3).Value = False

            ' A slot is marked as applied only when its salesman code is not "0". A blank code
            ' therefore still counts as applied.
            If Not KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_Saleman1).Value = "0" Then KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanApplied1).Value = True
            If Not KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_Saleman2).Value = "0" Then KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanApplied2).Value = True
            If Not KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_Saleman3).Value = "0" Then KpGridV1.Grid.Rows(gridHead).Cells(GrdTag_SalemanApplied3).Value = True
        End If
        ' The recordset is closed only after every cell has been read from it.
        rstVchDetail.Close()
    End Sub
    Private Sub ListMaster_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListMaster.Text_Change
        Exit Sub

    End Sub

End Class
