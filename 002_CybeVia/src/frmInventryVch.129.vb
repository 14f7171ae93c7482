' Two inventory voucher form handlers: focusing the consumed-number box clears a shared flag and
' raises the box, and validating the price list hides it.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Drawing.Imaging


Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


    Private Sub txtNumberConsumed_Text_GotFocus(sender As Object, e As EventArgs) Handles txtNumberConsumed.Text_GotFocus
        CompInfo.EnterKey_NotValid = False
        ' Raising the box to the top keeps any overlapping sibling controls from covering it.
        txtNumberConsumed.BringToFront()
    End Sub


    Private Sub ListPriceOnConsumed_Validated(sender As Object, e As EventArgs) Handles ListPriceOnConsumed.Validated
        ' The list is hidden only after it passes validation.
        ListPriceOnConsumed.Visible = False

    End Sub

End Class
