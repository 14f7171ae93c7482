Partial Public Class frmRCMGSTPost
    ' A newly focused cell is highlighted and no column editor (RowColEnter/RowColKeyPress open them
    ' over a cell) stays open over it.
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        GridValueValid = False
        For Each Editor As Control In New Control() {txtNumber, txtDate, ListMaster, txtDescription, lstRCM, lstITCElig, txtUnit}
            Editor.Visible = False
        Next
    End Sub
End Class
