' Keeps RefList's selection in step with a prefix typed into txtRefList, and when a KpGridW1 row
' is deleted, removes that row's references for ItemMasterCode from MatIssRecRef and VchItemRef
' and renumbers the later rows.
Imports ADODB

Partial Public Class frmVchItemRefJobID
    Inherits System.Windows.Forms.Form


    Private Sub txtRefList_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefList.KeyPress
        If Asc(e.KeyChar) = 13 Then Exit Sub
        ' A caret at the start means the typed text is replaced, so the search restarts from this
        ' key alone.
        If txtRefList.SelectionStart = 0 Then txtRefList.Text = ""
        If e.KeyChar <> vbBack Then
            RefList.SelectedIndex = RefList.FindString(txtRefList.Text & e.KeyChar)
            ' Swallows the key when no entry starts with the extended text, so only matching
            ' prefixes can be typed.
            If RefList.SelectedIndex = -1 Then e.KeyChar = Chr(0)
        Else
            ' The backspace has not yet been applied, so this searches the text as it was before
            ' the deletion.
            RefList.SelectedIndex = RefList.FindString(txtRefList.Text)
        End If
    End Sub
    Private Sub KpGridW1_Row_DeleteRow(ByVal sender As System.Object) Handles KpGridW1.Row_DeleteRow
        Dim RecX As ADODB.Recordset
        RecX = New ADODB.Recordset
        RecX = C_EQ.RunTmpSqlQueryExecute("Delete from  MatIssRecRef  where SrNo = " & Me.KpGridW1.Grid.CurrentRow.Index & " and itemcode = " & ItemMasterCode, 1)

        ' Closing the gap keeps SrNo equal to grid row positions: deleting row 2 turns SrNo 3 into
        ' 2.
        RecX = C_EQ.RunTmpSqlQueryReturn("UPDATE MatIssRecRef SET  SrNo = SrNo -1 where SrNo > " & Me.KpGridW1.Grid.CurrentRow.Index & " and itemcode = " & ItemMasterCode, 1)


        RecX = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef  where SrNo = " & Me.KpGridW1.Grid.CurrentRow.Index & " and itemcode = " & ItemMasterCode, 1)

        RecX = C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemRef SET  SrNo = SrNo -1 where SrNo > " & Me.KpGridW1.Grid.CurrentRow.Index & " and itemcode = " & ItemMasterCode, 1)


    End Sub

End Class
