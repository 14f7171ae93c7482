' Steps the contact form backward or forward through saved contact records. Each routine takes the
' previous or next name relative to the name box, stores the code returned for it in
' ModMasterCode, and reloads the form with ModifyMaster_Load. At the end of the list it shows a
' "No More Records Found." dialog instead.
Imports GALRAZO
Partial Public Class frmContact
    Inherits System.Windows.Forms.Form

    Private Sub frmContact_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Every activation after the first exits here, once the flag has been set.
        If FirstTimeActivate Then
            Exit Sub
        End If
        FirstTimeActivate = True
    End Sub
    Private Sub PageUp_MasterPrv()
        If ModMasterCode = 0 Then Return
        ' Kept so the displayed record can be restored when no previous code is found.
        Dim localModMasterCode As Long = ModMasterCode
        ' Single quotes are doubled so the name can sit inside a quoted string.
        ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtName.TextBox1.Text, "Contact").Replace("'", "''"), 109, 0L)
        If ModMasterCode = 0 Then
            ModMasterCode = localModMasterCode
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Previous Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        ElseIf ModMasterCode = 0 Then
            ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtName.TextBox1.Text, "Contact").Replace("'", "''"), 109, 0L)
            ModifyMaster_Load()
        Else
            ModifyMaster_Load()
        End If
    End Sub
    Private Sub PageDown_MasterNext()
        If ModMasterCode = 0 Then Return
        Dim localModMasterCode As Long = ModMasterCode
        ModMasterCode = C_MS.MasterName2Code(LoadNextMasterCode(txtName.TextBox1.Text, "Contact").Replace("'", "''"), 109, 0L)
        ' An unchanged code is taken to mean there is no later record.
        If localModMasterCode = ModMasterCode Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Next Voucher "
            frmMsgOk.lblMsg.Text = "No More Records Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        Else
            ModifyMaster_Load()
        End If
    End Sub
End Class
