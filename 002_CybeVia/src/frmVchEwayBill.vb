''' <summary>
''' Lets the user pick one of two generation actions for a voucher, each passing the voucher code
''' and an action code to a modal filter form. E_Type chooses the filter form: the e-way bill form
''' when it is 0, the e-invoice form for any other value.
''' </summary>
Public Class frmVchEwayBill

    ''' <summary>
    ''' Voucher code handed unchanged to whichever filter form opens; callers set it before showing
    ''' this form.
    ''' </summary>
    Public vchcode As Long

    ''' <summary>
    ''' Load reads this to set the title, so it must be assigned before the form is shown.
    ''' </summary>
    Public E_Type As Integer

    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Sends action code 1 and leaves this form open afterwards, so the user can run another
        ' action.
        If (E_Type = 0) Then
            With frmVchEwayBillFilter
                .Vchcode = vchcode
                .EwayBillType = 1
                .ShowDialog(Me)
                ' Disposing the default instance after the dialog returns means the next access
                ' creates a fresh form.
                .Dispose()
            End With
        Else
            With frmVchEInvoiceBillFilter
                .Vchcode = vchcode
                .EwayBillType = 1
                .ShowDialog(Me)
                .Dispose()
            End With
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Sends action code 2, then closes this form once the dialog returns.
        If (E_Type = 0) Then
            With frmVchEwayBillFilter
                .Vchcode = vchcode
                .EwayBillType = 2
                .ShowDialog(Me)
                .Dispose()
            End With
        Else
            With frmVchEInvoiceBillFilter
                .Vchcode = vchcode
                .EwayBillType = 2
                .ShowDialog(Me)
                .Dispose()
            End With
        End If
        Me.Close()
    End Sub

    Private Sub frmVchEwayBill_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmVchEwayBill_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If (E_Type = 0) Then
            lblTitle.Text = "Generate E-Way Bill"
        Else
            lblTitle.Text = "Generate E-Invoice"
        End If
    End Sub
End Class
