Partial Public Class frmJobCardCreation
    ' The error trap of the reference parameter copies (InsertRefParameter*) (On Error GoTo ERRH): the error that stopped the copy
    ' is shown, and the rows copied before it stay as they are.
    Private Sub ErrorHandler()
        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
        frmMsgOk.lblTitle.Text = "Error !"
        frmMsgOk.lblMsg.Text = "Unable to copy the reference parameters. " & Err.Description
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        Err.Clear()
    End Sub
End Class
