Partial Public Class frmConfigInvRegFormat
    Inherits System.Windows.Forms.Form

    Private Sub frmConfigInvFormat_Activated(sender As System.Object, e As System.EventArgs) Handles Me.Activated


        ' Activated fires every time the form regains focus, including after a dialog such as
        ' ColorDialog1 closes, so this guard keeps the setup below to the first activation and
        ' leaves the user's focus and label state alone afterwards.
        If FirstTypeActive = True Then
            Exit Sub

        End If
        ' Set before the setup runs so any later activation exits at the check above.
        FirstTypeActive = True

        ' Done here rather than at load because Focus has no effect until the form is visible,
        ' which it is by the time Activated fires.
        txtLineHeader.Focus()
        ' These labels start hidden on first showing, whatever Visible state the designer gave
        ' them.
        lblLine.Visible = False
        lblCol.Visible = False
        lblTotalLine.Visible = False
    End Sub
End Class
