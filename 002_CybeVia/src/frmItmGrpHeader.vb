''' <summary>
''' Lets the user pick an entry from the txtSeries list and passes the choice back through shared
''' variables. TempAllGroup is set True when the form loads and again when it is shown, and is reset
''' to False when it closes. Pressing Alt+S or F2 on the form, or Enter in the list's text box, does
''' three things before closing. It copies the highlighted list entry into the text box, passes that
''' text with 5 and 0 to C_MS.MasterName2Code, and stores the result in SelectVchItemGrp. Escape or
''' a click on Label4 closes the form without changing SelectVchItemGrp.
''' </summary>
Public Class frmItmGrpHeader

    Public MasterVchType As Integer

    Private Sub frmItmGrpHeader_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        TempAllGroup = False
    End Sub
    Private Sub frmSeriesMenu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' And binds tighter than Or, so this reads (S with Alt held) or F2, which means F2 alone
        ' is enough.
        If e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 Then
            txtSeries.TextBox1.Text = txtSeries.ListBox1.Text
            SelectVchItemGrp = (C_MS.MasterName2Code((txtSeries.TextBox1.Text), 5, 0))
            Me.Close()
        End If

    End Sub
    Private Sub frmSeriesMenu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TempAllGroup = True
    End Sub
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click

        Me.Close()

    End Sub
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.Close()

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub txtSeries_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSeries.KeyDown

    End Sub

    Private Sub txtSeries_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeries.Load

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub txtSeries_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeries.Text_GotFocus

    End Sub
    Private Sub txtSeries_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSeries.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            txtSeries.TextBox1.Text = txtSeries.ListBox1.Text
            SelectVchItemGrp = (C_MS.MasterName2Code((txtSeries.TextBox1.Text), 5, 0))
            Me.Close()
        End If
    End Sub

    Private Sub frmItmGrpHeader_RightToLeftChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.RightToLeftChanged

    End Sub

    Private Sub frmItmGrpHeader_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        TempAllGroup = True
    End Sub

End Class
