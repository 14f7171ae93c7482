' Restores one company's data from a backup folder that holds a Disk.DS descriptor and a zipped
' DataDS.BKP archive, either as a folder of Access-style db.dds files or as SQL Server databases.
' cmdSave_Click stores the chosen folder in the registry and picks the path from the StringModel
' value: RestoreCompanyName leads to SaveAccRestore, and every other value goes through
' Restore_SQL, which calls Restore_SQL_OverWrite or Restore_SQL_NewCompany. Each path reads the
' descriptor, extracts the archive into a DataDS subfolder, and asks the user to confirm. It then
' matches the backup's company label (kept in kk) against ListView1 to choose a target code, held
' in tmpRestoreCode. ListView1 must already list the existing companies, as filled by
' LoadAccessCompany or LoadSqlCompany, because every duplicate check and gap search reads it. The
' message forms report the user's choice back through CompInfo.YesNoClick.
Imports System.Data.SqlClient
Imports System.IO
Imports ADODB
Imports System.IO.Compression
Imports System.Data.OleDb
Public Class frmRestore
    ''' <summary>
    ''' Folder of the SQL Server data files, set by GetSqlFolderPath. Restore_SQL_ExistCompany and
    ''' Restore_SQL_ExistCompany_FYear use it as the folder in their MOVE targets, so it must be
    ''' filled before either runs.
    ''' </summary>
    Dim sqlDataFolderPath As String
    ''' <summary>
    ''' Copy of tmpRestoreCode taken by RestoreQ. Restore_Exist appends it to the database names it
    ''' builds for year backups.
    ''' </summary>
    Dim RestoreCompCode As String
    Dim tmpComp As String
    Dim con As SqlConnection
    Dim con2 As SqlConnection
    Dim cmd As SqlCommand
    Dim cmd2 As SqlCommand
    Dim tmpRestoreCode As String
    ''' <summary>
    ''' Holds ListView1's item count, written by the loops at the start of SaveAccRestore and
    ''' SaveMSSQLRestore. A value of zero sends SaveAccRestore down its empty-list branch. An empty
    ''' list runs no loop, so the field keeps its previous value, which starts at zero.
    ''' </summary>
    Dim tmpMaxCode As Double
    ''' <summary>
    ''' Company label from field 0 of the descriptor line. The restore routines compare it with the
    ''' ListView1 names to find an existing company.
    ''' </summary>
    Dim kk As String
    Dim tmpBackDir As String
    ''' <summary>
    ''' Root folder under which SaveAccRestore creates or fills the COMPnnnn company folders.
    ''' </summary>
    Dim tmpSetDataDir As String

    ''' <summary>
    ''' Lets the user browse from the desktop to a backup folder. The chosen path goes into
    ''' txtDataDir's inner TextBox, which every restore routine reads as the location of Disk.DS,
    ''' DataDS.BKP and the extracted DataDS folder.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dlg As New FolderBrowserDialog()
        dlg.RootFolder = Environment.SpecialFolder.Desktop
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            txtDataDir.TextBox1.Text = dlg.SelectedPath
        End If
    End Sub
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Entry point for the Access model. It reads the descriptor, rejects a backup tagged for
    ''' another model, asks for confirmation, then hands the work to SaveAccRestore and closes the
    ''' form. The handler ends in Resume Next, so after an error message it continues at the next
    ''' statement. For example, a missing Disk.DS shows its message and the following lines can
    ''' raise and show further ones.
    ''' </summary>
    Private Sub RestoreCompanyName()
        On Error GoTo ErrGoTo
        Dim St As String
        Dim LReadStr As String
        Dim STArray() As String
        Dim tmpStr As String
        Dim objReader As StreamReader
        ' Only the first line of Disk.DS is read. It holds fields joined by a separator character.
        objReader = New StreamReader(txtDataDir.TextBox1.Text & "\Disk.DS")
        LReadStr = objReader.ReadLine
        objReader.Close()
        ' Field 2 must exist; a line with fewer than three fields raises an index error, which
        ' goes to ErrGoTo.
        STArray = Split(LReadStr, "ƒ")
        kk = STArray(0)
        tmpStr = STArray(2)

        ' An empty model tag is accepted, as is one equal to CompInfo.KP_Model. Any other tag
        ' stops the restore before anything is extracted or copied.
        If tmpStr <> CompInfo.KP_Model And Len(tmpStr) <> 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "Backup File Belong to SQL Database. Can Not Restore."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If

        ' Reset to 0 before the dialog, so leaving it without a Yes still reads as No below.
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.Question
        frmMsgYesNo.lblTitle.Text = "Data Restoration !"
        ' The creation time of Disk.DS stands as the backup date in the prompt, formatted
        ' dd-MM-yyyy.
        frmMsgYesNo.lblMsg.Text = "Backup for the company  " & STArray(0) & " taken on " & Format(File.GetCreationTime(txtDataDir.TextBox1.Text & "\Disk.DS"), "dd-MM-yyyy") & " ' is found. Do you want to restore it ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If CompInfo.YesNoClick = 0 Then
            Exit Sub
        End If

        SaveAccRestore()
        Me.Close()
        Exit Sub
ErrGoTo:
        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
        frmMsgOk.lblTitle.Text = "Invalid  !"
        frmMsgOk.lblMsg.Text = Err.Description & "."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        Resume Next
    End Sub
    ''' <summary>
    ''' Deletes the top-level files of a folder, then the folder itself. ThrowIfDirectoryNonEmpty
    ''' raises when subfolders remain, and that error, like a missing folder, is swallowed by Resume
    ''' Next. Callers run it before ZipFile.ExtractToDirectory, which raises an IOException when a
    ''' target file already exists, so earlier extracted files have to be gone first.
    ''' </summary>
    Private Sub DeleteDirectory(ByRef DelDirName As String)
        On Error GoTo ErrGoTo
        Dim ss As String
        Dim DelFiles As String()
        Dim i As Integer
        DelFiles = Directory.GetFiles(DelDirName)
        For Each ss In DelFiles
            File.Delete(ss)
        Next
        My.Computer.FileSystem.DeleteDirectory(DelDirName, FileIO.DeleteDirectoryOption.ThrowIfDirectoryNonEmpty)
        Exit Sub
ErrGoTo:
        Resume Next
    End Sub
    ''' <summary>
    ''' Variant of RestoreCompanyName for SQL Server. It skips the model check and hands the work to
    ''' SaveMSSQLRestore. Errors show a message and resume at the next statement in the same way.
    ''' </summary>
    Private Sub RestoreCompanyName_SQL()
        On Error GoTo ErrGoTo
        Dim St As String
        Dim LReadStr As String
        Dim STArray() As String
        Dim tmpStr As String
        Dim objReader As StreamReader
        objReader = New StreamReader(txtDataDir.TextBox1.Text & "\Disk.DS")
        LReadStr = objReader.ReadLine
        objReader.Close()

        STArray = Split(LReadStr, "ƒ")
        ' Only field 0 is used here, so a descriptor with a single field still gets to the
        ' confirmation prompt.
        kk = STArray(0)
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.Question
        frmMsgYesNo.lblTitle.Text = "Data Restoration !"
        frmMsgYesNo.lblMsg.Text = "Backup for the company  " & STArray(0) & " taken on " & Format(File.GetCreationTime(txtDataDir.TextBox1.Text & "\Disk.DS"), "dd-MM-yyyy") & " ' is found. Do you want to restore it ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If CompInfo.YesNoClick = 0 Then
            Exit Sub
        End If
        SaveMSSQLRestore()
        Me.Close()
        Exit Sub
ErrGoTo:
        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
        frmMsgOk.lblTitle.Text = "Invalid  !"
        frmMsgOk.lblMsg.Text = Err.Description & "."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        Resume Next
    End Sub
    ''' <summary>
    ''' Both buttons are disabled while a restore runs and enabled again afterwards. The folder is
    ''' written to the SetBackUp registry value before dispatching. SaveAccRestore,
    ''' SaveMSSQLRestore, RestoreQ and Restore_Exist read the backup location back from that value,
    ''' so the write has to come first.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        cmdSave.Enabled = False
        cmdQuit.Enabled = False
        Dim Master As Microsoft.Win32.RegistryKey
        Master = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("CybeVia")
        Master.SetValue("SetBackUp", txtDataDir.TextBox1.Text)
        ' StringModel selects the data model.
        Dim SetModel As String = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", Nothing)

        ' In Visual Basic a String compared with Nothing equals the empty string, so a missing
        ' value, an empty value or "Acc_Model" takes the Access path; any other value goes to
        ' Restore_SQL.
        If SetModel = Nothing Or SetModel = "Acc_Model" Then
            RestoreCompanyName()
        Else
            Restore_SQL()
        End If

        cmdSave.Enabled = True
        cmdQuit.Enabled = True
        cmdSave.Focus()
    End Sub
    ''' <summary>
    ''' Extracts the archive, then copies the extracted files into a company folder named COMPnnnn.
    ''' There are three cases. If a ListView1 entry matches kk, the user chooses to overwrite that
    ''' company's folder (1) or copy into a new code (2). If the list is empty, the target is
    ''' COMP0001. If nothing matches, the first free COMP folder under the SetDataDir registry value
    ''' is used.
    ''' </summary>
    Private Sub SaveAccRestore()
        Dim SetDataDir As String
        SetDataDir = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetBackUp", Nothing)
        ' The archive is extracted from the registry backup folder, but the file list below reads
        ' txtDataDir's DataDS. These are the same folder because cmdSave_Click wrote the text box
        ' value into SetBackUp.
        DeleteDirectory(SetDataDir & "\DataDS")
        ZipFile.ExtractToDirectory(SetDataDir & "\DataDS.BKP", SetDataDir & "\DataDS")
        Dim di As New IO.DirectoryInfo(txtDataDir.TextBox1.Text & "\DataDS")
        Dim aryFi As IO.FileInfo() = di.GetFiles
        Dim fi As IO.FileInfo
        Dim i As Integer
        ' Each pass writes the same count, so three items leave tmpMaxCode at 3.
        For IKG = 0 To ListView1.Items.Count - 1
            tmpMaxCode = ListView1.Items.Count
        Next
        Dim tmpStatus As Boolean = False
        If tmpMaxCode > 0 Then
            For i = 0 To ListView1.Items.Count - 1
                ' A match needs kk to be exactly "( Company - " followed by the listed name and "
                ' )". Any other spacing or wording counts as no match.
                If kk = "( Company - " & ListView1.Items(i).Text & " )" Then
                    tmpStatus = True
                    ' Column 1 holds the company's folder code, for example COMP0002, taken from
                    ' the folder name by LoadAccessCompany.
                    tmpRestoreCode = ListView1.Items(i).SubItems(1).Text
                    CompInfo.YesNoClick = 0
                    GlobalConstant.YesCancel = False
                    frmMsgYesNoCancel.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNoCancel.lblTitle.Text = "Warning Restore Data !"
                    frmMsgYesNoCancel.lblMsg.Text = "Data for company '" & kk & " ' Already exist. Shall I Overwrite it ?"
                    frmMsgYesNoCancel.ShowDialog(Me)
                    frmMsgYesNoCancel.Dispose()
                    KpBackScreen1.ProgBar.Value = 0
                    ' A result of 1 means overwrite: each extracted file is copied over the
                    ' existing company folder named by the matched row's code.
                    If CompInfo.YesNoClick = 1 Then
                        For Each fi In aryFi
                            Dim k As String = txtDataDir.TextBox1.Text & "\DataDS\" & fi.Name
                            FileCopy(txtDataDir.TextBox1.Text & "\DataDS\" & fi.Name, tmpSetDataDir & "\" & tmpRestoreCode & "\" & fi.Name)
                        Next
                        CompInfo.YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.smile
                        frmMsgOk.lblTitle.Text = "Restore Data !"
                        frmMsgOk.lblMsg.Text = "Restore successful."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        Me.Close()
                        Exit For
                    ElseIf CompInfo.YesNoClick = 2 And GlobalConstant.YesCancel = False Then

                        KpBackScreen1.ProgBar.Value = 0
                        KpBackScreen1.ProgBar.Visible = True
                        Application.DoEvents()
                        ' Looks for the first gap in the codes, which assumes the list is sorted
                        ' by code as LoadAccessCompany produces it. With COMP0001, COMP0002 and
                        ' COMP0004, position 2 expects COMP0003, finds a mismatch and stops there.
                        ' With COMP0001 and COMP0002 and no gap, the last else leaves COMP0003.
                        For IX = 0 To ListView1.Items.Count - 1
                            If "COMP" & Format(IX + 1, "0000") <> ListView1.Items(IX).SubItems(1).Text Then
                                tmpRestoreCode = "COMP" & Format(IX + 1, "0000")
                                Exit For
                            Else
                                tmpRestoreCode = "COMP" & Format((IX + 2), "0000")
                            End If
                        Next
                        If Directory.Exists(tmpSetDataDir & "\" & tmpRestoreCode) = False Then
                            Directory.CreateDirectory(tmpSetDataDir & "\" & tmpRestoreCode)
                        End If
                        KpBackScreen1.ProgBar.Value = 0
                        For Each fi In aryFi
                            ' Adds 50 per file, capped at 100. Two files give 50 then 100, and
                            ' later files stay at 100. The sleep and DoEvents calls let the bar
                            ' repaint between copies.
                            If KpBackScreen1.ProgBar.Value >= 100 Then
                                KpBackScreen1.ProgBar.Value = 100
                            Else
                                KpBackScreen1.ProgBar.Value = KpBackScreen1.ProgBar.Value + 50
                            End If
                            KpBackScreen1.ProgBar.Visible = True
                            Application.DoEvents()
                            Threading.Thread.Sleep(100)
                            Application.DoEvents()
                            Dim strFile As String = txtDataDir.TextBox1.Text & "\DataDS\" & fi.Name
                            FileCopy(txtDataDir.TextBox1.Text & "\DataDS\" & fi.Name, tmpSetDataDir & "\" & tmpRestoreCode & "\" & fi.Name)
                        Next

                        ' Opens the newly copied db.dds through ADO and the Jet provider so the
                        ' company name can be stamped with the restore date. This keeps the new
                        ' copy distinguishable from the original in the company list.
                        Dim db As Connection = New Connection
                        Dim rs As Recordset = New Recordset
                        Dim rs1 As Recordset = New Recordset
                        Dim Com As String
                        If db.State() = ADODB.ObjectStateEnum.adStateOpen Then
                            db.Close()
                        End If
                        rs.CursorLocation = CursorLocationEnum.adUseClient
                        rs1.CursorLocation = CursorLocationEnum.adUseClient
                        db.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=<database-password>;Data source = " & tmpSetDataDir & "\" & tmpRestoreCode & "\db.dds"
                        db.Open()
                        If rs.State() = ADODB.ObjectStateEnum.adStateOpen Then
                            rs.Close()
                        End If
                        If rs1.State() = ADODB.ObjectStateEnum.adStateOpen Then
                            rs1.Close()
                        End If
                        rs.Open("SELECT Name FROM CompanyInfo", db, ADODB.CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                        Com = CStr(rs.Fields("name").Value)
                        ' PadRight only pads names shorter than 35 characters, so "Acme" gets 31
                        ' spaces before "(dd-MM-yyyy)". A longer name is kept whole with the date
                        ' appended directly after it.
                        Com = Com.PadRight(35, " ") & "(" & Format(Now(), "dd-MM-yyyy") & ")"
                        ' Single quotes are doubled so names such as O'Hara stay valid SQL. The
                        ' UPDATE has no WHERE clause, so every CompanyInfo row receives the new
                        ' name.
                        rs1.Open("update CompanyInfo set [name] =  '" & Replace(Com, "'", "''") & "'", db, ADODB.CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                        rs.Close()
                        If rs1.State() = ADODB.ObjectStateEnum.adStateOpen Then
                            rs1.Close()
                        End If
                        db.Close()

                        KpBackScreen1.ProgBar.Visible = False
                        Application.DoEvents()

                        CompInfo.YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.smile
                        frmMsgOk.lblTitle.Text = "Restore Data !"
                        frmMsgOk.lblMsg.Text = "Data restored successfully."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        Exit For
                    ElseIf GlobalConstant.YesCancel = False Then
                        Exit Sub
                    End If
                End If
            Next
        Else
            ' Empty-list branch. The loop below finds no items, and the following assignment sets
            ' the target to COMP0001 in any case.
            tmpStatus = True
            For IX = 0 To ListView1.Items.Count - 1
                If "COMP" & Format(IX + 1, "0000") = ListView1.Items(IX).SubItems(1).Text Then
                    tmpRestoreCode = "COMP" & Format((IX + 2), "0000")

                    Exit For
                End If
            Next
            tmpRestoreCode = "COMP" & Format(1, "0000")

            If Directory.Exists(tmpSetDataDir & "\" & tmpRestoreCode) = False Then
                Directory.CreateDirectory(tmpSetDataDir & "\" & tmpRestoreCode)
            End If

            For Each fi In aryFi
                Dim strFile As String = txtDataDir.TextBox1.Text & "\DataDS\" & fi.Name
                FileCopy(txtDataDir.TextBox1.Text & "\DataDS\" & fi.Name, tmpSetDataDir & "\" & tmpRestoreCode & "\" & fi.Name)
            Next
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.smile
            frmMsgOk.lblTitle.Text = "Restore Data !"
            frmMsgOk.lblMsg.Text = "Restore successful."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.Close()
        End If
        ' Reached when no ListView1 entry matched kk. The new code is the first gap among the
        ' COMP* folders under the SetDataDir registry value, in name order. For example, COMP0001,
        ' COMP0002 and COMP0005 give COMP0003, and COMP0001 alone gives COMP0002. The four-digit
        ' zero padding keeps name order equal to numeric order.
        If tmpStatus = False Then
            Dim tmpT As String
            tmpT = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", Nothing)
            Dim i1 As Integer = 1
            tmpRestoreCode = "COMP" & Format(i1, "0000")
            For Each dir As String In System.IO.Directory.GetDirectories(tmpT, "COMP*").OrderBy(Function(D) D)
                If Path.GetFileName(dir) = "COMP" & Format(i1, "0000") Then
                    i1 = i1 + 1
                    tmpRestoreCode = "COMP" & Format(i1, "0000")
                Else
                    tmpRestoreCode = "COMP" & Format(i1, "0000")
                    Exit For
                End If
            Next

            If Directory.Exists(tmpSetDataDir & "\" & tmpRestoreCode) = False Then
                Directory.CreateDirectory(tmpSetDataDir & "\" & tmpRestoreCode)
            End If

            For Each fi In aryFi
                Dim strFile As String = txtDataDir.TextBox1.Text & "\DataDS\" & fi.Name
                FileCopy(txtDataDir.TextBox1.Text & "\DataDS\" & fi.Name, tmpSetDataDir & "\" & tmpRestoreCode & "\" & fi.Name)
            Next

            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.smile
            frmMsgOk.lblTitle.Text = "Restore Data !"
            frmMsgOk.lblMsg.Text = "Restore successful."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.Close()

        End If
    End Sub
    ''' <summary>
    ''' SQL Server counterpart of SaveAccRestore. Here kk is compared with the listed name directly,
    ''' without the "( Company - " wrapper. When a match leaves YesNoClick at 0, the method reports
    ''' success and closes the form. After the loop it extracts the archive again and restores
    ''' db.bak and db2018.bak into the database named by GlobalConstant.C_DB.SQLDatabaseMax and into
    ''' that name plus "2018".
    ''' </summary>
    Private Sub SaveMSSQLRestore()
        Dim SetDataDir As String
        Dim tmpCode As String
        SetDataDir = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetBackUp", Nothing)
        ' Connects to master using the Windows account (SSPI). RESTORE DATABASE cannot run while
        ' connected to the database being restored.
        con = New SqlConnection("Data Source=" & GlobalConstant.SetServer_CC & ";Integrated Security=SSPI;Initial Catalog=master")
        DeleteDirectory(SetDataDir & "\DataDS")
        ZipFile.ExtractToDirectory(SetDataDir & "\DataDS.BKP", SetDataDir & "\DataDS")
        For IKG = 0 To ListView1.Items.Count - 1
            tmpMaxCode = ListView1.Items.Count
        Next

        If tmpMaxCode > 0 Then
            For i = 0 To ListView1.Items.Count - 1
                If kk = ListView1.Items(i).Text Then
                    tmpRestoreCode = ListView1.Items(i).SubItems(1).Text
                    CompInfo.YesNoClick = 0

                    GlobalConstant.YesCancel = False
                    frmMsgYesNoCancel.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNoCancel.lblTitle.Text = "Warning Restore Data !"
                    frmMsgYesNoCancel.lblMsg.Text = "Data for company '" & kk & " ' Already exist. Shall I Overwrite it ?"
                    frmMsgYesNoCancel.ShowDialog(Me)
                    frmMsgYesNoCancel.Dispose()
                    KpBackScreen1.ProgBar.Value = 0
                    If CompInfo.YesNoClick = 0 Then
                        MsgBox("overrite ")
                        CompInfo.YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.smile
                        frmMsgOk.lblTitle.Text = "Restore Data !"
                        frmMsgOk.lblMsg.Text = "Restore successful."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        Me.Close()
                        Exit For
                    ElseIf CompInfo.YesNoClick = 0 And GlobalConstant.YesCancel = False Then

                        KpBackScreen1.ProgBar.Value = 0
                        KpBackScreen1.ProgBar.Visible = True
                        Application.DoEvents()
                        tmpCode = GlobalConstant.C_DB.SQLDatabaseMax

                        ' RESTORE accepts variables for both the database name and the disk path,
                        ' so the target name and the file path go in as parameters instead of
                        ' being spliced into the text.
                        cmd = New SqlCommand("restore database @DbName from disk=@BakPath", con)
                        cmd.Parameters.AddWithValue("@DbName", tmpCode)
                        cmd.Parameters.AddWithValue("@BakPath", txtDataDir.TextBox1.Text & "\DataDS\db.bak")
                        KpBackScreen1.ProgBar.Value = 30
                        KpBackScreen1.ProgBar.Visible = True
                        Application.DoEvents()

                        con.Open()
                        ' Clears the connection pools so idle pooled connections to the target
                        ' database do not hold it open while RESTORE needs exclusive use.
                        SqlConnection.ClearAllPools()
                        cmd.ExecuteNonQuery()
                        cmd = New SqlCommand("restore database @DbName from disk=@BakPath", con)
                        cmd.Parameters.AddWithValue("@DbName", tmpCode & "2018")
                        cmd.Parameters.AddWithValue("@BakPath", txtDataDir.TextBox1.Text & "\DataDS\db2018.bak")
                        cmd.ExecuteNonQuery()
                        KpBackScreen1.ProgBar.Value = 99
                        KpBackScreen1.ProgBar.Visible = True
                        Application.DoEvents()

                        KpBackScreen1.ProgBar.Value = 100
                        KpBackScreen1.ProgBar.Visible = True
                        Application.DoEvents()

                        con.Close()

                        KpBackScreen1.ProgBar.Visible = False
                        Application.DoEvents()

                        CompInfo.YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.smile
                        frmMsgOk.lblTitle.Text = "Restore Data !"
                        frmMsgOk.lblMsg.Text = "Restore successful."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        Exit For
                    ElseIf GlobalConstant.YesCancel = True Then

                        Exit Sub
                    End If
                End If
            Next
        Else

        End If
        ' Runs after the matching loop in every case: it deletes and re-extracts the archive, then
        ' restores both backup files through a fresh connection.
        con = New SqlConnection("Data Source=" & GlobalConstant.SetServer_CC & ";Integrated Security=SSPI;Initial Catalog=master")
        DeleteDirectory(SetDataDir & "\DataDS")
        ZipFile.ExtractToDirectory(SetDataDir & "\DataDS.BKP", SetDataDir & "\DataDS")
        tmpCode = GlobalConstant.C_DB.SQLDatabaseMax


        cmd = New SqlCommand("restore database @DbName from disk=@BakPath", con)
        cmd.Parameters.AddWithValue("@DbName", tmpCode)
        cmd.Parameters.AddWithValue("@BakPath", txtDataDir.TextBox1.Text & "\DataDS\db.bak")
        con.Open()
        SqlConnection.ClearAllPools()
        cmd.ExecuteNonQuery()
        cmd = New SqlCommand("restore database @DbName from disk=@BakPath", con)
        cmd.Parameters.AddWithValue("@DbName", tmpCode & "2018")
        cmd.Parameters.AddWithValue("@BakPath", txtDataDir.TextBox1.Text & "\DataDS\db2018.bak")
        cmd.ExecuteNonQuery()
        con.Close()

        MsgBox("Restore successful")
    End Sub
 
    ''' <summary>
    ''' Escape closes the form, and F2 runs the same restore as the Save button.
    ''' </summary>
    Private Sub frmRestore_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView1 with one row for each CompanyInfo row of each database whose name matches
    ''' '%DollarComp%_db'. The columns are the company name, code, financial-year range and total
    ''' size in MB. It connects with the sa login and GlobalConstant.SetPassword_CC. It uses four
    ''' connections because the outer reader on con stays open while the inner queries run, and one
    ''' connection carries only one open reader at a time.
    ''' </summary>
    Private Sub LoadSqlCompany()

        Dim Table As SqlDataReader
        Dim Table2 As SqlDataReader
        Dim con As SqlConnection = New SqlConnection
        Dim cmd As SqlCommand
        Dim con2 As SqlConnection = New SqlConnection
        Dim cmd2 As SqlCommand
        Dim con3 As SqlConnection = New SqlConnection
        Dim cmd3 As SqlCommand
        Dim con4 As SqlConnection = New SqlConnection

        con.ConnectionString = "Data Source=" & GlobalConstant.SetServer_CC & ";Initial Catalog=master;Persist Security Info=True;User ID=sa;Password= " & GlobalConstant.SetPassword_CC & ""
        con.Open()
        con3.ConnectionString = "Data Source=" & GlobalConstant.SetServer_CC & ";Initial Catalog=master;Persist Security Info=True;User ID=sa;Password= " & GlobalConstant.SetPassword_CC & ""
        con3.Open()

        ListView1.Columns.Clear()
        ListView1.Items.Clear()
        ListView1.View = View.Details
        ListView1.GridLines = True
        ListView1.GridLines = True
        ListView1.FullRowSelect = True
        ListView1.Columns.Add("Company Name", 365, HorizontalAlignment.Left)
        ListView1.Columns.Add("Code", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("Fin. Year(s)", 200, HorizontalAlignment.Right)
        ListView1.Columns.Add("Size (MB)", 100, HorizontalAlignment.Right)

        ' In LIKE, "_" matches any single character, so the pattern ends in any character followed
        ' by "db". Year databases end in digits and so are left out.
        cmd = New SqlCommand("select Name from   master.sys.databases where name like '%DollarComp%_db'", con)
        Table = cmd.ExecuteReader()
        Do While Table.Read()
            ' The connection is closed before its ConnectionString changes, because a
            ' SqlConnection does not allow that change while it is open.
            If con2.State = ConnectionState.Open Then
                con2.Close()
            End If
            con2.ConnectionString = "Data Source=" & GlobalConstant.SetServer_CC & ";Initial Catalog=" & Table(0) & ";Persist Security Info=True;User ID=sa;Password= " & GlobalConstant.SetPassword_CC & ""
            con2.Open()
            cmd2 = New SqlCommand("select Name from   companyinfo ", con2)
            Table2 = cmd2.ExecuteReader()
            Do While Table2.Read()
                Dim item As ListViewItem = New ListViewItem(Table2(0).ToString)

                ' Stripping "Dollar" and "_db" turns DollarCOMP0003_db into the code COMP0003.
                ' Restore_SQL_OverWrite rebuilds the database name from this code.
                item.SubItems.Add(Replace(Replace(Table(0).ToString, "Dollar", ""), "_db", ""))
                If con3.State = ConnectionState.Open Then
                    con3.Close()
                End If

                con3.ConnectionString = "Data Source=" & GlobalConstant.SetServer_CC & ";Initial Catalog=master;Persist Security Info=True;User ID=sa;Password= " & GlobalConstant.SetPassword_CC & ""
                con3.Open()
                ' The first row in descending name order is the newest database that starts with
                ' the base name. The sub-select counts the names that start with the base name
                ' followed by "2", which gives the number of year databases.
                cmd3 = New SqlCommand("select top 1 name,(select COUNT(name) from master.sys.databases where name like '" & Table(0) & "2%') as YearCount from   master.sys.databases where name like '" & Table(0) & "%' order by name desc", con3)
                Dim table3 As SqlDataReader
                table3 = cmd3.ExecuteReader()
                Do While table3.Read()
                    ' The suffix left after removing the base name is shown as "suffix-(suffix+1)
                    ' ( count Yr)". Here + is evaluated before &. If only the base database
                    ' exists, the suffix is empty, Val gives 0, and the cell shows "-1 ( 0 Yr)".
                    item.SubItems.Add(Replace(table3(0).ToString, Table(0) & "", "") & "-" & Val(Replace(table3(0).ToString, Table(0) & "", "")) + 1 & " ( " & table3(1).ToString & " Yr)")
                Loop
                table3.Close()
                con3.Close()
                cmd3.Dispose()

                If con4.State = ConnectionState.Open Then
                    con4.Close()
                End If

                con4.ConnectionString = "Data Source=" & GlobalConstant.SetServer_CC & ";Initial Catalog=master;Persist Security Info=True;User ID=sa;Password= " & GlobalConstant.SetPassword_CC & ""
                con4.Open()
                ' sys.master_files stores size in 8 KB pages, so multiplying by 8 and dividing by
                ' 1024 gives MB, rounded to one decimal place. The LIKE on logical file names adds
                ' up the data and log files of the base database and of its year databases.
                cmd3 = New SqlCommand("SELECT CAST(ROUND(SUM(size) * 8 / 1024.0, 1) AS DECIMAL(18,1)) Size_MBs FROM sys.master_files where name like '" & Table(0) & "%'", con4)
                Dim table4 As SqlDataReader
                table4 = cmd3.ExecuteReader()
                Do While table4.Read()
                    item.SubItems.Add(table4(0).ToString)
                Loop
                table4.Close()
                con4.Close()
                cmd3.Dispose()

                ListView1.Items.Add(item)
            Loop
            Table2.Close()
            con2.Close()
            cmd2.Dispose()
        Loop
        Table.Close()

        con.Close()
        con2.Close()
        con3.Close()
        con4.Close()
        Table.Dispose()
        con.Dispose()
        con2.Dispose()
        con3.Dispose()
        con4.Dispose()

    End Sub
    ''' <summary>
    ''' Fills ListView1 with the name and folder code of every COMP* folder under the SetDataDir
    ''' registry value, sorted by name. Each folder's db.dds is opened through the shared cnnOLEDB
    ''' connection, and the name comes from the first CompanyInfo row. A folder whose table has no
    ''' rows is listed with an empty name. SaveAccRestore's gap search relies on this sorted order.
    ''' </summary>
    Private Sub LoadAccessCompany()
        ListView1.Columns.Clear()
        ListView1.Items.Clear()
        ListView1.View = View.Details
        ListView1.GridLines = True
        ListView1.GridLines = True
        ListView1.FullRowSelect = True
        ListView1.Columns.Add("Company Name", 365, HorizontalAlignment.Left)
        ListView1.Columns.Add("Code", 100, HorizontalAlignment.Left)

        Dim SetDataDir As String
        SetDataDir = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", Nothing)
        On Error GoTo Err_1
        Dim ch As String
        For Each dir As String In System.IO.Directory.GetDirectories(SetDataDir, "COMP*").OrderBy(Function(D) D)
            ' The shared connection is closed before its connection string is replaced for the
            ' next folder.
            If cnnOLEDB.State = ConnectionState.Open Then
                cnnOLEDB.Close()
            End If
            Dim ConStr As String = "Provider=Microsoft.Jet.OleDb.4.0;Jet OLEDB:Database Password=<database-password>;data source=" & dir & "\db.dds"
            cnnOLEDB.ConnectionString = ConStr
            cnnOLEDB.Open()
            cmdOLEDB.CommandText = "SELECT Name FROM CompanyInfo"
            cmdOLEDB.Connection = cnnOLEDB
            Dim Ch1 As String = ""
            Dim reader2 As OleDbDataReader = cmdOLEDB.ExecuteReader()
            If reader2.Read Then
                Ch1 = reader2(0).ToString
                reader2.Close()
            End If
            Dim item As ListViewItem = New ListViewItem(Ch1)
            item.SubItems.Add(Path.GetFileName(dir))
            ListView1.Items.Add(item)

            ListView1.Focus()
            ' Selects and focuses the first row, so keyboard navigation starts at the top of the
            ' list.
            ListView1.Items(0).Selected = True
            ListView1.Items(0).Focused = True
            ListView1.Items(0).Selected = True

        Next
        If cnnOLEDB.State = ConnectionState.Open Then
            cnnOLEDB.Close()
        End If
        Exit Sub
' Error numbers 91 and 5, for example a missing SetDataDir value reaching GetDirectories, are
' reported as an unset data directory. Any other error shows its description.
Err_1:
        If Err.Number = 91 Or Err.Number = 5 Then
            MsgBox("Data Directory Not Set")
            Exit Sub
        End If
        MsgBox(Err.Description)
    End Sub
    ''' <summary>
    ''' Draws each column header itself: a steel-blue fill with white bold Arial 10 text. Center and
    ''' Right alignment are mapped to StringAlignment, and Left keeps the default near alignment.
    ''' The ListView raises this event only when owner drawing is on.
    ''' </summary>
    Private Sub ListView1_DrawColumnHeader(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles ListView1.DrawColumnHeader
        Dim sf As New StringFormat
        If e.Header.TextAlign = HorizontalAlignment.Center Then
            sf.Alignment = StringAlignment.Center
        ElseIf e.Header.TextAlign = HorizontalAlignment.Right Then
            sf.Alignment = StringAlignment.Far
        End If
        ' The default background is drawn first, and the rectangle fill below then paints over it.
        e.DrawBackground()
        e.Graphics.FillRectangle(Brushes.SteelBlue, e.Bounds)
        Dim headerFont As New Font("Arial", 10, FontStyle.Bold)
        e.Graphics.DrawString(e.Header.Text, headerFont, Brushes.White, e.Bounds, sf)
        headerFont.Dispose()
        sf.Dispose()
    End Sub
    ''' <summary>
    ''' Rows are drawn by the system, so only the headers get custom drawing.
    ''' </summary>
    Private Sub ListView1_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles ListView1.DrawItem
        e.DrawDefault = True
    End Sub
    ''' <summary>
    ''' Returns the total size in bytes of the files in a folder, adding subfolders recursively when
    ''' includeSubDir is True. For example, files of 100 and 200 bytes plus a subfolder holding 50
    ''' bytes give 350 with subfolders included and 300 without.
    ''' </summary>
    Private Function DirectorySize(ByVal dInfo As DirectoryInfo, ByVal includeSubDir As Boolean) As Long
        ' Enumerate all the files.
        Dim totalSize As Long = dInfo.EnumerateFiles().Sum(Function(file) file.Length)
        ' If Including subdirectory size...
        If includeSubDir Then
            ' Enumerate all the sub-directories.
            totalSize += dInfo.EnumerateDirectories().Sum(Function(dir) DirectorySize(dir, True))
        End If
        Return totalSize
    End Function
    ''' <summary>
    ''' Wraps an identifier in brackets and doubles any closing bracket, so a]b becomes [a]]b]. This
    ''' keeps a database name one identifier inside dynamic SQL.
    ''' </summary>
    Private Shared Function QuoteSqlName(ByVal name As String) As String
        Return "[" & Replace(name, "]", "]]") & "]"
    End Function
    ''' <summary>
    ''' Builds a Unicode string literal with single quotes doubled, so O'Neil becomes N'O''Neil'.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return "N'" & Replace(value, "'", "''") & "'"
    End Function
    ''' <summary>
    ''' Replaces an existing company with the backup. It drops the company's main database and its
    ''' year database, then restores the backup as a new company without the date stamp. CompanyName
    ''' is the code from ListView1, such as COMP0003, and OldDBName is descriptor field 1. Errors
    ''' raised here go up to Restore_SQL's handler, which reports that the company is in use.
    ''' </summary>
    Private Sub Restore_SQL_OverWrite(ByVal OldDBName As String, ByVal CompanyName As String)
        Dim namedb As String
        Dim namedblog As String
        Dim S_ As String
        Dim c_ As SqlClient.SqlConnection
        Dim Passwd As String = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetSQLDatabase", Nothing)
        Dim Passwd_P As String = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetPassword", Nothing)
        Dim User_ As String = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetUser", Nothing)
        Dim Server_ As String = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetServer", Nothing)
        Dim Table As SqlDataReader
        ' OldDBName joins two names with a separator character: arr(0) is the main database and
        ' arr(1) is the year database.
        Dim arr() = Split(OldDBName, "Æ")
        Dim Sql As String
        namedb = "Dollar" & CompanyName & "_db"
        ' "Dollar" plus an eight-character code plus "_db" is 17 characters long, for example
        ' DollarCOMP0001_db. Characters 18 to 21 of arr(1) are therefore its four-character year
        ' suffix, which is appended to the company's own database name.
        namedblog = "Dollar" & CompanyName & "_db" & Mid(CStr(arr(1)), 18, 4)
        ' Logs into master with the server, user and password stored in the registry.
        Dim ConStr As String = "Data Source=" & Server_ & ";User ID=" & User_ & ";Password=" & Passwd_P & ";Initial Catalog=master"
        Dim masterCon As New SqlClient.SqlConnection(ConStr)
        If masterCon.State = ConnectionState.Open Then
            masterCon.Close()
        End If
        masterCon.Open()
        Try
        Sql = ""
        ' SINGLE_USER WITH ROLLBACK IMMEDIATE disconnects other sessions and rolls back their
        ' work, so the DROP that follows can run.
        Sql = "ALTER DATABASE  " & QuoteSqlName(namedb) & " SET SINGLE_USER WITH ROLLBACK IMMEDIATE"
        Dim cmd As SqlClient.SqlCommand = New SqlCommand(Sql, masterCon)
        cmd.ExecuteNonQuery()
        Sql = "drop database " & QuoteSqlName(namedb) & ""
        cmd = New SqlClient.SqlCommand(Sql, masterCon)
        cmd.ExecuteNonQuery()

        Sql = "ALTER DATABASE  " & QuoteSqlName(namedblog) & " SET SINGLE_USER WITH ROLLBACK IMMEDIATE"
        cmd = New SqlClient.SqlCommand(Sql, masterCon)
        cmd.ExecuteNonQuery()
        Sql = "drop database " & QuoteSqlName(namedblog) & ""
        cmd = New SqlClient.SqlCommand(Sql, masterCon)
        cmd.ExecuteNonQuery()
        Finally
            ' Closing in Finally releases the connection even when a statement fails; the
            ' exception still reaches the caller.
            masterCon.Close()
        End Try

        ' The dropped code is now free, so the gap search in Restore_SQL_NewCompany can reuse it.
        ' For example, dropping DollarCOMP0002_db among codes 0001 to 0003 gives DollarCOMP0002_db
        ' again.
        Restore_SQL_NewCompany(OldDBName, False)

        Me.Close()
    End Sub
    ''' <summary>
    ''' Restores db.bak as a new database named by GlobalConstant.C_DB.SQLDatabaseMax while
    ''' OldDBName keeps existing. The logical files of OldDBName are first renamed with an "R"
    ''' prefix. The new database's logical files are then renamed to its own name, and OldDBName's
    ''' original names are put back. Restore_Exist then restores the year backups. MOVE places the
    ''' files in sqlDataFolderPath, so GetSqlFolderPath must have run first.
    ''' </summary>
    Private Sub Restore_SQL_ExistCompany(ByRef OldDBName As String)
        Dim strq As GALRAZO.ExecuteQuery = GlobalConstant.C_EQ
        Dim sql As String
        Dim tmp_code As String
        Dim con3 As SqlClient.SqlConnection
        Dim cmd3 As SqlClient.SqlCommand
        Dim Table3 As SqlClient.SqlDataReader
        strq.RunSysMasterSqlQuery("ALTER DATABASE  " & OldDBName & " MODIFY FILE (NAME=N'" & OldDBName & "', NEWNAME=N'R" & OldDBName & "')")
        Application.DoEvents()
        strq.RunSysMasterSqlQuery("ALTER DATABASE  " & OldDBName & " MODIFY FILE (NAME=N'" & OldDBName & "_log', NEWNAME=N'R" & OldDBName & "_log')")
        Application.DoEvents()

        ' Uses a SQL login from GlobalConstant here, while some other routines use the registry
        ' values or Windows authentication.
        con = New SqlClient.SqlConnection("Server=" & GlobalConstant.SetServer_CC & ";uid=" & GlobalConstant.SetUser_CC & ";pwd=" & GlobalConstant.SetPassword_CC & ";database=master")
        KpBackScreen1.ProgBar.Value = 30
        KpBackScreen1.ProgBar.Visible = True
        Application.DoEvents()
        con.Open()
        SqlConnection.ClearAllPools()
        Application.DoEvents()

        tmpRestoreCode = GlobalConstant.C_DB.SQLDatabaseMax
        ' REPLACE lets RESTORE overwrite an existing database of the target name. The MOVE clauses
        ' name the backup's logical files by OldDBName and OldDBName_log, so the backup must use
        ' those logical names.
        sql = "RESTORE DATABASE " & tmpRestoreCode & "  FROM DISK = '" & txtDataDir.TextBox1.Text & "\DataDS\db.bak' With Move '" & OldDBName & "' TO '" & sqlDataFolderPath & "\" & tmpRestoreCode & ".mdf', Move '" & OldDBName & "_log' TO '" & sqlDataFolderPath & "\" & tmpRestoreCode & "_log.ldf',  Replace"
        Application.DoEvents()
        KpBackScreen1.ProgBar.Value = 45
        KpBackScreen1.ProgBar.Visible = True
        Application.DoEvents()
        GlobalConstant.C_EQ.RunSysMasterSqlQuery(sql)
        Application.DoEvents()
        KpBackScreen1.ProgBar.Value = 50
        Application.DoEvents()


        con = New SqlClient.SqlConnection("Server=" & GlobalConstant.SetServer_CC & ";uid=" & GlobalConstant.SetUser_CC & ";pwd=" & GlobalConstant.SetPassword_CC & ";database=" & tmpRestoreCode & "")
        sql = "SELECT top 1 [Name] FROM CompanyInfo"
        If con.State = ConnectionState.Open Then
            con.Close()
        End If
        con.Open()
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand(sql, con)
        Dim Table As SqlClient.SqlDataReader = cmd.ExecuteReader
        Dim CompName As String
        Do While Table.Read
            If Len(Table("Name").ToString) > 37 Then
                CompName = Mid(Table("Name").ToString, 1, 38) & "(" & Format(Now(), "dd-MM-yyyy") & ")"
            Else
                CompName = Table("Name").ToString & " " & "(" & Format(Now(), "dd-MM-yyyy") & ")"
            End If
        Loop
        Table.Close()
        con.Close()
        ' Gives the restored database's logical files its own name, so later lookups by logical
        ' name find the data and log files under the new database.
        strq.RunSysMasterSqlQuery("ALTER DATABASE  " & tmpRestoreCode & " MODIFY FILE (NAME=N'" & OldDBName & "', NEWNAME=N'" & tmpRestoreCode & "')")

        KpBackScreen1.ProgBar.Value = 55
        Application.DoEvents()

        strq.RunSysMasterSqlQuery("ALTER DATABASE  " & tmpRestoreCode & " MODIFY FILE (NAME=N'" & OldDBName & "_log', NEWNAME=N'" & tmpRestoreCode & "_log')")
        KpBackScreen1.ProgBar.Value = 60
        Application.DoEvents()
        ' Restores OldDBName's original logical names, undoing the "R" renames made at the start.
        strq.RunSysMasterSqlQuery("ALTER DATABASE  " & OldDBName & " MODIFY FILE (NAME=N'R" & OldDBName & "', NEWNAME=N'" & OldDBName & "')")
        KpBackScreen1.ProgBar.Value = 65
        Application.DoEvents()
        strq.RunSysMasterSqlQuery("ALTER DATABASE  " & OldDBName & " MODIFY FILE (NAME=N'R" & OldDBName & "_log', NEWNAME=N'" & OldDBName & "_log')")
        KpBackScreen1.ProgBar.Value = 70
        Application.DoEvents()


        KpBackScreen1.ProgBar.Value = 95
        Application.DoEvents()
        KpBackScreen1.ProgBar.Value = 99
        Application.DoEvents()
        Threading.Thread.Sleep(100)
        Application.DoEvents()

        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        Threading.Thread.Sleep(100)
        Application.DoEvents()


        Restore_Exist()
    End Sub
    ''' <summary>
    ''' Restores one year backup into the database CompanyName while OldDBName keeps existing. Like
    ''' Restore_SQL_ExistCompany, it renames OldDBName's logical files with an "R" prefix around the
    ''' restore. From the On Error line onward any error is skipped, and execution continues with
    ''' the next statement.
    ''' </summary>
    Private Sub Restore_SQL_ExistCompany_FYear(ByRef OldDBName As String, ByRef CompanyName As String)
        Dim strq As GALRAZO.ExecuteQuery = GlobalConstant.C_EQ
        Dim sql As String
        strq.RunSysMasterSqlQuery("ALTER DATABASE  " & OldDBName & " MODIFY FILE (NAME=N'" & OldDBName & "', NEWNAME=N'R" & OldDBName & "')")
        Application.DoEvents()
        strq.RunSysMasterSqlQuery("ALTER DATABASE  " & OldDBName & " MODIFY FILE (NAME=N'" & OldDBName & "_log', NEWNAME=N'R" & OldDBName & "_log')")
        Application.DoEvents()

        con = New SqlClient.SqlConnection("Data Source=" & GlobalConstant.SetServer_CC & ";Integrated Security=SSPI;Initial Catalog=master")
        KpBackScreen1.ProgBar.Value = 30
        KpBackScreen1.ProgBar.Visible = True
        Application.DoEvents()
        con.Open()
        SqlConnection.ClearAllPools()
        Application.DoEvents()
        On Error GoTo restore
        cmd.ExecuteNonQuery()
        Application.DoEvents()
        ' The backup file is "db" plus the last four characters of CompanyName, so a target ending
        ' in "_db2018" reads db2018.bak from the extracted DataDS folder.
        sql = "RESTORE DATABASE " & CompanyName & "  FROM DISK = '" & txtDataDir.TextBox1.Text & "\DataDS\db" & Mid(CompanyName, Len(CompanyName) - 3) & ".bak' With Move '" & OldDBName & "' TO '" & sqlDataFolderPath & "\" & CompanyName & ".mdf', Move '" & OldDBName & "_log' TO '" & sqlDataFolderPath & "\" & CompanyName & "_log.ldf',  Replace"
        Application.DoEvents()
        KpBackScreen1.ProgBar.Value = 45
        KpBackScreen1.ProgBar.Visible = True
        Application.DoEvents()
        GlobalConstant.C_EQ.RunSysMasterSqlQuery(sql)
        Application.DoEvents()
        KpBackScreen1.ProgBar.Value = 50
        Application.DoEvents()

        strq.RunSysMasterSqlQuery("ALTER DATABASE  " & OldDBName & " MODIFY FILE (NAME=N'R" & OldDBName & "', NEWNAME=N'" & OldDBName & "')")
        KpBackScreen1.ProgBar.Value = 65
        Application.DoEvents()
        strq.RunSysMasterSqlQuery("ALTER DATABASE  " & OldDBName & " MODIFY FILE (NAME=N'R" & OldDBName & "_log', NEWNAME=N'" & OldDBName & "_log')")
        KpBackScreen1.ProgBar.Value = 70
        Application.DoEvents()


        KpBackScreen1.ProgBar.Value = 95
        Application.DoEvents()
        KpBackScreen1.ProgBar.Value = 99
        Application.DoEvents()
        Threading.Thread.Sleep(100)
        Application.DoEvents()

        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        Threading.Thread.Sleep(100)
        Application.DoEvents()


restore:
        Resume Next
    End Sub
    ''' <summary>
    ''' Restores both backup files as a new company under the first free DollarCOMPnnnn_db code. The
    ''' steps are: find the code, read each backup's logical file names, work out physical file
    ''' paths from the existing files, restore with MOVE, and rename the logical files after the new
    ''' databases. With EnterDate True it also stamps the company name with the current date.
    ''' DataBaseName is descriptor field 1, holding the two names joined by a separator.
    ''' </summary>
    Private Sub Restore_SQL_NewCompany(ByVal DataBaseName As String, Optional ByVal EnterDate As Boolean = True)
        Dim PasswdDB As String = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetSQLDatabase", Nothing)
        Dim PasswdDB_P As String = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetPassword", Nothing)
        Dim User_ As String = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetUser", Nothing)
        Dim Server_ As String = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetServer", Nothing)
        Dim MaxCompCode As Integer = 1
        Dim sql As String = ""
        Dim Table As SqlDataReader
        Dim Table2 As SqlDataReader
        Dim con3 As SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand
        tmpRestoreCode = "DollarCOMP" & Format(MaxCompCode, "0000") & "_db"
        ' The list is sorted by name so the scan below can stop at the first gap. Year databases
        ' end in digits and do not match the pattern.
        sql = "select Name from   master.sys.databases where name like '%DollarCOMP%_db' order by Name"

        Dim ConStr As String = "Data Source=" & Server_ & ";User ID=" & User_ & ";Password=" & PasswdDB_P & ";Initial Catalog=master"
        con3 = New SqlConnection(ConStr)
        If con3.State = ConnectionState.Open Then
            con3.Close()
        End If
        con3.Open()
        cmd = New SqlCommand(sql, con3)
        Table = cmd.ExecuteReader
        Do While Table.Read
            ' Both COMP and Comp spellings count as taken. With DollarCOMP0001_db,
            ' DollarCOMP0002_db and DollarCOMP0004_db, the third row does not match
            ' DollarCOMP0003_db, so that name is used. With no gap, the loop ends one past the
            ' last code.
            If Table(0) = "DollarCOMP" & Format(MaxCompCode, "0000") & "_db" Or Table(0) = "DollarComp" & Format(MaxCompCode, "0000") & "_db" Then
                MaxCompCode = MaxCompCode + 1
                tmpRestoreCode = "DollarCOMP" & Format(MaxCompCode, "0000") & "_db"
            Else
                tmpRestoreCode = "DollarCOMP" & Format(MaxCompCode, "0000") & "_db"
                Exit Do
            End If
        Loop
        Table.Close()

        ' The extracted .bak files are named after these two parts, for example arr(0) plus
        ' ".bak".
        Dim arr() = Split(DataBaseName, "Æ")

        ' RESTORE FILELISTONLY returns one row per file in the backup. INSERT ... EXEC needs a
        ' table variable whose columns match that result set exactly. The Type column separates
        ' the data file (D) from the log file (L).
        sql = " DECLARE @Table TABLE (LogicalName varchar(128),[PhysicalName] varchar(128),[Type] varchar,[FileGroupName] varchar(128), "
        sql &= " [Size] varchar(128),[MaxSize] varchar(128),[FileId]varchar(128),[CreateLSN]varchar(128),[DropLSN]varchar(128),"
        sql &= " [UniqueId]varchar(128),[ReadOnlyLSN]varchar(128),[ReadWriteLSN]varchar(128),[BackupSizeInBytes]varchar(128),"
        sql &= " [SourceBlockSize]varchar(128),[FileGroupId]varchar(128),[LogGroupGUID]varchar(128),[DifferentialBaseLSN]varchar(128),"
        sql &= " [DifferentialBaseGUID]varchar(128),[IsReadOnly]varchar(128),[IsPresent]varchar(128),[TDEThumbprint]varchar(128),[snapshoturl] varchar(128)"
        sql &= " )" & vbCrLf

        ' The path is passed as a parameter, and its quotes are doubled again because it is
        ' spliced into the dynamic EXEC string.
        sql &= " DECLARE @Path varchar(8000)=REPLACE(@BakPath, '''', '''''') " & vbCrLf
        sql &= " DECLARE @LogicalNameData varchar(128),@LogicalNameLog varchar(128)" & vbCrLf
        sql &= " INSERT INTO @table EXEC(' RESTORE FILELISTONLY  FROM DISK=''' +@Path+ '''')" & vbCrLf
        sql &= " SET @LogicalNameData=(SELECT LogicalName FROM @Table WHERE Type='D')" & vbCrLf
        sql &= " SET @LogicalNameLog=(SELECT LogicalName FROM @Table WHERE Type='L')" & vbCrLf
        sql &= " SELECT @LogicalNameData as m,@LogicalNameLog as n"
        Dim p1 As String = ""
        Dim p2 As String = ""
        Try
            cmd = New SqlCommand(sql, con3)
            cmd.Parameters.AddWithValue("@BakPath", txtDataDir.TextBox1.Text & "\DataDS\" & arr(0) & ".bak")
            Table2 = cmd.ExecuteReader
            Do While Table2.Read
                p1 = Trim(Table2(0))
                p2 = Trim(Table2(1))
            Loop

        Catch ex As Exception
            ' Fallback for servers whose FILELISTONLY result has no snapshoturl column. The table
            ' variable is declared again without it, and the query is retried.
            sql = " DECLARE @Table TABLE (LogicalName varchar(128),[PhysicalName] varchar(128),[Type] varchar,[FileGroupName] varchar(128), "
            sql &= " [Size] varchar(128),[MaxSize] varchar(128),[FileId]varchar(128),[CreateLSN]varchar(128),[DropLSN]varchar(128),"
            sql &= " [UniqueId]varchar(128),[ReadOnlyLSN]varchar(128),[ReadWriteLSN]varchar(128),[BackupSizeInBytes]varchar(128),"
            sql &= " [SourceBlockSize]varchar(128),[FileGroupId]varchar(128),[LogGroupGUID]varchar(128),[DifferentialBaseLSN]varchar(128),"
            sql &= " [DifferentialBaseGUID]varchar(128),[IsReadOnly]varchar(128),[IsPresent]varchar(128),[TDEThumbprint]varchar(128)"
            sql &= " )" & vbCrLf

            sql &= " DECLARE @Path varchar(8000)=REPLACE(@BakPath, '''', '''''') " & vbCrLf
            sql &= " DECLARE @LogicalNameData varchar(128),@LogicalNameLog varchar(128)" & vbCrLf
            sql &= " INSERT INTO @table EXEC(' RESTORE FILELISTONLY  FROM DISK=''' +@Path+ '''')" & vbCrLf
            sql &= " SET @LogicalNameData=(SELECT LogicalName FROM @Table WHERE Type='D')" & vbCrLf
            sql &= " SET @LogicalNameLog=(SELECT LogicalName FROM @Table WHERE Type='L')" & vbCrLf
            sql &= " SELECT @LogicalNameData as m,@LogicalNameLog as n"
            cmd = New SqlCommand(sql, con3)
            cmd.Parameters.AddWithValue("@BakPath", txtDataDir.TextBox1.Text & "\DataDS\" & arr(0) & ".bak")
            Table2 = cmd.ExecuteReader
            Do While Table2.Read
                p1 = Trim(Table2(0))
                p2 = Trim(Table2(1))
            Loop

        End Try
        Table2.Close()

        ' Same lookup for the year backup named by arr(1). Its logical names go into p11 and p12.
        sql = " DECLARE @Table TABLE (LogicalName varchar(128),[PhysicalName] varchar(128),[Type] varchar,[FileGroupName] varchar(128), "
        sql &= " [Size] varchar(128),[MaxSize] varchar(128),[FileId]varchar(128),[CreateLSN]varchar(128),[DropLSN]varchar(128),"
        sql &= " [UniqueId]varchar(128),[ReadOnlyLSN]varchar(128),[ReadWriteLSN]varchar(128),[BackupSizeInBytes]varchar(128),"
        sql &= " [SourceBlockSize]varchar(128),[FileGroupId]varchar(128),[LogGroupGUID]varchar(128),[DifferentialBaseLSN]varchar(128),"
        sql &= " [DifferentialBaseGUID]varchar(128),[IsReadOnly]varchar(128),[IsPresent]varchar(128),[TDEThumbprint]varchar(128),[snapshoturl] varchar(128)"
        sql &= " )" & vbCrLf

        sql &= " DECLARE @Path varchar(8000)=REPLACE(@BakPath, '''', '''''') " & vbCrLf
        sql &= " DECLARE @LogicalNameData varchar(128),@LogicalNameLog varchar(128)" & vbCrLf
        sql &= " INSERT INTO @table EXEC(' RESTORE FILELISTONLY  FROM DISK=''' +@Path+ '''')" & vbCrLf
        sql &= " SET @LogicalNameData=(SELECT LogicalName FROM @Table WHERE Type='D')" & vbCrLf
        sql &= " SET @LogicalNameLog=(SELECT LogicalName FROM @Table WHERE Type='L')" & vbCrLf
        sql &= " SELECT @LogicalNameData as m,@LogicalNameLog as n"
        Dim p11 As String
        Dim p12 As String
        Try
            cmd = New SqlCommand(sql, con3)
            cmd.Parameters.AddWithValue("@BakPath", txtDataDir.TextBox1.Text & "\DataDS\" & arr(1) & ".bak")
            Table2 = cmd.ExecuteReader
            Do While Table2.Read
                p11 = Trim(Table2(0))
                p12 = Trim(Table2(1))
            Loop

        Catch ex As Exception
            sql = " DECLARE @Table TABLE (LogicalName varchar(128),[PhysicalName] varchar(128),[Type] varchar,[FileGroupName] varchar(128), "
            sql &= " [Size] varchar(128),[MaxSize] varchar(128),[FileId]varchar(128),[CreateLSN]varchar(128),[DropLSN]varchar(128),"
            sql &= " [UniqueId]varchar(128),[ReadOnlyLSN]varchar(128),[ReadWriteLSN]varchar(128),[BackupSizeInBytes]varchar(128),"
            sql &= " [SourceBlockSize]varchar(128),[FileGroupId]varchar(128),[LogGroupGUID]varchar(128),[DifferentialBaseLSN]varchar(128),"
            sql &= " [DifferentialBaseGUID]varchar(128),[IsReadOnly]varchar(128),[IsPresent]varchar(128),[TDEThumbprint]varchar(128)"
            sql &= " )" & vbCrLf

            sql &= " DECLARE @Path varchar(8000)=REPLACE(@BakPath, '''', '''''') " & vbCrLf
            sql &= " DECLARE @LogicalNameData varchar(128),@LogicalNameLog varchar(128)" & vbCrLf
            sql &= " INSERT INTO @table EXEC(' RESTORE FILELISTONLY  FROM DISK=''' +@Path+ '''')" & vbCrLf
            sql &= " SET @LogicalNameData=(SELECT LogicalName FROM @Table WHERE Type='D')" & vbCrLf
            sql &= " SET @LogicalNameLog=(SELECT LogicalName FROM @Table WHERE Type='L')" & vbCrLf
            sql &= " SELECT @LogicalNameData as m,@LogicalNameLog as n"
            cmd = New SqlCommand(sql, con3)
            cmd.Parameters.AddWithValue("@BakPath", txtDataDir.TextBox1.Text & "\DataDS\" & arr(1) & ".bak")
            Table2 = cmd.ExecuteReader
            Do While Table2.Read
                p11 = Trim(Table2(0))
                p12 = Trim(Table2(1))
            Loop
        End Try
        Table2.Close()

        ' Derives physical paths from the files of existing Dollar databases. Codes are eight
        ' characters, so "_db" starts at position 15. An exact 3-character match means a main data
        ' file, for example DollarCOMP0001_db. "_db_log" is a main log, "_db20" is a year data
        ' file, and "_log" at position 22 is a year log such as DollarCOMP0001_db2018_log.
        sql = "select Name  , physical_name from sys.master_files where name like ('Dollar%') order by name"
        cmd = New SqlCommand(sql, con3)
        Table2 = cmd.ExecuteReader
        Dim ok As Integer = 0
        Dim PCD As String = ""
        Dim PCDL As String = ""
        Dim PAR As String = ""
        Dim PARL As String = ""
        Dim xa As String = ""
        Do While Table2.Read
            If Mid(Table2(0), 15, 7) = "_db" Then
                PCD = Trim(Table2(1))
                ok = 1
                xa = Trim(Table2(0))
            ElseIf Mid(Table2(0), 15, 7) = "_db_log" Then
                PCDL = Trim(Table2(1))
                ok = 1
            ElseIf Mid(Table2(0), 22, 4) = "_log" Then
                PARL = Trim(Table2(1))
                ok = 1
            ElseIf Mid(Table2(0), 15, 5) = "_db20" Then
                PAR = Trim(Table2(1))
                ok = 1
            End If
            ' When a file belongs to one of the backed-up databases themselves, its path is taken
            ' directly and ok becomes 2. Because ok is rewritten on every matching row, the last
            ' matching row in name order decides which replacement below applies.
            If Trim(Table2(0)) = Trim(arr(0)) Then
                ok = 2
                PCD = Trim(Table2(1))
            ElseIf Trim(Table2(0)) = Trim(arr(0)) & "_log" Then
                ok = 2
                PCDL = Trim(Table2(1))
            ElseIf Trim(Table2(0)) = Trim(arr(1)) Then
                ok = 2
                PAR = Trim(Table2(1))
            ElseIf Trim(Table2(0)) = Trim(arr(1)) & "_log" Then
                ok = 2
                PARL = Trim(Table2(1))
            End If
        Loop
        Table2.Close()
        ' The chosen paths still contain the source database's name. Replacing xa, the last main
        ' data file seen, or arr(0) with tmpRestoreCode points them at the new database's file
        ' names in the same folders.
        If ok = 1 Then
            PCD = Replace(PCD, "" & xa & "", "" & tmpRestoreCode & "")
            PCDL = Replace(PCDL, "" & xa & "", "" & tmpRestoreCode & "")
            PAR = Replace(PAR, "" & xa & "", "" & tmpRestoreCode & "")
            PARL = Replace(PARL, "" & xa & "", "" & tmpRestoreCode & "")
        ElseIf ok = 2 Then
            PCD = Replace(PCD, "" & Trim(arr(0)) & "", "" & tmpRestoreCode & "")
            PCDL = Replace(PCDL, "" & Trim(arr(0)) & "", "" & tmpRestoreCode & "")
            PAR = Replace(PAR, "" & Trim(arr(0)) & "", "" & tmpRestoreCode & "")
            PARL = Replace(PARL, "" & Trim(arr(0)) & "", "" & tmpRestoreCode & "")
        End If

        ' The year database is the new code plus characters 18 to 21 of arr(1), its year suffix,
        ' for example DollarCOMP0003_db followed by those four characters.
        Dim dbName_ As String = tmpRestoreCode & Mid(arr(1), 18, 4)
        ' When there are no Dollar files at all, the new files go next to master's files. For
        ' example, a path ending in master.mdf becomes one ending in DollarCOMP0003_db.mdf, and
        ' the year database gets dbName_ in the same way.
        If ok = 0 Then
            sql = "select Name  , physical_name from sys.master_files where name like ('mast%') order by name"
            cmd = New SqlCommand(sql, con3)
            Table2 = cmd.ExecuteReader
            Do While Table2.Read
                If Trim(Table2(0)) = "master" Then
                    PCD = Trim(Table2(1))
                    PAR = Trim(Table2(1))
                ElseIf Trim(Table2(0)) = "mastlog" Then
                    PCDL = Trim(Table2(1))
                    PARL = Trim(Table2(1))
                End If

            Loop
            PCD = Replace(PCD, "master", "" & tmpRestoreCode & "")
            PAR = Replace(PAR, "master", "" & dbName_ & "")
            PCDL = Replace(PCDL, "mastlog", "" & tmpRestoreCode & "_log")
            PARL = Replace(PARL, "mastlog", "" & dbName_ & "_log")
        End If
        Table2.Close()
        ' WITH RECOVERY brings the database online at once. MOVE relocates the backup's logical
        ' data and log files to the derived paths. If(x, "") sends an empty string when a variable
        ' is Nothing.
        sql = " RESTORE DATABASE @DbName FROM DISK = @BakPath"
        sql &= " WITH recovery,"
        sql &= "  Move  @DataName TO @DataFile,"
        sql &= "  Move  @LogName TO @LogFile"

        Dim cmd12 As SqlClient.SqlCommand = New SqlCommand(sql, con3)
        cmd12.Parameters.AddWithValue("@DbName", tmpRestoreCode)
        cmd12.Parameters.AddWithValue("@BakPath", txtDataDir.TextBox1.Text & "\DataDS\" & arr(0) & ".bak")
        cmd12.Parameters.AddWithValue("@DataName", If(p1, ""))
        cmd12.Parameters.AddWithValue("@DataFile", If(PCD, ""))
        cmd12.Parameters.AddWithValue("@LogName", If(p2, ""))
        cmd12.Parameters.AddWithValue("@LogFile", If(PCDL, ""))
        cmd12.ExecuteNonQuery()

        ' Renames the logical files to the database name and name_log. The position-15 and
        ' position-22 checks above depend on that naming when later restores derive their paths.
        sql = " ALTER DATABASE " & QuoteSqlName(tmpRestoreCode) & "  MODIFY FILE ( NAME = " & SqlText(p1) & ", newname = " & SqlText(tmpRestoreCode) & ");  "
        cmd12 = New SqlCommand(sql, con3)
        cmd12.ExecuteNonQuery()

        sql = " ALTER DATABASE " & QuoteSqlName(tmpRestoreCode) & "  MODIFY FILE ( NAME = " & SqlText(p2) & ", newname = " & SqlText(tmpRestoreCode & "_log") & ");"
        cmd12 = New SqlCommand(sql, con3)
        cmd12.ExecuteNonQuery()

        sql = " RESTORE DATABASE @DbName FROM DISK = @BakPath"
        sql &= " WITH recovery,"
        sql &= "  Move  @DataName TO @DataFile,"
        sql &= "  Move  @LogName TO @LogFile"

        cmd12 = New SqlCommand(sql, con3)
        cmd12.Parameters.AddWithValue("@DbName", dbName_)
        cmd12.Parameters.AddWithValue("@BakPath", txtDataDir.TextBox1.Text & "\DataDS\" & arr(1) & ".bak")
        cmd12.Parameters.AddWithValue("@DataName", If(p11, ""))
        cmd12.Parameters.AddWithValue("@DataFile", If(PAR, ""))
        cmd12.Parameters.AddWithValue("@LogName", If(p12, ""))
        cmd12.Parameters.AddWithValue("@LogFile", If(PARL, ""))
        cmd12.ExecuteNonQuery()

        sql = " ALTER DATABASE " & QuoteSqlName(dbName_) & "  MODIFY FILE ( NAME = " & SqlText(p11) & ", newname = " & SqlText(dbName_) & ");  "
        cmd12 = New SqlCommand(sql, con3)
        cmd12.ExecuteNonQuery()

        sql = " ALTER DATABASE " & QuoteSqlName(dbName_) & "  MODIFY FILE ( NAME = " & SqlText(p12) & ", newname = " & SqlText(dbName_ & "_log") & ");"
        cmd12 = New SqlCommand(sql, con3)
        cmd12.ExecuteNonQuery()
        con3.Close()
        If EnterDate Then
            ConStr = "Data Source=" & Server_ & ";User ID=" & User_ & ";Password=" & PasswdDB_P & ";Initial Catalog=" & tmpRestoreCode & ""
            con3 = New SqlConnection(ConStr)
            If con3.State = ConnectionState.Open Then
                con3.Close()
            End If
            con3.Open()

            sql = "select top 1  Name  from CompanyInfo"
            cmd = New SqlCommand(sql, con3)
            Table2 = cmd.ExecuteReader
            Dim company_ As String = ""
            Do While Table2.Read
                company_ = Trim(Table2(0))
            Loop
            Table2.Close()
            ' Only names of 35 characters or fewer, after trimming, get "  ( dd-MM-yyyy )"
            ' appended; longer names stay as they are. The UPDATE has no WHERE clause, so every
            ' CompanyInfo row receives the stamped name.
            If Len(Trim(company_)) <= 35 Then
                company_ = Trim(company_) & "  ( " & Format(Now(), "dd-MM-yyyy") & " )"
                sql = "update CompanyInfo set name='" & Replace(company_, "'", "''") & "' "
                cmd = New SqlCommand(sql, con3)
                cmd.ExecuteNonQuery()
            End If
            con3.Close()
        End If

        KpBackScreen1.ProgBar.Value = 70
        KpBackScreen1.ProgBar.Visible = True
        Application.DoEvents()

        KpBackScreen1.ProgBar.Value = 95
        Application.DoEvents()
        KpBackScreen1.ProgBar.Value = 99
        Application.DoEvents()
        Threading.Thread.Sleep(100)
        Application.DoEvents()

        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        Threading.Thread.Sleep(100)

        frmMsgOk.MsgImg.Image = My.Resources.smile
        frmMsgOk.lblTitle.Text = "Restore Successful !"
        frmMsgOk.lblMsg.Text = "Backup Restore Successfully."
        frmMsgOk.ShowDialog(Me)
        Me.Close()
    End Sub

    ''' <summary>
    ''' SQL Server entry point. It extracts the archive from txtDataDir, checks the model tag, and
    ''' asks for confirmation. A company already in ListView1 can then be overwritten (choice 1) or
    ''' restored again as a new dated copy (choice 2). A company not in the list is restored as new
    ''' without a date stamp. Errors go to ErrGoTo and execution resumes at the next statement.
    ''' </summary>
    Private Sub Restore_SQL()
        On Error GoTo ErrGoTo
        Dim St As String
        Dim LReadStr As String
        Dim STArray() As String

        Dim tmpStr As String, tmpRestoreStatus As Boolean
        Dim objReader As StreamReader
        objReader = New StreamReader(txtDataDir.TextBox1.Text & "\Disk.DS")
        LReadStr = objReader.ReadLine
        objReader.Close()
        ' The old extraction is cleared first, so ExtractToDirectory does not hit files that
        ' already exist.
        DeleteDirectory(txtDataDir.TextBox1.Text & "\DataDS")
        ZipFile.ExtractToDirectory(txtDataDir.TextBox1.Text & "\DataDS.BKP", txtDataDir.TextBox1.Text & "\DataDS")

        STArray = Split(LReadStr, "ƒ")
        kk = STArray(0)
        tmpStr = STArray(2)

        ' Same model check as the Access path: an empty tag or one equal to KP_Model is accepted.
        If tmpStr <> CompInfo.KP_Model And Len(tmpStr) <> 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "Backup File Belong to Acess Database. Can Not Restore."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If

        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.Question
        frmMsgYesNo.lblTitle.Text = "Data Restoration !"
        frmMsgYesNo.lblMsg.Text = "Backup for the company  " & STArray(0) & " taken on " & Format(File.GetCreationTime(txtDataDir.TextBox1.Text & "\Disk.DS"), "dd-MM-yyyy") & " ' is found. Do you want to restore it ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If CompInfo.YesNoClick = 0 Then Exit Sub

        Dim CodeMatch As String
        ' 999 marks that confirmation has passed, so ErrGoTo shows errors raised from here on.
        CompInfo.YesNoClick = 999
        tmpRestoreStatus = False
        ' The loop does not stop at the first match, so when names repeat, the last matching row
        ' supplies tmpRestoreCode.
        For IKG = 0 To ListView1.Items.Count - 1
            If kk = "( Company - " & ListView1.Items(IKG).Text & " )" Then
                tmpRestoreStatus = True
                tmpRestoreCode = ListView1.Items(IKG).SubItems(1).Text
            End If
        Next
        If tmpRestoreStatus Then
            CompInfo.YesNoClick = 0
            frmMsgYesNoCancel.MsgImg.Image = My.Resources.Question
            frmMsgYesNoCancel.lblTitle.Text = "Warning Restore Data !"
            frmMsgYesNoCancel.lblMsg.Text = "Data for company '" & kk & " ' Already exist. Shall I Overwrite it ?"
            frmMsgYesNoCancel.ShowDialog(Me)
            frmMsgYesNoCancel.Dispose()
            KpBackScreen1.ProgBar.Value = 0
            System.Windows.Forms.Application.DoEvents()
            ' Nothing compared with a number means zero, so leaving the dialog without a choice
            ' returns without restoring.
            If CompInfo.YesNoClick = Nothing Then
                Exit Sub
            ElseIf CompInfo.YesNoClick = 1 Then
                Restore_SQL_OverWrite(STArray(1), tmpRestoreCode)
                Exit Sub
            ElseIf CompInfo.YesNoClick = 2 Then
                Restore_SQL_NewCompany(STArray(1))
                Exit Sub
            End If
        Else
            Restore_SQL_NewCompany(STArray(1), False)
        End If
        ' Reached with a match only when the dialog's result was something other than 0, 1 or 2.
        ' It is also reached after an error was resumed past.
        If tmpRestoreStatus Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning Restore Data !"
            If CompInfo.YesNoClick = 1 Then
                frmMsgOk.lblMsg.Text = "Can not Override backup. Company already in used."
            Else
                frmMsgOk.lblMsg.Text = Err.Description
            End If
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        Exit Sub
ErrGoTo:
        ' Errors raised before confirmation show no message at this point. Resume Next continues
        ' with the statement after the one that failed.
        If tmpRestoreStatus Or CompInfo.YesNoClick = 999 Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning Restore Data !"
            If CompInfo.YesNoClick = 1 Then
                frmMsgOk.lblMsg.Text = "Can not Override backup. Company already in used."
            Else
                frmMsgOk.lblMsg.Text = Err.Description
            End If
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        Resume Next

    End Sub

    ''' <summary>
    ''' Reads the descriptor and asks for confirmation. Declining shows that the operation was
    ''' aborted. Accepting shows a message box and closes the form without copying or restoring
    ''' anything.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        On Error GoTo ErrGoTo
        Dim St As String
        Dim LReadStr As String
        Dim STArray() As String
        Dim tmpStr As String
        Dim objReader As StreamReader
        objReader = New StreamReader(txtDataDir.TextBox1.Text & "\Disk.DS")
        LReadStr = objReader.ReadLine
        objReader.Close()

        STArray = Split(LReadStr, "ƒ")
        kk = STArray(0)

        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.Question
        frmMsgYesNo.lblTitle.Text = "Data Restoration !"
        frmMsgYesNo.lblMsg.Text = "Backup for the company  " & STArray(0) & " taken on " & Format(File.GetCreationTime(txtDataDir.TextBox1.Text & "\Disk.DS"), "dd-MM-yyyy") & " ' is found. Do you want to restore it ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If CompInfo.YesNoClick = 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Restoration Not Successful !"
            frmMsgOk.lblMsg.Text = "Could not copy files." & vbCrLf & "(Operation aborted by user)."
            frmMsgOk.ShowDialog(Me)
            Exit Sub
        End If

        MsgBox("5555")
        Me.Close()
        Exit Sub
ErrGoTo:
        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
        frmMsgOk.lblTitle.Text = "Invalid  !"
        frmMsgOk.lblMsg.Text = Err.Description & "."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        Resume Next
    End Sub
    ''' <summary>
    ''' For each year backup (db2*.bak) in the extracted folder, reads the logical file names with
    ''' FILELISTONLY. It then passes the first name, with the target code plus the year suffix, to
    ''' Restore_SQL_OverWrite_FYear.
    ''' </summary>
    Private Sub RestoreQ()

        RestoreCompCode = tmpRestoreCode
        Dim mdfPath As String()
        Dim SetDataDir As String
        Dim Rs As Recordset
        Dim LgnName As String()

        SetDataDir = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetBackUp", Nothing)
        mdfPath = System.IO.Directory.GetFiles(SetDataDir & "\DataDS", "db2*.bak", IO.SearchOption.TopDirectoryOnly)
        For Each mdfFileName In mdfPath
            ' The array holds up to 31 logical names (indexes 0 to 30); only index 0 is used
            ' afterwards.
            ReDim LgnName(30)
            Dim N As Integer = 0
            Rs = GlobalConstant.C_EQ.RunSysMasterSqlQueryReturn("RESTORE FILELISTONLY from  disk='" & mdfFileName & "' ")
            Do While Not Rs.EOF
                LgnName(N) = CStr(Rs.Fields("LogicalName").Value)
                N = N + 1
                Rs.MoveNext()
            Loop
            Rs.Close()
            ' Mid from Len-7 takes the last eight characters of the path, for example "2018.bak"
            ' from "...\db2018.bak". The first four of those, "2018", form the year suffix.
            Restore_SQL_OverWrite_FYear(LgnName(0), RestoreCompCode & Mid(Mid(mdfFileName, Len(mdfFileName) - 7, Len(mdfFileName) - 3), 1, 4))
        Next
    End Sub
    ''' <summary>
    ''' Same year-backup loop as RestoreQ, but each file goes to Restore_SQL_ExistCompany_FYear with
    ''' tmpRestoreCode, RestoreCompCode and the four-character suffix joined as the target name. The
    ''' form reports success and closes when all files are done.
    ''' </summary>
    Private Sub Restore_Exist()
        Dim mdfPath As String()
        Dim SetDataDir As String
        Dim Rs As Recordset
        Dim LgnName As String()
        SetDataDir = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetBackUp", Nothing)
        mdfPath = System.IO.Directory.GetFiles(SetDataDir & "\DataDS", "db2*.bak", IO.SearchOption.TopDirectoryOnly)
        For Each mdfFileName In mdfPath
            ReDim LgnName(30)
            Dim N As Integer = 0
            Rs = GlobalConstant.C_EQ.RunSysMasterSqlQueryReturn("RESTORE FILELISTONLY from  disk='" & mdfFileName & "' ")
            Do While Not Rs.EOF
                LgnName(N) = CStr(Rs.Fields("LogicalName").Value)
                N = N + 1
                Rs.MoveNext()
            Loop
            Rs.Close()

            Restore_SQL_ExistCompany_FYear(LgnName(0), tmpRestoreCode & RestoreCompCode & Mid(Mid(mdfFileName, Len(mdfFileName) - 7, Len(mdfFileName) - 3), 1, 4))
        Next

        CompInfo.YesNoClick = 0
        frmMsgOk.MsgImg.Image = My.Resources.smile
        frmMsgOk.lblTitle.Text = "Restore Data !"
        frmMsgOk.lblMsg.Text = "Restore successful."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Asks GlobalConstant.C_CI to activate a master connection, then reads the physical path of
    ''' the first data file (type 0) from sys.database_files. The containing folder is kept in
    ''' sqlDataFolderPath. For example, a path ending in \master.mdf yields its folder.
    ''' </summary>
    Private Sub GetSqlFolderPath()
        '######################################
        'Get Sql Data File Folder Path
        '######################################

        GlobalConstant.C_CI.ActiveMasterSYSDatabase("driver={SQL Server}; server=" & GlobalConstant.SetServer_CC & ";uid=" & GlobalConstant.SetUser_CC & ";pwd=" & GlobalConstant.SetPassword_CC & ";database=master")
        GlobalConstant.C_CI.ActiveMasterSYSDatabase("Provider=SQLOLEDB; Data Source=" & GlobalConstant.SetServer_CC & " ; Initial Catalog=master; User ID=" & GlobalConstant.SetUser_CC & "; Password=" & GlobalConstant.SetPassword_CC & "; Trusted_Connection=no")
        Dim rs As Recordset
        rs = GlobalConstant.C_EQ.RunSysMasterSqlQueryReturn("select top 1 physical_name  from sys.database_files where type = 0 ")
        While Not rs.EOF
            sqlDataFolderPath = System.IO.Path.GetDirectoryName(rs.Fields("physical_name").Value)
            rs.MoveNext()
        End While
        rs.Close()
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' The Load event is attached here in code, after InitializeComponent has created the
        ' controls.
        AddHandler Load, AddressOf frmRestore_Load
    End Sub


    ''' <summary>
    ''' OLE DB connection and command shared by the LoadAccessCompany iterations. Its connection
    ''' string is replaced for each company folder, so it has to be closed between folders.
    ''' </summary>
    Dim cnnOLEDB As New System.Data.OleDb.OleDbConnection
    Dim cmdOLEDB As New System.Data.OleDb.OleDbCommand
    Dim cmdInsert As New System.Data.OleDb.OleDbCommand
    Dim cmdUpdate As New System.Data.OleDb.OleDbCommand
    Dim cmdDelete As New System.Data.OleDb.OleDbCommand

    Dim itemcoll(1000) As String

End Class
