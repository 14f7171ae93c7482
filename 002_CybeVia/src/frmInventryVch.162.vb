' Part of the form class, subscribing handlers through Handles clauses to events raised by
' txtNumber and txtSaleType.
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles requires txtNumber's own type to declare an event named Text_KeyPress.
    ''' </summary>
    Private Sub txtNumber_Text_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNumber.Text_KeyPress
    End Sub

    Private Sub txtSaleType_VisibleChanged(sender As Object, e As EventArgs) Handles txtSaleType.VisibleChanged
    End Sub
End Class
