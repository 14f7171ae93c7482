Imports System.Data.SqlClient
Partial Public Class frmPhysicalStkTaking
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Occurs when the point at which the form is real firstActive. Keep this code to perform procedure when the form has focused
    ''' </summary>
    ''' <param name="sender">The source of the event</param>
    ''' <param name="e">Event arguments</param>
    Private Sub frmPhysicalStkTaking_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        ' Activated fires every time the form regains focus, not only when it first opens. Work
        ' that must happen once belongs in the Else branch. Later activations take the empty first
        ' branch, because nothing here clears firstActive.
        If firstActive Then

        Else
            ' Set on the first pass so that this branch does not run again, for example when the
            ' user returns to this screen from another window.
            firstActive = True

        End If

    End Sub

    Private Sub frmPhysicalStkTaking_BindingContextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.BindingContextChanged

    End Sub


End Class
