' Adds a new import format through a shared master dialog, and empties the data grid. The click
' handler picks a dialog title and a creation code from tempimportfilenum. It shows
' frmF3DefaultMaster modally and then reads back the shared Master_F3 value, which the dialog
' fills; an empty value means nothing was created. A non-empty result becomes the only entry of
' ListMaster and is then cleared. BlankGrid empties the grid rows in use and renumbers the row
' headers.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Partial Public Class frmImportExcelAccount
    Inherits System.Windows.Forms.Form

#Region "Button1_Click_1"
    ''' <summary>
    ''' Each of the seven branches takes the same steps in the same order: mark the dialog as new,
    ''' clear Master_F3 before showing it so a leftover value is not read as a result, set the title
    ''' and code, show it modally, then dispose it. A tempimportfilenum outside 1 to 7 shows no
    ''' dialog and only moves focus.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As System.EventArgs) Handles Button1.Click
        If tempimportfilenum = 1 Then
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Import Format Account Add"
            frmF3DefaultMaster.CreateF3MasterCode = 1200
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            ' Master_F3 still empty after the dialog means nothing was created; returning here
            ' also skips the focus change at the end of the handler.
            If Master_F3 = "" Then
                Exit Sub
            End If
            ' The returned value replaces the whole list, so ListMaster holds exactly one entry,
            ' selected at index 0 and copied into its text box.
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            ' Reset so that the next dialog, from any branch, starts from an empty shared value.
            Master_F3 = ""
        ElseIf tempimportfilenum = 2 Then
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Import Format Item Add"
            frmF3DefaultMaster.CreateF3MasterCode = 1201
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
        ElseIf tempimportfilenum = 3 Then
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Import Format Account Grp Add"
            frmF3DefaultMaster.CreateF3MasterCode = 1801
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
        ElseIf tempimportfilenum = 4 Then
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Import Format Item Grp Add"
            frmF3DefaultMaster.CreateF3MasterCode = 1802
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
        ElseIf tempimportfilenum = 5 Then
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Import Format Item Parameter Add"
            frmF3DefaultMaster.CreateF3MasterCode = 1803
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
        ElseIf tempimportfilenum = 6 Then
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Import Format Open Job Card Opening Vch"
            frmF3DefaultMaster.CreateF3MasterCode = 1805
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
        ElseIf tempimportfilenum = 7 Then
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Import Format Open Job Card Opening Ref"
            frmF3DefaultMaster.CreateF3MasterCode = 1806
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""

        End If

        ' Focus goes to KpListFFF when it is shown, otherwise to the grid; the two checks exclude
        ' each other, so exactly one Focus call runs.
        If KpListFFF.Visible = True Then
            KpListFFF.Focus()
        End If

        If KpListFFF.Visible <> True Then
            KpGridW1.Focus()
        End If

    End Sub
#End Region

#Region "BlankGrid"


    ''' <summary>
    ''' Clears the grid row by row and stops at the first row whose first cell is empty, because Len
    ''' of Nothing or of an empty value is 0; rows after that row keep their values. Example: with
    ''' rows 0 and 1 filled and row 2 blank in column 0, rows 0 and 1 are cleared and the loop ends
    ''' at row 2.
    ''' </summary>
    Private Sub BlankGrid()
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
            For j = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(i).Cells(j).Value = Nothing
            Next
        Next
        ' Every row header is renumbered from 1, including rows that were not cleared, so the row
        ' at index 0 shows 1.
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next row
    End Sub
#End Region

End Class
