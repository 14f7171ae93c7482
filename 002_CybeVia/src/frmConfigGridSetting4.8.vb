' Clamps two row-count text boxes on the grid settings form into fixed ranges after their input is
' validated.
Imports System.Windows.Forms
Partial Public Class frmConfigGridSetting4
    Inherits System.Windows.Forms.Form

    Private Sub txtShowRowBSunGrid_Validated(sender As Object, e As System.EventArgs) Handles txtShowRowBSunGrid.Validated
        ' Val reads only a leading number, so "12" becomes 5, while empty or non-numeric text
        ' yields 0 and is raised to 3 below.
        If Val(txtShowRowBSunGrid.TextBox1.Text) > 5 Then
            txtShowRowBSunGrid.TextBox1.Text = 5
        End If
        If Val(txtShowRowBSunGrid.TextBox1.Text) < 3 Then
            txtShowRowBSunGrid.TextBox1.Text = 3
        End If
    End Sub

    Private Sub txtShowRowInGrid_Text_Validate(ByVal sender As Object) Handles txtShowRowInGrid.Text_Validate
        ' Upper bound is 10 here, so "15" becomes 10.
        If Val(txtShowRowInGrid.TextBox1.Text) > 10 Then
            txtShowRowInGrid.TextBox1.Text = 10
        End If
        If Val(txtShowRowInGrid.TextBox1.Text) < 3 Then
            txtShowRowInGrid.TextBox1.Text = 3
        End If
    End Sub


    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click

    End Sub
End Class
