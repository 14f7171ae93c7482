''' <summary>
''' A three-button confirmation dialog that reports the user's choice through shared global fields
''' rather than a dialog result. Yes stores 1 and No stores 2 in CompInfo.YesNoClick, while Cancel,
''' the close label and Escape set GlobalConstant.YesCancel to False. Setting tmpfocusNo before
''' showing the form moves initial focus to No. Each button takes a highlight colour while focused
''' and reverts when focus leaves.
''' </summary>
Public Class frmMsgYesNoCancel
    Public tmpImageIndex As Integer
    ''' <summary>
    ''' When True, both Load and Activated move focus to No, so it is re-applied every time the form
    ''' is activated.
    ''' </summary>
    Public tmpfocusNo As Boolean



    Private Sub frmMsgYesNoCancel_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If tmpfocusNo = True Then
            cmdNo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A second KeyDown handler also catches Escape, so Escape both closes the form and clears
    ''' YesCancel.
    ''' </summary>
    Private Sub frmMsgYesNoCancel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Hide()
            Me.Close()
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdYes.Click
        ' Cancel paths never write YesNoClick, so a value from an earlier dialog stays unless the
        ' caller resets it.
        CompInfo.YesNoClick = 1
        Me.Hide()
        Me.Close()
    End Sub

    Private Sub cmdNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNo.Click
        CompInfo.YesNoClick = 2
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Cancel reports through a different global than Yes and No.
        GlobalConstant.YesCancel = False
        Me.Close()
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        GlobalConstant.YesCancel = False
        Me.Close()
    End Sub

    Private Sub frmMsgYesNoCancel_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            GlobalConstant.YesCancel = False
            Me.Close()
        End If
    End Sub
    Private Sub cmdYes_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdYes.GotFocus
        ' Highlight marks the focused button for keyboard users.
        cmdYes.BackColor = Color.FromArgb(199, 209, 225)
    End Sub

    Private Sub cmdYes_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdYes.LostFocus
        cmdYes.BackColor = DefaultBackColor
    End Sub

    Private Sub cmdNo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNo.GotFocus
        cmdNo.BackColor = Color.FromArgb(199, 209, 225)
    End Sub

    Private Sub cmdCancel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.GotFocus
        cmdCancel.BackColor = Color.FromArgb(199, 209, 225)
    End Sub

    Private Sub cmdCancel_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.LostFocus
        cmdCancel.BackColor = DefaultBackColor
    End Sub

    Private Sub cmdNo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNo.LostFocus
        cmdNo.BackColor = DefaultBackColor
    End Sub

    Private Sub frmMsgYesNoCancel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If tmpfocusNo = True Then
            cmdNo.Focus()
        End If
    End Sub

   
End Class
