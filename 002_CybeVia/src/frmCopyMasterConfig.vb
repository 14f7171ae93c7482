' Lets the user pick a company folder as the source for a company copy and records the chosen
' company for the caller. Load fills the list from each company's db.dds, and selecting a row
' splits its Tag into itemcoll. Enter or Save then runs cmdSave_Click, which checks the release
' and finds the newest year database. For Access it also checks the lock. It then runs the user
' check before opening the second dialog. The helper functions share the form-level connection and
' command objects, and each closes the connection before reusing it.
Imports Microsoft.VisualBasic.ControlChars
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmCopyMasterConfig
    ''' <summary>
    ''' Shared by Load, CheckRelease, CheckSuperPassAccess and checklockuser. Each one closes it
    ''' before changing ConnectionString, because an OleDbConnection does not allow its connection
    ''' string to be set while it is open.
    ''' </summary>
    Dim cnnOLEDB As New OleDbConnection
    Dim cmdOLEDB As New OleDbCommand
    Dim cmdInsert As New OleDbCommand
    Dim cmdUpdate As New OleDbCommand
    Dim cmdDelete As New OleDbCommand

    Dim conn As SqlConnection
    Dim cmd As SqlCommand
    Dim da As SqlDataAdapter
    Dim ds As DataSet

    ''' <summary>
    ''' Set only by CheckRelease's SQL branch. cmdSave_Click therefore calls CheckRelease before it
    ''' opens conn2 with this string.
    ''' </summary>
    Dim SqlDBConString As String
    Dim conn2 As SqlConnection
    Dim cmd2 As SqlCommand
    Dim da2 As SqlDataAdapter
    Dim ds2 As DataSet
    Dim sqlReader As SqlDataReader


    ''' <summary>
    ''' Replaced by the result of Split once a row is selected. The Tag "Alpha;COMP001;" gives three
    ''' elements: "Alpha", "COMP001" and a trailing "".
    ''' </summary>
    Dim itemcoll(1000) As String

    Public Sub New()
        InitializeComponent()
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        ' This handler is attached before Load runs. Load's final selection of the first row
        ' therefore already fills itemcoll, so Save works without a click.
        AddHandler ListView1.SelectedIndexChanged, AddressOf ListView1_SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' itemcoll holds the selected row's Tag parts: name and code.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only the first selected row is used. When the selection is cleared, Count is 0 and
        ' itemcoll keeps the previous company.
        If ListView1.SelectedItems.Count > 0 Then itemcoll = Split(ListView1.SelectedItems(0).Tag, ";")
    End Sub

    ''' <summary>
    ''' Takes the selected company as the one frmCreateCompany copies from: its code, its latest year
    ''' database in DatabaseFullPath (the last dbYYYY.dds of its folder, or Dollar&lt;code&gt;_dbYYYY)
    ''' and its name in CurrentName, which the caller shows. It must be of this release and, for
    ''' Access, its year file must match its lock. A company with users asks for one through
    ''' frmCopyMasterConfig2, whose Quit clears the name, so that nothing is copied.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        ' The selected folder code is read by every helper below through tmpSelectCompCode, so it
        ' has to be set before CheckRelease runs.
        tmpSelectCompCode = itemcoll(1)
        Dim Valid As Boolean = CheckRelease()
        ' In VB, a string compared with Nothing is equal when it is empty, so an empty KP_Model
        ' also takes the Access path.
        If KP_Model = Nothing Or KP_Model = "Acc_Model" Then
            Dim FYFiles() As String = Directory.GetFiles(CurrentDataPath & "\" & tmpSelectCompCode, "db2*.dds")
            ' After sorting, the last file is the newest year. For example, db2022.dds and
            ' db2023.dds sort so that UBound points at db2023.dds.
            Array.Sort(FYFiles)
            DatabaseFullPath = FYFiles(UBound(FYFiles))
            ' checklockuser expects a leading backslash because it appends the value straight
            ' after the company folder path. AndAlso skips the lock check once the release check
            ' has failed.
            Valid = Valid AndAlso checklockuser("\" & Path.GetFileName(DatabaseFullPath))
        Else
            conn2 = New SqlConnection(SqlDBConString)
            conn2.Open()
            ' Sorting names in descending order with TOP 1 picks the highest year. For example,
            ' DollarCOMP001_db2024 is chosen over DollarCOMP001_db2023.
            cmd2 = New SqlCommand("select top 1 name from master.sys.databases where name like @Pattern order by name desc", conn2)
            cmd2.Parameters.AddWithValue("@Pattern", "Dollar" & tmpSelectCompCode & "_db20%")
            ' ExecuteScalar returns Nothing when no database matches, and concatenating with ""
            ' turns that into an empty string.
            DatabaseFullPath = cmd2.ExecuteScalar() & ""
            conn2.Close()
        End If
        ' On failure the form stays open and CurrentName is left unchanged, so the user can pick
        ' another company.
        If Not Valid Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid !"
            frmMsgOk.lblMsg.Text = "The data of this company is not valid for this release."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        CurrentName = itemcoll(0)
        ' The If operator evaluates only the branch it selects, so only the matching backend is
        ' queried.
        If If(KP_Model = Nothing Or KP_Model = "Acc_Model", CheckSuperPassAccess(), CheckSuperPassSQL()) Then
            frmCopyMasterConfig2.ShowDialog(Me)
            frmCopyMasterConfig2.Dispose()
        End If
        ' The form closes whether or not the second dialog was shown.
        Me.Close()
    End Sub

    Private Sub frmCopyMasterConfig_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The header is owner-drawn with white bold text on steel blue. A StringFormat's alignment
    ''' defaults to Near, which covers left-aligned columns.
    ''' </summary>
    Private Sub ListView1_DrawColumnHeader(sender As Object, e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles ListView1.DrawColumnHeader

        Dim sf As New StringFormat()

        If (e.Header.TextAlign = HorizontalAlignment.Center) Then
            sf.Alignment = StringAlignment.Center
        ElseIf (e.Header.TextAlign = HorizontalAlignment.Right) Then
            sf.Alignment = StringAlignment.Far
        End If


        'Draw the ColumnHeader.
        e.DrawDefault = False
        e.DrawBackground()
        e.Graphics.FillRectangle(Brushes.SteelBlue, e.Bounds)
        Dim font As New Font("Arial", 10, FontStyle.Bold)


        'Draw the text.
        e.Graphics.DrawString(e.Header.Text, font, Brushes.White, e.Bounds, sf)
        font.Dispose()
        sf.Dispose()
    End Sub

    Private Sub ListView1_DrawItem(sender As Object, e As System.Windows.Forms.DrawListViewItemEventArgs) Handles ListView1.DrawItem
        ' Only headers get custom drawing. Rows fall back to the default rendering.
        e.DrawDefault = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TextBox1_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub DollarForm1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Lists the companies to copy from: one COMP* folder of the data directory each, named in its
    ''' db.dds. The Tag is "name;code;".
    ''' </summary>
    Private Sub frmCopyMasterConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblDirServer.Text = "( Data Directory : " & CurrentDataPath & " )"
        ListView1.Columns.Clear()
        ListView1.Items.Clear()
        ListView1.View = View.Details
        ListView1.GridLines = True
        ListView1.FullRowSelect = True
        ListView1.Columns.Add("Company Name", 365, HorizontalAlignment.Left)
        ListView1.Columns.Add("Code", 100, HorizontalAlignment.Left)
        ' The two columns are added before this check, so an empty list still shows its headers.
        If Len(CurrentDataPath) = 0 OrElse Not Directory.Exists(CurrentDataPath) Then MsgBox("Data Directory Not Set") : Exit Sub
        For Each dir As String In Directory.GetDirectories(CurrentDataPath, "COMP*")
            If cnnOLEDB.State = ConnectionState.Open Then cnnOLEDB.Close()
            ' Each company's name comes from the db.dds at its folder root.
            cnnOLEDB.ConnectionString = "Provider=Microsoft.Jet.OleDb.4.0;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;data source= " & dir & "\db.dds"
            cnnOLEDB.Open()
            cmdOLEDB.CommandText = "SELECT Name FROM CompanyInfo"
            cmdOLEDB.Connection = cnnOLEDB
            Dim CompName As String = ""
            Dim rd As OleDbDataReader = cmdOLEDB.ExecuteReader()
            ' Only the first CompanyInfo row is read. A company with no row is listed with an
            ' empty name.
            If rd.Read Then CompName = rd(0).ToString
            rd.Close()
            ' The Code column shows the folder name itself, for example COMP001.
            Dim item As New ListViewItem(New String() {CompName, Path.GetFileName(dir)})
            item.Tag = CompName & ";" & Path.GetFileName(dir) & ";"
            ListView1.Items.Add(item)
        Next
        If cnnOLEDB.State = ConnectionState.Open Then cnnOLEDB.Close()
        If ListView1.Items.Count > 0 Then ListView1.Items(0).Selected = True : ListView1.Items(0).Focused = True
    End Sub

    Private Sub lblMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.Hide()


        Me.Close()
    End Sub

    Private Sub DollarForm1_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    ''' <summary>
    ''' Adds up file lengths, recursing into subdirectories when asked. The recursion always passes
    ''' True, so every level below the top is fully counted. For example, two files of 10 and 20
    ''' bytes plus a subfolder holding 5 bytes give 35.
    ''' </summary>
    Private Function DirectorySize(dInfo As DirectoryInfo, includeSubDir As Boolean) As Long

        ' Enumerate all the files
        Dim totalSize As Long = dInfo.EnumerateFiles() _
                                   .Sum(Function(file) file.Length)

        ' If Using Subdirectories:
        '   Loop on Each subDirectory and get size
        If (includeSubDir) Then
            totalSize += dInfo.EnumerateDirectories() _
                              .Sum(Function(dir) DirectorySize(dir, True))
        End If
        Return totalSize

    End Function


    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Hide()

        Me.Close()
    End Sub


    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter runs the same checks as the Save button.
            Call cmdSave_Click(sender, e)

        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the Release row's three columns equal CurrentMajorVer,
    ''' CurrentMinnorVer and CurrentRevisionVer as strings. A missing row or any single mismatch
    ''' gives False. The Access path reads the company's db.dds, while the SQL path reads the
    ''' database Dollar&lt;code&gt;_db.
    ''' </summary>
    Private Function CheckRelease() As Boolean

        Dim ok As Boolean
        ok = False

        If KP_Model = Nothing Or KP_Model = "Acc_Model" Then

            If cnnOLEDB.State = ConnectionState.Open Then cnnOLEDB.Close()
            ' Release information lives in the company's db.dds, not in its year file.
            Dim constr As String = "Provider=Microsoft.Jet.OleDb.4.0;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;data source= " & CurrentDataPath & "\" & tmpSelectCompCode & "\db.dds"
            cnnOLEDB.ConnectionString = constr
            cnnOLEDB.Open()
            cmdOLEDB.CommandText = "SELECT CurrentMajor,CurrentMinnor,CurrentRevision FROM Release "
            cmdOLEDB.Connection = cnnOLEDB
            Dim cmdOLEDB2 As OleDbDataReader
            cmdOLEDB2 = cmdOLEDB.ExecuteReader
            If cmdOLEDB2.Read() Then
                If CurrentMajorVer = cmdOLEDB2(0).ToString Then
                    If CurrentMinnorVer = cmdOLEDB2(1).ToString Then
                        If CurrentRevisionVer = cmdOLEDB2(2).ToString Then
                            ok = True
                        Else
                            ok = False
                        End If
                    Else
                        ok = False
                    End If
                Else
                    ok = False
                End If
            End If
            cmdOLEDB2.Close()
            cnnOLEDB.Close()
        Else
            Dim SetSQLDatabase As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetSQLDatabase", Nothing)
            Dim SetPassword As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetPassword", Nothing)
            Dim SetUser As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetUser", Nothing)
            Dim SetServer As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetServer", Nothing)
            Dim sqlstr As String
            sqlstr = ""
            ' Server and login come from the current user's registry settings, and the catalog is
            ' built from the selected code.
            SqlDBConString = "Server=" & SetServer & ";uid=" & SetUser & ";pwd=" & SetPassword & ";database=Dollar" & tmpSelectCompCode & "_db "
            sqlstr = "SELECT CurrentMajor,CurrentMinnor,CurrentRevision FROM Release "
            conn2 = New SqlConnection(SqlDBConString)
            If conn2.State = ConnectionState.Open Then conn2.Close()
            conn2.Open()
            cmd2 = New SqlCommand(sqlstr, conn2)
            sqlReader = cmd2.ExecuteReader()
            If sqlReader.Read Then

                If CurrentMajorVer = sqlReader(0).ToString Then
                    If CurrentMinnorVer = sqlReader(1).ToString Then
                        If CurrentRevisionVer = sqlReader(2).ToString Then
                            ok = True
                        Else
                            ok = False
                        End If
                    Else
                        ok = False
                    End If
                Else
                    ok = False
                End If
            End If
            sqlReader.Close()
            conn2.Close()
        End If

        Return ok
    End Function


    ''' <summary>
    ''' The result depends only on whether UserControl has at least one row. The columns it reads
    ''' are not examined.
    ''' </summary>
    Private Function CheckSuperPassAccess() As Boolean
        Dim ok As Boolean
        ok = False


        If cnnOLEDB.State = ConnectionState.Open Then cnnOLEDB.Close()
        Dim constr As String = "Provider=Microsoft.Jet.OleDb.4.0;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;data source= " & CurrentDataPath & "\" & tmpSelectCompCode & "\db.dds"

        cnnOLEDB.ConnectionString = constr

        cnnOLEDB.Open()

        cmdOLEDB.CommandText = "SELECT Password,[Name],PromptBackup,EnforceBackup,MondayBackup,TuesdayBackup,WednesdayBackup,ThrusdayBackup,FridayBackup,SaturdayBackup,SundayBackup FROM UserControl "
        cmdOLEDB.Connection = cnnOLEDB

        Dim rd As OleDbDataReader
        Dim chk_pwd As String = ""
        rd = cmdOLEDB.ExecuteReader

        If rd.Read Then
            ok = True
        Else
            ok = False
        End If

        rd.Close()
        cnnOLEDB.Close()
        Return ok
    End Function

    ''' <summary>
    ''' This is the SQL counterpart of CheckSuperPassAccess, using ADO against Dollar&lt;code&gt;_db
    ''' with the same registry login.
    ''' </summary>
    Private Function CheckSuperPassSQL() As Boolean
        Dim conn As ADODB.Connection
        Dim ok As Boolean
        Dim SetSQLDatabase As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetSQLDatabase", Nothing)
        Dim SetPassword As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetPassword", Nothing)
        Dim SetUser As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetUser", Nothing)
        Dim SetServer As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetServer", Nothing)
        ok = False
        Dim adoRs As ADODB.Recordset
        Dim sqlstr As String

        adoRs = New ADODB.Recordset ' Setup the recordset object
        conn = New ADODB.Connection

        ' Close the connection if it is open.
        If conn.State = 1 Then conn.Close()
        conn.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' A client-side cursor makes RecordCount return the real row count rather than -1, which
        ' the > 0 test below relies on.
        adoRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        conn.ConnectionString = "Provider=SQLOLEDB; Data Source=" & SetServer & " ; Initial Catalog=" & "Dollar" & tmpSelectCompCode & "_db" & "; User ID=" & SetUser & "; Password=" & SetPassword & "; Trusted_Connection=no"

        'Open the connection.
        conn.Open()

        ' Use a simple string select statement.
        sqlstr = "SELECT Password,[Name],PromptBackup,EnforceBackup,MondayBackup,TuesdayBackup,WednesdayBackup,ThrusdayBackup,FridayBackup,SaturdayBackup,SundayBackup FROM UserControl "
        If adoRs.State = 1 Then adoRs.Close()
        adoRs.Open(sqlstr, conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        If adoRs.RecordCount > 0 Then

            ok = True
        End If

        ' Close the recordset to release the Connection
        If conn.State = 1 Then conn.Close()
        If adoRs.State = 1 Then adoRs.Close()
        Return ok
    End Function

    ''' <summary>
    ''' Compares the LockUser value in db.dds, passed through DecryptPassword1, with the first
    ''' column of the year file's LockUser table, passed through DecryptPassword. ss is the year
    ''' file name with a leading backslash. If both tables are empty, both values stay "" and the
    ''' result is True.
    ''' </summary>
    Private Function checklockuser(ByVal ss As String) As Boolean
        Dim rd As OleDbDataReader
        Dim ok As Boolean
        ok = False

        ' Any error, including a missing year file, jumps to dbError, which returns False and
        ' closes the connection if it was left open.
        On Error GoTo dbError
        If cnnOLEDB.State = ConnectionState.Open Then cnnOLEDB.Close()
        Dim constr As String = "Provider=Microsoft.Jet.OleDb.4.0;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;data source= " & CurrentDataPath & "\" & tmpSelectCompCode & "\db.dds"
        cnnOLEDB.ConnectionString = constr
        cnnOLEDB.Open()
        cmdOLEDB.CommandText = "SELECT LockUser FROM CompanyInfo "
        cmdOLEDB.Connection = cnnOLEDB
        Dim ccp As String = ""
        Dim cup As String = ""
        rd = cmdOLEDB.ExecuteReader

        If rd.Read Then
            ccp = DecryptPassword1(rd(0).ToString)

        End If

        rd.Close()

        If cnnOLEDB.State = ConnectionState.Open Then cnnOLEDB.Close()

        constr = "Provider=Microsoft.Jet.OleDb.4.0;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;data source= " & CurrentDataPath & "\" & tmpSelectCompCode & ss
        cnnOLEDB.ConnectionString = constr

        cnnOLEDB.Open()

        cmdOLEDB.CommandText = "SELECT * from LockUser"
        cmdOLEDB.Connection = cnnOLEDB

        rd = cmdOLEDB.ExecuteReader

        If rd.Read Then
            cup = DecryptPassword(rd(0).ToString)

        End If
        rd.Close()
        cnnOLEDB.Close()

        If ccp = cup Then
            ok = True
        End If

        ' Returning here keeps the normal path from falling through into the error label.
        Return ok
dbError: ok = False
        If cnnOLEDB.State = ConnectionState.Open Then cnnOLEDB.Close()
        Return ok
    End Function
End Class
