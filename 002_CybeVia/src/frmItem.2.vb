' On the form's first activation only, locks or unlocks the alias box based on the auto-alias
' inventory settings and the current edition.
Imports System.Data.SqlClient
Partial Public Class frmItem
    Inherits System.Windows.Forms.Form
    Public Shared ModMasterCode2 As Long = 0
    Private Sub frmItem_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        ' Once FirstTimeActive is set, later activations exit here, so the lock state is applied a
        ' single time.
        If FirstTimeActive = True Then
            Exit Sub
        End If
        FirstTimeActive = True
        If GlobalConstant.ConfInventoryVij.EnableAutoAlias And GlobalConstant.CurrentEdition >= GlobalConstant.STANDARD_Edition Then
            If GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.AutoGenratedAlias_Item = False Then
                Me.txtAlias.TextLocked = TextLocked.LockTrue
            Else
                Me.txtAlias.TextLocked = TextLocked.LockFalse
            End If
        End If

    End Sub
End Class
