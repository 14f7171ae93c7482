''' <summary>
''' Shows a confirmation box and reports the user's choice through the shared YesNoClick value
''' before closing: 1 from OK, 0 from Cancel or the close label, and 27 from Escape. Callers set
''' tmpYesNo and tmpfocusNo before the form activates, because the Activated handler reads them to
''' relabel the buttons and move focus. Keyboard shortcuts go through the same click handlers, and
''' the focus handlers tint whichever button has focus.
''' </summary>
Public Class frmMsgYesNo
    ' YesNoClick values the buttons write (No/Cancel and X write 0).
    Public Enum MsgClick
        NoButton = 0
    End Enum
    Public tmpImageIndex As Integer
    Public tmpfocusNo As Boolean
    Public tmpYesNo As Boolean
    Private Sub frmMsgYesNo_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ' This runs on every activation, so focus goes back to Cancel each time the form regains
        ' focus while tmpfocusNo is set.
        If tmpfocusNo Then cmdCancel.Focus()
        If tmpYesNo Then
            cmdOk.Text = "Yes"
            cmdCancel.Text = "No"
        End If
    End Sub

    Private Sub frmMsgYesNo_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' 27 is the Escape key code, which keeps a dismissal apart from an explicit No (0).
            YesNoClick = 27
            Me.Close()
        End If
        ' And binds tighter than Or, so this reads (Alt+S or F2) while the named button has focus;
        ' pressing F2 on cmdCancel skips this block and takes the next one.
        If (e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2) And Me.ActiveControl.Name = "cmdOk" Then
            YesNoClick = 1
            cmdOk_Click(sender, e)
        End If
        If (e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2) And Me.ActiveControl.Name = "cmdCancel" Then
            cmdCancel_Click(sender, e)
        End If
    End Sub

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        YesNoClick = 1
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        YesNoClick = 0
        Me.Close()
    End Sub

    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        YesNoClick = 0
        Me.Close()
    End Sub

    Private Sub cmdOk_GotFocus(sender As Object, e As EventArgs) Handles cmdOk.GotFocus
        ' LostFocus restores the default colour, so only the focused button stays tinted.
        cmdOk.BackColor = Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(225, Byte), Integer))
    End Sub

    Private Sub cmdOk_LostFocus(sender As Object, e As EventArgs) Handles cmdOk.LostFocus
        cmdOk.BackColor = System.Windows.Forms.Control.DefaultBackColor
    End Sub

    Private Sub cmdCancel_GotFocus(sender As Object, e As EventArgs) Handles cmdCancel.GotFocus
        cmdCancel.BackColor = Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(225, Byte), Integer))
    End Sub

    Private Sub cmdCancel_LostFocus(sender As Object, e As EventArgs) Handles cmdCancel.LostFocus
        cmdCancel.BackColor = System.Windows.Forms.Control.DefaultBackColor
    End Sub

    Private Sub lblTitle_Click(sender As Object, e As EventArgs) Handles lblTitle.Click

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub
End Class
