' Turns a printable key press in certain cells of KpGridW1 into an in-place pick list, placed over
' the current cell and seeded with the typed character. The voucher type column opens ListType.
' The voucher series column opens listVchSeries, after choosing its series type from the row's
' voucher type. The configuration column opens ListCondition, and five flag columns share lstYN.
' Every branch that opens a list sets the shared EnterKey_NotValid field to True after focusing
' it. Keys pressed in any other column do nothing.
Partial Public Class MasterVchApproval
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs for each key press in a grid cell; which branch runs depends only on the current cell's
    ''' column index.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(sender As Object, e As KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab (9), Enter (13) and Escape (27) leave at once, so moving between cells or cancelling
        ' never pops up a list.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub
        If KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_MasterVchType Then
            ' The search box is emptied first so no text from an earlier opening survives into
            ' this one.
            ListType.TextBox1.Text = "" : ListType.TextBox1.SelectionStart = 1
            ' GetCellDisplayRectangle with cutOverflow False returns the whole cell rectangle
            ' relative to the inner Grid, and KpGridW1's Left and Top are added to shift it. For
            ' example, a cell at (120, 40) in a KpGridW1 placed at (10, 60) puts the list at (130,
            ' 100).
            ListType.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListType.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ' Matching the cell's width makes the list sit over the cell like a drop-down.
            ListType.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            ListType.Visible = True
            ' The list is focused before its text is set, and the pressed character becomes the
            ' first letter of the search text. SelectionStart = 1 leaves the caret after that
            ' single character so further typing appends to it.
            ListType.Focus()
            ListType.TextBox1.Text = e.KeyChar : ListType.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_VoucherSeries Then
            ' The series type is set only when the voucher type cell exactly matches one of the
            ' names below. If the cell is empty, no series list is opened. If it holds any other
            ' text, the series type from the previous call is kept.
            If Convert.ToString(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value) = "" Then Exit Sub
            ' Every call in this branch sets the load type to AllSeries before the series type is
            ' chosen.
            listVchSeries.ListLoadType = ListLoadType.AllSeries
            ' Each If reads the same voucher type cell and the names are all distinct, so at most
            ' one block matches and their order does not matter. For example, a cell holding "Sale
            ' Order" sets SaleOrderSeries.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Delivery Note" Then
                ' "Delivery Note" maps to MaterialIssueToParty rather than to a type named after
                ' delivery notes.
                listVchSeries.ListTextSeriesType = TextSeriesType.MaterialIssueToParty
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Sale Quotation" Then
                listVchSeries.ListTextSeriesType = TextSeriesType.SaleQuotationSeries
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Sale Order" Then
                listVchSeries.ListTextSeriesType = TextSeriesType.SaleOrderSeries
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Sales" Then
                listVchSeries.ListTextSeriesType = TextSeriesType.SalesSeries
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Sale Return" Then
                listVchSeries.ListTextSeriesType = TextSeriesType.SaleReturnSeries
            End If

            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Purchase Quotation" Then
                listVchSeries.ListTextSeriesType = TextSeriesType.PurchaseQuotationSeries
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Purchase Order" Then
                listVchSeries.ListTextSeriesType = TextSeriesType.PurchaseOrderSeries
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Material Receipt Note" Then
                ' "Material Receipt Note" likewise maps to MaterialRecvFromParty.
                listVchSeries.ListTextSeriesType = TextSeriesType.MaterialRecvFromParty
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Purchase" Then
                listVchSeries.ListTextSeriesType = TextSeriesType.PurchaseSeries
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Purchase Return" Then
                listVchSeries.ListTextSeriesType = TextSeriesType.PurchaseReturnSeries
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Receipt" Then
                listVchSeries.ListTextSeriesType = TextSeriesType.ReceiptSeries
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Payment" Then
                listVchSeries.ListTextSeriesType = TextSeriesType.PaymentSeries
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Journal" Then
                listVchSeries.ListTextSeriesType = TextSeriesType.JournalSeries
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Contra" Then
                listVchSeries.ListTextSeriesType = TextSeriesType.ContraSeries
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Debit Note" Then
                listVchSeries.ListTextSeriesType = TextSeriesType.DebitNoteSeries
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Credit Note" Then
                listVchSeries.ListTextSeriesType = TextSeriesType.CreditNoteSeries
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Stock Transfer" Then
                listVchSeries.ListTextSeriesType = TextSeriesType.StockTransferSeries
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Stock Journal" Then
                listVchSeries.ListTextSeriesType = TextSeriesType.StockJournalSeries
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Indent" Then
                listVchSeries.ListTextSeriesType = TextSeriesType.IndentSeries
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Work Order" Then
                listVchSeries.ListTextSeriesType = TextSeriesType.WorkOrderSeries
            End If

            ' The series list is cleared and positioned over the cell exactly as ListType is in
            ' the first branch.
            listVchSeries.TextBox1.Text = "" : listVchSeries.TextBox1.SelectionStart = 1
            listVchSeries.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            listVchSeries.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            listVchSeries.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            listVchSeries.Visible = True
            listVchSeries.Focus()
            ' The typed character seeds the series search box in the same way as in the other
            ' branches.
            listVchSeries.TextBox1.Text = e.KeyChar : listVchSeries.TextBox1.SelectionStart = 1
            ' SendKeys sends a space and then a backspace to the focused control, which is now
            ' listVchSeries. The text ends up as the typed character again, but the list's text
            ' box receives real keystrokes, which the other branches do not send.
            SendKeys.Send(" ") : SendKeys.Send("{backspace}")
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_Config Then
            ' The configuration column uses its own list, ListCondition, with the same clear,
            ' place, focus and seed steps.
            ListCondition.TextBox1.Text = "" : ListCondition.TextBox1.SelectionStart = 1
            ListCondition.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListCondition.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListCondition.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            ListCondition.Visible = True
            ListCondition.Focus()
            ListCondition.TextBox1.Text = e.KeyChar : ListCondition.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_VerReq Or KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_AllowTran Or KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_AllowPrinting Or KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_PostUnAppVch Or KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_AllowCondition Then
            lstYN.TextBox1.Text = "" : lstYN.TextBox1.SelectionStart = 1
            lstYN.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            lstYN.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            lstYN.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            lstYN.Visible = True
            lstYN.Focus()
            ' As in the other branches, the pressed character starts the lstYN search text.
            lstYN.TextBox1.Text = e.KeyChar : lstYN.TextBox1.SelectionStart = 1
            ' This is set after the list is shown, matching the order used in every other branch.
            EnterKey_NotValid = True
        Else
        End If
    End Sub
End Class
