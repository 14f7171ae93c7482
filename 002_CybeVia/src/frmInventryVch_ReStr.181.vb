' Reads a typed number and passes it, with the grid's current cell position, to Update_GridValues.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Linq
Imports System.Math
Imports System.Net.NetworkInformation

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    Private Async Sub RefreshTextAsync()
        utext()
    End Sub

    Private Async Function UpdateNumberAsync() As Task(Of Boolean)
        ' CDbl throws on non-numeric text, so nothing reaches the grid.
        tmptxtNumber = CDbl(txtNumber.TextBox1.Text)
        ' The third argument is True only when the current cell already equals the typed number.
        Update_GridValues(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, CDbl(KpGridW1.Grid.CurrentCell.Value) = tmptxtNumber, False, False, False)
        Return False
    End Function

End Class
