' Keeps whichever filter-entry control gets focus drawn above its neighbours: for each control
' handled here, both its GotFocus event and its Text_GotFocus event call BringToFront on that same
' control. The handlers share no state and need no call order, and each changes only the z-order
' of its own control within its parent.
Partial Public Class frmLoadParamFilter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' BringToFront moves the control to the top of its parent's z-order, so where it overlaps
    ''' neighbouring controls the focused one is painted on top.
    ''' </summary>
    Private Sub txtFilterOn_GotFocus(sender As Object, e As System.EventArgs) Handles txtFilterOn.GotFocus
        Me.txtFilterOn.BringToFront()
    End Sub


    ''' <summary>
    ''' Text_GotFocus is handled as well as GotFocus so the control is raised by whichever event
    ''' fires; when both fire, the second call just leaves it on top.
    ''' </summary>
    Private Sub txtFilterOn_Text_GotFocus(sender As Object, e As System.EventArgs) Handles txtFilterOn.Text_GotFocus
        Me.txtFilterOn.BringToFront()
    End Sub

    Private Sub txtValue_GotFocus(sender As Object, e As System.EventArgs) Handles txtValue.GotFocus
        Me.txtValue.BringToFront()
    End Sub

    Private Sub txtValue_Text_GotFocus(sender As Object, e As System.EventArgs) Handles txtValue.Text_GotFocus
        Me.txtValue.BringToFront()
    End Sub
    Private Sub AndOrEnd_GotFocus(sender As Object, e As EventArgs) Handles AndOrEnd.GotFocus
        Me.AndOrEnd.BringToFront()
    End Sub

    Private Sub AndOrEnd_Text_GotFocus(sender As Object, e As EventArgs) Handles AndOrEnd.Text_GotFocus
        Me.AndOrEnd.BringToFront()
    End Sub
    ''' <summary>
    ''' The numbered-1 controls follow the same pattern, and each handler raises only the control
    ''' that raised the event.
    ''' </summary>
    Private Sub txtFilterOn1_GotFocus(sender As Object, e As System.EventArgs) Handles txtFilterOn1.GotFocus
        Me.txtFilterOn1.BringToFront()
    End Sub


    Private Sub txtFilterOn1_Text_GotFocus(sender As Object, e As System.EventArgs) Handles txtFilterOn1.Text_GotFocus
        Me.txtFilterOn1.BringToFront()
    End Sub

    Private Sub txtValue1_GotFocus(sender As Object, e As System.EventArgs) Handles txtValue1.GotFocus
        Me.txtValue1.BringToFront()
    End Sub

    Private Sub txtValue1_Text_GotFocus(sender As Object, e As System.EventArgs) Handles txtValue1.Text_GotFocus
        Me.txtValue1.BringToFront()
    End Sub
    Private Sub AndOrEnd1_GotFocus(sender As Object, e As EventArgs) Handles AndOrEnd1.GotFocus
        Me.AndOrEnd1.BringToFront()
    End Sub

    Private Sub AndOrEnd1_Text_GotFocus(sender As Object, e As EventArgs) Handles AndOrEnd1.Text_GotFocus
        Me.AndOrEnd1.BringToFront()
    End Sub
    ''' <summary>
    ''' A control added beside these needs both its GotFocus and Text_GotFocus events wired this way
    ''' to behave like the rest.
    ''' </summary>
    Private Sub txtFilterOn2_GotFocus(sender As Object, e As System.EventArgs) Handles txtFilterOn2.GotFocus
        Me.txtFilterOn2.BringToFront()
    End Sub


    Private Sub txtFilterOn2_Text_GotFocus(sender As Object, e As System.EventArgs) Handles txtFilterOn2.Text_GotFocus
        Me.txtFilterOn2.BringToFront()
    End Sub

    Private Sub txtValue2_GotFocus(sender As Object, e As System.EventArgs) Handles txtValue2.GotFocus
        Me.txtValue2.BringToFront()
    End Sub

    Private Sub txtValue2_Text_GotFocus(sender As Object, e As System.EventArgs) Handles txtValue2.Text_GotFocus
        Me.txtValue2.BringToFront()
    End Sub
End Class
