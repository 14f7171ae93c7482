' Backs up the selected company into a folder the user picks, using one of two routes chosen by
' the "StringModel" registry value: file copies of the company's data files, or SQL Server BACKUP
' DATABASE runs. On Save, the folder is confirmed or created, any earlier backup found there
' triggers an overwrite prompt, and a final confirmation starts the work. Both routes stage files
' in a temporary DataDS subfolder, zip it into DataDS.BKP next to a one-line Disk.DS header, then
' delete the staging folder. The methods share the folder text box, tmpFYCode and globals such as
' tmpSelectCompCode, KP_Model and the SetServer_CC credentials.
Imports System
Imports System.Data.OleDb
Imports System.Management
Imports System.IO
Imports System.Data.SqlClient
Imports System.IO.Compression
Public Class frmBackup
    ''' <summary>
    ''' The value "--All Company--" selects a whole-company backup; any other value is treated as
    ''' one financial year and, on the SQL route, is appended to the year database name.
    ''' </summary>
    Public tmpFYCode As String
    ''' <summary>
    ''' When set before the form loads, this folder is shown instead of the folder remembered in the
    ''' registry.
    ''' </summary>
    Public AutoPath As String
    Public CompanyClosed As Boolean
    Private cnnOLEDB As New OleDb.OleDbConnection
    Private cmdOLEDB As New OleDb.OleDbCommand
    Private cmdInsert As New OleDb.OleDbCommand
    Private cmdUpdate As New OleDb.OleDbCommand
    Private cmdDelete As New OleDb.OleDbCommand
    Private con As SqlConnection
    Private conn As SqlConnection
    Private cmd As SqlCommand
    Private da As SqlDataAdapter
    Private ds As DataSet
    Private conn2 As SqlConnection
    Private cmd2 As SqlCommand
    Private da2 As SqlDataAdapter
    Private ds2 As DataSet
    Dim itemcoll(1000) As String
    ''' <summary>
    ''' Lets the user browse for the backup folder, starting at the Desktop; cancelling leaves the
    ''' typed path unchanged.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim objFolderDlg As New FolderBrowserDialog
        objFolderDlg.RootFolder = Environment.SpecialFolder.Desktop
        If objFolderDlg.ShowDialog(Me) = DialogResult.OK Then
            txtDataDir.TextBox1.Text = objFolderDlg.SelectedPath
        End If
    End Sub
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Drives the whole backup: folder check, overwrite check, confirmation, the route-specific
    ''' save, the progress animation and the success message, in that order.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' A missing folder is only created after the user agrees; otherwise focus returns to Save
        ' and nothing is written.
        If Not System.IO.Directory.Exists(txtDataDir.TextBox1.Text) Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Create Directory ?"
            frmMsgYesNo.lblMsg.Text = "Directory specified  " & txtDataDir.TextBox1.Text & " does not exist. Do you want to create this directory ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then
                cmdSave.Focus()
                Exit Sub
            Else
                System.IO.Directory.CreateDirectory(txtDataDir.TextBox1.Text)
            End If
        Else
        End If
        Dim result3 As String
        result3 = CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\",
                                                 "StringModel", Nothing))
        ' In VB, comparing a String to Nothing with = also matches an empty string, so a missing
        ' or empty registry value selects the file-copy route just as "Acc_Model" does.
        If result3 = Nothing Or result3 = "Acc_Model" Then
            ' The check closes the form itself when the user refuses to overwrite, so the False
            ' result only stops further steps here.
            If Not CheckAccessBackup() Then
                Exit Sub
            End If
        Else
            If Not CheckSQLBackup() Then
                Exit Sub
            End If
        End If

        ' YesNoClick is reset to 0 first, so if the dialog leaves it unchanged the answer counts
        ' as No.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Start Backup ?"
        frmMsgYesNo.lblMsg.Text = "Proceeding for the backup of the company," & lblTitle.Text & " (" & tmpFYCode & ") at location " & txtDataDir.TextBox1.Text & "."
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Or YesNoClick = Keys.Escape Then
            txtDataDir.Focus()
        Else

            ' Both buttons stay disabled while the save runs, because DoEvents calls below let
            ' clicks be processed mid-backup.
            cmdSave.Enabled = False
            cmdQuit.Enabled = False
            Dim tmpKey As Microsoft.Win32.RegistryKey
            ' CreateSubKey opens the key or creates it, and the stored folder becomes the default
            ' that frmBackup_Load offers next time.
            tmpKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("CybeVia")
            tmpKey.SetValue("SetBackUp", txtDataDir.TextBox1.Text)
            tmpKey.Close()
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = 10
            Application.DoEvents()
            If result3 = Nothing Or result3 = "Acc_Model" Then
                SaveAccBackup()
            Else
                SaveMSSQLBackup()
            End If
            Application.DoEvents()
            ' The real work has already finished here; the bar is reset and animated to 100 before
            ' the success message is shown.
            loadProgressWait()
            System.Threading.Thread.Sleep(100)
            Application.DoEvents()
            KpBackScreen1.ProgBar.Visible = False
            Application.DoEvents()
            System.Threading.Thread.Sleep(100)
            Application.DoEvents()
            frmMsgOk.MsgImg.Image = My.Resources.smile
            frmMsgOk.lblTitle.Text = "Backup Successful  !"
            frmMsgOk.lblMsg.Text = "Successfully backed up the data for the company " & lblTitle.Text & " (" & tmpFYCode & ") at location " & txtDataDir.TextBox1.Text & "."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            cmdQuit.Enabled = True
            Me.Close()


        End If

    End Sub
    ''' <summary>
    ''' Returns False only when an earlier backup is found and the user declines to overwrite it; in
    ''' every other case the backup goes ahead.
    ''' </summary>
    Private Function CheckAccessBackup() As Boolean
        CheckAccessBackup = True
        ' A missing Disk.DS, or any other failure while reading it, jumps to ErrHand and returns
        ' True, so a folder with no earlier backup proceeds without a prompt.
        On Error GoTo ErrHand
        Dim s_data As String = Nothing
        Dim s_array() As String

        Using someFile As New System.IO.StreamReader(txtDataDir.TextBox1.Text & "\Disk.DS")
            s_data = someFile.ReadLine()
        End Using

        ' The header line is fields joined by "ƒ", as written by SaveAccBackup or
        ' WriteSQLBackupHeader; the first field is the company title shown in the prompt.
        s_array = Split(s_data, "ƒ")
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Warning !"
        ' The date shown is the creation time of Disk.DS, not anything stored inside it.
        frmMsgYesNo.lblMsg.Text = "Backup for the company  " & s_array(0) & " taken on " & Format(System.IO.File.GetCreationTime(txtDataDir.TextBox1.Text & "\Disk.DS"), "dd-MM-yyyy") & " ' is found. Shall I Overwrite it ?"

        frmMsgYesNo.tmpfocusNo = True
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Or YesNoClick = Keys.Escape Then
            CheckAccessBackup = False
            Me.Close()
        End If
        Exit Function
ErrHand:
        CheckAccessBackup = True
        Exit Function
    End Function
    ''' <summary>
    ''' File-copy backup: clears earlier output, copies db.dds and the DBFY file from the company
    ''' folder into DataDS, writes the header, zips DataDS into DataDS.BKP and removes DataDS.
    ''' </summary>
    Private Sub SaveAccBackup()
        Dim a_array2(), tmpFile As String
        Dim tmpStr10 As String
        ' The company's data files are read from a subfolder named by tmpSelectCompCode under this
        ' registry-held data directory.
        tmpStr10 = CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\",
                                                                   "SetDataDir", Nothing))

        If Not System.IO.Directory.Exists(txtDataDir.TextBox1.Text) Then
            System.IO.Directory.CreateDirectory(txtDataDir.TextBox1.Text)
        Else

        End If
        KpBackScreen1.ProgBar.Value = 15
        Application.DoEvents()
        ' Only the previous Disk.DS and DataDS.BKP are removed from the backup folder; any other
        ' files there are left alone.
        a_array2 = Directory.GetFiles(txtDataDir.TextBox1.Text)
        For i As Integer = 0 To a_array2.Length - 1
            tmpFile = a_array2(i)
            If Path.GetFileName(tmpFile) = "Disk.DS" Then
                File.Delete(tmpFile)
            ElseIf Path.GetFileName(tmpFile) = "DataDS.BKP" Then
                File.Delete(tmpFile)
            End If
        Next

        KpBackScreen1.ProgBar.Value = 20
        Application.DoEvents()
        ' DataDS is emptied before copying so the archive holds only files from this run.
        If Not System.IO.Directory.Exists(txtDataDir.TextBox1.Text & "\DataDS") Then
            System.IO.Directory.CreateDirectory(txtDataDir.TextBox1.Text & "\DataDS")
        End If

        a_array2 = Directory.GetFiles(txtDataDir.TextBox1.Text & "\DataDS")
        For i As Integer = 0 To a_array2.Length - 1
            tmpFile = a_array2(i)
            File.Delete(tmpFile)
        Next i
        Application.DoEvents()

        Dim f1 As FileStream
        ' The file is opened and closed only to make sure it exists; since Disk.DS was deleted
        ' above, the append below starts on an empty file and writes a single line.
        f1 = New FileStream(txtDataDir.TextBox1.Text & "\Disk.DS", FileMode.OpenOrCreate, FileAccess.ReadWrite)
        f1.Close()
        Using Wr = New System.IO.StreamWriter(txtDataDir.TextBox1.Text & "\Disk.DS", True)
            ' The second field is "0" for a single year, and characters 5 to 8 of the company code
            ' for a whole-company backup; for example, a code "ABCD1234" gives "1234".
            If tmpFYCode <> "--All Company--" Then
                Wr.WriteLine(lblTitle.Text & "ƒ" & 0 & "ƒ" & KP_Model & "ƒ")
            Else
                Wr.WriteLine(lblTitle.Text & "ƒ" & Mid(tmpSelectCompCode, 5, 4) & "ƒ" & KP_Model & "ƒ")
            End If
        End Using
        KpBackScreen1.ProgBar.Value = 30
        Application.DoEvents()
        If tmpFYCode <> "--All Company--" Then
            ' The same two files, db.dds and the file named by DBFY, are copied whichever branch
            ' is taken.
            FileCopy(tmpStr10 & "\" & tmpSelectCompCode & "\db.dds", txtDataDir.TextBox1.Text & "\DataDS\db.dds")
            FileCopy(tmpStr10 & "\" & tmpSelectCompCode & "\" & DBFY & "", txtDataDir.TextBox1.Text & "\DataDS\" & DBFY & "")
        Else
            FileCopy(tmpStr10 & "\" & tmpSelectCompCode & "\db.dds", txtDataDir.TextBox1.Text & "\DataDS\db.dds")
            FileCopy(tmpStr10 & "\" & tmpSelectCompCode & "\" & DBFY & "", txtDataDir.TextBox1.Text & "\DataDS\" & DBFY & "")
        End If
        KpBackScreen1.ProgBar.Value = 80
        Application.DoEvents()

        ' CreateFromDirectory throws if the archive already exists, which is why the old
        ' DataDS.BKP is deleted earlier.
        System.IO.Compression.ZipFile.CreateFromDirectory(txtDataDir.TextBox1.Text & "\DataDS", txtDataDir.TextBox1.Text & "\DataDS.BKP")

        ' The staging files are removed first because Directory.Delete without the recursive flag
        ' throws on a non-empty folder.
        a_array2 = Directory.GetFiles(txtDataDir.TextBox1.Text & "\DataDS")
        For i As Integer = 0 To a_array2.Length - 1
            tmpFile = a_array2(i)
            File.Delete(tmpFile)
        Next i

        System.IO.Directory.Delete(txtDataDir.TextBox1.Text & "\DataDS")
        KpBackScreen1.ProgBar.Value = 85
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Steps the bar from 10 to 100 with a 10 ms pause each time, 91 steps or roughly a second,
    ''' calling DoEvents so the form keeps repainting.
    ''' </summary>
    Private Sub loadProgressWait()
        For tpWait% = 10 To 100
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = tpWait%
            Application.DoEvents()
            System.Threading.Thread.Sleep(10)
            Application.DoEvents()
        Next
    End Sub
    ''' <summary>
    ''' Escape closes the form and F2 runs the same path as clicking Save.
    ''' </summary>
    Private Sub frmBackup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Sizes the form to the screen, applies the shared colours and fills the backup folder field.
    ''' </summary>
    Private Sub frmBackup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.KpBackScreen1.frm = Me
        Me.Height = ScreenHeight - 108
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.lblTitle.Text = "Select Dollar Model"

        KpBackScreen1.TopGrpBox.BackColor = Default_Form_TopColour
        KpBackScreen1.BottomGrp.BackColor = Default_Form_TopColour
        KpBackScreen1.LeftGrpBox.BackColor = Default_Form_BackScreen
        KpBackScreen1.BackGroundScreen.BackColor = Default_Form_BackScreen
        Me.BackColor = Default_Form_BackScreen
        txtDataDir.Focus()
        ' Folder priority: AutoPath if given, then the remembered "SetBackUp" folder, then the
        ' "SetDataDir" data directory when no backup folder has been stored.
        If AutoPath = Nothing Then
            Dim result As String
            result = CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\",
                                                                "SetBackUp", Nothing))

            txtDataDir.TextBox1.Text = result
            If txtDataDir.TextBox1.Text = "" Then
                Dim result2 As String
                result2 = CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\",
                                                                "SetDataDir", Nothing))
                txtDataDir.TextBox1.Text = result2
            End If
        Else
            txtDataDir.TextBox1.Text = AutoPath

        End If
        Dim result3 As String
        result3 = CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\",
                                                    "StringModel", Nothing))
        ' The file-copy route needs no SQL connection, so loading stops here for it.
        If result3 = Nothing Or result3 = "Acc_Model" Then
            Exit Sub
        End If
        Me.con = New SqlConnection("Data Source=" & SetServer_CC & ";Integrated Security=SSPI;Initial Catalog=Dollar" & tmpSelectCompCode & "_db")

    End Sub
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Hide()
        Me.Close()
    End Sub
    Private Sub lblMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub
    Private Sub DollarForm1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub
    Private Sub txtDataDir_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDataDir.Load

    End Sub
    ''' <summary>
    ''' Same overwrite check as CheckAccessBackup, with the same True result on any read error;
    ''' vbKeyEscape has the same value as Keys.Escape.
    ''' </summary>
    Private Function CheckSQLBackup() As Boolean
        CheckSQLBackup = True
        On Error GoTo ErrHand
        Dim s_data As String = Nothing
        Dim s_array() As String

        Using someFile As New System.IO.StreamReader(txtDataDir.TextBox1.Text & "\Disk.DS")
            s_data = someFile.ReadLine()
        End Using

        s_array = Split(s_data, "ƒ")
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Warning !"
        frmMsgYesNo.lblMsg.Text = "Backup for the company  " & s_array(0) & " taken on " & Format(System.IO.File.GetCreationTime(txtDataDir.TextBox1.Text & "\Disk.DS"), "dd-MM-yyyy") & " ' is found. Shall I Overwrite it ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Or YesNoClick = vbKeyEscape Then
            CheckSQLBackup = False
            Me.Close()
        End If
        Exit Function
ErrHand:
        CheckSQLBackup = True
        Exit Function
    End Function
    ''' <summary>
    ''' Server backup: clears earlier output, has SQL Server write .bak files into DataDS, then zips
    ''' and removes DataDS as in the file-copy route.
    ''' </summary>
    Private Sub SaveMSSQLBackup()
        Dim a_array2() As String
        Dim tmpFile As String
        If Not System.IO.Directory.Exists(txtDataDir.TextBox1.Text) Then
            System.IO.Directory.CreateDirectory(txtDataDir.TextBox1.Text)
        Else

        End If
        KpBackScreen1.ProgBar.Value = 15
        Application.DoEvents()
        a_array2 = Directory.GetFiles(txtDataDir.TextBox1.Text)
        For i As Integer = 0 To a_array2.Length - 1
            tmpFile = a_array2(i)
            If Path.GetFileName(tmpFile) = "Disk.DS" Then
                File.Delete(tmpFile)
            ElseIf String.Equals(Path.GetFileName(tmpFile), "DataDS.bkp", StringComparison.OrdinalIgnoreCase) Then
                File.Delete(tmpFile)
            End If
        Next
        If Not System.IO.Directory.Exists(txtDataDir.TextBox1.Text & "\DataDS") Then
            System.IO.Directory.CreateDirectory(txtDataDir.TextBox1.Text & "\DataDS")
        End If

        a_array2 = Directory.GetFiles(txtDataDir.TextBox1.Text & "\DataDS")
        For i As Integer = 0 To a_array2.Length - 1
            tmpFile = a_array2(i)
            File.Delete(tmpFile)
        Next i
        KpBackScreen1.ProgBar.Value = 25
        Application.DoEvents()
        KpBackScreen1.ProgBar.Value = 30
        Application.DoEvents()
        ' A single financial year backs up the company database plus that year's database; "--All
        ' Company--" backs up every year database found on the server.
        If tmpFYCode <> "--All Company--" Then
            BackupSingleFY_SQL(tmpFYCode)
        Else
            BackupAllFY_SQL(tmpSelectCompCode)
        End If

        ' The header is written by the Backup* methods into the backup folder itself, so it is not
        ' part of the archive.
        System.IO.Compression.ZipFile.CreateFromDirectory(txtDataDir.TextBox1.Text & "\DataDS", txtDataDir.TextBox1.Text & "\DataDS.bkp")

        a_array2 = Directory.GetFiles(txtDataDir.TextBox1.Text & "\DataDS")
        For i As Integer = 0 To a_array2.Length - 1
            tmpFile = a_array2(i)
            File.Delete(tmpFile)
        Next i

        System.IO.Directory.Delete(txtDataDir.TextBox1.Text & "\DataDS")
        KpBackScreen1.ProgBar.Value = 80
        Application.DoEvents()
        KpBackScreen1.ProgBar.Value = 85
        Application.DoEvents()
    End Sub
    ' The server backups of one financial year: the company database (Dollar<code>_db) and that year's database
    ' (Dollar<code>_db<year>), written as .bak files into DataDS, with the Disk.DS header the overwrite check reads.
    Private Sub BackupSingleFY_SQL(ByVal FYCode As String)
        ' Part "0" marks a single-year backup in the header, matching the file-copy route.
        WriteSQLBackupHeader("0")
        ' The company database is backed up before the year database; a failure in one is reported
        ' and the other still runs.
        SQLBackupReport(SqlBackup1(SetServer_CC, SetUser_CC, SetPassword_CC, "Dollar" & tmpSelectCompCode & "_db", txtDataDir.TextBox1.Text))
        SQLBackupReport(SqlBackup1(SetServer_CC, SetUser_CC, SetPassword_CC, "Dollar" & tmpSelectCompCode & "_db" & FYCode, txtDataDir.TextBox1.Text))
    End Sub
    ' The server backups of a company with all its financial year databases (Dollar<code>_db2...).
    Private Sub BackupAllFY_SQL(ByVal CompCode As String)
        ' The header gets characters 5 to 8 of the company code, as in the file-copy route.
        WriteSQLBackupHeader(Mid(CompCode, 5, 4))
        ' The company database is listed first; the query below only adds names continuing with
        ' "2" after "_db", so it is not added twice.
        Dim DBNames As New List(Of String) From {"Dollar" & CompCode & "_db"}
        ' The database list is read from master using SQL Server authentication with the stored
        ' user and password.
        Using conn As New SqlConnection("Data Source=" & SetServer_CC & ";Initial Catalog=master;Persist Security Info=True;User ID=" & SetUser_CC & ";Password=" & SetPassword_CC)
            conn.Open()
            ' The company code is passed as a parameter and concatenated inside the LIKE pattern
            ' on the server side.
            Dim com1 As New SqlCommand("select Name from master.sys.databases where name like 'Dollar' + @CompCode + '_db2%'", conn)
            com1.Parameters.AddWithValue("@CompCode", CStr(CompCode))
            Using read1 As SqlDataReader = com1.ExecuteReader
                Do While read1.Read : DBNames.Add(read1(0).ToString) : Loop
            End Using
        End Using
        ' Each database gets its own BACKUP run and its own .bak file; an error message is shown
        ' and the loop moves on.
        For Each DBName As String In DBNames
            SQLBackupReport(SqlBackup1(SetServer_CC, SetUser_CC, SetPassword_CC, DBName, txtDataDir.TextBox1.Text))
        Next
    End Sub
    ''' <summary>
    ''' Overwrites Disk.DS with one line: company title, the given part and KP_Model, each followed
    ''' by "ƒ".
    ''' </summary>
    Private Sub WriteSQLBackupHeader(ByVal Part As String)
        Using Wr = New System.IO.StreamWriter(txtDataDir.TextBox1.Text & "\Disk.DS", False)
            Wr.WriteLine(lblTitle.Text & "ƒ" & Part & "ƒ" & KP_Model & "ƒ")
        End Using
    End Sub
    ''' <summary>
    ''' Any result other than the exact text "success" is an error description and is shown to the
    ''' user; the backup is not stopped.
    ''' </summary>
    Private Sub SQLBackupReport(ByVal Result As String)
        If Result <> "success" Then MsgBox(Result, MsgBoxStyle.Information, "Backup")
    End Sub
    ''' <summary>
    ''' Returns "success" after one BACKUP DATABASE completes, or the error description when any
    ''' step fails.
    ''' </summary>
    Private Function SqlBackup1(ByVal SetServer As String, ByVal SetUser As String, ByVal SetPassword As String, ByVal dbname As String, ByVal BkpPath As String) As String
        On Error GoTo ErrHand
        Dim con As SqlConnection
        Dim cmd As SqlCommand
        Dim csb As New SqlConnectionStringBuilder()
        csb.DataSource = SetServer
        csb.InitialCatalog = "master"
        csb.PersistSecurityInfo = True
        csb.UserID = SetUser
        csb.Password = SetPassword
        con = New SqlConnection()
        con.ConnectionString = csb.ConnectionString
        con.Open()
        ' BACKUP DATABASE accepts variables for both the database name and the target file, and
        ' the disk path is resolved by the SQL Server instance, so the backup folder must be
        ' reachable from the server.
        cmd = New SqlCommand("backup database @dbname to disk = @bkpfile", con)
        cmd.Parameters.AddWithValue("@dbname", dbname)
        ' The file name is the database name plus ".bak", inside the DataDS staging folder.
        cmd.Parameters.AddWithValue("@bkpfile", BkpPath & "\DataDS\" & dbname & ".bak")
        cmd.ExecuteNonQuery()
        con.Close()
        SqlBackup1 = "success"
        Exit Function
ErrHand:
        ' Connection, open and backup failures all land here, and the message is passed back to
        ' SQLBackupReport.
        SqlBackup1 = Err.Description
        Exit Function
    End Function
    Private Sub KpGroup2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGroup2.Load

    End Sub
End Class
