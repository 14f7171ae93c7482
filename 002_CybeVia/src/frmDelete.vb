' Deletes a whole company, one financial year of it, or its newest financial year, working either
' on password-protected .dds files in a per-company data folder or on SQL Server databases, as the
' StringModel registry value selects. On load the year list is filled from db2*.dds files or from
' databases named after the company's main database plus a year, with "--All Financial Years--"
' always first. cmdSave_Click branches on FullYear: at zero it checks the typed user and password,
' then deletes the chosen year or everything; otherwise it removes the newest companyinfo row, but
' only when the latest year store holds no tran1 rows from that year's start. The company code,
' server and login come from shared values set outside this form, and YesNoClick carries the
' confirm dialog's answer back.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Math
Imports System.IO.DriveInfo
Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System
Public Class frmDelete
    Dim conn As SqlConnection
    Dim cmd As SqlCommand
    Dim da As SqlDataAdapter
    Dim ds As DataSet

    Dim conn2 As SqlConnection
    Dim cmd2 As SqlCommand
    Dim da2 As SqlDataAdapter
    Dim ds2 As DataSet

    Public Withoutuser As Boolean
    Dim itemcoll(1000) As String
    Dim cnnOLEDB As OleDbConnection = New OleDbConnection
    Dim cmdOLEDB As OleDbCommand = New OleDbCommand
    Dim cmdInsert As OleDbCommand = New OleDbCommand
    Dim cmdUpdate As OleDbCommand = New OleDbCommand
    Dim cmdDelete As OleDbCommand = New OleDbCommand
    Dim SqlDBConString As String
    Dim SqlDBFYConString As String

    Dim SqlDBCon As SqlConnection
    Dim SqlDBFYCon As SqlConnection
    Dim SqlComand As SqlCommand
    Dim sqlReader As SqlDataReader
    ''' <summary>
    ''' Read only by cmdSave_Click: zero selects company or year deletion; any other value selects
    ''' removal of the newest financial year entry.
    ''' </summary>
    Public FullYear As Integer
    Public ComapnyCode As String
    ''' <summary>
    ''' Both branches share one shape: confirm, lock the buttons, then pick the file store or SQL
    ''' Server by StringModel and run the matching routine, which closes the form on its own paths.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim StringModel As String
        Dim DataConnection As String
        If FullYear = 0 Then

            ' YesNoClick is reset before the dialog so that closing it without a choice reads as
            ' 0, which cancels just like 27, the Escape key code.
            YesNoClick = 0
            FrmmsgYesNo.MsgImg.Image = My.Resources.AutoNo
            FrmmsgYesNo.tmpfocusNo = True
            FrmmsgYesNo.lblTitle.Text = "Delete Company !"
            FrmmsgYesNo.lblMsg.Text = "Data will not be recoverable once deleted. Do you want to Delete " & lblTitle.Text & "? "
            FrmmsgYesNo.ShowDialog(Me)
            FrmmsgYesNo.Dispose()
            If YesNoClick = 0 Or YesNoClick = 27 Then
                Me.Close()
                Exit Sub
            End If

            ' Buttons stay disabled while the delete runs so a second Enter or click cannot start
            ' it again midway.
            cmdSave.Enabled = False
            cmdQuit.Enabled = False
            ' A missing StringModel value or "Acc_Model" selects the .dds file store; any other
            ' value selects SQL Server.
            StringModel = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", vbNullString)
            If StringModel = vbNullString Or StringModel = "Acc_Model" Then
                CheckPassAccess()
            Else
                checkPassSQL()
            End If
            cmdSave.Enabled = True
            cmdQuit.Enabled = True
        Else
            YesNoClick = 0
            FrmmsgYesNo.MsgImg.Image = My.Resources.AutoNo
            FrmmsgYesNo.tmpfocusNo = True
            FrmmsgYesNo.lblTitle.Text = "Delete F.Y. !"
            FrmmsgYesNo.lblMsg.Text = "Do you want to Delete F.Y.? "
            FrmmsgYesNo.ShowDialog(Me)
            FrmmsgYesNo.Dispose()
            If YesNoClick = 0 Or YesNoClick = 27 Then
                Me.Close()
                Exit Sub
            End If
            cmdSave.Enabled = False
            cmdQuit.Enabled = False

            DataConnection = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", vbNullString)
            If DataConnection = vbNullString Or DataConnection = "Acc_Model" Then
                DeleteFYAccess()
            Else
                DeleteFYSQL()
            End If
            cmdSave.Enabled = True
            cmdQuit.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' SQL Server version of the company delete: reads the typed user's stored password from
    ''' UserControl in the company's main database, compares it after DecryptPassword with both
    ''' sides in capitals, and on a match drops either one year database or all of them.
    ''' </summary>
    Private Sub checkPassSQL()
        conn = New SqlConnection
        ' The main database name is a fixed prefix, the company code and "_db"; year databases
        ' append the year to this name.
        conn.ConnectionString = "Data Source=" & SetServer_CC & ";Initial Catalog=Dollar" & tmpSelectCompCode & "" & "_db" & ";Persist Security Info=True;User ID=sa;Password= " & SetPassword_CC & ""
        conn.Open()
        Dim cmd As New SqlCommand("SELECT Password,[Name] FROM UserControl where Name = @Name", conn)
        cmd.Parameters.AddWithValue("@Name", txtUserName.TextBox1.Text)
        Dim sqlReader As SqlDataReader = cmd.ExecuteReader()
        Dim tmpStr As String = ""
        ' Every row returned for the name is checked in turn; a name with no row gives neither a
        ' delete nor a message.
        Do While sqlReader.Read()
            If UCase(txtPassword.TextBox1.Text) = UCase(DecryptPassword(sqlReader(0).ToString)) Then
                ' Any entry but the first is a year suffix, so choosing 2023 drops the main name
                ' plus 2023, while the first entry removes the whole company.
                If txtFinFY1.TextBox1.Text <> "--All Financial Years--" Then
                    DeleteSingleFY_SQL(txtFinFY1.TextBox1.Text)
                Else
                    DeleteAllFY_SQL(tmpSelectCompCode)
                End If
                Me.Close()
            Else
                MsgBox("Invalid UserName or Password")
            End If
        Loop
        If conn.State = ConnectionState.Open Then conn.Close()
    End Sub

    ''' <summary>
    ''' Removes the newest financial year entry on SQL Server: checks the password, reads the latest
    ''' FYBegin from companyinfo, finds the latest year database, counts its tran1 rows dated on or
    ''' after FYBegin, and deletes the highest-srno companyinfo row only when that count is zero.
    ''' </summary>
    Private Sub DeleteFYSQL()
        conn = New SqlConnection
        conn.ConnectionString = "Data Source=" & SetServer_CC & ";Initial Catalog=Dollar" & tmpSelectCompCode & "" & "_db" & ";Persist Security Info=True;User ID=sa;Password= " & SetPassword_CC & ""
        conn.Open()
        Dim cmdUser As New SqlCommand("SELECT Password,[Name] FROM UserControl where Name = @Name", conn)
        cmdUser.Parameters.AddWithValue("@Name", txtUserName.TextBox1.Text)
        Dim drUser As SqlDataReader = cmdUser.ExecuteReader()
        Dim tmpStr As String = ""
        Dim tmpPassFalg As Integer = 0
        ' The flag keeps only the result of the last row read, so with several rows of one name
        ' the last one decides.
        Do While drUser.Read()
            If UCase(txtPassword.TextBox1.Text) = UCase(DecryptPassword(drUser(0).ToString)) Then
                tmpPassFalg = 1
            Else
                tmpPassFalg = 0
            End If
        Loop
        If conn.State = ConnectionState.Open Then conn.Close()
        If tmpPassFalg = 0 Then
            MsgBox("User Name or Password is Not Matched")
        Else

            ' The same connection object is reopened after the password check closed it.
            conn.ConnectionString = "Data Source=" & SetServer_CC & ";Initial Catalog=Dollar" & tmpSelectCompCode & "" & "_db" & ";Persist Security Info=True;User ID=sa;Password= " & SetPassword_CC & ""
            conn.Open()
            tmpStr = ""
            Dim cmd As New SqlCommand("select max(FYBegin) as mfy from companyinfo", conn)
            Dim dr As SqlDataReader = cmd.ExecuteReader()
            Dim tmpFyDate As Date
            Do While dr.Read()
                tmpFyDate = dr(0).ToString
            Loop
            cmd.Dispose()
            dr.Close()

            Dim cn As New SqlConnection
            cn.ConnectionString = "Data Source=" & SetServer_CC & ";Initial Catalog=master;Persist Security Info=True;User ID=sa;Password= " & SetPassword_CC & ""
            cn.Open()
            ' TOP 1 with a descending name order picks the greatest name; four-digit year suffixes
            ' sort as text in year order, so a 2024 database wins over 2023.
            Dim cmd1 As New SqlCommand("select top 1 name from   master.sys.databases where name like @Pattern order by name desc", cn)
            cmd1.Parameters.AddWithValue("@Pattern", "Dollar" & tmpSelectCompCode & "" & "_db20%")
            Dim drd As SqlDataReader = cmd1.ExecuteReader()
            Dim tmpDb As String
            Do While drd.Read()
                tmpDb = drd(0).ToString
            Loop
            cn.Close()
            cmd1.Dispose()
            drd.Close()

            Dim cmModelName1 As New SqlCommand
            Dim dtrModelName1 As SqlDataReader
            Dim cnModelName1 As New SqlConnection
            cnModelName1.ConnectionString = "Data Source=" & SetServer_CC & ";Initial Catalog=" & tmpDb & ";Persist Security Info=True;User ID=sa;Password= " & SetPassword_CC & ""
            cnModelName1.Open()
            ' KP_DateQry writes the FYBegin date into the query text; the count covers every
            ' voucher from the start of the newest year onward.
            cmModelName1 = New SqlCommand("SELECT count(vchcode) FROM tran1 where dated >= " & KP_DateQry(tmpFyDate, 0) & "", cnModelName1)
            dtrModelName1 = cmModelName1.ExecuteReader()
            Dim tmpFYCount As Integer = 0
            Do While dtrModelName1.Read()
                tmpFYCount = Val(dtrModelName1(0).ToString)
            Loop
            cnModelName1.Close()
            cmModelName1.Dispose()
            dtrModelName1.Close()
            ' A zero count means the newest year has no vouchers yet, the only case in which its
            ' companyinfo row is removed.
            If tmpFYCount = 0 Then
                Dim cmd2 As New SqlCommand("delete from companyinfo where srno=(select max(ci.srno) from companyinfo as ci)", conn)
                Dim dr2 As SqlDataReader = cmd2.ExecuteReader()
            Else
                MsgBox("Can Not Delete Data is Found.")
            End If

        End If

        If conn.State = ConnectionState.Open Then conn.Close()
        ' The form closes on every path here, including a password mismatch.
        Me.Close()

    End Sub
    ''' <summary>
    ''' File-store counterpart of DeleteFYSQL: db.dds in the company folder holds UserControl and
    ''' companyinfo, while the db&lt;year&gt;.dds files hold tran1; the same password, date and
    ''' count checks lead to deleting the highest-srno companyinfo row.
    ''' </summary>
    Private Sub DeleteFYAccess()
        Dim conn1 As ADODB.Connection
        conn1 = New ADODB.Connection
        Dim rs1 As ADODB.Recordset
        rs1 = New ADODB.Recordset
        Dim DBDir1 As String
        DBDir1 = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", vbNullString)

        If conn1.State = 1 Then conn1.Close()
        rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        conn1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                    "Jet OLEDB:Database Password=<database-password>;" & _
                    "Data source =  " & DBDir1 & "\" & tmpSelectCompCode & "\db.dds"
        conn1.Open()
        If rs1.State = 1 Then rs1.Close()
        ' Apostrophes in the typed name are doubled so it stays inside the quoted SQL literal.
        rs1.Open("SELECT Password,[Name] FROM UserControl where [Name] = '" & Replace(txtUserName.TextBox1.Text, "'", "''") & "'", conn1, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim tmpStr As String = ""
        Dim tmpPassFlag As Integer = 0
        ' Only the first matching record is compared; no record counts as a mismatch.
        If rs1.RecordCount > 0 Then
            If UCase(txtPassword.TextBox1.Text) = UCase(DecryptPassword(rs1.Fields(0).Value)) Then
                tmpPassFlag = 1
            Else
                tmpPassFlag = 0
            End If
        Else
            tmpPassFlag = 0
        End If

        If tmpPassFlag = 0 Then
            MsgBox("User Name or Password is Not Matched")
        Else
            If rs1.State = 1 Then rs1.Close()
            rs1.Open("select max(FYBegin) as mfy from companyinfo", conn1, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            tmpStr = ""
            Dim tmpFyDate As Date
            If rs1.RecordCount > 0 Then
                tmpFyDate = rs1.Fields(0).Value
            End If
            ' Array.Sort orders the year file paths ascending, so walking down from UBound reaches
            ' the latest year first.
            Dim aryFi As String() = IO.Directory.GetFiles(DBDir1 & "\" & tmpSelectCompCode, "db2*.dds")
            Array.Sort(aryFi)
            Dim i As Integer
            For i = UBound(aryFi) To 0 Step -1
                ' Mid from Len-5 gives the last six characters. The year files (db2023.dds,
                ' db2024.dds ...) are walked from the latest name down, so the latest year's file
                ' is taken as the one holding tran1.
                If Mid(aryFi(i), Len(aryFi(i)) - 5) <> "db.dds" Then
                    tmpStr = aryFi(i)
                    Exit For
                End If
            Next
            Dim conn As ADODB.Connection
            conn = New ADODB.Connection
            Dim rs As ADODB.Recordset
            rs = New ADODB.Recordset

            If conn.State = 1 Then conn.Close()
            rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                        "Jet OLEDB:Database Password=<database-password>;" & _
                        "Data source =  " & tmpStr & ""
            conn.Open()

            If rs.State = 1 Then rs1.Close()
            rs.Open("SELECT count(vchcode) FROM tran1 where dated >= " & KP_DateQry(tmpFyDate, 0) & "", conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ' No message is shown when the count query returns no record; the form still closes
            ' below.
            If rs.RecordCount > 0 Then
                If rs.Fields(0).Value = 0 Then
                    If rs1.State = 1 Then rs1.Close()
                    rs1.Open("delete from companyinfo where srno=(select max(ci.srno) from companyinfo as ci)", conn1, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                    If rs1.State = 1 Then rs1.Close() : rs1 = Nothing
                    If conn1.State = 1 Then conn1.Close() : conn1 = Nothing
                Else
                    MsgBox("Can Not Delete Data is Found.")
                End If
            End If
            ' Unlike DeleteFYSQL, the form stays open after a password mismatch so the user can
            ' retry.
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' File-store counterpart of checkPassSQL; checks only the first UserControl record for the
    ''' name and deletes one year file or the whole company folder on a match.
    ''' </summary>
    Private Sub CheckPassAccess()
        Dim conn As ADODB.Connection
        conn = New ADODB.Connection
        Dim rs As ADODB.Recordset
        rs = New ADODB.Recordset
        Dim DBDir1 As String
        DBDir1 = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", vbNullString)

        If conn.State = 1 Then conn.Close()
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                    "Jet OLEDB:Database Password=<database-password>;" & _
                    "Data source =  " & DBDir1 & "\" & tmpSelectCompCode & "\db.dds"
        conn.Open()
        If rs.State = 1 Then rs.Close()
        rs.Open("SELECT Password,[Name] FROM UserControl where [Name] = '" & Replace(txtUserName.TextBox1.Text, "'", "''") & "'", conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim tmpStr As String = ""

        If rs.RecordCount > 0 Then
            If UCase(txtPassword.TextBox1.Text) = UCase(DecryptPassword(rs.Fields(0).Value)) Then
                ' The recordset and connection are closed before deleting, since
                ' DeleteAllFY_Access refuses to delete while any .ldb lock file is in the folder.
                If rs.State = 1 Then rs.Close() : rs = Nothing
                If conn.State = 1 Then conn.Close() : conn = Nothing
                If txtFinFY1.TextBox1.Text <> "--All Financial Years--" Then
                    DeleteSingleFY_Access(txtFinFY1.TextBox1.Text)
                Else
                    DeleteAllFY_Access(tmpSelectCompCode)
                End If
                Me.Close()
            Else
                MsgBox("Invalid UserName or Password")
            End If
        Else
            MsgBox("Invalid UserName or Password")
        End If
    End Sub

    ''' <summary>
    ''' True when the selected company's UserControl (db.dds, or Dollar&lt;code&gt;_db by the
    ''' StringModel rule) has a user of the typed name.
    ''' </summary>
    Private Function CheckUserExists() As Boolean
        Dim StringModel As String = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", vbNullString)
        Dim Cn As New ADODB.Connection
        ' The If picks a Jet connection to db.dds or a SQLOLEDB connection to the main database by
        ' the same StringModel rule as cmdSave_Click.
        Cn.Open(If(StringModel = vbNullString Or StringModel = "Acc_Model", "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=<database-password>;Data source =  " & Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", vbNullString) & "\" & tmpSelectCompCode & "\db.dds", "Provider=SQLOLEDB; Data Source=" & SetServer_CC & " ; Initial Catalog=Dollar" & tmpSelectCompCode & "_db; User ID=sa; Password=" & SetPassword_CC & "; Trusted_Connection=no"))
        Dim Cmd As New ADODB.Command
        Cmd.ActiveConnection = Cn
        Cmd.CommandText = "SELECT Password FROM UserControl where [Name] = ?"
        Cmd.Parameters.Append(Cmd.CreateParameter("Name", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, txtUserName.TextBox1.Text))
        ' EOF is False when at least one row matched, so any number of same-named users counts as
        ' existing.
        CheckUserExists = Not Cmd.Execute().EOF
        Cn.Close()
    End Function

    ''' <summary>
    ''' True when the typed password is the typed user's, compared in capitals as the delete itself
    ''' compares it.
    ''' </summary>
    Private Function CheckPassAccess_Valid() As Boolean
        Dim StringModel As String = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", vbNullString)
        Dim Cn As New ADODB.Connection
        Cn.Open(If(StringModel = vbNullString Or StringModel = "Acc_Model", "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=<database-password>;Data source =  " & Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", vbNullString) & "\" & tmpSelectCompCode & "\db.dds", "Provider=SQLOLEDB; Data Source=" & SetServer_CC & " ; Initial Catalog=Dollar" & tmpSelectCompCode & "_db; User ID=sa; Password=" & SetPassword_CC & "; Trusted_Connection=no"))
        Dim Cmd As New ADODB.Command
        Cmd.ActiveConnection = Cn
        Cmd.CommandText = "SELECT Password FROM UserControl where [Name] = ?"
        Cmd.Parameters.Append(Cmd.CreateParameter("Name", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, txtUserName.TextBox1.Text))
        Dim Rs As ADODB.Recordset = Cmd.Execute()
        ' AndAlso keeps Fields from being read when the recordset is empty; then the result is
        ' False.
        CheckPassAccess_Valid = Not Rs.EOF AndAlso UCase(txtPassword.TextBox1.Text) = UCase(DecryptPassword(Rs.Fields("Password").Value))
        Cn.Close()
    End Function

    ''' <summary>
    ''' Drops every year database listed in ListBox1, then the main database; callers pass
    ''' tmpSelectCompCode, so delCompCode and tmpSelectCompCode hold the same code here.
    ''' </summary>
    Private Sub DeleteAllFY_SQL(ByVal delCompCode As String)
        conn = New SqlConnection

        ' Index 0 is the "--All Financial Years--" entry, so the loop starts at 1; with no year
        ' entries it runs zero times.
        For i As Integer = 1 To ListBox1.Items.Count - 1
            If conn.State = ConnectionState.Open Then conn.Close()
            conn.ConnectionString = "Data Source=" & SetServer_CC & ";Initial Catalog=master;Persist Security Info=True;User ID=sa;Password= " & SetPassword_CC & ""
            conn.Open()
            Dim cmdDrop As New SqlCommand("Drop database Dollar" & delCompCode & "_db" & ListBox1.Items.Item(i).ToString & "", conn)
            Dim drDrop As SqlDataReader = cmdDrop.ExecuteReader()
        Next
        conn.Dispose()
        conn.Close()

        If conn.State = ConnectionState.Open Then conn.Close()
        conn.ConnectionString = "Data Source=" & SetServer_CC & ";Initial Catalog=master;Persist Security Info=True;User ID=sa;Password= " & SetPassword_CC & ""
        conn.Open()
        ' SINGLE_USER WITH ROLLBACK IMMEDIATE ends other sessions and rolls back their open work,
        ' so the DROP that follows is not blocked by open connections to the main database.
        Dim cmdAlter As New SqlCommand("alter database [Dollar" & tmpSelectCompCode & "_db" & "] set single_user with rollback immediate", conn)
        Dim drAlter As SqlDataReader = cmdAlter.ExecuteReader()
        drAlter.Close()
        Dim cmdDropMain As New SqlCommand("Drop database Dollar" & delCompCode & "_db", conn)
        Dim drDropMain As SqlDataReader = cmdDropMain.ExecuteReader()
        drDropMain.Close()
    End Sub

    ''' <summary>
    ''' delCompCode is the year suffix chosen in the list, not a company code; a "]" in it is
    ''' doubled so the bracketed name stays one identifier.
    ''' </summary>
    Private Sub DeleteSingleFY_SQL(ByVal delCompCode As String)
        conn = New SqlConnection
        conn.ConnectionString = "Data Source=" & SetServer_CC & ";Initial Catalog=master;Persist Security Info=True;User ID=sa;Password= " & SetPassword_CC & ""
        conn.Open()
        Dim tmpStr As String = "Drop database [Dollar" & tmpSelectCompCode & "_db" & Replace(delCompCode, "]", "]]") & "]"
        Dim cmd As New SqlCommand(tmpStr, conn)
        Dim dr As SqlDataReader = cmd.ExecuteReader()
    End Sub

    ''' <summary>
    ''' delCompCode is the year here too: year 2023 maps to db2023.dds in the company folder, which
    ''' is deleted only if it exists; a missing file shows no message.
    ''' </summary>
    Private Sub DeleteSingleFY_Access(ByVal delCompCode As String)
        Dim tmpStr As String
        Dim DBDir1 As String
        DBDir1 = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", vbNullString)
        tmpStr = DBDir1 & "\" & tmpSelectCompCode & "\db" & delCompCode & ".dds"
        If System.IO.File.Exists(tmpStr) = True Then
            System.IO.File.Delete(tmpStr)
            ' ListBox1 holds the "--All Financial Years--" entry plus one entry per year and is
            ' not updated by the delete, so a count of 2 means the removed year was the only one
            ' and the whole company folder goes as well.
            If ListBox1.Items.Count <= 2 Then
                DeleteAllFY_Access(tmpSelectCompCode)
            End If
            FrmmsgOk.MsgImg.Image = My.Resources.smile
            FrmmsgOk.lblTitle.Text = "Delete  !"
            FrmmsgOk.lblMsg.Text = "Company deleted successfully."
            FrmmsgOk.ShowDialog(Me)
            FrmmsgOk.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Checks for lock files, then deletes every file in the company folder and the folder itself;
    ''' any error jumps to errHandler, which ends the routine without a message, possibly after some
    ''' files are gone.
    ''' </summary>
    Private Sub DeleteAllFY_Access(ByVal delCompCode As String)
        On Error GoTo errHandler
        Dim DBDir As String
        DBDir = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", vbNullString)
        Dim gg() As String
        Dim chk As Boolean = False
        For Each s2 As String In IO.Directory.GetFiles(DBDir & "\" & tmpSelectCompCode)

            ' gg(1) is the text after the first dot, so db2023.ldb gives "ldb"; a name with no dot
            ' makes gg(1) out of range and ends the routine through the handler.
            gg = Split(s2, ".")

            ' Jet keeps a .ldb lock file beside a database that is open, so its presence means the
            ' company is in use.
            If gg(1) = "ldb" Then
                chk = True
            End If

        Next
        If chk = False Then
            For Each foundFile As String In Directory.GetFiles(DBDir & "\" & tmpSelectCompCode)
                File.Delete(foundFile)
            Next
            ' DeleteDirectory throws if the folder still has subfolders; the handler then ends the
            ' routine and the success message is skipped.
            DeleteDirectory()
            FrmmsgOk.MsgImg.Image = My.Resources.smile
            FrmmsgOk.lblTitle.Text = "Delete  !"
            FrmmsgOk.lblMsg.Text = "Company deleted successfully."
            FrmmsgOk.ShowDialog(Me)
            FrmmsgOk.Dispose()
        Else
            FrmmsgOk.MsgImg.Image = My.Resources.cry
            FrmmsgOk.lblTitle.Text = "Warning !"
            FrmmsgOk.lblMsg.Text = "Company is already in use."
            FrmmsgOk.ShowDialog(Me)
            FrmmsgOk.Dispose()
        End If

        Exit Sub
errHandler:
    End Sub

    ''' <summary>
    ''' Removes the company folder, but only if it is already empty.
    ''' </summary>
    Private Sub DeleteDirectory()
        Dim DBDir As String
        DBDir = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", vbNullString)
        My.Computer.FileSystem.DeleteDirectory(DBDir & "\" & tmpSelectCompCode, _
                   FileIO.DeleteDirectoryOption.ThrowIfDirectoryNonEmpty)
    End Sub


    Private Sub frmDelete_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Sizes the form to the screen, applies the shared colours, then fills the year list from
    ''' whichever store StringModel selects.
    ''' </summary>
    Private Sub frmDelete_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        Me.Height = ScreenHeight - 108
        Me.Width = ScreenWidth
        Me.Left = (0)
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.lblTitle.Text = "Delete Company"

        KpBackScreen1.TopGrpBox.BackColor = Default_Form_TopColour
        KpBackScreen1.BottomGrp.BackColor = Default_Form_TopColour
        KpBackScreen1.LeftGrpBox.BackColor = Default_Form_BackScreen
        KpBackScreen1.BackGroundScreen.BackColor = Default_Form_BackScreen
        Me.BackColor = Default_Form_BackScreen
        ' With SecurityPassword off, the login fields are hidden and preset to fixed credentials,
        ' so the same password check in cmdSave_Click still runs without user input.
        If SecurityPassword = False Then
            Label1.Visible = False
            txtUserName.Visible = False
            Label2.Visible = False
            txtPassword.Visible = False
            txtUserName.TextBox1.Text = "Dollar"
            txtPassword.TextBox1.Text = "DOLLAR"
            Label3.Location = New Point(24, 83)
            txtFinFY1.Location = New Point(184, 77)
        End If
        Dim StringModel As String
        Dim tmpDataPath As String
        tmpDataPath = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetBackUp", vbNullString)

        StringModel = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", vbNullString)
        If StringModel = vbNullString Or StringModel = "Acc_Model" Then
            LoadAccessCompany()
        Else
            LoadSQLCompany()
        End If
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Lists the years found as db2*.dds files in the company folder; removing "db" and the
    ''' extension turns db2023.dds into 2023.
    ''' </summary>
    Private Sub LoadAccessCompany()
        Dim DBDir As String
        DBDir = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", vbNullString)
        Dim di As New IO.DirectoryInfo(DBDir & "\" & tmpSelectCompCode)
        ' ListBox1 and the drop-down list are filled in the same order with the "--All Financial
        ' Years--" entry first; the delete routines depend on index 0 being that entry.
        ListBox1.Items.Add("--All Financial Years--")
        txtFinFY1.TextBox1.Text = "--All Financial Years--"
        txtFinFY1.TextBox1.Text = "--All Financial Years--"
        txtFinFY1.ListBox1.Items.Add("--All Financial Years--")
        Dim aryFi As IO.FileInfo() = di.GetFiles("db2*.dds")
        Dim fi As IO.FileInfo
        For Each fi In aryFi
            ListBox1.Items.Add(Replace(System.IO.Path.GetFileNameWithoutExtension(fi.Name), "db", ""))
            txtFinFY1.ListBox1.Items.Add(Replace(System.IO.Path.GetFileNameWithoutExtension(fi.Name), "db", ""))
        Next
    End Sub

    ''' <summary>
    ''' Lists year databases from master.sys.databases whose names start with the main database name
    ''' followed by 2, stripping the main name to leave the year suffix.
    ''' </summary>
    Private Sub LoadSQLCompany()
        Dim conn As SqlConnection
        conn = New SqlConnection
        conn.ConnectionString = "Data Source=" & SetServer_CC & ";Initial Catalog=master;Persist Security Info=True;User ID=sa;Password= " & SetPassword_CC & ""
        conn.Open()
        Dim cmd As SqlCommand
        Dim sqlReader As SqlDataReader
        Dim count As Integer = 0
        cmd = New SqlCommand("select Name from   master.sys.databases where name like @Pattern", conn)
        cmd.Parameters.AddWithValue("@Pattern", "Dollar" & tmpSelectCompCode & "_db2%")
        sqlReader = cmd.ExecuteReader()
        ListBox1.Items.Add("--All Financial Years--")
        txtFinFY1.TextBox1.Text = "--All Financial Years--"
        txtFinFY1.TextBox1.Text = "--All Financial Years--"
        txtFinFY1.ListBox1.Items.Add("--All Financial Years--")
        Do While sqlReader.Read()
            'Use to Get the DataBase of particular Year and Company
            ListBox1.Items.Add(Replace(sqlReader(0), "Dollar" & tmpSelectCompCode & "_db", ""))
            txtFinFY1.ListBox1.Items.Add(Replace(sqlReader(0), "Dollar" & tmpSelectCompCode & "_db", ""))
        Loop
        sqlReader.Close()
        conn.Close()
    End Sub

    Private Sub txtUserName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txtPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txtFinFY_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Enter on the save button runs the same handler as a click, passing the key arguments through
    ''' as plain EventArgs.
    ''' </summary>
    Private Sub cmdSave_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdSave.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub lblMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Hide()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs when the user name box is left: a blank name shows a message but still goes on to the
    ''' lookup, and only an unknown name sets the shared EnterKey_NotValid flag.
    ''' </summary>
    Private Sub txtUserName_Text_Validate(ByVal sender As Object) Handles txtUserName.Text_Validate
        Dim DataConnection As String
        If Len(Trim(txtUserName.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            FrmmsgOk.MsgImg.Image = My.Resources.AutoNo
            FrmmsgOk.lblTitle.Text = "Invalid Data !"
            FrmmsgOk.lblMsg.Text = "User Name is Blank. "
            FrmmsgOk.ShowDialog(Me)
            FrmmsgOk.Dispose()
            txtUserName.Focus()
        End If
        DataConnection = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", vbNullString)
        ' Both branches run the same check, since CheckUserExists itself picks the store by
        ' StringModel.
        If DataConnection = vbNullString Or DataConnection = "Acc_Model" Then
            If CheckUserExists() = False Then
                EnterKey_NotValid = True
                YesNoClick = 0
                FrmmsgOk.MsgImg.Image = My.Resources.AutoNo
                FrmmsgOk.lblTitle.Text = "Invalid Data !"
                FrmmsgOk.lblMsg.Text = "Invalid User Name. "
                FrmmsgOk.ShowDialog(Me)
                FrmmsgOk.Dispose()
                txtUserName.Focus()
            End If
        Else
            If CheckUserExists() = False Then
                EnterKey_NotValid = True
                YesNoClick = 0
                FrmmsgOk.MsgImg.Image = My.Resources.AutoNo
                FrmmsgOk.lblTitle.Text = "Invalid Data !"
                FrmmsgOk.lblMsg.Text = "Invalid User Name. "
                FrmmsgOk.ShowDialog(Me)
                FrmmsgOk.Dispose()
                txtUserName.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' A blank password sets EnterKey_NotValid and skips the lookup; otherwise
    ''' CheckPassAccess_Valid compares it with the stored one for the typed user, and a mismatch
    ''' sets the flag and returns focus.
    ''' </summary>
    Private Sub txtPassword_Text_Validate(ByVal sender As Object) Handles txtPassword.Text_Validate
        Dim DataConnection As String
        If Len(Trim(txtPassword.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            FrmmsgOk.MsgImg.Image = My.Resources.AutoNo
            FrmmsgOk.lblTitle.Text = "Invalid Data !"
            FrmmsgOk.lblMsg.Text = "Password is Blank. "
            FrmmsgOk.ShowDialog(Me)
            FrmmsgOk.Dispose()
            EnterKey_NotValid = True
            txtPassword.Focus()
        Else
            DataConnection = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", vbNullString)
            If DataConnection = vbNullString Or DataConnection = "Acc_Model" Then
                If CheckPassAccess_Valid() = False Then
                    YesNoClick = 0
                    FrmmsgOk.MsgImg.Image = My.Resources.AutoNo
                    FrmmsgOk.lblTitle.Text = "Invalid Data !"
                    FrmmsgOk.lblMsg.Text = "Invalid User Password. Password is case-sensitive. "
                    FrmmsgOk.ShowDialog(Me)
                    FrmmsgOk.Dispose()
                    EnterKey_NotValid = True
                    txtPassword.Focus()
                Else
                End If
            Else
                If CheckPassAccess_Valid() = False Then
                    YesNoClick = 0
                    FrmmsgOk.MsgImg.Image = My.Resources.AutoNo
                    FrmmsgOk.lblTitle.Text = "Invalid Data !"
                    FrmmsgOk.lblMsg.Text = "Invalid User Password. Password is case-sensitive. "
                    FrmmsgOk.ShowDialog(Me)
                    FrmmsgOk.Dispose()
                    EnterKey_NotValid = True
                    txtPassword.Focus()
                Else
                End If
            End If
        End If
    End Sub

End Class
