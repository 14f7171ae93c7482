' Asks for a user name and password before opening the backup form, working against either a Jet
' database file or SQL Server depending on a registry setting. On load, the registry's StringModel
' value selects LoadAccessCompany or LoadSQLCompany, which fill the list with an "--All Company--"
' entry and, for SQL Server, the year suffixes of matching databases. Save copies the title, label
' and list into frmBackup, then the same registry test routes to CheckPassAccess or checkPassSQL.
' Each of those compares the typed password case-insensitively with the decrypted stored one, and
' on a match opens frmBackup modally and closes this form. The delete helpers drop SQL databases
' or remove data files and the company folder, with names built from tmpSelectCompCode.
Imports GALRAZO
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Win32

Public Class frmBackupUserPass

    ''' <summary>
    ''' The connection and command are fields reused across clicks, so each use resets parameters,
    ''' text and connection before running.
    ''' </summary>
    Dim cnnOLEDB As New OleDb.OleDbConnection
    Dim cmdOLEDB As New OleDbCommand
    Dim cmdInsert As New OleDbCommand
    Dim cmdUpdate As New OleDbCommand
    Dim cmdDelete As New OleDbCommand
    Dim conn As SqlConnection
    Dim cmd As SqlCommand
    Dim da As SqlDataAdapter
    Dim ds As DataSet

    Dim conn2 As SqlConnection
    Dim cmd2 As SqlCommand
    Dim da2 As SqlDataAdapter
    Dim ds2 As DataSet


    Dim itemcoll(1000) As String

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Both buttons stay off while credentials are checked and the backup dialog runs, so a
        ' second click or Enter cannot start another check.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False


        frmBackup.Label4.Text = Label4.Text
        frmBackup.lblTitle.Text = lblTitle.Text

        ' The list is cleared first so repeated saves do not pile up duplicate entries in
        ' frmBackup.
        frmBackup.ListBox1.Items.Clear()
        For k = 0 To Me.ListBox1.Items.Count - 1
            frmBackup.ListBox1.Items.Add(Me.ListBox1.Items(k).ToString)
        Next

        Dim tmpModelcode As String
        ' A missing value comes back as Nothing; Nothing or "Acc_Model" means the Jet file store
        ' and anything else means SQL Server, the same test used on load so the list source and
        ' the check agree.
        tmpModelcode = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", Nothing)
        If tmpModelcode = Nothing Or tmpModelcode = "Acc_Model" Then
            CheckPassAccess()
        Else
            checkPassSQL()
        End If
        cmdSave.Enabled = True
        cmdQuit.Enabled = True
    End Sub

    Private Sub checkPassSQL()

        Dim conn As New SqlConnection
        ' The catalog is the company's main database, named from tmpSelectCompCode between a fixed
        ' prefix and "_db".
        conn.ConnectionString = "Data Source=" & SetServer_CC & ";Initial Catalog=Dollar" & tmpSelectCompCode & "_db;Persist Security Info=True;User ID=sa;Password= " & SetPassword_CC & ""
        conn.Open()
        Dim com1 As New SqlCommand("SELECT Password,[Name] FROM UserControl where Name = @Name", conn)
        ' Only the name goes to the server; the password column holds an encrypted value that is
        ' decrypted and compared here in code, ignoring case.
        com1.Parameters.AddWithValue("@Name", txtUserName.TextBox1.Text)
        Dim read1 As SqlDataReader = com1.ExecuteReader
        Dim st As String = ""
        ' Every row with that name is checked: a row whose password differs shows its own message,
        ' and a matching row opens frmBackup and then closes this form.
        While read1.Read
            If UCase(txtPassword.TextBox1.Text) = UCase(DecryptPassword(read1(0).ToString)) Then

                ' Both branches do the same thing, so tmpFYCode gets the selection whether it is
                ' "--All Company--" or a single year.
                If Not txtFinFY1.TextBox1.Text = "--All Company--" Then
                    frmBackup.tmpFYCode = txtFinFY1.TextBox1.Text
                    frmBackup.ShowDialog(Me)
                Else
                    frmBackup.tmpFYCode = txtFinFY1.TextBox1.Text
                    frmBackup.ShowDialog(Me)
                End If
                Me.Close()
            Else
                MsgBox("Invalid UserName or Password")
            End If
        End While
        ' An unknown user yields no rows, so the loop never runs and this line shows the message
        ' instead.
        If Not read1.HasRows Then MsgBox("Invalid UserName or Password")
        read1.Close()
        conn.Close()

    End Sub

    Private Sub CheckPassAccess()
        ' An OleDbConnection must be closed before its ConnectionString can be changed.
        If Me.cnnOLEDB.State = ConnectionState.Open Then Me.cnnOLEDB.Close()

        Dim tmpPath = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", Nothing)
        ' The data file is db.dds in a folder named by the company code under the SetDataDir
        ' directory.
        Dim tmpConString As String = "Provider=Microsoft.Jet.OleDb.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;data source= " & tmpPath & "\" & tmpSelectCompCode & "\db.dds"
        cnnOLEDB.ConnectionString = tmpConString
        cnnOLEDB.Open()

        Dim tmpAns As Boolean
        With cmdOLEDB
            .CommandText = "SELECT Password,Name FROM UserControl where Name = ?"
            .Parameters.Clear()
            ' OLE DB parameters are positional, so the "?" name is ignored and only the order of
            ' Add calls matters; clearing first drops values left by an earlier click.
            .Parameters.AddWithValue("?", txtUserName.TextBox1.Text)
            .Connection = cnnOLEDB
        End With
        Dim tmpSt As String = ""
        Dim read As OleDbDataReader = cmdOLEDB.ExecuteReader
        ' Only the first row with this name is checked here, unlike the SQL path, which checks
        ' each row.
        If read.Read() Then

            If UCase(txtPassword.TextBox1.Text) = UCase(DecryptPassword(read(0).ToString)) Then
                ' The connection is closed while frmBackup runs and reopened afterwards with the
                ' same string to record the backup date.
                If Me.cnnOLEDB.State = ConnectionState.Open Then Me.cnnOLEDB.Close()
                If Not txtFinFY1.TextBox1.Text = "--All Company--" Then

                    frmBackup.tmpFYCode = txtFinFY1.TextBox1.Text

                    frmBackup.ShowDialog(Me)
                    ' A form shown with ShowDialog is not disposed when it closes, so it is
                    ' disposed here and a new default instance is created on the next access.
                    frmBackup.Dispose()
                    tmpAns = True
                Else

                    frmBackup.tmpFYCode = txtFinFY1.TextBox1.Text
                    frmBackup.ShowDialog(Me)
                    frmBackup.Dispose()
                    tmpAns = True
                End If
                If tmpAns = True Then
                    cnnOLEDB.ConnectionString = tmpConString
                    cnnOLEDB.Open()
                    Me.cmdOLEDB.Parameters.Clear()
                    ' The date from getLongDate is concatenated into the SQL text, and with no
                    ' WHERE clause every CompanyInfo row gets the same BackupDate.
                    Me.cmdOLEDB.CommandText = "update CompanyInfo set BackupDate = " & GlobalConstant.C_MS.getLongDate(Now) & ""
                    Me.cmdOLEDB.Connection = Me.cnnOLEDB
                    Me.cmdOLEDB.ExecuteNonQuery()
                    Me.cnnOLEDB.Close()
                End If
                Me.Close()

            Else
                tmpAns = Nothing

                MsgBox("Invalid UserName or Password")
            End If
        Else
            tmpAns = Nothing

            MsgBox("Invalid UserName or Password")
        End If
        read.Close()

    End Sub
    Private Sub DeleteAllFY_SQL(ByVal delCompCode As String)

        Dim conn As New SqlConnection
        ' The loop starts at 1 to skip "--All Company--" at index 0; each later entry is a year
        ' suffix, so suffix "2A" drops the database named prefix, delCompCode, "_db2A".
        For i = 1 To Me.ListBox1.Items.Count - 1
            If conn.State = ConnectionState.Open Then conn.Close()
            ' The connection uses master, since the databases being dropped are the targets, not
            ' the current catalog.
            conn.ConnectionString = "Data Source=" & SetServer_CC & ";Initial Catalog=master;Persist Security Info=True;User ID=sa;Password= " & SetPassword_CC & ""

            conn.Open()
            Dim com3 As New SqlCommand("Drop database Dollar" & delCompCode & "_db" + ListBox1.Items(i).ToString + "", conn)
            Dim read3 As SqlDataReader = com3.ExecuteReader
        Next

        conn.Dispose()
        conn.Close()
        If conn.State = ConnectionState.Open Then conn.Close()
        conn.ConnectionString = "Data Source=" & SetServer_CC & ";Initial Catalog=master;Persist Security Info=True;User ID=sa;Password= " & SetPassword_CC & ""

        conn.Open()
        ' Single-user mode with rollback immediate ends other sessions so the following DROP is
        ' not blocked by open connections.
        Dim commAC1 As New SqlCommand("alter database [Dollar" & tmpSelectCompCode & "_db] set single_user with rollback immediate", conn)
        Dim readAC1 As SqlDataReader = commAC1.ExecuteReader
        readAC1.Close()
        Dim com1 As New SqlCommand("Drop database Dollar" & delCompCode & "_db", conn)
        Dim read1 As SqlDataReader = com1.ExecuteReader
        read1.Close()
    End Sub
    Private Sub DeleteSingleFY_SQL(ByVal delCompCode As String)
        Dim conn As New SqlConnection
        conn.ConnectionString = "Data Source=" & SetServer_CC & ";Initial Catalog=master;Persist Security Info=True;User ID=sa;Password= " & SetPassword_CC & ""
        conn.Open()

        ' Drops one year database whose name is the company's main name plus the delCompCode
        ' suffix.
        Dim com1 As New SqlCommand("Drop database Dollar" & tmpSelectCompCode & "_db" + delCompCode + "", conn)
        Dim read1 As SqlDataReader = com1.ExecuteReader

    End Sub
    Private Sub DeleteSingleFY_Access(ByVal delCompCode As String)
        'Delete Single File
        Dim tmpPath As String
        Dim tmpStoredPath As String = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", Nothing)
        tmpPath = tmpStoredPath & "\" & tmpSelectCompCode & "\db" & delCompCode & ".dds"
        If File.Exists(tmpPath) Then
            File.Delete(tmpPath)
            ' With at most two list entries, "--All Company--" and this year, the deleted file was
            ' the last year, so the whole company folder is removed too.
            If Me.ListBox1.Items.Count <= 2 Then DeleteAllFY_Access(tmpSelectCompCode)
            MsgBox("File Deleted")
        End If
    End Sub
    Private Sub DeleteAllFY_Access(ByVal delCompCode As String)

        Dim tmpStoredPath As String = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", Nothing)
        Dim strFilePath As String

        ' Every file in the company folder is deleted first because DeleteDirectory is called with
        ' ThrowIfDirectoryNonEmpty and would otherwise throw.
        For Each strFilePath In Directory.GetFiles(tmpStoredPath & "\" & tmpSelectCompCode)
            File.Delete(strFilePath)
        Next strFilePath
        DeleteDirectory()
    End Sub
    Private Sub DeleteDirectory()

        Dim tmpStoredPath As String = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", Nothing)
        ' This throws if the folder still holds anything, including subfolders.
        My.Computer.FileSystem.DeleteDirectory(tmpStoredPath & "\" & tmpSelectCompCode, FileIO.DeleteDirectoryOption.ThrowIfDirectoryNonEmpty)

    End Sub
    
    Private Sub frmBackupUserPass_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmBackupUserPass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The backdrop control is given this form and then styled with the shared default colours
        ' before the company list is loaded.
        KpBackScreen1.frm = Me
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
        Dim tmpStoredPath As String = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetBackUp", Nothing)
        Dim tmpModelcode As String
        tmpModelcode = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", Nothing)
        If tmpModelcode = Nothing Or tmpModelcode = "Acc_Model" Then
            LoadAccessCompany()
        Else
            LoadSQLCompany()
        End If
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub
    Private Sub LoadAccessCompany()
        Dim tmpStoredPath As String = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", Nothing)
        Dim dirInfo As New IO.DirectoryInfo(tmpStoredPath & "\" & tmpSelectCompCode)
        ' The Jet store offers only the "--All Company--" choice; no per-year entries are added.
        ListBox1.Items.Add("--All Company--")
        txtFinFY1.ListBox1.Items.Add("--All Company--")
        ListBox1.Text = "--All Company--"
        txtFinFY1.TextBox1.Text = "--All Company--"

    End Sub
    Private Sub LoadSQLCompany()


        Dim conn As New SqlConnection
        conn.ConnectionString = "Data Source=" & SetServer_CC & ";Initial Catalog=master;Persist Security Info=True;User ID=sa;Password= " & SetPassword_CC & ""
        conn.Open()
        ' The LIKE pattern matches names beginning with the prefix, the company code and "_db2",
        ' so only year databases whose suffix starts with 2 are listed; the code is passed as a
        ' parameter.
        Dim com1 As New SqlCommand("select Name from   master.sys.databases where name like 'Dollar' + @CompCode + '_db2%'", conn)
        com1.Parameters.AddWithValue("@CompCode", CStr(tmpSelectCompCode))
        Dim read1 As SqlDataReader = com1.ExecuteReader
        ListBox1.Items.Add("--All Company--")
        txtFinFY1.TextBox1.Text = "--All Company--"
        txtFinFY1.ListBox1.Items.Add("--All Company--")
        Dim i As Integer = 0
        Do While read1.Read
            ' Stripping the main database name leaves just the year suffix, e.g. a name ending
            ' "_db2A" is shown as "2A", which the delete helpers later append back.
            ListBox1.Items.Add(Replace(read1(0), "Dollar" & tmpSelectCompCode & "_db", ""))

        Loop
        read1.Close()
        conn.Close()

    End Sub

    Private Sub txtUserName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    
    End Sub

    Private Sub txtUserName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtPassword_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub txtFinFY_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        ' Enter is turned into Tab so it moves focus to the next field.
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{TAB}")
    End Sub

    Private Sub txtFinFY_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub cmdSave_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdSave.KeyDown
        ' Enter on the Save button runs the same logic as clicking it.
        If e.KeyCode = Keys.Enter Then cmdSave_Click(sender, e)
    End Sub

End Class
