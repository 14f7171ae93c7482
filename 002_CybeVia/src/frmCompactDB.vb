' Lists each company folder under the data directory stored in the registry, showing its name,
' folder code, latest financial year and disk size, and compacts the chosen company's databases.
' Load fills the ListView and stores "name;code;finyear;" in each item's Tag. Double-click, Enter
' and the Save button all lead to cmdSave_Click, which reads the data directory again, builds the
' file paths from the selected Tag and passes them to CompactDatabase. Column clicks re-sort the
' list through ListViewItemComparer. Headers are painted here, while items use default drawing.
Imports System.IO
Imports System.IO.Compression
Imports Microsoft.Win32

Partial Public Class FrmCompactDB
    ''' <summary>
    ''' Each selection change replaces this with the Split result of the selected item's Tag. After
    ''' a selection it holds the name, the code, the financial year and an empty fourth element left
    ''' by the trailing semicolon, rather than 1001 slots.
    ''' </summary>
    Private itemcoll(1000) As String
    ''' <summary>
    ''' -1 means no column has been clicked yet, so the first click on any column counts as a new
    ''' column and sorts ascending.
    ''' </summary>
    Private sortColumn As Integer = -1

    Public Sub New()
        InitializeComponent()
        ' The Load and SelectedIndexChanged handlers have no Handles clause, so they are only
        ' connected here; without these lines the list is never filled.
        AddHandler Load, AddressOf frmOpenComp_Load
        AddHandler ListView1.SelectedIndexChanged, AddressOf ListView1_SelectedIndexChanged
    End Sub

    Private Sub frmOpenComp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Clicking the same column again flips between ascending and descending, and a different
    ''' column starts at ascending. The order is written to Sorting before the comparer is built, so
    ''' the comparer receives the new order.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Determine whether the column is the same as the last column clicked.
        If e.Column <> sortColumn Then
            ' Set the sort column to the new column.
            sortColumn = e.Column
            ' Set the sort order to ascending by default.
            Me.ListView1.Sorting = Windows.Forms.SortOrder.Ascending
        Else
            ' Determine what the last sort order was and change it.
            If Me.ListView1.Sorting = Windows.Forms.SortOrder.Ascending Then
                Me.ListView1.Sorting = Windows.Forms.SortOrder.Descending
            Else
                Me.ListView1.Sorting = Windows.Forms.SortOrder.Ascending
            End If
        End If

        ' Call the sort method to manually sort.
        Me.ListView1.ListViewItemSorter = New _
        ListViewItemComparer(e.Column, Me.ListView1.Sorting)
        Me.ListView1.Sort()
    End Sub
    ''' <summary>
    ''' Double-click starts the same compaction as the Save button, confirmation dialog included.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Call cmdSave_Click(sender, e)
    End Sub

    Private Sub ListView1_DrawColumnHeader(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles ListView1.DrawColumnHeader

        Dim columnStringFormat As StringFormat = New StringFormat

        ' A left-aligned header keeps the StringFormat default of Near, so only Center and Right
        ' need mapping.
        If e.Header.TextAlign = HorizontalAlignment.Center Then
            columnStringFormat.Alignment = StringAlignment.Center
        ElseIf e.Header.TextAlign = HorizontalAlignment.Right Then
            columnStringFormat.Alignment = StringAlignment.Far
        End If
        e.DrawDefault = False
        e.DrawBackground()
        ' This fill paints over the default background drawn just before it. The text then goes on
        ' top in bold white Arial 10.
        e.Graphics.FillRectangle(Brushes.SteelBlue, e.Bounds)
        Dim columnFont As Font = New Font("Arial", 10, FontStyle.Bold)
        e.Graphics.DrawString(e.Header.Text, columnFont, Brushes.White, e.Bounds, columnStringFormat)

    End Sub

    Private Sub ListView1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles ListView1.DrawItem
        ' Items are left to the default renderer; only headers are painted by this form.
        e.DrawDefault = True
    End Sub

    Private Sub lblMinimize_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.Hide()
        Me.Close()
    End Sub

    ' Lists the Access companies of the data directory as frmBackupCompany does; the Tag is
    ' "name;code;finyear;" with finyear "2023-2024" from the latest db20yy.dds, which cmdSave reads.
    Private Sub frmOpenComp_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        KP_Model = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", vbNullString)
        Dim SetDataDir As String = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", Nothing)
        lblDirServer.Text = "( Data Directory : " & SetDataDir & " )"
        ListView1.Columns.Clear()
        ListView1.Items.Clear()
        ListView1.View = View.Details
        ListView1.FullRowSelect = True
        ListView1.Columns.Add("Company Name", 365, HorizontalAlignment.Left)
        ListView1.Columns.Add("Code", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("Fin. Year", 120, HorizontalAlignment.Right)
        ListView1.Columns.Add("Size (MB)", 100, HorizontalAlignment.Right)
        ' An empty registry value or a missing folder stops loading after the columns are built,
        ' leaving the list empty.
        If Len(SetDataDir) = 0 OrElse Not Directory.Exists(SetDataDir) Then MsgBox("Data Directory Not Set") : Exit Sub
        Dim Cnn As New System.Data.OleDb.OleDbConnection
        For Each dir As String In Directory.GetDirectories(SetDataDir, "COMP*")
            ' COMP* folders without db.dds are skipped before any connection is opened.
            If Not File.Exists(dir & "\db.dds") Then Continue For
            Cnn.ConnectionString = "Provider=Microsoft.Jet.OleDb.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;data source=" & dir & "\db.dds"
            Cnn.Open()
            Dim Cmd As New System.Data.OleDb.OleDbCommand("SELECT Name FROM CompanyInfo", Cnn)
            Dim CompName As String = ""
            Dim Rd As System.Data.OleDb.OleDbDataReader = Cmd.ExecuteReader()
            ' Only the first CompanyInfo row is read. An empty table leaves the name blank, but
            ' the folder is still listed.
            If Rd.Read Then CompName = Rd(0).ToString
            Rd.Close()
            Cnn.Close()
            Dim LastFY As Integer = 0
            For Each fi As String In Directory.GetFiles(dir, "db2*.dds")
                ' The year is what Val reads after "db" is removed from the file name, so
                ' db2040.dds gives 2040. Val stops at the first non-digit. The highest value
                ' across all matching files wins.
                If Val(Replace(Path.GetFileNameWithoutExtension(fi), "db", "")) > LastFY Then LastFY = Val(Replace(Path.GetFileNameWithoutExtension(fi), "db", ""))
            Next
            ' A folder with no year file is not listed, since cmdSave needs the year to build the
            ' second database path.
            If LastFY = 0 Then Continue For
            Dim FinYear As String = LastFY & "-" & (LastFY + 1)
            ' DirectorySize totals every file in the folder and its subfolders. Dividing by
            ' 1048576 bytes gives megabytes, shown to one decimal.
            Dim item As New ListViewItem(New String() {CompName, Path.GetFileName(dir), FinYear, Format(DirectorySize(New DirectoryInfo(dir), True) / 1048576, "0.0")})
            item.Tag = CompName & ";" & Path.GetFileName(dir) & ";" & FinYear & ";"
            ListView1.Items.Add(item)
        Next
        ' Selecting and focusing the first row lets Enter or Save act at once, without a click.
        If ListView1.Items.Count > 0 Then ListView1.Items(0).Selected = True : ListView1.Items(0).Focused = True
    End Sub

    Private Sub DollarForm1_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Sums the file lengths in this folder. When includeSubDir is true, it adds each subfolder's
    ''' own total, computed the same way recursively.
    ''' </summary>
    Private Function DirectorySize(dInfo As DirectoryInfo, includeSubDir As Boolean) As Long
        ' Enumerate all the files
        Dim totalSize As Long = dInfo.EnumerateFiles().Sum(Function(file) file.Length)

        ' If Including Subdirectories
        If includeSubDir Then
            ' Enumerate all sub-directories and add size
            totalSize += dInfo.EnumerateDirectories().Sum(Function(dir) DirectorySize(dir, True))
        End If

        ' Return the total size
        Return totalSize
    End Function
    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Hide()
        Me.Close()
    End Sub
    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = Keys.Enter Then Call cmdSave_Click(sender, e)
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' For an unset model or Acc_Model, nothing happens without a selection. Or evaluates both
        ' comparisons.
        If (KP_Model = Nothing Or KP_Model = "Acc_Model") AndAlso Me.ListView1.SelectedItems.Count = 0 Then Exit Sub
        YesNoClick = 0
        YesCancel = False
        frmMsgYesNoCancel.cmdCancel.Text = "Cancel"
        frmMsgYesNoCancel.cmdYes.Text = "Proceed"
        frmMsgYesNoCancel.cmdNo.Text = "Not Proceed"
        frmMsgYesNoCancel.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNoCancel.lblTitle.Text = "Please Take Backup !"
        frmMsgYesNoCancel.lblMsg.Text = "Before Starting This Process. We Advice you to take Backup of Your Data."
        frmMsgYesNoCancel.ShowDialog(Me)
        frmMsgYesNoCancel.Dispose()
        ' The dialog sets YesNoClick. The reset value 0, 2 or 27 stops here, and any other value
        ' goes on to compaction.
        If YesNoClick = 0 Or YesNoClick = 2 Or YesNoClick = 27 Then
            Exit Sub
        End If

        Dim Str As String
        ' Both buttons stay disabled until the result message is closed.
        Me.cmdSave.Enabled = False
        Me.cmdQuit.Enabled = False

        Dim CurrentDir As String
        ' The data directory is read from the registry again, not taken from the value used in
        ' Load.
        CurrentDir = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", Nothing)
        Dim csingleDBDir As String = ""
        Dim csingleDB As String = ""
        Dim cTempsingleDB As String = ""
        Dim cmultiDBDir As String = ""
        Dim cTempmultiDB As String = ""
        If KP_Model = Nothing Or KP_Model = "Acc_Model" Then


            Dim TagParts As Object
            TagParts = Split(Me.ListView1.SelectedItems(0).Tag, ";")

            csingleDBDir = CurrentDir & "\" & TagParts(1)
            csingleDB = csingleDBDir & "\db.dds"
            cTempsingleDB = csingleDBDir & "\Tempdb.dds"


            ' Substring(7, 2) takes the last two digits of the "YYYY-YYYY" year text. For
            ' "2040-2041" that is "41", and minus 1 gives 40, so the path ends in db2040.dds and
            ' the temporary one in Tempdb2040.dds. This relies on four-digit years and the "db20"
            ' prefix.
            cmultiDBDir = csingleDBDir & "\db20" & (CInt(TagParts(2).Substring(7, 2)) - 1).ToString("00") & ".dds"
            cTempmultiDB = csingleDBDir & "\Tempdb20" & (CInt(TagParts(2).Substring(7, 2)) - 1).ToString("00") & ".dds"

        End If

        ' The company's db.dds is compacted first, with Tempdb.dds as the temporary name, and the
        ' year file second. Each call returns a message string.
        Str = GlobalConstant.C_MConfig.CompactDatabase(csingleDB, cTempsingleDB, "YOUR_DB_PASSWORD")
        ' Both results are shown to the user.
        Str = Str & vbCrLf & GlobalConstant.C_MConfig.CompactDatabase(cmultiDBDir, cTempmultiDB, "YOUR_DB_PASSWORD")
        YesNoClick = 0
        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
        frmMsgOk.lblTitle.Text = ""
        frmMsgOk.lblMsg.Text = Str
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        Me.cmdSave.Enabled = True
        Me.cmdQuit.Enabled = True
        ' The form closes once the result message is dismissed.
        Me.Close()
    End Sub

    Private Sub frmOpenComp_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LocationChanged

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)

    End Sub
    ' The selected company's fields (its Tag, split on ";"), as frmOpenComp keeps them.
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The count check is needed because SelectedIndexChanged also fires when the selection is
        ' cleared, leaving no selected item.
        If ListView1.SelectedItems.Count > 0 Then itemcoll = Split(ListView1.SelectedItems(0).Tag, ";")
    End Sub

End Class
