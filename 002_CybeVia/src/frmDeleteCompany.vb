' Lists the companies found for the current storage model and passes the chosen one to the delete
' dialog. On load, a registry model value decides the source: an empty value or Acc_Model means
' Jet files under a registry data directory, and any other value means SQL Server databases on
' SetServer_CC. Each company's database is opened once to read its display name. Choosing a row,
' by the Save button or Enter, checks the company's super-user security and its count of financial
' years. When there is more than one year, frmMsgYesNoCancel asks whether to delete the whole
' company or only the last year. The choice is then written to CompInfo and frmDelete, and
' frmDelete is shown modally before this form closes.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Data.OleDb
Partial Public Class frmDeleteCompany
    Dim cnnOLEDB As New OleDbConnection
    Dim cmdOLEDB As New OleDbCommand
    Dim cmdInsert As New OleDbCommand
    Dim cmdUpdate As New OleDbCommand
    Dim cmdDelete As New OleDbCommand
    ''' <summary>
    ''' Filled by Split when the selection changes, so its size becomes the number of Tag parts, not
    ''' 1001.
    ''' </summary>
    Dim itemcoll(1000) As String

    Public Sub New()
        InitializeComponent()
        ' Load and SelectedIndexChanged are wired here, while the other handlers use Handles
        ' clauses.
        AddHandler Me.Load, AddressOf frmDeleteCompany_Load
        AddHandler ListView1.SelectedIndexChanged, AddressOf ListView1_SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Lists the companies, name and code as Select reads them: each COMP* folder of the data
    ''' directory with its db.dds, or each DollarComp..._db database on the server (code Comp...),
    ''' named in its CompanyInfo. The Tag is "name;code;".
    ''' </summary>
    Private Sub frmDeleteCompany_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        KpBackScreen1.frm = Me
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.lblTitle.Text = "Delete Company"
        KpBackScreen1.TopGrpBox.BackColor = Default_Form_TopColour
        KpBackScreen1.BottomGrp.BackColor = Default_Form_TopColour
        KpBackScreen1.LeftGrpBox.BackColor = Default_Form_BackScreen
        KpBackScreen1.BackGroundScreen.BackColor = Default_Form_BackScreen
        Me.BackColor = Default_Form_BackScreen
        ' KP_Model is set here and read again by CheckUserWithoutPassword and CheckMultiFy, so
        ' those checks follow the model that was current when the list was built.
        KP_Model = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", vbNullString)
        ListView1.Columns.Add("Company Name", 375, HorizontalAlignment.Left)
        ListView1.Columns.Add("Code", 100, HorizontalAlignment.Left)
        Dim Codes As New List(Of String)
        Dim Cn As New ADODB.Connection
        Cn.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        If KP_Model = vbNullString Or KP_Model = "Acc_Model" Then
            Dim DataDir As String = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", vbNullString)
            lblDirServer.Text = "( Data Directory : " & DataDir & " )"
            ' Only folders matching COMP* that contain db.dds become codes. The code is the bare
            ' folder name, for example COMP001, so a folder without db.dds never appears in the
            ' list.
            For Each CompDir As String In Directory.GetDirectories(DataDir & "\", "COMP*")
                If File.Exists(CompDir & "\db.dds") Then Codes.Add(Path.GetFileName(CompDir))
            Next
        Else
            lblDirServer.Text = "( Data at Server : " & SetServer_CC & " )"
            Cn.Open("Provider=SQLOLEDB; Data Source=" & SetServer_CC & " ; Initial Catalog=master; User ID=sa; Password=" & SetPassword_CC & "; Trusted_Connection=no")
            Dim Rs As ADODB.Recordset = Cn.Execute("select name from master.sys.databases where name like 'DollarComp%_db'")
            Do While Not Rs.EOF
                ' Strips "Dollar" and "_db" from the database name. For DollarComp001_db (16
                ' characters), Mid starts at character 7 and takes 16-9=7 characters, giving
                ' Comp001.
                Codes.Add(Mid(Rs.Fields("name").Value, 7, Len(Rs.Fields("name").Value) - 9))
                Rs.MoveNext()
            Loop
            Cn.Close()
        End If
        For Each Code As String In Codes
            ' The same connection object is reopened for each code, so it must be closed at the
            ' end of every pass. The string is rebuilt from the model: a Jet file path for file
            ' data, or the Dollar<code>_db catalog on the server.
            Cn.Open(If(KP_Model = vbNullString Or KP_Model = "Acc_Model", "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;Data source = " & Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", vbNullString) & "\" & Code & "\db.dds", "Provider=SQLOLEDB; Data Source=" & SetServer_CC & " ; Initial Catalog=Dollar" & Code & "_db; User ID=sa; Password=" & SetPassword_CC & "; Trusted_Connection=no"))
            ' Appending "" turns a null Name into an empty string, so a company without a name
            ' still gets a row, showing only its code.
            Dim Itm As New ListViewItem(New String() {Cn.Execute("SELECT Name FROM CompanyInfo").Fields("Name").Value & "", Code})
            Itm.Tag = Itm.Text & ";" & Code & ";"
            ListView1.Items.Add(Itm)
            Cn.Close()
        Next
        ' Preselecting the first row fills itemcoll and lets Enter or Save act at once. Both
        ' statements after Then run only when the list is not empty.
        If ListView1.Items.Count > 0 Then ListView1.Items(0).Selected = True : ListView1.Items(0).Focused = True
    End Sub

    ''' <summary>
    ''' itemcoll holds the selected row's Tag parts: name and code.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A Tag such as North;COMP002; splits into three parts, North, COMP002 and an empty
        ' string, because of the trailing semicolon.
        If ListView1.SelectedItems.Count > 0 Then itemcoll = Split(ListView1.SelectedItems(0).Tag, ";")
    End Sub

    ''' <summary>
    ''' True when the company's super user has no login security (B1 off), as one made with
    ''' authentication N has; its delete then asks for no user name and password.
    ''' </summary>
    Private Function CheckUserWithoutPassword(ByVal CompCode As String) As Boolean
        Dim Cn As New ADODB.Connection
        Cn.Open(If(KP_Model = vbNullString Or KP_Model = "Acc_Model", "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;Data source = " & Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", vbNullString) & "\" & CompCode & "\db.dds", "Provider=SQLOLEDB; Data Source=" & SetServer_CC & " ; Initial Catalog=Dollar" & CompCode & "_db; User ID=sa; Password=" & SetPassword_CC & "; Trusted_Connection=no"))
        ' Only the first super-user row is read. If there is no such row, the result is False, so
        ' the caller treats the company as protected by a password.
        Dim Rs As ADODB.Recordset = Cn.Execute("SELECT B1 FROM UserControl where SuperUser <> 0")
        CheckUserWithoutPassword = Not Rs.EOF AndAlso Not CBool(Rs.Fields("B1").Value)
        Cn.Close()
    End Function

    ''' <summary>
    ''' True when the company has more than one financial year, one CompanyInfo row each.
    ''' </summary>
    Private Function CheckMultiFy(ByVal CompCode As String) As Boolean
        Dim Cn As New ADODB.Connection
        Cn.Open(If(KP_Model = vbNullString Or KP_Model = "Acc_Model", "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;Data source = " & Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", vbNullString) & "\" & CompCode & "\db.dds", "Provider=SQLOLEDB; Data Source=" & SetServer_CC & " ; Initial Catalog=Dollar" & CompCode & "_db; User ID=sa; Password=" & SetPassword_CC & "; Trusted_Connection=no"))
        ' A company with a single CompanyInfo row gives False, and the delete then goes straight
        ' to the whole company.
        CheckMultiFy = Cn.Execute("SELECT count(*) FROM CompanyInfo").Fields(0).Value > 1
        Cn.Close()
    End Function

    Private Sub frmDeleteCompany_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

    Private Sub frmDeleteCompany_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub ListView1_DrawColumnHeader(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles ListView1.DrawColumnHeader
        Dim sf As New StringFormat
        ' Store the column text alignment, letting it default
        ' to Left if it has not been set to Center or Right.

        If e.Header.TextAlign = HorizontalAlignment.Center Then
            sf.Alignment = StringAlignment.Center
        ElseIf e.Header.TextAlign = HorizontalAlignment.Right Then
            sf.Alignment = StringAlignment.Far
        End If

        ' Draw the standard header background.
        e.DrawBackground()

        ' Draw the header text.
        e.Graphics.FillRectangle(Brushes.SteelBlue, e.Bounds)
        ' The font is created for each header drawn and disposed right after DrawString, together
        ' with sf. The SteelBlue fill paints over the standard background drawn just before.
        Dim headerFont As New Font("Arial", 10, FontStyle.Bold)
        e.Graphics.DrawString(e.Header.Text, _
            headerFont, Brushes.White, e.Bounds, sf)
        headerFont.Dispose()
        sf.Dispose()
    End Sub
    Private Sub ListView1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles ListView1.DrawItem
        ' Only the headers are custom-drawn, and rows keep the default look.
        e.DrawDefault = True
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If ListView1.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        ' The code comes from the second column, not from itemcoll, so these values always match
        ' the highlighted row.
        CompInfo.tmpSelectCompCode = ListView1.SelectedItems(0).SubItems(1).Text
        ' SecurityPassword is the inverse of the check: True means the delete must ask for
        ' credentials.
        If CheckUserWithoutPassword(ListView1.SelectedItems(0).SubItems(1).Text) = True Then
            CompInfo.SecurityPassword = False
        Else
            CompInfo.SecurityPassword = True
        End If

        CompInfo.CurrentName = ListView1.SelectedItems(0).Text
        frmDelete.lblTitle.Text = "( Company - " & ListView1.SelectedItems(0).Text & " )"
        Dim tyear As Integer
        tyear = 0
        If CheckMultiFy(ListView1.SelectedItems(0).SubItems(1).Text) = True Then
            CompInfo.YesNoClick = 0
            GlobalConstant.YesCancel = False
            frmMsgYesNoCancel.cmdCancel.Text = "Cancel"
            frmMsgYesNoCancel.cmdYes.Text = "Complete Company"
            frmMsgYesNoCancel.cmdNo.Text = "Last F.Y."
            frmMsgYesNoCancel.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNoCancel.lblTitle.Text = "Delete !"
            frmMsgYesNoCancel.lblMsg.Text = "Delete Company Or F.Y."
            frmMsgYesNoCancel.ShowDialog(Me)
            frmMsgYesNoCancel.Dispose()

            ' YesNoClick is reset to 0 before the dialog. Any value other than 1 or 2 afterwards,
            ' including an unchanged 0, leaves tyear at 0, but only 0 exits early. 1 means
            ' Complete Company and 2 means Last F.Y.
            If CompInfo.YesNoClick = 0 Then
                Exit Sub
            ElseIf CompInfo.YesNoClick = 1 Then
                tyear = 0
            ElseIf CompInfo.YesNoClick = 2 Then
                tyear = 1
            End If
        Else
            tyear = 0
        End If


        ' tyear 0 stands for the whole company and 1 for the last financial year only, as chosen
        ' above.
        frmDelete.FullYear = tyear
        frmDelete.ComapnyCode = ListView1.SelectedItems(0).SubItems(1).Text
        frmDelete.ShowDialog()
        frmDelete.Dispose()
        ' The screen closes once the delete dialog returns, whether or not anything was deleted,
        ' and its caller disposes it, so the list is never shown again with stale rows.
        Me.Close()

    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Adds up file lengths, recursing into each subfolder when includeSubDir is True. For example,
    ''' files of 100 and 50 bytes plus a subfolder holding 30 bytes give 180, or 150 without
    ''' subfolders.
    ''' </summary>
    Private Function DirectorySize(ByVal dInfo As DirectoryInfo, ByVal includeSubDir As Boolean) As Long
        ' Enumerate all the files
        Dim totalSize As Long = dInfo.EnumerateFiles().Sum(Function(fi) fi.Length)

        ' If Including Subdirectories
        If includeSubDir Then
            ' Enumerate all sub-directories

            totalSize += dInfo.EnumerateDirectories().Sum(Function(subDir) DirectorySize(subDir, True))
        End If
        Return totalSize
    End Function

    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter takes the same path as the Save button, including its check that a row is
            ' selected.
            cmdSave_Click(sender, e)
        End If
    End Sub

End Class
