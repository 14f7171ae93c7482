''' <summary>
''' Lets the user edit a preparation date and time and a removal date and time. The caller sets the
''' four public string fields and tmpModify before showing the form, and Load copies those fields
''' into the input boxes. OK or F2 writes the boxes back into the fields, sets CompInfo.YesNoClick
''' to 1 and closes the form. Escape or the close label closes the form and leaves the fields and
''' YesNoClick as they were.
''' </summary>
Public Class frmRemovalDate
    Public tmpPreprationDate As String
    Public tmpRemovalDate As String
    Public tmpPrepartionTime As String
    Public tmpRemovalTime As String
    Public tmpModify As Long

    Private Sub frmRemovalDate_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        cmdOk.Focus()
    End Sub

    Private Sub frmRemovalDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then
            ' F2 reuses the OK handler, so both paths save the boxes the same way.
            Button1_Click(sender, e)
        End If
    End Sub

    Private Sub frmRemovalDate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim d As DateTime = DateTime.Now
        ' The time format uses a 24-hour clock, so 2:05:09 PM shows as 14:05:09 whatever the AM/PM
        ' lists hold.
        Dim tmpTime As String = "HH:mm:ss"
        Dim tmpDate As String = "dd-MM-yyyy"

        txtPDate.TextBox1.Text = tmpPreprationDate
        txtPTime.TextBox1.Text = tmpPrepartionTime
        txtRDate.TextBox1.Text = tmpRemovalDate
        txtRTime.TextBox1.Text = tmpRemovalTime

        ' Zero equals False. At zero, only empty boxes get the current date or time and both AM/PM
        ' lists are filled. Any other value leaves blank boxes blank and both lists empty.
        If tmpModify = False Then

            If txtPDate.TextBox1.Text = "" Then
                txtPDate.TextBox1.Text = d.ToString(tmpDate)
            End If
            If txtPTime.TextBox1.Text = "" Then
                txtPTime.TextBox1.Text = d.ToString(tmpTime)
            End If
            If txtRDate.TextBox1.Text = "" Then
                txtRDate.TextBox1.Text = d.ToString(tmpDate)
            End If
            If txtRTime.TextBox1.Text = "" Then
                txtRTime.TextBox1.Text = d.ToString(tmpTime)
            End If
            LstP.ListBox1.Items.Add("AM")
            LstP.ListBox1.Items.Add("PM")

            ' Hours before noon select AM; the rest select PM.
            If d.Hour < 12 Then
                LstP.TextBox1.Text = "AM"
            Else
                LstP.TextBox1.Text = "PM"
            End If

            LstR.ListBox1.Items.Add("AM")
            LstR.ListBox1.Items.Add("PM")

            If d.Hour < 12 Then
                LstR.TextBox1.Text = "AM"
            Else
                LstR.TextBox1.Text = "PM"
            End If
        End If
        cmdOk.Focus()
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        tmpPreprationDate = txtPDate.TextBox1.Text
        tmpRemovalDate = txtRDate.TextBox1.Text
        tmpPrepartionTime = txtPTime.TextBox1.Text
        tmpRemovalTime = txtRTime.TextBox1.Text
        ' Only this path sets YesNoClick, which marks the form as confirmed rather than cancelled.
        CompInfo.YesNoClick = 1
        Close()
    End Sub
End Class
