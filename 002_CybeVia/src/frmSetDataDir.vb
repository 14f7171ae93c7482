' Edits and stores the data directory and SQL server connection settings in the registry key
' HKEY_CURRENT_USER\CybeVia. Load fills the text boxes from that key and enables either the folder
' group or the server group, depending on the stored StringModel value. cmdSave writes the boxes
' back to the same key, with the branch chosen by KP_Model. Button1 only fills the folder box from
' a folder picker, and Escape or cmdQuit close the form without writing anything.
Imports Microsoft.Win32
Imports System.IO
Public Class frmSetDataDir
    ''' <summary>
    ''' Escape closes the form the same way cmdQuit does, so nothing is saved to the registry.
    ''' </summary>
    Private Sub frmSetDataDir_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmSetDataDir_Load(sender As Object, e As EventArgs) Handles Me.Load

        KpBackScreen1.frm = Me
        ' The form spans the full screen width and sits 22 pixels from the top. With ScreenHeight
        ' 1080, for example, its height is 1080 - 112 = 968.
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        '---- Backscreen Property
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.lblTitle.Text = "Set Data Directory / Server Information"
        KpBackScreen1.TopGrpBox.BackColor = Default_Form_TopColour
        KpBackScreen1.BottomGrp.BackColor = Default_Form_TopColour
        '---- Frm Property
        KpBackScreen1.LeftGrpBox.BackColor = Default_Form_BackScreen
        KpBackScreen1.BackGroundScreen.BackColor = Default_Form_BackScreen
        Me.BackColor = Default_Form_BackScreen

        ' Registry.GetValue returns Nothing when the key or value does not exist, so on first use
        ' every box stays empty.
        Dim strStringModel As String = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", Nothing)
        Dim strAcc_Dir As String = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", Nothing)
        txtDataDir.TextBox1.Text = strAcc_Dir
        Dim strSQLDatabase As String = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetSQLDatabase", Nothing)
        txtSQLDatabase.TextBox1.Text = strSQLDatabase
        Dim strServer As String = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetServer", Nothing)
        txtServer.TextBox1.Text = strServer
        Dim strUser As String = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetUser", Nothing)
        txtUser.TextBox1.Text = strUser
        Dim strPassword As String = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetPassword", Nothing)
        txtPassword.TextBox1.Text = strPassword
        txtDataDir.Focus()
        ' In VB, comparing a String to Nothing with = also matches an empty string. A missing,
        ' empty or "Acc_Model" value selects folder mode. Any other value shows the server group
        ' and hides the folder box and its browse button.
        If strStringModel = Nothing Or strStringModel = "Acc_Model" Then
            GrpAccInfo.Enabled = True
            GrpServerInfo.Enabled = False
            txtDataDir.Focus()
            GrpServerInfo.Text = ""
            GrpAccInfo.Text = "Set Data Directory Manually"
        Else
            GrpAccInfo.Text = ""
            GrpServerInfo.Text = "Set Server Information Manually"
            GrpServerInfo.Enabled = True
            txtDataDir.Visible = False
            Button1.Visible = False
            txtSQLDatabase.Focus()
        End If
    End Sub

    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        Dim key As RegistryKey
        ' CreateSubKey opens the existing key or creates it, and returns it writable. It is the
        ' same key that Load reads, and each exit path below closes it.
        key = Registry.CurrentUser.CreateSubKey("CybeVia")

        ' In folder mode, the path must exist as a directory before anything is written. Otherwise
        ' a message is shown, nothing is saved and the form stays open.
        If KP_Model = Nothing Or KP_Model = "Acc_Model" Then
            If Directory.Exists(txtDataDir.TextBox1.Text) = False Then
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid  !"
                frmMsgOk.lblMsg.Text = "'" & txtDataDir.TextBox1.Text & " is not a valid path.  Make sure that the path name is spelled correctly and that you are connected to the server."
                frmMsgOk.ShowDialog(Me)
                ' Disposing the default frmMsgOk instance after its modal display means the next
                ' use starts with a fresh form.
                frmMsgOk.Dispose()
                key.Close()
                Exit Sub
            Else
                key.SetValue("SetDataDir", txtDataDir.TextBox1.Text)
                key.SetValue("SetDataDir", txtDataDir.TextBox1.Text)
            End If
        ElseIf GrpAccInfo.Enabled = True Then
            key.SetValue("SetDataDir", txtDataDir.TextBox1.Text)
            key.SetValue("SetSQLDatabase", txtSQLDatabase.TextBox1.Text)
            key.SetValue("SetServer", txtServer.TextBox1.Text)
            key.SetValue("SetUser", txtUser.TextBox1.Text)
            key.SetValue("SetPassword", txtPassword.TextBox1.Text)
        ElseIf GrpAccInfo.Enabled = False Then
            key.SetValue("SetDataDir", txtDataDir.TextBox1.Text)
            key.SetValue("SetSQLDatabase", txtSQLDatabase.TextBox1.Text)
            key.SetValue("SetServer", txtServer.TextBox1.Text)
            key.SetValue("SetUser", txtUser.TextBox1.Text)
            key.SetValue("SetPassword", txtPassword.TextBox1.Text)
        End If
        key.Close()
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim ff As New FolderBrowserDialog
        ' Browsing starts at the desktop. If the dialog is cancelled, the existing folder text is
        ' left unchanged.
        ff.RootFolder = Environment.SpecialFolder.Desktop
        If ff.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtDataDir.TextBox1.Text = ff.SelectedPath
        End If
    End Sub
End Class
