' Marks the packing list form as activated the first time it is shown; later activations and
' binding-context changes have no effect.
Partial Public Class frmVchPackingList
    Inherits System.Windows.Forms.Form

    Private Sub frmPhysicalStkTaking_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' firstActive is set on the first activation and never reset here, so later activations do
        ' nothing.
        If firstActive = False Then
            firstActive = True
        Else
        End If
    End Sub

    Private Sub frmPhysicalStkTaking_BindingContextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.BindingContextChanged

    End Sub
End Class
