' Handles keyboard entry for the batch grid on the item purchase batch form, where floating
' editors sit over grid cells. A text editor and a method list each write their value into the
' current cell and then hide. Enter in the text editor moves to the next visible cell, to the next
' row, or to the save button. Enter in the method list fills the Method column and then moves to
' the Name column. Choosing "New Batch" there can auto-generate a batch number; any other choice
' clears the name and auto number.
Imports GALRAZO.MasterService
Imports GALRAZO.EnumsAll
Imports GALRAZO.CodeForEvdaLin
Imports GALRAZO.cls_ReportV6
Imports System.Drawing.Printing


Imports System.Xml.XPath

Partial Public Class frmItemPurchBatch
    Inherits System.Windows.Forms.Form

    '===============================================================================================================
    'txtDesc
    '===============================================================================================================
    Private Sub txtDesc_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.Text_KeyDown
        If e.KeyCode = Windows.Forms.Keys.Escape Then

        ElseIf e.KeyCode = Windows.Forms.Keys.Enter Then
            ' Swallows the Enter so the text box does not also act on it; the cell move is done by
            ' hand below.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True

            ' cc starts at the current column, so if no visible cell lies to the right it stays
            ' unchanged and the branch below moves to the next row.
            Dim cc As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim x As Integer
            For x = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(x).Visible = True Then
                    cc = x
                    Exit For
                End If
            Next

            txtDesc.Visible = False
            KpGridW1.Grid.CurrentCell.Value = txtDesc.TextBox1.Text

            txtDesc.Visible = False

            KpGridW1.Focus()
            Application.DoEvents()

            ' Date-style input is written into the current cell again after pending events run;
            ' any other load type clears the separate date editor instead.
            If txtDesc.TextLoadType = TextLoadType.DateDDMMText Then
                KpGridW1.Grid.CurrentCell.Value = txtDesc.TextBox1.Text
            Else
                txtDateB.TextBox1.Text = ""
            End If
            Application.DoEvents()
            ' Example: at column 3 with column 5 next visible, cc is 5 and 3 is neither 5 nor 85,
            ' so focus goes to column 5. If cc stayed equal to the current column, the else branch
            ' runs, unless cc is above 85.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> cc And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or cc > 85 Then

                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(cc)
                KpGridW1.Focus()
            Else
                ' On the last row focus moves to the save button; otherwise it moves to the first
                ' cell of the next row.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else

                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If

        End If

    End Sub


    Private Sub txtDesc_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        txtDesc.Visible = False
    End Sub

    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub

    '===============================================================================================================
    'ListMethod
    '===============================================================================================================
    Private Sub ListMethod_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMethod.Text_KeyDown
        If e.KeyCode = Windows.Forms.Keys.Return Then
            ListMethod.TextBox1.Text = ListMethod.ListBox1.Text

            ' The value is written through CurrentCell, so the Method cell must be made current
            ' before the write.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Method)

            KpGridW1.Grid.CurrentCell.Value = ListMethod.TextBox1.Text

            ListMethod.Visible = False

            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name)

            KpGridW1.Focus()
            Application.DoEvents()

            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Method).Value = "New Batch" Then

                ' A batch number is generated only when structureName_Code is positive; otherwise
                ' the row is left as it is.
                If structureName_Code > 0 Then
                    AutoGeneratenumber(structureName_Code, StartingNumber)
                End If

            Else
                ' Any method other than "New Batch" blanks the name and resets the auto number to
                ' 0, so a number generated earlier for this row is not kept.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value = ""
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AutoNumber).Value = 0
            End If

            Dim QTYXSOID As String
            QTYXSOID = "-99999,-99999"

            For Each r As DataGridViewRow In KpGridW1.Grid.Rows
                If KpGridW1.Grid.Rows(r.Index).Cells(GrdTag_Amount).Value = Nothing Then
                    Exit For
                End If
            Next

        End If

    End Sub

End Class
