''' <summary>
''' A message box that closes from its button, its close label or the Escape key.
''' </summary>
Public Class frmMsgOk
    ' YesNoClick value of an OK answer, as frmMsgYesNo's OK button writes it.
    Public Enum MsgClick
        OKButton = 1
    End Enum
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub
    Private Sub frmMsgOk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Only the Escape path writes YesNoClick, setting 0 like a Cancel; the two click
            ' handlers leave the shared value as it was.
            CompInfo.YesNoClick = 0
            Me.Close()
        End If
    End Sub

End Class
