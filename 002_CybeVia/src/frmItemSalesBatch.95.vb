' Checks the batch grid on save. It either records the changes and closes with YesNoClick 1, or
' shows the message form with YesNoClick 0 and stays open.
Partial Public Class frmItemSalesBatch
    Inherits System.Windows.Forms.Form

    ' Save: every filled row needs a batch number and the batch totals must match the sale line's quantities.
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If cmdSave.Enabled = False Then Exit Sub
        ' Totals are recalculated first so the labels compared below match the grid.
        RecalculateGrid()
        Dim Msg As String = ""
        For I As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
            ' Only rows with a nonzero main quantity need a batch name; the first blank one gets
            ' the cursor.
            If Val(KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value & "") <> 0 And Len(KpGridW1.Grid.Rows(I).Cells(GrdTag_Name).Value & "") = 0 Then
                Msg = "Blank Batch Number is not Allowed." : KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(I).Cells(GrdTag_Name) : Exit For
            End If
        Next
        ' Alternate and sub totals are compared only when their labels are visible.
        If Msg = "" And (CDbl(lblMainQty.Text) <> CDbl(MainQty) Or (lblAltQty.Visible And CDbl(lblAltQty.Text) <> CDbl(AltQty)) Or (lblSubQty.Visible And CDbl(lblSubQty.Text) <> CDbl(SubQty))) Then Msg = "Batch qty. and sale qty. are not matching."
        If Msg <> "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = Msg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            KpGridW1.Focus()
            Exit Sub
        End If
        InsertGridChanges()
        YesNoClick = 1
        Me.Close()
    End Sub
End Class
