' Shows a details-view list with ten footer total labels, copies its header and selected rows to
' the clipboard as tab-separated text, and exports it to a CSV file. ExportCSVFile first turns the
' shared CustomReportModule.DataPath into the target file name. It then writes the company lines,
' the backscreen title, the column headers, every row and a footer row taken from
' Throw_Total_Footer, in that order. The footer routines pass this form, with the totals array or
' a list, to shared helpers.
Imports System.Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMasterList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigning Nothing to an Integer gives 0, so this starts at zero.
    ''' </summary>
    Public NewMasterType As Integer = Nothing
    Public filter1 As String
    Public filter2 As String
    ''' <summary>
    ''' Holds 101 entries (indexes 0 to 100), read by column position: the export takes entry col -
    ''' 1 for each column, and unset entries concatenate as empty text.
    ''' </summary>
    Public Throw_Total_Footer(100) As String
    Dim totalRows As Long
    Dim totalColumn As Long
    Dim currentRow As Long
    Dim prg As Integer
    Dim firsttimeActivate As Boolean
    Public tempvar121 As Boolean
    Public tempentercnt As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Child components are released only on explicit disposal; the base call in Finally
            ' runs even if that throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMasterList))
        Me.MastList = New System.Windows.Forms.ListView()
        Me.Lbl_Totals10 = New System.Windows.Forms.Label()
        Me.Lbl_Totals9 = New System.Windows.Forms.Label()
        Me.Lbl_Totals8 = New System.Windows.Forms.Label()
        Me.Lbl_Totals7 = New System.Windows.Forms.Label()
        Me.Lbl_Totals6 = New System.Windows.Forms.Label()
        Me.Lbl_Totals5 = New System.Windows.Forms.Label()
        Me.Lbl_Totals4 = New System.Windows.Forms.Label()
        Me.Lbl_Totals3 = New System.Windows.Forms.Label()
        Me.Lbl_Totals2 = New System.Windows.Forms.Label()
        Me.Lbl_Totals1 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'MastList
        '
        Me.MastList.BackColor = System.Drawing.Color.White
        Me.MastList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MastList.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.MastList.ForeColor = System.Drawing.Color.Black
        Me.MastList.FullRowSelect = True
        Me.MastList.GridLines = True
        Me.MastList.Location = New System.Drawing.Point(24, 43)
        Me.MastList.Name = "MastList"
        Me.MastList.Size = New System.Drawing.Size(1125, 540)
        Me.MastList.TabIndex = 2
        Me.MastList.UseCompatibleStateImageBehavior = False
        Me.MastList.View = System.Windows.Forms.View.Details
        '
        'Lbl_Totals10
        '
        Me.Lbl_Totals10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Totals10.Location = New System.Drawing.Point(1288, 160)
        Me.Lbl_Totals10.Name = "Lbl_Totals10"
        Me.Lbl_Totals10.Size = New System.Drawing.Size(80, 13)
        Me.Lbl_Totals10.TabIndex = 15231
        Me.Lbl_Totals10.Text = "Lbl_Totals10"
        '
        'Lbl_Totals9
        '
        Me.Lbl_Totals9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Totals9.Location = New System.Drawing.Point(1288, 147)
        Me.Lbl_Totals9.Name = "Lbl_Totals9"
        Me.Lbl_Totals9.Size = New System.Drawing.Size(73, 13)
        Me.Lbl_Totals9.TabIndex = 15230
        Me.Lbl_Totals9.Text = "Lbl_Totals9"
        '
        'Lbl_Totals8
        '
        Me.Lbl_Totals8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Totals8.Location = New System.Drawing.Point(1288, 134)
        Me.Lbl_Totals8.Name = "Lbl_Totals8"
        Me.Lbl_Totals8.Size = New System.Drawing.Size(73, 13)
        Me.Lbl_Totals8.TabIndex = 15229
        Me.Lbl_Totals8.Text = "Lbl_Totals8"
        '
        'Lbl_Totals7
        '
        Me.Lbl_Totals7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Totals7.Location = New System.Drawing.Point(1288, 121)
        Me.Lbl_Totals7.Name = "Lbl_Totals7"
        Me.Lbl_Totals7.Size = New System.Drawing.Size(73, 13)
        Me.Lbl_Totals7.TabIndex = 15228
        Me.Lbl_Totals7.Text = "Lbl_Totals7"
        '
        'Lbl_Totals6
        '
        Me.Lbl_Totals6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Totals6.Location = New System.Drawing.Point(1288, 108)
        Me.Lbl_Totals6.Name = "Lbl_Totals6"
        Me.Lbl_Totals6.Size = New System.Drawing.Size(73, 13)
        Me.Lbl_Totals6.TabIndex = 15227
        Me.Lbl_Totals6.Text = "Lbl_Totals6"
        '
        'Lbl_Totals5
        '
        Me.Lbl_Totals5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Totals5.Location = New System.Drawing.Point(1288, 95)
        Me.Lbl_Totals5.Name = "Lbl_Totals5"
        Me.Lbl_Totals5.Size = New System.Drawing.Size(73, 13)
        Me.Lbl_Totals5.TabIndex = 15226
        Me.Lbl_Totals5.Text = "Lbl_Totals5"
        '
        'Lbl_Totals4
        '
        Me.Lbl_Totals4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Totals4.Location = New System.Drawing.Point(1288, 82)
        Me.Lbl_Totals4.Name = "Lbl_Totals4"
        Me.Lbl_Totals4.Size = New System.Drawing.Size(73, 13)
        Me.Lbl_Totals4.TabIndex = 15225
        Me.Lbl_Totals4.Text = "Lbl_Totals4"
        '
        'Lbl_Totals3
        '
        Me.Lbl_Totals3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Totals3.Location = New System.Drawing.Point(1288, 69)
        Me.Lbl_Totals3.Name = "Lbl_Totals3"
        Me.Lbl_Totals3.Size = New System.Drawing.Size(73, 13)
        Me.Lbl_Totals3.TabIndex = 15224
        Me.Lbl_Totals3.Text = "Lbl_Totals3"
        '
        'Lbl_Totals2
        '
        Me.Lbl_Totals2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Totals2.Location = New System.Drawing.Point(1288, 56)
        Me.Lbl_Totals2.Name = "Lbl_Totals2"
        Me.Lbl_Totals2.Size = New System.Drawing.Size(73, 13)
        Me.Lbl_Totals2.TabIndex = 15223
        Me.Lbl_Totals2.Text = "Lbl_Totals2"
        '
        'Lbl_Totals1
        '
        Me.Lbl_Totals1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lbl_Totals1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Totals1.Location = New System.Drawing.Point(1288, 43)
        Me.Lbl_Totals1.Name = "Lbl_Totals1"
        Me.Lbl_Totals1.Size = New System.Drawing.Size(73, 13)
        Me.Lbl_Totals1.TabIndex = 15222
        Me.Lbl_Totals1.Text = "Lbl_Totals1"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "privedex.JPG")
        Me.ImageList1.Images.SetKeyName(1, "Cal.jpg")
        Me.ImageList1.Images.SetKeyName(2, "Notebook.jpg")
        Me.ImageList1.Images.SetKeyName(3, "Notebook.jpg")
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(2, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 0
        Me.KpBackScreen1.TabStop = False
        '
        'frmMasterList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1370, 596)
        Me.Controls.Add(Me.Lbl_Totals10)
        Me.Controls.Add(Me.Lbl_Totals9)
        Me.Controls.Add(Me.Lbl_Totals8)
        Me.Controls.Add(Me.Lbl_Totals7)
        Me.Controls.Add(Me.Lbl_Totals6)
        Me.Controls.Add(Me.Lbl_Totals5)
        Me.Controls.Add(Me.Lbl_Totals4)
        Me.Controls.Add(Me.Lbl_Totals3)
        Me.Controls.Add(Me.Lbl_Totals2)
        Me.Controls.Add(Me.Lbl_Totals1)
        Me.Controls.Add(Me.MastList)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmMasterList"
        Me.ShowInTaskbar = False
        Me.Text = "frmMasterList"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents MastList As System.Windows.Forms.ListView
    Friend WithEvents Lbl_Totals10 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals9 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals8 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals7 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals6 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals5 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals4 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals3 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals2 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals1 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList


    Public Sub CopyListViewToClipboard(ByVal lv As ListView)
        Dim sb As New StringBuilder
        For col As Integer = 0 To MastList.Columns.Count - 1
            sb.Append(MastList.Columns(col).Text)
            sb.Append(vbTab)
        Next
        sb.Append(vbCrLf)
        ' Selected rows come out in SelectedItems order, with each cell followed by a tab, so
        ' every line ends with a tab before CRLF.
        For Each lvi As ListViewItem In MastList.SelectedItems

            For col As Integer = 0 To MastList.Columns.Count - 1
                ' Each selected item needs a subitem for every column; an index past its SubItems
                ' count throws ArgumentOutOfRangeException.
                sb.Append(lvi.SubItems(col).Text)
                sb.Append(vbTab)
            Next
            sb.Append(vbCrLf)
        Next

        My.Computer.Clipboard.SetText(sb.ToString)
    End Sub
    Private Sub ExportCSVFile()
        ' The extension is appended to the shared path itself, so each call adds ".csv" to
        ' whatever value it holds.
        CustomReportModule.DataPath = CustomReportModule.DataPath & ".csv"
        ' Collapses doubled backslashes left by joining a folder that already ends in a separator.
        ' A leading network-share prefix keeps both of its backslashes.
        Dim uncPrefix As String = If(CustomReportModule.DataPath.StartsWith("\\"), "\", "")
        ' Example: "C:\Data\\Rep.csv" becomes "C:\Data\Rep.csv"; "\\srv\x.csv" is reduced to
        ' "\srv\x.csv" by Replace, and the prefix restores "\\srv\x.csv".
        CustomReportModule.DataPath = uncPrefix & Replace(CustomReportModule.DataPath, "\\", "\")
        If System.IO.File.Exists(CustomReportModule.DataPath) Then
            System.IO.File.Delete(CustomReportModule.DataPath)
        End If

        Cursor.Current = Cursors.WaitCursor
        Dim ToolTip_Progress As New ToolTip
        Dim Point As Point = Cursor.Position
        ' The progress tip sits one cursor height below the pointer, converted to this form's
        ' client coordinates.
        Point.Y = Point.Y + Me.Cursor.Size.Height
        ToolTip_Progress.Show("Processing......... , Please Wait...", Me, Me.PointToClient(Point))

        ' SW starts as Nothing so Finally can test it if the constructor throws; with no Catch,
        ' any error propagates after cleanup and the success dialog is skipped.
        Dim SW As System.IO.StreamWriter = Nothing
        Try
            SW = New System.IO.StreamWriter(CustomReportModule.DataPath)
            Me.Cursor = Cursors.WaitCursor
            Dim tmprowdata As String = ""

            If Len(NewGlobalConstant.CompanyInfoIxdatix.Name) > 0 Then
                ' A comma is appended and then removed, leaving one quoted field per line.
                tmprowdata += Chr(34) & NewGlobalConstant.CompanyInfoIxdatix.Name & Chr(34) & Chr(44)
                tmprowdata = tmprowdata.Remove(tmprowdata.Length - 1, 1)
                SW.WriteLine(tmprowdata)
                tmprowdata = ""
            End If
            ' The space joining the two parts counts toward the length, so both parts must add up
            ' to at least three characters; "AB" with an empty second part gives "AB " (length 3)
            ' and is skipped.
            If Len(NewGlobalConstant.CompanyInfoIxdatix.Add1 & " " & NewGlobalConstant.CompanyInfoIxdatix.Add2) > 3 Then
                tmprowdata = tmprowdata & Chr(34) & NewGlobalConstant.CompanyInfoIxdatix.Add1 & " " & NewGlobalConstant.CompanyInfoIxdatix.Add2 & Chr(34) & Chr(44)
                tmprowdata = tmprowdata.Remove(tmprowdata.Length - 1, 1)
                SW.WriteLine(tmprowdata)
                tmprowdata = ""
            End If
            If Len(NewGlobalConstant.CompanyInfoIxdatix.Add3 & " " & NewGlobalConstant.CompanyInfoIxdatix.Add4) > 3 Then
                tmprowdata = tmprowdata & Chr(34) & NewGlobalConstant.CompanyInfoIxdatix.Add3 & " " & NewGlobalConstant.CompanyInfoIxdatix.Add4 & Chr(34) & Chr(44)
                tmprowdata = tmprowdata.Remove(tmprowdata.Length - 1, 1)
                SW.WriteLine(tmprowdata)
                tmprowdata = ""
            End If


            If Len(Me.KpBackScreen1.lblTitle.Text) > 0 Then
                tmprowdata += Chr(34) & Me.KpBackScreen1.lblTitle.Text & Chr(34) & Chr(44)
                tmprowdata = tmprowdata.Remove(tmprowdata.Length - 1, 1)
                SW.WriteLine(tmprowdata)
                tmprowdata = ""
            End If

            For col As Integer = 1 To MastList.Columns.Count
                tmprowdata += Chr(34) & MastList.Columns(col - 1).Text & Chr(34) & Chr(44)
            Next
            ' With no columns the string is empty, and Remove(-1, 1) throws
            ' ArgumentOutOfRangeException.
            tmprowdata = tmprowdata.Remove(tmprowdata.Length - 1, 1)
            SW.WriteLine(tmprowdata)
            tmprowdata = ""

            For Each lvi As ListViewItem In MastList.Items
                tmprowdata = ""

                ' Fields follow the item's own subitem count rather than the column count, and
                ' embedded quotes are doubled: a"b becomes "a""b".
                For Each lvsi As ListViewItem.ListViewSubItem In lvi.SubItems
                    tmprowdata += Chr(34) & Replace(lvsi.Text, Chr(34), Chr(34) & Chr(34)) & Chr(34) & Chr(44)
                Next
                tmprowdata = tmprowdata.Remove(tmprowdata.Length - 1, 1)
                SW.WriteLine(tmprowdata)
            Next
            tmprowdata = ""

            ' The footer row takes one total per column from Throw_Total_Footer, by the same
            ' position as the header.
            For col As Integer = 1 To MastList.Columns.Count
                tmprowdata += Chr(34) & Throw_Total_Footer(col - 1) & Chr(34) & Chr(44)
            Next
            tmprowdata = tmprowdata.Remove(tmprowdata.Length - 1, 1)
            SW.WriteLine(tmprowdata)
            tmprowdata = ""

        Finally
            If SW IsNot Nothing Then
                DirectCast(SW, IDisposable).Dispose()
            End If
            ' Cursor and tooltip are restored whether or not the write succeeded.
            Me.Cursor = Cursors.Default
            ToolTip_Progress.Hide(Me)
            ToolTip_Progress.Dispose()
            Cursor.Current = Cursors.Arrow
        End Try

        ' Reached only after a complete write; the frmMsgOk default instance is disposed once its
        ' dialog closes.
        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
        frmMsgOk.lblTitle.Text = "File Create"
        frmMsgOk.lblMsg.Text = CustomReportModule.DataPath & " Created Successfully."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()


    End Sub

    ' The column totals in the footer labels under the list, and their place under the columns.
    Private Sub Load_Totals_Footer()
        TotalsFooterShow(Me, Throw_Total_Footer)
    End Sub
    Private Sub Load_Totals_Footer_Location(ByVal L As ListView)
        ' L supplies the column layout the labels are positioned against; it is passed through
        ' unchanged.
        TotalsFooterPlace(Me, L)
    End Sub
End Class
