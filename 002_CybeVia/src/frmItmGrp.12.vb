Partial Public Class frmItmGrp
    ' Enter in the optional-field grid, as on the account group master.
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        OptFieldGridRowColEnter(KpGridW1, e, txtNameGrid, ListType, ListYesNo, cmdSave)
    End Sub
End Class
