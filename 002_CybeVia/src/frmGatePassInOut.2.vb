' Maps the form's keyboard shortcuts to voucher actions. PageDown and PageUp move to the next or
' previous voucher, but only while ModVchCode is above zero. Escape closes the form. Alt+D or F8
' deletes the voucher after a yes/no confirmation, and Alt+S or F2 saves once
' C_MS.RistrictRefModify reports no problem.
Imports System.Drawing.Drawing2D

Partial Public Class frmGatePassInOut
    Inherits System.Windows.Forms.Form

    Private Sub frmGatePassInOut_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim MsgStr As String

        ' The paging keys are checked first, so when ModVchCode is above zero they never reach the
        ' delete or save checks.
        If (e.KeyCode = Keys.PageDown) And ModVchCode > 0 Then
            PageDown_ModifyNextVch()
        ElseIf (e.KeyCode = Keys.PageUp) And ModVchCode > 0 Then
            PageUp_PageDown_ModifyPrvVch()
        Else
            If (e.KeyCode = Keys.Escape) Then
                Me.Close()
            End If

            If (((e.Alt = True And e.KeyCode = Keys.D) Or e.KeyCode = Keys.F8) And ModVchCode > 0 And UserVchDeleteBlock(InventryVchtype) = False And Me.cmdSave.Enabled = True) Then

                ' Resetting YesNoClick means a value left over from an earlier dialog cannot count
                ' as a confirmation.
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Delete Voucher ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Voucher ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If (YesNoClick = 0 Or YesNoClick = 27) Then
                    Exit Sub
                End If

                DeleteInvTransaction(ModVchCode, False)
                Me.Close()
            ElseIf (((e.Alt = True And e.KeyCode = Keys.D) Or e.KeyCode = Keys.F8) And ModVchCode > 0 And UserVchDeleteBlock(InventryVchtype) = False And Me.cmdSave.Enabled = False) Then
                YesNoClick = 0

                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                frmMsgOk.lblMsg.Text = "This voucher cannot be deleted as its Reference are adjusted with other voucher"

                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

            End If


            If (e.KeyCode = Keys.S And e.Alt = True) Or (e.KeyCode = Keys.F2) Then
                ' A non-blank message from this check stops the save and is shown to the user.
                MsgStr = C_MS.RistrictRefModify(ModVchCode, False)
                If (Len(Trim(MsgStr)) > 0) Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = MsgStr
                    frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
                    Exit Sub
                End If

                If (cmdSave.Enabled = True) Then
                    ' Clearing Enabled first stops another F2 or Alt+S from calling cmdSave_Click
                    ' again while the button stays disabled.
                    cmdSave.Enabled = False
                    Call cmdSave_Click(sender, e)
                End If

            End If
        End If

    End Sub
End Class
