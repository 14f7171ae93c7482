''' <summary>
''' Runs a configuration dialog made of custom text controls, showing or hiding the dependent inputs
''' as their values change. A value of N in KpTextBox5 enables the labels and shows KpTextBox1
''' through KpTextBox4. A value of Y in KpTextBox4 then shows KpTextBox6 and KpTextBox7. Escape, F2,
''' the save button and Label4 all close the form.
''' </summary>
Public Class frmConfigAccAutoAlias

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Me.Close()
    End Sub

    Private Sub frmConfigAccAutoAlias_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' F2 calls the save button's handler, so it closes the form in exactly the same way.
        If e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub KpTextBox5_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpTextBox5.Text_Change
        ' The comparison is exact and case-sensitive, so "n" or "N " hides the fields just as any
        ' other value does.
        If KpTextBox5.TextBox1.Text = "N" Then
            Label5.Enabled = True
            Label1.Enabled = True
            Label2.Enabled = True
            Label3.Enabled = True
            KpTextBox1.Visible = True
            KpTextBox2.Visible = True
            KpTextBox3.Visible = True
            KpTextBox4.Visible = True
        Else
            Label5.Enabled = False
            Label1.Enabled = False
            Label2.Enabled = False
            Label3.Enabled = False
            KpTextBox1.Visible = False
            KpTextBox2.Visible = False
            KpTextBox3.Visible = False
            KpTextBox4.Visible = False
        End If
    End Sub

    Private Sub KpTextBox4_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpTextBox4.Text_Change
        ' Only an exact "Y" shows KpTextBox6 and KpTextBox7, so "y" keeps them hidden.
        If KpTextBox4.TextBox1.Text = "Y" Then
            Label7.Enabled = True
            Label6.Enabled = True
            KpTextBox7.Visible = True
            KpTextBox6.Visible = True
        Else
            Label7.Enabled = False
            Label6.Enabled = False
            KpTextBox7.Visible = False
            KpTextBox6.Visible = False
        End If
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub KpTextBox3_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpTextBox3.Text_Change
        ' The whole text is compared, so a lone 0 becomes 1, while "00" or "10" stay as typed.
        If KpTextBox3.TextBox1.Text = "0" Then
            KpTextBox3.TextBox1.Text = "1"
        End If
    End Sub
End Class
