''' <summary>
''' Lets the user edit a date and return it through tmpDualDate. Load shows tmpDualDate in txtDate
''' using the configured date format. Enter in txtDate or F2 on the form copies the edited value
''' back and closes. Escape and lblClose close without copying, so tmpDualDate keeps its original
''' value.
''' </summary>
Public Class frmStkUpdateDate
    ''' <summary>
    ''' Caller sets this before showing the form and reads it after the form closes.
    ''' </summary>
    Public tmpDualDate As Date

    Private Sub txtDate_Load(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtDate_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDate.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            Label2.Focus()

            tmpDualDate = txtDate.TextDateBefore

            e.SuppressKeyPress = True
            Me.Close()
            Exit Sub
        End If
    End Sub

    Private Sub frmStkUpdateDate_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()

        If e.KeyCode = Keys.F2 Then
            Label2.Focus()
            tmpDualDate = txtDate.TextDateBefore
            e.SuppressKeyPress = True
            Me.Close()
            Exit Sub

        End If
    End Sub

    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub frmStkUpdateDate_Load(sender As Object, e As EventArgs) Handles Me.Load
        txtDate.TextLoadDateFormat = GlobalConstant.ConfDefaultInfoVij.DateFormat
        txtDate.TextDateBefore = tmpDualDate
    End Sub
End Class
