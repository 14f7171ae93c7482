' Handles keyboard shortcuts for the BOM master form and toggles a validation flag while the
' pointer is over cmdQuit. KeyDown first reports the key to KpBackScreen1.ShortcutUniverse and
' stops if ShortcutUniverse claims the combination. Otherwise it runs one branch of an ElseIf
' chain: quit, paste, master list, help, copy or duplicate, delete, grid focus moves, or save. The
' branches share module-level state: YesNoClick is read back from the dialogs, CopiedMaster
' carries a copied master between forms, and ModMasterCode identifies the current master. The
' order of the chain matters because the F2 branches are tested before the generic save branch.
Imports CybeVia.GlobalConstant

Partial Public Class FrmBOM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' bValidateTextBox is False only while the pointer is over cmdQuit; leaving sets it back to
    ''' True.
    ''' </summary>
    Private Sub cmdQuit_MouseEnter(sender As Object, e As EventArgs) Handles cmdQuit.MouseEnter
        bValidateTextBox = False
    End Sub

    Private Sub cmdQuit_MouseLeave(sender As Object, e As EventArgs) Handles cmdQuit.MouseLeave
        bValidateTextBox = True
    End Sub

    Private Sub FrmBOM_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Dim FrmCopy As FrmBOM
        Dim UR As Long

        ' The modifier flag is joined to the key code, so Alt with key code 86 gives "True86". If
        ' either the Alt or the Control form is claimed, "True" plus the key code is sent to the
        ' back screen and no local handling runs.
        If ShortcutUniverse(e.Alt & e.KeyCode) = True Or ShortcutUniverse(e.Control & e.KeyCode) = True Then
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode
            Exit Sub
        Else
            ' For any other key, the bare key code is sent to the back screen unless a KPListBox
            ' or KPGridW has focus.
            If Me.ActiveControl.GetType.Name <> "KPListBox" And Me.ActiveControl.GetType.Name <> "KPGridW" Then
                KpBackScreen1.ShortcutUniverse.Text = e.KeyCode
            End If
        End If

        If e.KeyCode = Keys.Escape Then
            ' A disabled cmdQuit disables this branch, and most of the branches below check it in
            ' the same way.
            If cmdQuit.Enabled = False Then Exit Sub

            ' Master_F3 and Master_AltM are cleared before the prompt, so they stay empty even if
            ' the user declines.
            Master_F3 = ""
            Master_AltM = ""

            ' YesNoClick is reset before each dialog, and the dialog sets it; only 1 closes the
            ' form.
            YesNoClick = 0
            My.Forms.frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            My.Forms.frmMsgYesNo.lblTitle.Text = "Quit"
            My.Forms.frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            My.Forms.frmMsgYesNo.ShowDialog(Me)
            My.Forms.frmMsgYesNo.Dispose()

            If YesNoClick = 1 Then
                Me.Close()
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.V And e.Alt = True Then
            '  Paste Code
            If cmdQuit.Enabled = False Then Exit Sub

            ' CopiedMaster is 0 when nothing has been copied. A negative value matches neither
            ' branch, and the key does nothing.
            If CopiedMaster = 0 Then
                My.Forms.frmMsgOk.MsgImg.Image = My.Resources.cry
                My.Forms.frmMsgOk.lblTitle.Text = "No Master Available !"
                My.Forms.frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                My.Forms.frmMsgOk.ShowDialog(Me)
                My.Forms.frmMsgOk.Dispose()
            ElseIf CopiedMaster > 0 Then
                YesNoClick = 0
                My.Forms.frmMsgYesNo.MsgImg.Image = My.Resources.Question
                My.Forms.frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                My.Forms.frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                My.Forms.frmMsgYesNo.ShowDialog(Me)
                My.Forms.frmMsgYesNo.Dispose()
                ' A result of 0 or 27 cancels the paste.
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub

                ' The copied code is loaded through ModifyMaster_Load. ModMasterCode is then reset
                ' to 0 so the form does not keep the source master's code.
                ModMasterCode = CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
            End If
            Exit Sub

        ElseIf e.KeyCode = Keys.F11 And e.Alt = False Then
            ' Master List
            If cmdQuit.Enabled = False Then Exit Sub
            My.Forms.frmMasterList.NewMasterType = 15
            My.Forms.frmMasterList.ShowDialog(Me)
            My.Forms.frmMasterList.Dispose()
        ElseIf e.KeyCode = Keys.F1 And e.Alt Then
            ' Help
            My.Forms.frmMsgOk.MsgImg.Image = My.Resources.Question
            My.Forms.frmMsgOk.lblTitle.Text = "Alert !"
            My.Forms.frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            My.Forms.frmMsgOk.ShowDialog(Me)
            My.Forms.frmMsgOk.Dispose()
        ElseIf e.KeyCode = Keys.F12 And e.Alt = False Then
            If cmdQuit.Enabled = False Then Exit Sub
            ' YesNoClick is preset to 1. A result of 0 duplicates, and a result of 1 copies only
            ' when a saved master exists.
            YesNoClick = 1
            My.Forms.frmMsgYesNo.tmpfocusNo = True
            My.Forms.frmMsgYesNo.MsgImg.Image = My.Resources.smile
            My.Forms.frmMsgYesNo.lblTitle.Text = "Alert"
            My.Forms.frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            My.Forms.frmMsgYesNo.cmdOk.Text = "Copy"
            My.Forms.frmMsgYesNo.cmdCancel.Text = "Duplicate"
            My.Forms.frmMsgYesNo.ShowDialog()
            My.Forms.frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then
                ' The duplicate opens modally as a separate FrmBOM with this master's code and
                ' Master_Duplicate set. CopiedMaster is also updated.
                FrmCopy = New FrmBOM
                CopiedMaster = ModMasterCode
                FrmCopy.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                FrmCopy.ModMasterCode = ModMasterCode
                FrmCopy.Master_Duplicate = True
                FrmCopy.ShowDialog(Me)
                FrmCopy.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                My.Forms.frmMsgOk.MsgImg.Image = My.Resources.smile
                My.Forms.frmMsgOk.lblTitle.Text = "Master Copied !"
                My.Forms.frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                My.Forms.frmMsgOk.ShowDialog(Me)
                My.Forms.frmMsgOk.Dispose()
                CopiedMaster = ModMasterCode
                Exit Sub
            End If

        ElseIf (e.KeyCode = Keys.D And e.Control) Or (e.KeyCode = Keys.D And e.Alt) Or (e.KeyCode = Keys.F8 And ModMasterCode > 0 And ConfUserControl.MasterDetails.BOM_Delete = True And ConfUserControl.MasterDetails.BOM_Modify = True) Then
            ' Every delete key needs BOM delete rights. F8 also needs a saved master and BOM
            ' modify rights.
            If ConfUserControl.MasterDetails.BOM_Delete = False Then Exit Sub
            If cmdQuit.Enabled = False Then Exit Sub

            ' Codes below 1390 are treated as predefined, so 1389 is refused and 1390 continues.
            If ModMasterCode < 1390 Then
                YesNoClick = 0
                My.Forms.frmMsgOk.MsgImg.Image = My.Resources.delete
                My.Forms.frmMsgOk.lblTitle.Text = "Delete Master ?"
                My.Forms.frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                My.Forms.frmMsgOk.ShowDialog(Me)
                My.Forms.frmMsgOk.Dispose()
                Exit Sub
            End If

            If ModMasterCode > 0 Then
                ' Any non-blank text from GetMasterExistInMaster blocks the delete and is shown as
                ' the message.
                If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                    My.Forms.frmMsgOk.MsgImg.Image = My.Resources.delete
                    My.Forms.frmMsgOk.lblTitle.Text = "Delete Master ?"
                    My.Forms.frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                    My.Forms.frmMsgOk.ShowDialog(Me)
                    My.Forms.frmMsgOk.Dispose()
                    Exit Sub
                End If
                YesNoClick = 0
                My.Forms.frmMsgYesNo.MsgImg.Image = My.Resources.delete
                My.Forms.frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                My.Forms.frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                My.Forms.frmMsgYesNo.ShowDialog(Me)
                My.Forms.frmMsgYesNo.Dispose()

                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub

                ' UR starts at 0 for DeleteMaster. The form closes after the delete.
                UR = 0

                DeleteMaster(ModMasterCode, UR)

                Me.Close()
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.F2 And Me.ActiveControl.Name = "KpGridWConsume" Then
            If cmdQuit.Enabled = False Then Exit Sub

            KpGridWByProduct.Focus()
            Exit Sub
        ElseIf e.KeyCode = Keys.F2 And Me.ActiveControl.Name = "KpGridWByProduct" Then
            If cmdQuit.Enabled = False Then Exit Sub

            KpGridW3.Focus()
            Exit Sub
        ElseIf e.KeyCode = Keys.F2 And Me.ActiveControl.Name = "KpGridW3" Then
            If cmdSave.Enabled = False Then Exit Sub

            cmdSave_Click(sender, e)
            Exit Sub
        ElseIf (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)

        End If

    End Sub

End Class
