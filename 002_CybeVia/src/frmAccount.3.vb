' Handles the account master form's own events: a one-time setup on first activation, a keyboard
' dispatcher for the form's shortcut keys, and a focus redirect on key release. Escape, paste,
' copy or duplicate, delete, tab moves, record paging and the list filter are all driven from
' KeyDown. Several flags are shared across these handlers: FirstTime_Active, FirstTime_Keypress,
' YesNoClick, ModMasterCode and GlobalConstant.CopiedMaster, which acts as a clipboard holding a
' master code. Most actions return early while cmdQuit is disabled.
Imports System.IO
Imports System
Imports System.Drawing
Imports BarcodeLib
Imports System.Drawing.Printing
Imports System.Drawing.Font
Imports System.Windows.Forms
Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form

    Private Sub frmAccount_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        ' Activated fires every time the form regains focus, so this guard limits the setup below
        ' to the first activation while the flag stays set.
        If FirstTime_Active = True Then Exit Sub
        FirstTime_Active = True

        DisableGSTOnVAT()
        DisableOptWOGST()
        If GlobalConstant.ConfAcctVij.EnableAutoAlias = True Then
            If GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.AutoGenratedAlias_Account = False Then
                txtAlias.TextLocked = TextLocked.LockTrue
            Else
                txtAlias.TextLocked = TextLocked.LockFalse
            End If
        End If
    End Sub

    Private Sub frmAccount_KeyDown(sender As Object, e As Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' FirstTime_Keypress is set only by KeyPress, so Escape closes at once if nothing has been
        ' typed and asks for confirmation otherwise.
        If e.KeyCode = Keys.Escape And FirstTime_Keypress = False Then
            If cmdQuit.Enabled = False Then Exit Sub
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            ' bValidateTextBox is cleared only for the duration of Close, so any code that reads
            ' it during closing sees it off, and it is restored afterwards.
            bValidateTextBox = False : Me.Close() : bValidateTextBox = True
        ElseIf e.KeyCode = Keys.Escape And FirstTime_Keypress = True Then
            If cmdQuit.Enabled = False Then Exit Sub
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' YesNoClick is reset to 0 before the dialog and read afterwards, and only 1 closes
            ' the form.
            If YesNoClick = 1 Then
                bValidateTextBox = False : Me.Close() : bValidateTextBox = True
            End If
            Exit Sub
        End If
        If (e.KeyCode = Keys.F4) Then
            F4GSTINVlidate()
        End If

        ' The lookup key is the Alt or Control flag's text joined with the key code. A registered
        ' shortcut is passed to KpBackScreen1 with "True" in front and ends handling here.
        ' Otherwise the bare code is passed on, except when focus is in a list box or grid, and
        ' handling continues.
        If GlobalConstant.ShortcutUniverse(e.Alt & e.KeyCode) Or GlobalConstant.ShortcutUniverse(e.Control & e.KeyCode) Then
            If cmdQuit.Enabled = False Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode
            Exit Sub
        ElseIf Me.ActiveControl.GetType().Name <> "KPListBox" And Me.ActiveControl.GetType().Name <> "KPGridW" Then
            If cmdQuit.Enabled = False Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = e.KeyCode
        End If

        If e.KeyCode = Keys.F1 And e.Alt = True Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        'Paste Master===========================
        ElseIf e.KeyCode = Keys.V And e.Alt = True Then
            If cmdQuit.Enabled = False Then Exit Sub
            ' A CopiedMaster of 0 means nothing has been copied, and a positive value is the
            ' master code to paste.
            If GlobalConstant.CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf GlobalConstant.CopiedMaster > 0 Then
                If cmdSave.Enabled = False Then Exit Sub
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(GlobalConstant.CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                ' Both 0 and 27 count as declining the paste.
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' ModMasterCode is set only long enough for ModifyMaster_Load to read the copied
                ' master, then reset to 0 so the form stays a new entry.
                ModMasterCode = GlobalConstant.CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
            End If
        Else
            ' In VB, And binds tighter than Or, so any Ctrl+S or Alt+S saves, but F2 saves only
            ' when saving is enabled and Button17 is visible.
            If e.KeyCode = Keys.S And e.Control Or e.KeyCode = Keys.S And e.Alt Or (e.KeyCode = Keys.F2 And cmdSave.Enabled = True And Button17.Visible = True) Then
                If cmdSave.Enabled = False Then Exit Sub
                cmdSave_Click(sender, e)
            ElseIf (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
                If Me.TabControl1.SelectedIndex < Me.TabControl1.TabCount - 1 Then Me.TabControl1.SelectTab(Me.TabControl1.SelectedIndex + 1)
            ElseIf e.KeyCode = Keys.F1 And Me.TabControl1.SelectedIndex > 0 Then
                Me.TabControl1.SelectTab(Me.TabControl1.SelectedIndex - 1)

            End If
            If e.KeyCode = Keys.PageDown Then
                If cmdQuit.Enabled = False Then Exit Sub
                PageDown_MasterNext()
            End If
            If e.KeyCode = Keys.PageUp Then
                If cmdQuit.Enabled = False Then Exit Sub
                PageUp_MasterPrv()
            End If
            If e.KeyCode = Keys.F11 And e.Alt = False Then
                If cmdQuit.Enabled = False Then Exit Sub
                frmListFilter.NewMasterType1 = ConstMasters.Account
                frmListFilter.ShowDialog(Me)
                frmListFilter.Dispose()
            End If
            ' YesNoClick is preset to 1, so any way of closing the dialog that leaves it unchanged
            ' counts as Copy; the Cancel button is relabelled Duplicate and a result of 0 means
            ' Duplicate.
            If e.KeyCode = Keys.F12 And e.Alt = False Then
                If cmdQuit.Enabled = False Then Exit Sub
                YesNoClick = 1
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.smile
                frmMsgYesNo.lblTitle.Text = "Alert"
                frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
                frmMsgYesNo.cmdOk.Text = "Copy"
                frmMsgYesNo.cmdCancel.Text = "Duplicate"
                frmMsgYesNo.ShowDialog()
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Then
                    ' The duplicate opens in a separate frmAccount instance seeded with the
                    ' current master code, and that code is also placed on the clipboard.
                    Dim Obj As New frmAccount
                    GlobalConstant.CopiedMaster = ModMasterCode
                    Obj.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                    Obj.ModMasterCode = ModMasterCode
                    Obj.Master_Duplicate = True
                    Obj.ShowDialog(Me)
                    Obj.Dispose()
                ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Master Copied !"
                    frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    GlobalConstant.CopiedMaster = ModMasterCode
                    Exit Sub
                End If
            End If
            ' Deleting needs F8 or Alt+D, an existing master, and both the delete and modify
            ' rights for accounts.
            If (((e.KeyCode = Keys.D And e.Alt) Or e.KeyCode = Keys.F8) And ModMasterCode > 0) _
                And (NewGlobalConstant.ConfUserControl.MasterDetails.Account_Delete = True) _
                And (NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = True) Then

                If cmdQuit.Enabled = False Then Exit Sub
                ' These seven codes are refused outright as predefined masters.
                If ModMasterCode = 2 Or ModMasterCode = 1 Or ModMasterCode = 1090 _
                    Or ModMasterCode = 108 Or ModMasterCode = 5 Or ModMasterCode = 4 Or ModMasterCode = 3 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.delete
                    frmMsgOk.lblTitle.Text = "Delete Master ?"
                    frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                ElseIf ModMasterCode > 0 Then
                    ' A non-empty result from GetMasterExistInMaster blocks the delete, and the
                    ' same text is then shown as the reason.
                    If Len(Trim(GlobalConstant.GetMasterExistInMaster(ModMasterCode))) > 0 Then


                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GlobalConstant.GetMasterExistInMaster(ModMasterCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        Exit Sub
                    End If
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.delete
                    frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                    frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                    ' After the delete the form closes, since it no longer has a record behind it.
                    DeleteMaster(ModMasterCode, 0)
                    Me.Close()
                End If
            End If
        End If
    End Sub

    Private Sub frmAccount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' This marks the form as edited, which makes Escape ask before quitting.
        FirstTime_Keypress = True
    End Sub

    Private Sub frmAccount_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' If focus lands on the credit days box while it is hidden, focus is moved on to the first
        ' address box.
        If txtCrSaleDays.Visible = False And Me.ActiveControl.Name = "txtCrSaleDays" Then
            txtAdd1.Focus()
        End If
    End Sub

End Class
