' Part of a Windows Forms form that subscribes to its own Layout event.
Partial Class FrmWorkOrder
    Inherits System.Windows.Forms.Form

    Private Sub FrmWorkOrder_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
    End Sub
End Class
