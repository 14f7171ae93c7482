' Lists each company folder under the data directory and passes the chosen company on to a backup
' dialog. The list is filled on Load, which opens one password-protected Jet database per folder
' and scans for yearly database files. The list is filled on Load, which opens one
' password-protected Jet database per folder and scans for yearly database files. Each row's Tag
' holds that company's fields. Save and Enter split the Tag into the shared current-company
' values, and Enter also derives DBFY, before the dialog is shown modally.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Public Class frmBackupCompany

#Region " Definitions "
    ''' <summary>
    ''' Load reuses this single connection for every folder, closing it and changing its connection
    ''' string on each pass.
    ''' </summary>
    Dim cnnOLEDB As New OleDbConnection
    Dim cmdOLEDB As New OleDbCommand
    Dim cmdInsert As New OleDbCommand
    Dim cmdUpdate As New OleDbCommand
    Dim cmdDelete As New OleDbCommand
    Private SqlDBConString As String
    Private SqlDBFYConString As String
    Private SqlDBCon As SqlConnection
    Private SqlDBFYCon As SqlConnection
    Private SqlComand As SqlCommand
    Private sqlReader As SqlDataReader
    Dim conn As SqlConnection
    Dim cmd As SqlCommand
    Dim da As SqlDataAdapter
    Dim ds As DataSet

    Dim conn2 As SqlConnection
    Dim cmd2 As SqlCommand
    Dim da2 As SqlDataAdapter
    Dim ds2 As DataSet

    ''' <summary>
    ''' Split in the selection handler replaces this array with one sized to the Tag's fields.
    ''' </summary>
    Dim itemcoll(1000) As String
#End Region

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' SelectedIndexChanged has no Handles clause, so it is wired here.
        AddHandler ListView1.SelectedIndexChanged, AddressOf ListView1_SelectedIndexChanged
        AddHandler lblDirServer.MouseMove, AddressOf lblDirServer_MouseMove
    End Sub

    Private Sub frmBackupCompany_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    ''' <summary>
    ''' Lists the companies of the data directory (one COMP* folder each, named in its db.dds). The
    ''' Tag is "name;code;finyear;" with finyear "2023-2024" from the latest db20yy.dds, as Enter reads it.
    ''' </summary>
    Private Sub frmBackupCompany_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' GetValue returns Nothing when the key or value is missing, and Len of Nothing is 0, so
        ' the check below catches that case too.
        Dim SetDataDir As String = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", Nothing)
        lblDirServer.Text = "( Data Directory : " & SetDataDir & " )"
        ListView1.Columns.Clear()
        ListView1.Items.Clear()
        ListView1.View = View.Details
        ListView1.GridLines = True
        ListView1.FullRowSelect = True
        ListView1.Columns.Add("Company Name", 365, HorizontalAlignment.Left)
        ListView1.Columns.Add("Code", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("Fin. Year", 120, HorizontalAlignment.Right)
        ' The columns are built first, so the empty list still shows its headers when the
        ' directory is missing.
        If Len(SetDataDir) = 0 OrElse Not Directory.Exists(SetDataDir) Then MsgBox("Data Directory Not Set") : Exit Sub
        For Each dir As String In Directory.GetDirectories(SetDataDir, "COMP*")
            ' A connection string can't be changed while the connection is open, so the previous
            ' folder's connection is closed first.
            If cnnOLEDB.State = ConnectionState.Open Then cnnOLEDB.Close()
            cnnOLEDB.ConnectionString = "Provider=Microsoft.Jet.OleDb.4.0;Jet OLEDB:Database Password=<database-password>;data source=" & dir & "\db.dds"
            cnnOLEDB.Open()
            cmdOLEDB.CommandText = "SELECT Name FROM CompanyInfo"
            cmdOLEDB.Connection = cnnOLEDB
            Dim CompName As String = ""
            Dim reader2 As OleDbDataReader = cmdOLEDB.ExecuteReader()
            ' If CompanyInfo has no rows, the name stays empty and the row is still added.
            If reader2.Read Then CompName = reader2(0).ToString
            reader2.Close()
            Dim LastFY As Integer = 0
            For Each fi As String In Directory.GetFiles(dir, "db2*.dds")
                ' "db2023.dds" gives "db2023", then "2023" after Replace, and Val gives 2023. The
                ' highest number wins. If no file matches, LastFY stays 0.
                If Val(Replace(Path.GetFileNameWithoutExtension(fi), "db", "")) > LastFY Then LastFY = Val(Replace(Path.GetFileNameWithoutExtension(fi), "db", ""))
            Next
            ' 2023 becomes "2023-2024". With no yearly file, this gives "0-1".
            Dim FinYear As String = LastFY & "-" & (LastFY + 1)
            Dim item As New ListViewItem(New String() {CompName, Path.GetFileName(dir), FinYear})
            ' The trailing ";" makes Split return one extra empty element after the year.
            item.Tag = CompName & ";" & Path.GetFileName(dir) & ";" & FinYear & ";"
            ListView1.Items.Add(item)
        Next
        If cnnOLEDB.State = ConnectionState.Open Then cnnOLEDB.Close()
        ' The first row is preselected so Save or Enter works without a click.
        If ListView1.Items.Count > 0 Then ListView1.Items(0).Selected = True : ListView1.Items(0).Focused = True
    End Sub

    Private Sub frmBackupCompany_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub ListView1_DrawColumnHeader(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles ListView1.DrawColumnHeader
        ' Left-aligned headers keep the default Near alignment.
        Dim _HorizontalAlignment As New StringFormat
        If e.Header.TextAlign = HorizontalAlignment.Center Then
            _HorizontalAlignment.Alignment = StringAlignment.Center
        ElseIf e.Header.TextAlign = HorizontalAlignment.Right Then
            _HorizontalAlignment.Alignment = StringAlignment.Far
        End If
        'Clear the background of the current column header
        e.DrawBackground()
        'Draw background
        e.Graphics.FillRectangle(Brushes.SteelBlue, e.Bounds)
        'Draw text
        Dim headerFont As New Font("Arial", 10, FontStyle.Bold)
        e.Graphics.DrawString(e.Header.Text, headerFont, Brushes.White, e.Bounds, _HorizontalAlignment)
        headerFont.Dispose()
        _HorizontalAlignment.Dispose()
    End Sub

    Private Sub ListView1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles ListView1.DrawItem
        ' Only the headers are custom-drawn. Rows use the standard rendering.
        e.DrawDefault = True
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim tmpItem
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        ' Both branches read the same Tag fields. Unlike Enter, Save leaves DBFY and
        ' tmpSelectCompCode unchanged and keeps this form open.
        If KP_Model = Nothing Or KP_Model = "Acc_Model" Then
            tmpItem = Split(ListView1.SelectedItems(0).Tag, ";")
            CurrentCompCode = tmpItem(1)
            CurrentName = tmpItem(0)
        Else
            tmpItem = Split(ListView1.SelectedItems(0).Tag, ";")
            CurrentCompCode = tmpItem(1)
            CurrentName = tmpItem(0)
        End If
        frmBackupUserPass.lblTitle.Text = "( Company - " & CurrentName & " )"
        frmBackupUserPass.ShowDialog(Me)
        frmBackupUserPass.Dispose()
    End Sub


    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' EnumerateFiles covers only the top level, so subfolders are added by recursion on each
    ''' child.
    ''' </summary>
    Private Function DirectorySize(ByVal dInfo As DirectoryInfo, ByVal includeSubDir As Boolean) As Long
        ' Enumerate all the files
        Dim totalSize As Long = dInfo.EnumerateFiles().Sum(Function(file) file.Length)

        ' If Included Sub Directories
        If includeSubDir Then
            ' Enumerate all sub-directories
            totalSize += dInfo.EnumerateDirectories().Sum(Function(dir) DirectorySize(dir, True))
        End If

        Return totalSize
    End Function

    Private Sub ListView1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        Dim tmpItem
        If e.KeyCode = Keys.Enter Then
            If ListView1.SelectedItems.Count = 0 Then Exit Sub
            If KP_Model = Nothing Or KP_Model = "Acc_Model" Then
                tmpItem = Split(ListView1.SelectedItems(0).Tag, ";")
                CurrentCompCode = tmpItem(1)
                CurrentName = tmpItem(0)
                tmpSelectCompCode = tmpItem(1)
                ' For "2023-2024", Substring(7, 2) is "24" and minus 1 gives 23, so DBFY becomes
                ' "db2023.dds". The year must have the four-digit form so that index 8 exists.
                DBFY = "db20" & FormatNumber(tmpItem(2).Substring(7, 2) - 1, 0) & ".dds"
            Else
                tmpItem = Split(ListView1.SelectedItems(0).Tag, ";")
                CurrentCompCode = tmpItem(1)
                CurrentName = tmpItem(0)
                tmpSelectCompCode = tmpItem(1)
                ' This branch builds a name with the company code and no extension, e.g. "Dollar"
                ' & code & "_db2023".
                DBFY = "Dollar" & CurrentCompCode & "_db20" & FormatNumber(tmpItem(2).Substring(7, 2) - 1, 0) & ""
            End If

            frmBackupUserPass.lblTitle.Text = "( Company - " & CurrentName & " )"
            frmBackupUserPass.ShowDialog(Me)
            frmBackupUserPass.Dispose()
            ' This form closes once the dialog returns, whatever the dialog's result.
            Me.Close()
        End If
    End Sub

    Private Sub lblDirServer_Click(sender As Object, e As EventArgs) Handles lblDirServer.Click

    End Sub
    ' The selected company's fields (its Tag, split on ";"), as frmOpenComp keeps them.
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' An empty selection leaves itemcoll holding the previous company's fields.
        If ListView1.SelectedItems.Count > 0 Then itemcoll = Split(ListView1.SelectedItems(0).Tag, ";")
    End Sub

End Class
