' Handles focus and validation events for the consumed-quantity textbox and the
' ListPriceOnConsumed control, keeping the textbox on top and hiding the control after validation.
Imports BasicFunctions.CommonFunctions
Imports BasicFunctions.CommonVariables
Imports BasicFunctions.ShowDialogForm
Imports System.Data.SqlClient

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    Private Sub txtNumberConsumed_Text_GotFocus(sender As Object, e As EventArgs) Handles txtNumberConsumed.Text_GotFocus
        CompInfo.EnterKey_NotValid = False
        txtNumberConsumed.BringToFront()
    End Sub

    Private Sub ListPriceOnConsumed_Validated(sender As Object, e As EventArgs) Handles ListPriceOnConsumed.Validated
        ' Validated fires only when Validating was not cancelled.
        ListPriceOnConsumed.Visible = False
    End Sub

End Class
