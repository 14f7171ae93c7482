' Lists the companies the user can open and opens the one they pick. Depending on the stored
' model, the companies are either Access company folders under the data directory or company
' databases on a SQL Server. LoadAccessCompany or LoadSqlCompany fills ListView1, and each row's
' Tag carries the name, code and latest financial year separated by semicolons.
' SelectedIndexChanged splits that Tag into itemcoll, and cmdSave_Click reads it to run the lock
' check (Access only) and the user check, activate the company and year databases through C_CI,
' show any super user or login dialog, and finally call the shared LoadCompany. The two check
' boxes save their state in the current user's registry and rebuild the list whenever they change.
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports System.Management
Imports Microsoft.Win32
Imports System.IO
Imports System.ComponentModel
Imports ADODB
Imports System.Data.OleDb
Imports System.Data.SqlClient
Public Class frmOpenComp

    ''' <summary>
    ''' cnnOLEDB and cmdOLEDB are shared by LoadAccessCompany, CheckSuperPassAccess and
    ''' checklockuser. Each of them closes the connection if it is open before giving it a new
    ''' connection string, so each call starts on a fresh database.
    ''' </summary>
    Dim cnnOLEDB As New OleDbConnection
    Dim cmdOLEDB As New OleDbCommand
    Dim cmdInsert As New OleDbCommand
    Dim cmdUpdate As New OleDbCommand
    Dim cmdDelete As New OleDbCommand

    Dim SqlDBConString As String
    Dim SqlDBFYConString As String
    Dim SqlDBCon As SqlConnection
    Dim SqlDBFYCon As SqlConnection
    Dim SqlComand As SqlCommand
    Dim sqlReader As SqlDataReader

    Dim conn As SqlConnection                        ' Create the connection
    Dim cmd As SqlCommand
    Dim da As SqlDataAdapter
    Dim ds As DataSet

    Dim conn2 As SqlConnection                        ' Create the connection
    Dim cmd2 As SqlCommand
    Dim da2 As SqlDataAdapter
    Dim ds2 As DataSet

    ''' <summary>
    ''' The declared size does not matter, because the first selection replaces the array with the
    ''' result of Split. Index 0 is the name, 1 the code and 2 the finyear text, and the trailing
    ''' ";" of the Tag adds an empty fourth element.
    ''' </summary>
    Dim itemcoll(1000) As String
    ''' <summary>
    ''' -1 means no column has been sorted yet, so the first click on any column, including column
    ''' 0, starts in ascending order.
    ''' </summary>
    Dim sortColumn As Integer = -1

    Public Sub New()
        InitializeComponent()
        ' These handlers are attached here rather than with Handles. The rest of the form's events
        ' use Handles clauses.
        AddHandler Load, AddressOf frmOpenComp_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        AddHandler ListView1.SelectedIndexChanged, AddressOf ListView1_SelectedIndexChanged
    End Sub

    Private Sub frmOpenComp_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    End Sub

    ''' <summary>
    ''' The two boxes come back as last saved; turning one on lists the companies through its
    ''' handler, so the list is loaded here only when neither did. Lock files left by an earlier
    ''' run are cleared first, and an empty data directory closes the form.
    ''' </summary>
    Private Sub frmOpenComp_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        KpBackScreen1.frm = Me
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.lblTitle.Text = "Open Company"
        KpBackScreen1.TopGrpBox.BackColor = Default_Form_TopColour
        KpBackScreen1.BottomGrp.BackColor = Default_Form_TopColour
        KpBackScreen1.LeftGrpBox.BackColor = Default_Form_BackScreen
        KpBackScreen1.BackGroundScreen.BackColor = Default_Form_BackScreen
        Me.BackColor = Default_Form_BackScreen
        ' An empty model or "Acc_Model" selects the Access folders; any other value selects SQL
        ' Server. On the Access path the leftover lock files are dealt with before any company
        ' database is read.
        KP_Model = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", vbNullString)
        If KP_Model = vbNullString Or KP_Model = "Acc_Model" Then CloseAccessCompany()
        ' A missing value reads as False. When the stored value differs from the box's current
        ' state, setting Checked raises CheckedChanged, which writes the value back and reloads
        ' the list, so the columns may already exist by the next test.
        EnableFinacialYear.Checked = CBool(Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "EnableFinancialYear", False))
        EnableDataSize.Checked = CBool(Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "EnableDataSize", False))
        If KP_Model = vbNullString Or KP_Model = "Acc_Model" Then
            If ListView1.Columns.Count = 0 Then LoadAccessCompany()
            ' Only the Access path checks for an empty list here; LoadSqlCompany shows its own "No
            ' Company Found." message and closes the form.
            If ListView1.Items.Count = 0 Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Invalid !"
                frmMsgOk.lblMsg.Text = "No Company Found."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Me.Close()
                Exit Sub
            End If
        ElseIf ListView1.Columns.Count = 0 Then
            LoadSqlCompany()
        End If
        ' Selecting the first row raises SelectedIndexChanged, which fills itemcoll, so Enter or
        ' the Open button works at once without a click.
        If ListView1.Items.Count > 0 Then ListView1.Items(0).Selected = True : ListView1.Items(0).Focused = True
    End Sub

    ''' <summary>
    ''' The Access counterpart of LoadSqlCompany: each COMP* folder of the data directory is a
    ''' company, with a row per name in its db.dds, the same year span and its folder's size. The
    ''' Tag's finyear is built from its year files db20yy.dds as LoadSqlCompany builds it from the
    ''' year databases, e.g. "2023-2024 ( 1 Yr)" for a latest file db2023.dds and one file.
    ''' </summary>
    Private Sub LoadAccessCompany()
        ' The data directory comes from the registry. The label shows it even when it holds no
        ' company folders.
        Dim DataDir As String = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", vbNullString)
        lblDirServer.Text = "( Data Directory : " & DataDir & " )"
        ListView1.Items.Clear()
        ListView1.Columns.Clear()
        ListView1.Columns.Add("Company Name", 375, HorizontalAlignment.Left)
        ListView1.Columns.Add("Code", 100, HorizontalAlignment.Left)
        ' The optional columns come after Code in a fixed order. The index jk below mirrors that
        ' order, so the size lands in slot 2 when the year column is off and in slot 3 when it is
        ' on.
        If EnableFinacialYear.Checked Then ListView1.Columns.Add("Fin. Year(s)", 180, HorizontalAlignment.Right)
        If EnableDataSize.Checked Then ListView1.Columns.Add("Size (MB)", 100, HorizontalAlignment.Right)
        ' Only folders whose names start with COMP are treated as companies, and the folder name
        ' itself becomes the company code.
        For Each CompDir As String In Directory.GetDirectories(DataDir & "\", "COMP*")
            Dim FYFiles() As String = Directory.GetFiles(CompDir, "db2*.dds")
            ' A folder lacking either db.dds or any db2*.dds year file is skipped without a
            ' message.
            If FYFiles.Length = 0 Or Not File.Exists(CompDir & "\db.dds") Then Continue For
            ' The sort is by string, which orders four-digit years correctly, so the last entry is
            ' the latest year. For example, db2021.dds and db2022.dds give LastFY "2022".
            Array.Sort(FYFiles)
            Dim LastFY As String = Replace(Path.GetFileNameWithoutExtension(FYFiles(UBound(FYFiles))), "db", "")
            ' With LastFY "2022" and two year files, finyear becomes "2022-2023 ( 2 Yr)". Val
            ' turns the text into a number so that 1 can be added to it.
            Dim finyear As String = LastFY & "-" & Val(LastFY) + 1 & " ( " & FYFiles.Length & " Yr)"
            If cnnOLEDB.State = ConnectionState.Open Then cnnOLEDB.Close()
            cnnOLEDB.ConnectionString = "Provider=Microsoft.Jet.OleDb.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;data source= " & CompDir & "\db.dds"
            cnnOLEDB.Open()
            ' Grouping by name gives one list row per distinct company name in that db.dds, with
            ' its earliest and latest fybegin.
            cmdOLEDB.CommandText = "select min(fybegin) as minDate,max(fybegin) as maxDate ,name from companyinfo group by name"
            cmdOLEDB.Connection = cnnOLEDB
            Dim dr As OleDbDataReader = cmdOLEDB.ExecuteReader
            While dr.Read
                Dim itemarray(3) As String
                Dim jk As Integer = 2
                itemarray(0) = dr(2).ToString
                itemarray(1) = Path.GetFileName(CompDir)
                Dim fy1 As String = Format(CDate(dr(0).ToString), "yyyy")
                Dim fy2 As String = Val(Format(CDate(dr(1).ToString), "yyyy")) + 1
                ' The span runs from the earliest start year to one past the latest. For example,
                ' fybegin values 2020-04-01 and 2022-04-01 give "2020-2023 (3 Yr)", where 2023
                ' minus 2020 is 3.
                If EnableFinacialYear.Checked Then itemarray(jk) = fy1 & "-" & fy2 & " (" & Val(fy2) - Val(fy1) & " Yr)" : jk = jk + 1
                ' The size covers the whole company folder, including subfolders, in megabytes.
                ' For example, 3,145,728 bytes divided by 1048576 formats as "3.0".
                itemarray(jk) = Format(DirectorySize(New DirectoryInfo(CompDir), True) / 1048576, "0.0")
                Dim itm As ListViewItem = New ListViewItem(itemarray)
                ' The Tag, not the visible cells, carries the latest year used to open the
                ' company, so the Fin. Year(s) column can be off without affecting cmdSave_Click.
                itm.Tag = itemarray(0) & ";" & itemarray(1) & ";" & finyear & ";"
                ListView1.Items.Add(itm)
            End While
            dr.Close()
        Next
        If cnnOLEDB.State = ConnectionState.Open Then cnnOLEDB.Close()
    End Sub

    ''' <summary>
    ''' itemcoll holds the selected row's Tag parts: name, code and finyear.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If ListView1.SelectedItems.Count > 0 Then itemcoll = Split(ListView1.SelectedItems(0).Tag, ";")
    End Sub

    ''' <summary>
    ''' Opens the selected company: its company database and latest year database become the open
    ''' pair, after the year file's lock is matched for Access. A company still without users must
    ''' save its super user first, as a new one does; one whose super user has login security (B1)
    ''' asks for a user through frmCopyMasterConfig2; otherwise the super user is taken. Once open,
    ''' the latest year, the company details and the configuration are loaded as a change of year
    ''' and a settings save load them, and the form closes; frmMain's Activated then shows the
    ''' company. Backing out of the login leaves the company closed and the list open.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The guard is needed because double-click and Enter also call this method, and they can
        ' do so with nothing selected.
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        C_CI.DeActiveDatase()
        ' CurrentCompOpen stays False unless a later branch sets it. The test before LoadCompany
        ' depends on this.
        CurrentCompOpen = False
        CurrentName = itemcoll(0)
        CurrentCompCode = itemcoll(1)
        tmpSelectCompCode = itemcoll(1)
        Dim HasUser As Boolean
        If KP_Model = vbNullString Or KP_Model = "Acc_Model" Then
            CurrentDataPath = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", vbNullString)
            ' The first four characters of finyear are the latest year, so "2022-2023 ( 2 Yr)"
            ' gives DBFY "db2022.dds".
            DBFY = "db" & Mid(itemcoll(2), 1, 4) & ".dds"
            DatabaseFullPath = CurrentDataPath & "\" & CurrentCompCode & "\" & DBFY
            ' checklockuser compares the lock value in db.dds with the one in this year file. A
            ' mismatch or any error stops the open with a message before any database is
            ' activated.
            If checklockuser("\" & DBFY) = False Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Invalid !"
                frmMsgOk.lblMsg.Text = "The data of this company is not valid."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            End If
            HasUser = CheckSuperPassAccess()
            ' The first string points at the company file db.dds, the second at the year file, and
            ' the third names the model.
            C_CI.ActiveDatase("Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;Data source = " & CurrentDataPath & "\" & CurrentCompCode & "\db.dds", "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;Data source = " & DatabaseFullPath, "Acc_Model")
        Else
            ' The year database name is the company database name followed by the year. For
            ' example, code COMP0002 with finyear "2024-2025 ( 1 Yr)" gives a name ending in
            ' COMP0002_db2024.
            DBFY = "Dollar" & CurrentCompCode & "_db" & Mid(itemcoll(2), 1, 4)
            DatabaseFullPath = DBFY
            HasUser = CheckSuperPassSQL()
            ' The string ends with "Initial Catalog=" so that the company and year database names
            ' can be appended on the next line.
            Dim SqlConnString As String = "Provider=SQLOLEDB; Data Source=" & Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetServer", vbNullString) & " ; User ID=" & Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetUser", vbNullString) & "; Password=" & Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetPassword", vbNullString) & "; Trusted_Connection=no; Initial Catalog="
            C_CI.ActiveDatase(SqlConnString & "Dollar" & CurrentCompCode & "_db", SqlConnString & DBFY, "SQL_Model")
        End If
        ' With no rows in UserControl, the company is marked open first, and frmSuperUser is shown
        ' so it can record the super user against C_DB.CompanyDatabase_path.
        If HasUser = False Then
            CurrentCompOpen = True
            SecurityPassword = True
            C_DB.CompanyDatabase_path = DatabaseFullPath
            frmSuperUser.lblTitle.Text = "( Company - " & CurrentName & " )"
            frmSuperUser.ShowDialog(Me)
            frmSuperUser.Dispose()
        Else
            ' The query reads through the databases just activated, taking the first super user
            ' row.
            Dim Rs As ADODB.Recordset = C_EQ.RunSqlQueryReturn("SELECT [Name],UT,B1,PromptBackup,EnforceBackup,MondayBackup,TuesdayBackup,WednesdayBackup,ThrusdayBackup,FridayBackup,SaturdayBackup,SundayBackup FROM UserControl where SuperUser <> 0", 0)
            ' OrElse keeps Fields from being read when there is no row: with no super user, a
            ' login is asked for, just as when B1 is set.
            SecurityPassword = Rs.EOF OrElse CBool(Rs.Fields("B1").Value)
            If SecurityPassword Then
                frmCopyMasterConfig2.ShowDialog(Me)
                frmCopyMasterConfig2.Dispose()
            Else
                CurrentUser = Rs.Fields("Name").Value : UserType = Rs.Fields("UT").Value
                CurrentUserPromptBackup = Rs.Fields("PromptBackup").Value : CurrentUserEnforceBackup = Rs.Fields("EnforceBackup").Value
                ' Appending "" turns a Null day field into an empty string instead of failing the
                ' assignment.
                CurrentUserBackUp_Mon = Rs.Fields("MondayBackup").Value & "" : CurrentUserBackUp_Tue = Rs.Fields("TuesdayBackup").Value & ""
                CurrentUserBackUp_Wed = Rs.Fields("WednesdayBackup").Value & "" : CurrentUserBackUp_Thu = Rs.Fields("ThrusdayBackup").Value & ""
                CurrentUserBackUp_Fri = Rs.Fields("FridayBackup").Value & "" : CurrentUserBackUp_Sat = Rs.Fields("SaturdayBackup").Value & ""
                CurrentUserBackUp_Sun = Rs.Fields("SundayBackup").Value & ""
                CurrentCompOpen = True
            End If
        End If
        ' Only a path that left CurrentCompOpen True reaches LoadCompany. Otherwise the pair
        ' activated above is released and the form stays open.
        If CurrentCompOpen = False Then C_CI.DeActiveDatase() : Exit Sub
        LoadCompany()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads the open company for its user: rights, edition, latest year, details and
    ''' configuration. frmCreateCompany hands a new company on to it too.
    ''' </summary>
    Public Shared Sub LoadCompany()
        ' The method is Shared and works only on global state and the active databases, which is
        ' why other forms can call it once a company is active.
        NewGlobalConstant.ConfUserControl = GALRAZO.UserControl.LoadUserControl(CurrentUser)
        ' A missing or unrecognised edition value falls through to STANDARD_Edition.
        Select Case Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "Edition", Nothing)
            Case "Nano_Edition" : CurrentEdition = NANO_Edition
            Case "Basic_Edition" : CurrentEdition = Basic_Edition
            Case "ERP_Edition" : CurrentEdition = ERP_Edition
            Case "Premium_Edition" : CurrentEdition = PREMIMUM_Edition
            Case Else : CurrentEdition = STANDARD_Edition
        End Select
        ' LoadDetails names the latest year by its CompanyInfo serial number; for example, a
        ' highest SrNo of 3 gives "FY3".
        LoadDetails = "FY" & C_EQ.RunSqlQueryReturn("SELECT max(SrNo) as maxsrno FROM CompanyInfo", 0).Fields("maxsrno").Value
        CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
        LastCheckDate = CompanyInfoIxdatix.BooksFrom
        ' BooksFrom_Roman starts as BooksFrom and is replaced only for a Nepali company whose date
        ' has a matching Nepalidate row.
        CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
        If CompanyInfoIxdatix.NepaliCompany Then
            C_DB.NepaliDatabase("")
            ' The lookup treats the day, month and year of BooksFrom as a Nepali date and reads
            ' its RomanDate.
            Dim NepaliRS As ADODB.Recordset = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year & " ", 1)
            If NepaliRS.RecordCount > 0 Then CompanyInfoIxdatix.BooksFrom_Roman = NepaliRS.Fields.Item("RomanDate").Value
        End If
        ' Each configuration set is read from the active databases into its own global. C_MConfig,
        ' C_AccVchUdt and loadData2 run after all of them.
        ConfAcctVij = C_Config.LoadConfigAccount()
        ConfDefaultInfoVij = C_Config.LoadConfigDefaultInfo()
        ConfGeneralVij = C_Config.LoadConfigGeneral()
        ConfGSTVij = C_Config.LoadConfigGSTInfo()
        ConfTDSTCSVij = C_Config.LoadConfigTDSTCS()
        ConfInventoryVij = C_Config.LoadConfigInventory()
        ConfWarningVij = C_Config.LoadConfigWarningAlarm()
        ConfAccMasterOpnFldVij = C_Config.LoadConfigMasterAccountOpnFld()
        ConfItmMasterOpnFldVij = C_Config.LoadConfigMasterItemOpnFld()
        ConfMCMasterOpnFldVij = C_Config.LoadConfigMasterMCOpnFld()
        ConfContactMasterOpnFldVij = C_Config.LoadConfigMasterContactOpnFld()
        ConfAccSlabVij = C_Config.LoadConfigAccountSlab()
        ConfItmSlabVij = C_Config.LoadConfigItemSlab()
        ConfReportFontSizeVij = C_Config.LoadConfigReportFontSize()
        ConfLoyalityPointsVij = C_Config.LoadConfigLoyalityPoint()
        C_MConfig.LoadConfiguration()
        C_AccVchUdt.LoadConfiguration()
        loadData2()
    End Sub

    Private Sub frmOpenComp_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            ' Escape closes the form without opening a company.
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Lists SQL Server companies. Each database matching the company pattern on the server gives
    ''' one row per name in its companyinfo, with the latest year database and the total file size,
    ''' and all connections are closed in Finally whatever happens.
    ''' </summary>
    Private Sub LoadSqlCompany()

        Dim I As Integer

        ListView1.Items.Clear()
        ListView1.Columns.Clear()
        ListView1.Refresh()
        ListView1.Columns.Add("Company Name", 375, HorizontalAlignment.Left)
        ListView1.Columns.Add("Code", 100, HorizontalAlignment.Left)

        If (EnableFinacialYear.Checked = True) Then
            ListView1.Columns.Add("Fin. Year(s)", 180, HorizontalAlignment.Right)
        End If
        If (EnableDataSize.Checked = True) Then
            ListView1.Columns.Add("Size (MB)", 100, HorizontalAlignment.Right)
        End If

        Dim masterdb As String
        Dim comp As String
        Dim DataSize As String
        Dim dataSize1 As String
        Dim Datepost As String
        Dim DatepostDate As String
        Dim CurDatePost As String
        Dim CurDatePostDate As String
        Dim Currency As String
        Dim fyYear As String
        Dim itemarray(4) As String
        Dim SQLComp As String
        Dim SQLdata As String
        Dim SQLdata1 As String
        Dim sup As String
        Dim finyear As String
        Dim dtdate As String

        ListView1.CheckBoxes = False
        ListView1.View = View.Details
        ListView1.GridLines = True
        ListView1.FullRowSelect = True

        Dim SqlDBCon0 As New SqlConnection
        Dim SqlDBCon1 As New SqlConnection
        Dim SqlDBCon2 As New SqlConnection
        Dim SqlDBCon3 As New SqlConnection


        Dim cmdsql0 As SqlCommand
        Dim cmdsql1 As SqlCommand
        Dim cmdsql2 As SqlCommand
        Dim cmdsql3 As SqlCommand

        Dim sqlreaders0 As SqlDataReader
        Dim sqlreaders1 As SqlDataReader
        Dim sqlreaders2 As SqlDataReader
        Dim sqlreaders3 As SqlDataReader

        Dim SQLServer As String
        Dim SqlUser As String
        Dim SqlPass As String
        Dim SqlDatabase As String
        SqlDatabase = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetSQLDatabase", vbNullString)
        ' SqlUser holds the stored password and SqlPass the stored user. The connection strings
        ' put SqlPass in User ID and SqlUser in Password, and the *_CC globals receive the values
        ' under their matching names.
        SqlUser = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetPassword", vbNullString)
        SqlPass = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetUser", vbNullString)
        SQLServer = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetServer", vbNullString)

        GlobalConstant.SetSQLDatabase_CC = SqlDatabase
        GlobalConstant.SetPassword_CC = SqlUser
        GlobalConstant.SetUser_CC = SqlPass
        GlobalConstant.SetServer_CC = SQLServer
        lblDirServer.Text = "( Data at Server : " & SQLServer & " )"

        ' SqlDBCon0 keeps the list of company databases open across the whole loop, while
        ' SqlDBCon2 is reopened for each row.
        SqlDBCon0.ConnectionString = "Data Source=" & SQLServer & ";Initial Catalog=master;Persist Security Info=True;User ID=" & SqlPass & ";Password= " & SqlUser & ""
        SqlDBCon0.Open()

        SqlDBCon2.ConnectionString = "Data Source=" & SQLServer & ";Initial Catalog=master;Persist Security Info=True;User ID=" & SqlPass & ";Password= " & SqlUser & ""
        SqlDBCon2.Open()

        ' Year databases end in digits, so this pattern returns only company databases, in name
        ' order.
        SQLdata = "select Name from   master.sys.databases where name like '%DollarComp%_db' order by Name"
        cmdsql1 = New SqlCommand(SQLdata, SqlDBCon0)

        Try
            ' If the server cannot be queried, the error text is shown, both connections are
            ' closed and the form closes.
            sqlreaders0 = cmdsql1.ExecuteReader
        Catch Ex As Exception
            SqlDBCon0.Close()
            SqlDBCon2.Close()
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid !"
            frmMsgOk.lblMsg.Text = Err.Description & "."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.Hide()
            Me.Close()
            Exit Sub
        End Try


        Dim jk As Integer = 0
        Dim sd As Integer = 0

        Try
        While sqlreaders0.Read
            If (SqlDBCon1.State = ConnectionState.Open) Then
                SqlDBCon1.Close()
            End If

            ' SqlDBCon1 is pointed at each company database in turn.
            SqlDBCon1.ConnectionString = "Data Source=" & SQLServer & ";Initial Catalog=" & sqlreaders0(0) & ";Persist Security Info=True;User ID=" & SqlPass & ";Password= " & SqlUser & ""
            SqlDBCon1.Open()

            Dim SQLdate2 = "select min(fybegin) as minDate,max(fybegin) as maxDate ,name from companyinfo group by name"
            cmdsql2 = New SqlCommand(SQLdate2, SqlDBCon1)

            Try
                ' A database without a readable companyinfo is skipped, and the loop moves on to
                ' the next name.
                sqlreaders1 = cmdsql2.ExecuteReader
            Catch Ex As Exception
                SqlDBCon1.Close()
                Continue While
            End Try
            While sqlreaders1.Read

                ' itemarray is reused for every row, so its first four slots are blanked first.
                itemarray(0) = ""
                itemarray(1) = ""
                itemarray(2) = ""
                itemarray(3) = ""

                itemarray(0) = sqlreaders1(2).ToString
                ' The code is the database name with the prefix and "_db" removed, which matches
                ' how cmdSave_Click builds the names again.
                itemarray(1) = (Replace(Replace(sqlreaders0(0).ToString, "Dollar", ""), "_db", ""))
                Dim fy1 As String
                fy1 = "0"
                Dim fy2 As String
                fy2 = "0"

                fy1 = Format(CDate(sqlreaders1(0).ToString), "yyyy")
                fy2 = Format(CDate(sqlreaders1(1).ToString), "yyyy")
                ' As in the Access list, fy2 is one past the latest start year, so the start years
                ' 2021 and 2023 give "2021-2024 (3 Yr)".
                fy2 = Val(fy2) + 1

                sup = fy1 & "-" & fy2 & " (" & Val(fy2) - Val(fy1) & " Yr)"

                If (SqlDBCon2.State = ConnectionState.Open) Then
                    SqlDBCon2.Close()
                End If
                SqlDBCon2.ConnectionString = "Data Source=" & SQLServer & ";Initial Catalog=master;Persist Security Info=True;User ID=" & SqlPass & ";Password= " & SqlUser & ""

                SqlDBCon2.Open()

                ' The pattern @dbName + '%' matches the company database and all its year
                ' databases. Sorting by name in descending order puts the latest year first, so
                ' …_db2024 comes before …_db2023 and …_db. YearCount counts only the names that
                ' continue with "20".
                Dim condb4 = "select top 1 name,(select COUNT(name) from master.sys.databases where name like @dbName + '20%') as YearCount from   master.sys.databases where name like @dbName + '%' order by name desc"
                cmdsql3 = New SqlCommand(condb4, SqlDBCon2)
                cmdsql3.Parameters.AddWithValue("@dbName", sqlreaders0(0).ToString)
                sqlreaders2 = cmdsql3.ExecuteReader
                While sqlreaders2.Read
                    ' Removing the company database name from the top name leaves the year. For
                    ' example, "2024" with a YearCount of 2 gives "2024-2025 ( 2 Yr)".
                    finyear = Replace(sqlreaders2(0).ToString, sqlreaders0(0) & "", "") & "-" & Val(Replace(sqlreaders2(0).ToString, sqlreaders0(0) & "", "")) + 1 & " ( " & sqlreaders2(1).ToString & " Yr)"
                End While
                SqlDBCon2.Close()

                If (SqlDBCon3.State = ConnectionState.Open) Then
                    SqlDBCon3.Close()
                End If
                SqlDBCon3.ConnectionString = "Data Source=" & SQLServer & ";Initial Catalog=master;Persist Security Info=True;User ID=" & SqlPass & ";Password= " & SqlUser & ""
                SqlDBCon3.Open()

                ' sys.master_files sizes are in 8 KB pages, so multiplying by 8 and dividing by
                ' 1024 gives megabytes. For example, 1280 pages gives 10.0.
                SQLdata1 = "SELECT CAST(ROUND(SUM(size) * 8 / 1024.0, 1) AS DECIMAL(18,1)) Size_MBs FROM sys.master_files where name like @dbName + '%'"
                Dim cmdsql4 As SqlCommand = New SqlCommand(SQLdata1, SqlDBCon3)
                cmdsql4.Parameters.AddWithValue("@dbName", sqlreaders0(0).ToString)
                Dim sqlreaders7 As SqlDataReader

                sqlreaders7 = cmdsql4.ExecuteReader
                ' jk places the size after the optional year column, as in the Access list.
                jk = 2
                If (EnableFinacialYear.Checked = True) Then
                    itemarray(jk) = sup
                    jk = jk + 1
                End If
                While sqlreaders7.Read
                    itemarray(jk) = sqlreaders7(0).ToString
                End While
                SqlDBCon3.Close()

                Dim itm As ListViewItem = New ListViewItem(itemarray)
                ' The Tag has the same layout as the Access list, so
                ' ListView1_SelectedIndexChanged and cmdSave_Click work the same way for both
                ' models.
                itm.Tag = itemarray(0) & ";" & itemarray(1) & ";" & finyear & ";"
                ListView1.Items.Add(itm)
            End While
            SqlDBCon1.Close()
        End While
        Finally
        ' Each connection is closed only if it is still open, which covers an exit from any point
        ' in the loop.
        SqlDBCon0.Close()

        If (SqlDBCon0.State = ConnectionState.Open) Then
            SqlDBCon0.Close()
        End If
        If (SqlDBCon1.State = ConnectionState.Open) Then
            SqlDBCon1.Close()
        End If
        If (SqlDBCon2.State = ConnectionState.Open) Then
            SqlDBCon2.Close()
        End If
        If (SqlDBCon3.State = ConnectionState.Open) Then
            SqlDBCon3.Close()
        End If
        End Try

        ' An empty list shows a message and closes the form, so frmOpenComp_Load does not handle
        ' this case for SQL.
        If (ListView1.Items.Count = 0) Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid !"
            frmMsgOk.lblMsg.Text = "No Company Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.Hide()
            Me.Close()
            Exit Sub
        End If

    End Sub

    Private Sub CloseAccessCompany()
        Dim DataDir As String
        ' The same registry data directory is used as in LoadAccessCompany.
        DataDir = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", vbNullString)

        Dim Bcompinfo As ADODB.Connection
        Dim guidCpInfo As New Guid("00000514-0000-0010-8000-00AA006D2EA4")
        Bcompinfo = New ADODB.Connection
        Dim strCompFolders() As String            'creating a string array to store the company folder names
        Dim strAllFiles_Set() As String            'creating a string array to store the data file names

        strCompFolders = Directory.GetDirectories(DataDir & "\", "COMP*")
        With strCompFolders
            For I = 0 To UBound(strCompFolders)
                ' Every .dds file in a company folder is checked, including db.dds and the year
                ' files.
                strAllFiles_Set = Directory.GetFiles(strCompFolders(I), "*.dds") 'it will return all the files with .dds extension
                With strAllFiles_Set
                    For j = 0 To UBound(strAllFiles_Set)
                        ' Jet keeps a matching .ldb file beside an open database; for example,
                        ' db2022.dds pairs with db2022.ldb. Only files that have one are opened
                        ' and then closed.
                        If File.Exists(Replace(strAllFiles_Set(j), ".dds", ".ldb")) Then
                            ' State 1 is the ADO open state, so the connection is closed only when
                            ' it is actually open.
                            If Bcompinfo.State = 1 Then
                                Bcompinfo.Close()
                            End If
                            Bcompinfo.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;Data source = " & strAllFiles_Set(j)
                            Bcompinfo.Open()
                            If Bcompinfo.State = 1 Then
                                Bcompinfo.Close()
                            End If
                        End If
                    Next
                End With
            Next
        End With

        If Bcompinfo.State = 1 Then
            Bcompinfo.Close()
        End If
    End Sub

    ''' <summary>
    ''' Clicking a new column sorts it ascending, and clicking the same column again flips the
    ''' order.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        If e.Column <> sortColumn Then
            sortColumn = e.Column
            ListView1.Sorting = SortOrder.Ascending
        Else
            If ListView1.Sorting = SortOrder.Ascending Then
                ListView1.Sorting = SortOrder.Descending
            Else
                ListView1.Sorting = SortOrder.Ascending
            End If
        End If
        ' ListViewItemComparer receives the column index and the order that has just been chosen.
        Me.ListView1.ListViewItemSorter = New ListViewItemComparer(e.Column, ListView1.Sorting)
        ListView1.Sort()
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' Double-clicking a row opens it just as the Open button does.
        cmdSave_Click(sender, e)
    End Sub

    Private Sub ListView1_DrawColumnHeader(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles ListView1.DrawColumnHeader
        ' Draw the header appropriately.
        Dim sf As New StringFormat
        ' Left-aligned headers keep the default near alignment of StringFormat.
        If e.Header.TextAlign = HorizontalAlignment.Center Then
            sf.Alignment = StringAlignment.Center
        ElseIf e.Header.TextAlign = HorizontalAlignment.Right Then
            sf.Alignment = StringAlignment.Far
        End If

        ' Draw the default background.
        e.DrawDefault = False
        e.DrawBackground()

        ' Draw the header text.
        e.Graphics.FillRectangle(Brushes.SteelBlue, e.Bounds)
        Dim font As New Font("Arial", 10, FontStyle.Bold)
        e.Graphics.DrawString(e.Header.Text, font, Brushes.White, e.Bounds, sf)
        font.Dispose()
        sf.Dispose()
    End Sub


    Private Sub ListView1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles ListView1.DrawItem
        ' Just tell Windows to draw the item.
        e.DrawDefault = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub TextBox1_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub DollarForm1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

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
    ''' Returns the total size in bytes of the files in dInfo, plus, when includeSubDir is True, the
    ''' size of every subfolder found by recursion. For example, 2 MB of files plus a subfolder
    ''' holding 1 MB returns about 3 MB.
    ''' </summary>
    Private Function DirectorySize(ByVal dInfo As IO.DirectoryInfo, ByVal includeSubDir As Boolean) As Long
        ' Enumerate all the files
        Dim totalSize = dInfo.EnumerateFiles().Sum(Function(file) file.Length)

        ' If Including Subdirectories
        If includeSubDir Then
            ' Enumerate all Sub directories
            totalSize = totalSize + dInfo.EnumerateDirectories().Sum(Function(dir) DirectorySize(dir, True))

        End If

        Return totalSize

    End Function 'DirectorySize

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' The form is hidden and then closed without opening anything.
        Me.Hide()
        Me.Close()
    End Sub

    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                ' Enter on the list opens the selected company.
                cmdSave_Click(sender, e)
        End Select
    End Sub


    ''' <summary>
    ''' Returns True when the company's db.dds has at least one UserControl row, and False when the
    ''' table is empty. The connection is always closed before returning.
    ''' </summary>
    Private Function CheckSuperPassAccess() As Boolean
        CheckSuperPassAccess = False
        If cnnOLEDB.State = ConnectionState.Open Then cnnOLEDB.Close()

        Dim strline(4) As String
        strline(0) = "Provider=Microsoft.Jet.OleDb.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;data source= "
        ' The company path comes from CompInfo.CurrentDataPath, which cmdSave_Click sets before
        ' calling this method.
        strline(1) = CompInfo.CurrentDataPath
        strline(2) = "\"
        strline(3) = CompInfo.CurrentCompCode
        strline(4) = "\db.dds"
        Dim con As String = String.Concat(strline)
        cnnOLEDB.ConnectionString = con
        cnnOLEDB.Open()

        Dim pass As String
        cmdOLEDB.CommandText = "SELECT Password,[Name],PromptBackup,EnforceBackup,MondayBackup,TuesdayBackup,WednesdayBackup,ThrusdayBackup,FridayBackup,SaturdayBackup,SundayBackup FROM UserControl "
        cmdOLEDB.Connection = cnnOLEDB
        pass = ""

        Dim dr As OleDbDataReader = cmdOLEDB.ExecuteReader
        If dr.Read Then
            CheckSuperPassAccess = True
            If cnnOLEDB.State = ConnectionState.Open Then cnnOLEDB.Close()
        Else
            CheckSuperPassAccess = False
            If cnnOLEDB.State = ConnectionState.Open Then cnnOLEDB.Close()
        End If
        dr.Close()  'close the data reader
        cnnOLEDB.Close()

    End Function

    ''' <summary>
    ''' The SQL counterpart of CheckSuperPassAccess: it returns True if the company database's
    ''' UserControl table has any row.
    ''' </summary>
    Private Function CheckSuperPassSQL() As Boolean
        Dim SQLServer As String
        Dim SqlUser As String
        Dim SqlPass As String
        Dim SQLString As String

        ' The value read from SetSQLDatabase is overwritten on the next line but one, so SqlPass
        ' ends up holding the stored user name.
        SqlPass = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetSQLDatabase", vbNullString)
        SqlUser = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetPassword", vbNullString)
        SqlPass = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetUser", vbNullString)
        SQLServer = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetServer", vbNullString)

        CheckSuperPassSQL = False
        SQLString = ""
        ' The connection string targets the company database built from CurrentCompCode, not the
        ' year database.
        SqlDBConString = "Data Source=" & SQLServer & ";User ID=" & SqlPass & ";Password=" & SqlUser & ";Initial Catalog=Dollar" & CompInfo.CurrentCompCode & "_db"
        SQLString = "SELECT Password,[Name],PromptBackup,EnforceBackup,MondayBackup,TuesdayBackup,WednesdayBackup,ThrusdayBackup,FridayBackup,SaturdayBackup,SundayBackup FROM UserControl "

        SqlDBCon = New SqlConnection(SqlDBConString)

        If SqlDBCon.State = ConnectionState.Open Then SqlDBCon.Close()
        SqlDBCon.Open()

        SqlComand = New SqlCommand(SQLString, SqlDBCon)
        sqlReader = SqlComand.ExecuteReader
        ' Any row at all sets the result to True; the loop reads every row but changes nothing
        ' else.
        Do While sqlReader.Read
            CheckSuperPassSQL = True
        Loop
        SqlDBCon.Close()
        sqlReader.Close()

    End Function

    ''' <summary>
    ''' Returns True when the decrypted LockUser value in the company's db.dds equals the decrypted
    ''' first column of the LockUser table in the year file ss. ss is a path relative to the company
    ''' folder, such as "\db2022.dds".
    ''' </summary>
    Private Function checklockuser(ByVal ss As String) As Boolean
        Dim LockUns As String
        Dim LockUser As String
        LockUns = ""
        LockUser = ""
        checklockuser = False
        ' Any failure, such as a missing file, table or password error, jumps to lbl_err and
        ' returns False.
        On Error GoTo lbl_err

        If cnnOLEDB.State = ConnectionState.Open Then cnnOLEDB.Close()
        Dim cstrs(4) As String
        cstrs(0) = "Provider=Microsoft.Jet.OleDb.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;data source= "
        cstrs(1) = CompInfo.CurrentDataPath & "\"
        cstrs(2) = CompInfo.CurrentCompCode
        cstrs(3) = "\db.dds"
        Dim con As String = String.Concat(cstrs(0), cstrs(1), cstrs(2), cstrs(3))
        cnnOLEDB.ConnectionString = con
        cnnOLEDB.Open()
        cmdOLEDB.CommandText = "SELECT LockUser FROM CompanyInfo "
        cmdOLEDB.Connection = cnnOLEDB
        Dim dr As OleDbDataReader = cmdOLEDB.ExecuteReader
        If dr.Read Then
            ' The two values use different decrypt routines: DecryptPassword1 for the company file
            ' and DecryptPassword for the year file.
            LockUns = GlobalConstant.DecryptPassword1(dr(0).ToString)
            If cnnOLEDB.State = ConnectionState.Open Then cnnOLEDB.Close()
        Else
        End If
        dr.Close()  'close the data reader
        If cnnOLEDB.State = ConnectionState.Open Then cnnOLEDB.Close()

        cstrs(0) = "Provider=Microsoft.Jet.OleDb.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;data source= "
        cstrs(1) = CompInfo.CurrentDataPath & "\"
        cstrs(2) = CompInfo.CurrentCompCode
        cstrs(3) = ss
        Dim TempPath As String = String.Concat(cstrs(0), cstrs(1), cstrs(2), cstrs(3))
        cnnOLEDB.ConnectionString = TempPath
        cnnOLEDB.Open()
        cmdOLEDB.CommandText = "SELECT * from LockUser"
        cmdOLEDB.Connection = cnnOLEDB
        Dim dr1 As OleDbDataReader = cmdOLEDB.ExecuteReader
        ' Only the first row's first column is compared. When neither table has a row, both values
        ' stay empty and the check passes.
        If dr1.Read Then
            LockUser = GlobalConstant.DecryptPassword(dr1(0).ToString)
            If cnnOLEDB.State = ConnectionState.Open Then cnnOLEDB.Close()
        Else
        End If
        dr1.Close()  'close the data reader
        If cnnOLEDB.State = ConnectionState.Open Then cnnOLEDB.Close()
        If LockUns = LockUser Then
            checklockuser = True
        End If
        Exit Function
lbl_err:
        ' This label is reached only through On Error; the normal path leaves at Exit Function.
        checklockuser = False
    End Function

    ''' <summary>
    ''' The choice is saved under HKCU\CybeVia before the list reloads. An empty KP_Model counts
    ''' as "Acc_Model".
    ''' </summary>
    Private Sub EnableFinacialYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableFinacialYear.CheckedChanged
        Dim regKey As RegistryKey
        ' CreateSubKey opens the key, creating it if it is missing, so the write works on a first
        ' run.
        regKey = Registry.CurrentUser.CreateSubKey("CybeVia")
        regKey.SetValue("EnableFinancialYear", EnableFinacialYear.Checked)
        regKey.Close()

        '==================SQL Process=========================
        If CompInfo.KP_Model = vbNullString Or CompInfo.KP_Model = "Acc_Model" Then
            ' Both list loaders clear and rebuild the columns, so the new column layout appears at
            ' once.
            LoadAccessCompany()
        Else
            LoadSqlCompany()
        End If
    End Sub

    ''' <summary>
    ''' Works like EnableFinacialYear_CheckedChanged: it saves the size choice and rebuilds the list
    ''' for the current model.
    ''' </summary>
    Private Sub EnableDataSize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableDataSize.CheckedChanged
        Dim regKey As RegistryKey
        regKey = Registry.CurrentUser.CreateSubKey("CybeVia")
        ' This value is what frmOpenComp_Load reads back, so the box keeps its state between runs.
        regKey.SetValue("EnableDataSize", EnableDataSize.Checked)
        regKey.Close()

        If CompInfo.KP_Model = vbNullString Or CompInfo.KP_Model = "Acc_Model" Then
            LoadAccessCompany()
        Else
            LoadSqlCompany()
        End If
    End Sub

    Private Sub frmOpenComp_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged

    End Sub
End Class
