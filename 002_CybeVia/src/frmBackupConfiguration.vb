' Backup Configuration (MainMenuModule "BackupConfiguration"): the folder backups go to, kept as
' HKCU\CybeVia SetBackUp, where frmBackup, frmDelete and frmRestore read it.
Public Class frmBackupConfiguration
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The controls are built in code at fixed places; New adds them to the form.
    ''' </summary>
    Private WithEvents txtFolder As New TextBox With {.Left = 20, .Top = 40, .Width = 380}
    Private WithEvents cmdBrowse As New Button With {.Text = "Browse", .Left = 410, .Top = 38, .Width = 80}
    Private WithEvents cmdSave As New Button With {.Text = "&Save", .Left = 320, .Top = 80, .Width = 80}
    Private WithEvents cmdQuit As New Button With {.Text = "&Quit", .Left = 410, .Top = 80, .Width = 80}

    Public Sub New()
        Text = "Backup Configuration"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(510, 120)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        BackColor = Default_Form_BackScreen
        Controls.AddRange(New Control() {New Label With {.Text = "Backup Folder", .Left = 20, .Top = 18, .AutoSize = True}, txtFolder, cmdBrowse, cmdSave, cmdQuit})
        ' Enter in the folder box runs Save and Esc runs Quit.
        AcceptButton = cmdSave
        CancelButton = cmdQuit
        ' A folder not set yet shows the one the splash screen sets up, as frmBackup falls back.
        txtFolder.Text = CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetBackUp", ""))
    End Sub

    Private Sub cmdBrowse_Click(sender As Object, e As EventArgs) Handles cmdBrowse.Click
        ' The browser opens at the folder already typed.
        Using Dlg As New FolderBrowserDialog With {.SelectedPath = txtFolder.Text}
            If Dlg.ShowDialog(Me) = DialogResult.OK Then txtFolder.Text = Dlg.SelectedPath
        End Using
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' A blank folder, or one of spaces only, is refused before anything is written.
        If Len(Trim(txtFolder.Text)) = 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Backup folder can not be blank."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtFolder.Focus()
            Exit Sub
        End If
        ' Creates the folder and any missing parents, and does nothing if it exists. A path that
        ' cannot be created throws here, before the registry is written.
        System.IO.Directory.CreateDirectory(Trim(txtFolder.Text))
        ' CreateSubKey opens HKCU\CybeVia or creates it. The trimmed path is what New reads back
        ' next time.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("CybeVia").SetValue("SetBackUp", Trim(txtFolder.Text))
        Close()
    End Sub

    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        ' Closes without writing the registry.
        Close()
    End Sub
End Class
