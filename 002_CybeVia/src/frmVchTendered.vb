''' <summary>
''' Takes the cash tendered against a voucher's cash amount and shows the change due. On load, both
''' fields are filled from tmptVchCashReturn and tmptVchCashTender, which this form shares with
''' other code. Validating the tender recomputes the change from tmpVchcashAmt. Saving, by button or
''' F2, runs that validation again, writes both texts back to the shared values and closes the form.
''' Escape or the close label closes the form without writing anything back.
''' </summary>
Public Class frmVchTendered

    ''' <summary>
    ''' This is the cash amount due. The change is the tendered amount minus this value, so it must
    ''' be set before the tender is validated.
    ''' </summary>
    Public tmpVchcashAmt As Double
    Public tmpCashReturn As Double
    Public tmpCashTender As Double

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub frmVchTendered_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Change is taken from the label, which is refreshed from the tendered field first.
        txtVchCashTender_Text_Validate(txtVchCashTender)
        ' The texts are stored as formatted, for example 80.00, and Load formats them again when
        ' the form next opens.
        tmptVchCashReturn = txtVchCashReturn.Text
        tmptVchCashTender = Me.txtVchCashTender.TextBox1.Text
        Me.Close()
    End Sub

    Private Sub txtVchCashTender_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVchCashTender.Load

    End Sub

    Private Sub txtVchCashTender_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVchCashTender.Text_Change

    End Sub

    Private Sub txtVchCashTender_Text_Validate(ByVal sender As Object) Handles txtVchCashTender.Text_Validate
        If Len(Me.txtVchCashTender.TextBox1.Text) = 0 Then Me.txtVchCashTender.TextBox1.Text = "0.00"
        ' Blank text becomes 0.00 first. A positive amount gives the change, otherwise the change
        ' is 0.00, so for example 500 - 420 shows 80.00.
        If Me.txtVchCashTender.TextBox1.Text > 0 Then
            ' A tender below the amount due gives a negative change: for example, 300 - 420 shows
            ' -120.00.
            txtVchCashReturn.Text = KPCurrencyFormat(Me.txtVchCashTender.TextBox1.Text - Me.tmpVchcashAmt, 2)
        Else
            txtVchCashReturn.Text = KPCurrencyFormat(0, 2)
        End If
    End Sub

    Private Sub frmVchTendered_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtVchCashReturn.Text = KPCurrencyFormat(tmptVchCashReturn, 2)
        txtVchCashTender.TextBox1.Text = KPCurrencyFormat(tmptVchCashTender, 2)
    End Sub
End Class
