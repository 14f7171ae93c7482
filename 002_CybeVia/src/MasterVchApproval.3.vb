' Handles the Enter key in the voucher approval grid (KpGridW1) so that each row's settings can be
' filled in from pick lists and dialogs. When Enter lands on an empty cell, a matching pick list
' (ListType, ListCondition, listVchSeries or lstYN) is placed over that cell and given focus. When
' Enter lands on a filled group or user cell, a modal selector opens and exchanges values through
' the shared Temp* variables. Otherwise focus moves to the next visible column, or to the first
' column of the next row. Every branch that opens a list or dialog sets CompInfo.EnterKey_NotValid
' to True.
Partial Public Class MasterVchApproval
    Inherits System.Windows.Forms.Form

#Region "Global Variable"


#End Region

#Region "Procedure"
#End Region

#Region "Function"
#End Region

#Region "Form KeyDown Event"
#End Region

#Region "Control KeyDown Event"
    ''' <summary>
    ''' Runs on each RowColEnter key event from the grid. The pick-list branches are tested in order
    ''' and only the first match runs; the final Else holds both the dialog handling and the cursor
    ''' movement.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim I As Integer
        Dim j As Integer
        Dim k As Integer
        ' Len of an empty or Nothing cell value is 0, so the list opens only when the voucher-type
        ' cell has no value yet. A filled cell falls through to the navigation in the Else branch.
        If e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_MasterVchType And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value) = 0 Then
            ListType.TextBox1.Text = ""
            ListType.TextBox1.SelectionStart = 1
            ' GetCellDisplayRectangle is relative to the grid, so the KpGridW1 control's own Left
            ' and Top are added to place the list over the current cell in the parent's
            ' coordinates. Its width matches the cell width.
            ListType.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListType.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListType.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListType.Visible = True
            ListType.Focus()
            ListType.TextBox1.SelectionStart = 1
            ' Queues a space keystroke, which the list receives because it has just taken focus.
            SendKeys.Send(" ")

            ' Every branch that opens a pick list or a dialog sets this shared flag right after
            ' opening it.
            CompInfo.EnterKey_NotValid = True
        ElseIf e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_Config And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Config).Value) = 0 Then

            ' Opens the condition list for an empty Config cell, using the same placement and
            ' keystroke steps as the voucher-type list.
            ListCondition.TextBox1.Text = ""
            ListCondition.TextBox1.SelectionStart = 1
            ListCondition.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListCondition.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListCondition.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListCondition.Visible = True
            ListCondition.Focus()
            ListCondition.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")

            CompInfo.EnterKey_NotValid = True
        ElseIf e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_VoucherSeries And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_VoucherSeries).Value) = 0 And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value) > 0 Then

            ' Reached only when the row's voucher type is already filled in. With an empty series
            ' cell and no voucher type, Enter falls through to plain navigation, and no series
            ' list opens.
            listVchSeries.ListLoadType = ListLoadType.AllSeries
            ' These Ifs are all evaluated, none as ElseIf, and each compares the whole cell text
            ' exactly. For example, "Sale Order" sets SaleOrderSeries. A type with no match here,
            ' such as "Accounts" or "Items", leaves ListTextSeriesType at whatever value it
            ' already held.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Delivery Note" Then listVchSeries.ListTextSeriesType = TextSeriesType.MaterialIssueToParty
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Sale Quotation" Then listVchSeries.ListTextSeriesType = TextSeriesType.SaleQuotationSeries
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Sale Order" Then listVchSeries.ListTextSeriesType = TextSeriesType.SaleOrderSeries
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Sales" Then listVchSeries.ListTextSeriesType = TextSeriesType.SalesSeries
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Sale Return" Then listVchSeries.ListTextSeriesType = TextSeriesType.SaleReturnSeries
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Purchase Quotation" Then listVchSeries.ListTextSeriesType = TextSeriesType.PurchaseQuotationSeries
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Purchase Order" Then listVchSeries.ListTextSeriesType = TextSeriesType.PurchaseOrderSeries
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Material Receipt Note" Then listVchSeries.ListTextSeriesType = TextSeriesType.MaterialRecvFromParty
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Purchase" Then listVchSeries.ListTextSeriesType = TextSeriesType.PurchaseSeries
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Purchase Return" Then listVchSeries.ListTextSeriesType = TextSeriesType.PurchaseReturnSeries
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Receipt" Then listVchSeries.ListTextSeriesType = TextSeriesType.ReceiptSeries
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Payment" Then listVchSeries.ListTextSeriesType = TextSeriesType.PaymentSeries
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Journal" Then listVchSeries.ListTextSeriesType = TextSeriesType.JournalSeries
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Contra" Then listVchSeries.ListTextSeriesType = TextSeriesType.ContraSeries
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Debit Note" Then listVchSeries.ListTextSeriesType = TextSeriesType.DebitNoteSeries
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Credit Note" Then listVchSeries.ListTextSeriesType = TextSeriesType.CreditNoteSeries

            ' Stock voucher types map to their own series kinds.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Stock Transfer" Then listVchSeries.ListTextSeriesType = TextSeriesType.StockTransferSeries
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Stock Journal" Then listVchSeries.ListTextSeriesType = TextSeriesType.StockJournalSeries

            ' Indent and work-order types complete the mapping.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Indent" Then listVchSeries.ListTextSeriesType = TextSeriesType.IndentSeries
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Work Order" Then listVchSeries.ListTextSeriesType = TextSeriesType.WorkOrderSeries

            ' The text box is cleared before the list is positioned, so no filter from an earlier
            ' use carries over.
            listVchSeries.TextBox1.Text = ""
            listVchSeries.TextBox1.SelectionStart = 1
            listVchSeries.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            listVchSeries.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            listVchSeries.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            listVchSeries.Visible = True
            listVchSeries.Focus()
            listVchSeries.TextBox1.SelectionStart = 1
            ' Unlike the other lists, this one receives a space followed by a backspace. Both keys
            ' reach the focused list, and their net effect leaves the typed text empty.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")

            ' The flag is set as in the other picker branches.
            CompInfo.EnterKey_NotValid = True
        ElseIf e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_VerReq And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_VerReq).Value) = 0 Then
            ' Opens the Y/N list for an empty verification-required cell. The same lstYN control
            ' serves all five Y/N columns and is repositioned over whichever cell is current.
            lstYN.TextBox1.Text = ""
            lstYN.TextBox1.SelectionStart = 1
            lstYN.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            lstYN.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            lstYN.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            lstYN.Visible = True
            lstYN.Focus()
            lstYN.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")

            CompInfo.EnterKey_NotValid = True
        ElseIf e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_AllowPrinting And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_AllowPrinting).Value) = 0 Then
            ' Opens the Y/N list for an empty allow-printing cell.
            lstYN.TextBox1.Text = ""
            lstYN.TextBox1.SelectionStart = 1
            lstYN.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            lstYN.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            lstYN.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            lstYN.Visible = True
            lstYN.Focus()
            lstYN.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")

            CompInfo.EnterKey_NotValid = True

        ElseIf e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_PostUnAppVch And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_PostUnAppVch).Value) = 0 Then
            ' Opens the Y/N list for an empty post-unapproved-voucher cell.
            lstYN.TextBox1.Text = ""
            lstYN.TextBox1.SelectionStart = 1
            lstYN.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            lstYN.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            lstYN.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            lstYN.Visible = True
            lstYN.Focus()
            lstYN.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            CompInfo.EnterKey_NotValid = True
        ElseIf e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_AllowCondition And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_AllowCondition).Value) = 0 Then
            ' Opens the Y/N list for an empty allow-condition cell.
            lstYN.TextBox1.Text = ""
            lstYN.TextBox1.SelectionStart = 1
            lstYN.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            lstYN.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            lstYN.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            lstYN.Visible = True
            lstYN.Focus()
            lstYN.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            CompInfo.EnterKey_NotValid = True
        ElseIf e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_AllowTran And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_AllowTran).Value) = 0 Then
            ' Opens the Y/N list for an empty allow-transaction cell.
            lstYN.TextBox1.Text = ""
            lstYN.TextBox1.SelectionStart = 1
            lstYN.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            lstYN.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            lstYN.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            lstYN.Visible = True
            lstYN.Focus()
            lstYN.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            CompInfo.EnterKey_NotValid = True

        Else
            ' Runs only when the Config cell already reads exactly "Selected". The current group
            ' text in Config1 is handed to the dialog through TempSelectedGroup.
            If e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_Config And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Config).Value = "Selected" Then
                ' CStr turns the cell value into a string before it is stored in the shared
                ' variable that the dialog works with.
                TempSelectedGroup = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Config1).Value)
                CompInfo.EnterKey_NotValid = True
                ' Only "Accounts" sets mastertype to 1 and only "Items" sets it to 5. Any other
                ' voucher type leaves frmSelectGroup.mastertype unchanged.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Accounts" Then frmSelectGroup.mastertype = 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Items" Then frmSelectGroup.mastertype = 5
                ' ShowDialog blocks until the selector closes, so the write-back below sees
                ' whatever the dialog left in TempSelectedGroup. If the dialog leaves the variable
                ' as it was, the cell keeps its earlier text.
                frmSelectGroup.ShowDialog()
                frmSelectGroup.Dispose()
                ' Copies the result into the row, then clears the shared variable so a later
                ' dialog does not start from stale data.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Config1).Value = TempSelectedGroup
                TempSelectedGroup = ""
            End If
            ' Opens the user selector only when the verification-required cell already holds "Y".
            ' The current user code and name are sent in through the Temp* variables.
            If e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_VerReq And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_VerReq).Value = "Y" Then
                ' The code is copied without CStr, while the name below is converted to a string
                ' first.
                TempSelectedUserCode = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_VerUserCode).Value
                TempSelectedUser = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_VerUser).Value)
                CompInfo.EnterKey_NotValid = True
                ' The same frmSelectUser dialog serves both the verification and the approval
                ' users. Only the cells read before the dialog and written after it differ.
                frmSelectUser.ShowDialog()
                frmSelectUser.Dispose()
                ' Writes the chosen code and name back to the verification columns, then clears
                ' both shared variables.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_VerUserCode).Value = TempSelectedUserCode
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_VerUser).Value = TempSelectedUser
                TempSelectedUser = ""
                TempSelectedUserCode = ""
            End If
            ' Does the same as the verification block, but for the approval-required cell and the
            ' approval user columns.
            If e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_ApprReq And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_ApprReq).Value = "Y" Then
                ' The name is loaded before the code here, the reverse of the verification block,
                ' but both values are set before the dialog opens.
                TempSelectedUser = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_ApprUser).Value)
                TempSelectedUserCode = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_ApprUserCode).Value
                CompInfo.EnterKey_NotValid = True
                frmSelectUser.ShowDialog()
                frmSelectUser.Dispose()
                ' Writes the result back to the approval columns and clears the shared variables.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_ApprUser).Value = TempSelectedUser
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_ApprUserCode).Value = TempSelectedUserCode
                TempSelectedUser = ""
                TempSelectedUserCode = ""
            End If
            ' This column scan runs for any key that reaches the Else branch, but only Enter acts
            ' on its result. j starts at the current column and k is never read.
            j = KpGridW1.Grid.CurrentCell.ColumnIndex
            k = j
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    j = I
                    Exit For
                End If
            Next
            ' Navigation also runs after a dialog has closed, so focus moves on from the cell just
            ' edited.
            If e.KeyCode = Keys.Enter Then
                ' And binds tighter than Or, so this reads as (current column differs from j and
                ' is not column 150) or j is above 150. Finding no visible column to the right
                ' makes j equal to the current column, which sends the cursor to the next row.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> j And KpGridW1.Grid.CurrentCell.ColumnIndex <> 150 Or j > 150 Then
                    ' A verification-required value of "N" moves the target two columns further
                    ' than the next visible cell.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_VerReq).Value = "N" And KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_VerReq Then
                        I = I + 2
                    End If
                    ' An approval-required value of "N" makes the same two-column jump.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_ApprReq).Value = "N" And KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_ApprReq Then
                        I = I + 2
                    End If
                    ' Moves the current cell within the same row to the column found above, then
                    ' returns focus to the grid.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                    KpGridW1.Focus()
                Else
                    ' Wraps to the voucher-type column of the next row, so each new row is entered
                    ' starting from its type.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(Grd_Tag_MasterVchType)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub

#End Region


End Class
