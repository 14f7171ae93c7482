' Applies a quantity from a popup to the packing grid's current row, recalculates dependent cells,
' then moves to the next visible cell or the next row.
Partial Public Class frmPackingItems
    Inherits System.Windows.Forms.Form

    Private Sub F4Setting(Optional ByVal F4MainQty As Double = 1)
        Dim k As Integer, Col As Integer

        Dim cellname As String = ListMaster.TextBox1.Text
        tmpR1 = KpGridW1.Grid.CurrentRow.Index
        tmpC1 = GrdTag_Name
        Application.DoEvents()
        ' Writes the quantity, rounded to two decimals and defaulting to 1, before the two
        ' recalculations read it.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(F4MainQty, 2)

        GridCellEditCalculate(GrdTag_MainQty)

        Application.DoEvents()
        GridCellEditCalculate(GrdTag_SubQty)
        Application.DoEvents()

        '' FOr Skiping Auto Popup 
        tmptestEnter_ProcessComplete = True

        ' k is still 0 here, so this resets to column 0 and the loop scans from column 1; with
        ' column 1 hidden and 2 visible, k and Col become 2.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k)
        For Col = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Col).Visible = True Then
                k = Col
                Exit For
            End If

        Next
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> k And (KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_Amount Or k > GrdTag_Amount) Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Col)
        Else
            ' Taken when no later column is visible, because k then stays 0.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
        End If
        KpGridW1.Focus()
        Application.DoEvents()
    End Sub

End Class
