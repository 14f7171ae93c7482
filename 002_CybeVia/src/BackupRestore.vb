' A Windows Forms screen that backs up and restores two Access database files and two SQL Server
' databases through MDConvertDB.C_Connection, with lblTitle as the only shared state. The Browse
' buttons put a folder path (for backup) or a file path (for restore) into lblTitle, and every
' handler later reads it from there. Each handler builds a new C_Connection, calls
' StartBackupRestore first, and goes on only when that returns 1. The backup handlers then add
' each database and finish with CloseBackup, and the restore handlers call a single Restore
' method, so the ln text is what the user finally sees.
Partial Public Class BackupRestore

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim fldrDlg As New FolderBrowserDialog
        ' Rooting the dialog at the Desktop limits the choice to folders under the Desktop tree.
        fldrDlg.RootFolder = Environment.SpecialFolder.Desktop
        If fldrDlg.ShowDialog(Me) = DialogResult.OK Then
            lblTitle.Text = fldrDlg.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' The restore column's Browse: the backup file picked becomes the path the restore handlers
    ''' read from lblTitle.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim fileDlg As New OpenFileDialog
        If fileDlg.ShowDialog(Me) = DialogResult.OK Then lblTitle.Text = fileDlg.FileName
    End Sub

    ''' <summary>
    ''' As the Access backup, for the two SQL Server databases named in KpTextBox1 and KpTextBox2,
    ''' closed into the folder chosen with Browse.
    ''' </summary>
    Private Sub cmdSqlBackup_Click(sender As Object, e As EventArgs) Handles cmdSqlBackup.Click
        Dim pvtConnI As MDConvertDB.C_Connection = New MDConvertDB.C_Connection()
        Dim ln As String
        ' An empty second argument starts a backup, while the restore handlers pass a backup file
        ' path here instead.
        If (pvtConnI.StartBackupRestore(ln, "") = 1) Then
            ' The MsgBox titles 1 and 2 tell the user which database each result message belongs
            ' to.
            MsgBox(pvtConnI.CreateSQLBackup("dbhost.example\SQLSERVER1", "sa", "YOUR_SQL_PASSWORD", KpTextBox1.TextBox1.Text, "YOUR_BACKUP_PASSWORD"), MsgBoxStyle.OkOnly, 1)
            MsgBox(pvtConnI.CreateSQLBackup("dbhost.example\SQLSERVER1", "sa", "YOUR_SQL_PASSWORD", KpTextBox2.TextBox1.Text, "YOUR_BACKUP_PASSWORD"), MsgBoxStyle.OkOnly, 2)
            ' The CloseBackup result is not checked here, and ln is shown below whether or not the
            ' start succeeded.
            pvtConnI.CloseBackup(lblTitle.Text, ln)
        End If
        MsgBox(ln, MsgBoxStyle.OkOnly, Nothing)
    End Sub

    Private Sub BackupRestore_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Starting blank means a path must be picked with Browse before CloseBackup or a restore
        ' gets a non-empty path.
        lblTitle.Text = ""
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles cmdAcessBackup.Click
        Dim msg As String
        Dim pvtConnI As MDConvertDB.C_Connection = New MDConvertDB.C_Connection()
        Dim ln As String
        If (pvtConnI.StartBackupRestore(ln, "") = 1) Then
            msg = pvtConnI.CreateAccessBackup("C:\CybeVia\Data\COMP0006\db.dds", "YOUR_BACKUP_PASSWORD")
            MsgBox(msg, MsgBoxStyle.OkOnly, 1)
            msg = pvtConnI.CreateAccessBackup("C:\CybeVia\Data\COMP0006\db2022.dds", "YOUR_BACKUP_PASSWORD")
            MsgBox(msg, MsgBoxStyle.OkOnly, 2)
            ' Both outcomes of CloseBackup show ln in the same way, so the message text alone
            ' tells the user whether it worked.
            If (pvtConnI.CloseBackup(lblTitle.Text, ln) = 1) Then
                MsgBox(ln, MsgBoxStyle.OkOnly, Nothing)
            Else
                MsgBox(ln, MsgBoxStyle.OkOnly, Nothing)
            End If
        Else
            MsgBox(ln, MsgBoxStyle.OkOnly, Nothing)
        End If
    End Sub

    Private Sub cmdAcessRestore_Click(sender As Object, e As EventArgs) Handles cmdAcessRestore.Click
        Dim pvtConnI As MDConvertDB.C_Connection = New MDConvertDB.C_Connection()
        Dim ln As String
        ' The start call gets a fixed .bkp path, while the file picked into lblTitle goes to
        ' RestoreAccessBackup together with the "dds" argument.
        If (pvtConnI.StartBackupRestore(ln, "C:\Users\ExampleUser\OneDrive\Desktop\New folder\DollarData.bkp") = 1) Then
            If pvtConnI.RestoreAccessBackup(lblTitle.Text, "YOUR_BACKUP_PASSWORD", "dds", ln) = 1 Then
                MsgBox(ln, MsgBoxStyle.OkOnly, Nothing)
            Else
                MsgBox(ln, MsgBoxStyle.OkOnly, Nothing)
            End If
        Else
            MsgBox(ln, MsgBoxStyle.OkOnly, Nothing)
        End If
    End Sub

    Private Sub cmdSQLRestore_Click(sender As Object, e As EventArgs) Handles cmdSQLRestore.Click
        Dim pvtConnI As MDConvertDB.C_Connection = New MDConvertDB.C_Connection()
        Dim ln As String
        ' Here the picked file in lblTitle is the start path, and both database names are read
        ' from the text boxes in the same call.
        If (pvtConnI.StartBackupRestore(ln, lblTitle.Text) = 1) Then
            If pvtConnI.RestoreSQLBackup("YOUR_BACKUP_PASSWORD", "dbhost.example\SQLSERVER1", "sa", "YOUR_SQL_PASSWORD", KpTextBox1.TextBox1.Text, KpTextBox2.TextBox1.Text, ln) = 1 Then
                MsgBox(ln, MsgBoxStyle.OkOnly, Nothing)
            Else
                MsgBox(ln, MsgBoxStyle.OkOnly, Nothing)
            End If
        Else
            MsgBox(ln, MsgBoxStyle.OkOnly, Nothing)
        End If
    End Sub
End Class
