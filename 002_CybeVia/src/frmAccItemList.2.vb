' Exports the MastList list view to an Excel workbook or a CSV file at DataPath, and lays out and
' themes the form when it loads. Both exports write the same layout: an optional company-name row,
' two optional address rows, an optional report-title row, a row of column captions, then one row
' per list item. ExportXls drives Excel through COM. It saves the workbook, releases the COM
' objects through releaseObject, and then offers to reopen the file through openExcel. Both
' exports append their extension to the shared DataPath, so it must hold a base path without an
' extension before each call, and afterwards it holds the full file name.
Imports System.Drawing.Printing
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class frmAccItemList
    Inherits System.Windows.Forms.Form

    Private Sub ExportXls()
        Dim ProgCounter As Integer = 1

        KpBackScreen1.ProgBar.Visible = True
        ' From here on, any runtime error, such as SaveAs failing on a locked file, jumps to
        ' ExportXls_Error, which hides the busy indicators, closes the workbook unsaved and quits
        ' Excel.
        On Error GoTo ExportXls_Error

        Dim LastColumn As String
        Dim LastColumn1 As String
        Dim LastColumn2 As String

        Dim X1 As Excel.Range
        Dim ExcelApp1 As Excel.Application
        Dim Wb1 As Excel.Workbook
        Dim Ws1 As Excel.Worksheet
        Dim StartRow As Integer

        ExcelApp1 = CreateObject("Excel.Application")
        If ExcelApp1 Is Nothing Then
            MessageBox.Show("Excel is not properly installed!!")
            Exit Sub
        End If


        Dim oMissing As Object

        Cursor = Cursors.WaitCursor
        Cursor.Current = Cursors.WaitCursor

        Dim tooltip As New ToolTip
        Dim pt As System.Drawing.Point
        pt = Cursor.Position
        pt.Y += Cursor.Size.Height ' show below it instead of covering it
        tooltip.Show("Processing......... , Please Wait...", Me, PointToClient(pt))

        ' Missing.Value fills optional COM parameters so Excel applies its own defaults.
        oMissing = System.Reflection.Missing.Value
        Wb1 = ExcelApp1.Workbooks.Add(oMissing)
        Ws1 = Wb1.Sheets("sheet1")


        ' LastColumn is the right edge of every merged, bordered or styled row range below.
        LastColumn = coulmnname(MastList.Columns.Count)
        LastColumn1 = coulmnname(Int(Val(MastList.Columns.Count / 2)))
        LastColumn2 = coulmnname(Int(Val(MastList.Columns.Count / 2)) + 1)

        ' StartRow is always the next free sheet row; each optional heading row takes one row and
        ' advances it.
        StartRow = 1
        If Len(CompanyInfoIxdatix.Name) > 0 Then
            X1 = Ws1.Range("A" & CStr(StartRow), LastColumn & CStr(StartRow))
            X1.Merge()
            X1.FormulaR1C1 = CompanyInfoIxdatix.Name
            X1.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            X1.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            X1.Font.Color = ColorTranslator.ToOle(Color.Black)
            X1.Font.Size = 25
            StartRow = StartRow + 1
        End If


        ' The joined text always contains the separator space, so the test is > 3 rather than > 0;
        ' for example, Add1 "12" and Add2 "" give "12 ", length 3, and the row is skipped.
        If Len(CompanyInfoIxdatix.Add1 & " " & CompanyInfoIxdatix.Add2) > 3 Then
            X1 = Ws1.Range("A" & CStr(StartRow), LastColumn & CStr(StartRow))
            X1.Merge()
            X1.Font.Bold = True
            X1.FormulaR1C1 = CompanyInfoIxdatix.Add1 & " " & CompanyInfoIxdatix.Add2
            X1.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            X1.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            X1.Font.Color = ColorTranslator.ToOle(Color.Black)
            StartRow = StartRow + 1
        End If

        If Len(CompanyInfoIxdatix.Add3 & " " & CompanyInfoIxdatix.Add4) > 3 Then
            X1 = Ws1.Range("A" & CStr(StartRow), LastColumn & CStr(StartRow))
            X1.Merge()
            X1.Font.Bold = True
            X1.FormulaR1C1 = CompanyInfoIxdatix.Add3 & " " & CompanyInfoIxdatix.Add4
            X1.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            X1.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            X1.Font.Color = ColorTranslator.ToOle(Color.Black)
            StartRow = StartRow + 1
        End If


        If Len(KpBackScreen1.lblTitle.Text) > 0 Then
            X1 = Ws1.Range("A" & CStr(StartRow), LastColumn & CStr(StartRow))
            X1.Merge()
            X1.Font.Bold = True
            X1.FormulaR1C1 = KpBackScreen1.lblTitle.Text
            X1.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            X1.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            X1.Font.Color = ColorTranslator.ToOle(Color.Black)
            X1.Font.Size = 15
            StartRow = StartRow + 1
        End If

        ' The header row gets its medium outline before the captions are written.
        X1 = Ws1.Range("A" & CStr(StartRow), LastColumn & CStr(StartRow))
        X1.BorderAround(Excel.XlLineStyle.xlContinuous, Excel.XlBorderWeight.xlMedium, Excel.XlColorIndex.xlColorIndexAutomatic, Excel.XlColorIndex.xlColorIndexAutomatic)

        Dim FirstRow As Integer
        ' FirstRow keeps the header row so the closing outline can span from the header down to
        ' the footer.
        FirstRow = StartRow
        For i = 1 To MastList.Columns.Count
            ' List view pixel widths are scaled down by 10, so 120 px becomes 12 characters, and
            ' widths of 10 or less become 1.
            If Val(MastList.Columns(i - 1).Width) > 10 Then
                Ws1.Cells(CInt(StartRow), CInt(i)).ColumnWidth = Val(MastList.Columns(i - 1).Width) / 10
            Else
                Ws1.Cells(CInt(StartRow), CInt(i)).ColumnWidth = 1
            End If
            ' List view columns are 0-based and sheet cells 1-based, hence i - 1 against i. The
            ' header-row styling below is reapplied on every pass, and the result is the same as
            ' applying it once.
            Ws1.Cells(CInt(StartRow), CInt(i)) = MastList.Columns(i - 1).Text

            X1 = Ws1.Range("A" & CStr(StartRow), LastColumn & CStr(StartRow))
            X1.Font.Bold = True
            X1.Borders.LineStyle = Excel.XlLineStyle.xlDash
            X1.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            X1.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            X1.BorderAround(Excel.XlLineStyle.xlContinuous, Excel.XlBorderWeight.xlMedium, Excel.XlColorIndex.xlColorIndexAutomatic, Excel.XlColorIndex.xlColorIndexAutomatic)
        Next
        StartRow = StartRow + 1


        For i = 1 To MastList.Items.Count()
            ' ProgCounter starts at 1 and is raised after use, so with 4 items the bar shows 25,
            ' 50, 75 and then 100.
            KpBackScreen1.ProgBar.Value = ((ProgCounter / MastList.Items.Count) * 100)
            KpBackScreen1.ProgBar.Visible = True
            ProgCounter = ProgCounter + 1
            For j = 0 To MastList.Columns.Count - 1
                ' Each cell is tested on its own: numeric text goes through KPCurrencyFormat with
                ' 2 decimals, and other text is copied as it is.
                If IsNumeric(MastList.Items(CInt(i - 1)).SubItems(CInt(j)).Text) Then
                    Ws1.Cells(CInt(StartRow), CInt(j + 1)) = KPCurrencyFormat(CDbl(MastList.Items(i - 1).SubItems(CInt(j)).Text), 2)
                Else
                    Ws1.Cells(CInt(StartRow), CInt(j + 1)) = MastList.Items(i - 1).SubItems(CInt(j)).Text
                End If

                X1 = Ws1.Range("A" & CStr(StartRow), LastColumn & CStr(StartRow))
                X1.Borders.LineStyle = Excel.XlLineStyle.xlDash
            Next
            StartRow = StartRow + 1
        Next

        ' StartRow now points one row past the last item, so this styles an empty footer row as
        ' bold, dashed and outlined. The loop body uses the same range on every pass.
        For i = 1 To MastList.Columns.Count
            X1 = Ws1.Range("A" & CStr(StartRow), LastColumn & CStr(StartRow))
            X1.Font.Bold = True
            X1.Borders.LineStyle = Excel.XlLineStyle.xlDash
            X1.BorderAround(Excel.XlLineStyle.xlContinuous, Excel.XlBorderWeight.xlMedium, Excel.XlColorIndex.xlColorIndexAutomatic, Excel.XlColorIndex.xlColorIndexAutomatic)
        Next
        KpBackScreen1.ProgBar.Visible = False

        ' The outline runs from the header row through the empty footer row.
        X1 = Ws1.Range("A" & CStr(FirstRow), LastColumn & CStr(StartRow))
        X1.BorderAround(Excel.XlLineStyle.xlContinuous, Excel.XlBorderWeight.xlMedium, Excel.XlColorIndex.xlColorIndexAutomatic, Excel.XlColorIndex.xlColorIndexAutomatic)

        DataPath = DataPath + ".xls"
        ' Doubled backslashes collapse to single ones while a leading UNC prefix is kept. For
        ' example, "\\srv\\a.xls" becomes "\srv\a.xls" after Replace, and the "\" prefix restores
        ' "\\srv\a.xls".
        DataPath = If(DataPath.StartsWith("\\"), "\", "") & Replace(DataPath, "\\", "\")
        ' xlWorkbookNormal writes the classic binary format that matches the .xls extension.
        Wb1.SaveAs(DataPath, Excel.XlFileFormat.xlWorkbookNormal, oMissing, oMissing, oMissing, oMissing, Excel.XlSaveAsAccessMode.xlExclusive, oMissing, oMissing, oMissing, oMissing, oMissing)
        Wb1.Close(True, oMissing, oMissing)

        ' Excel is quit before the COM references are released so the Excel process can end.
        ExcelApp1.Quit()
        Cursor = Cursors.Default
        releaseObject(ExcelApp1)
        releaseObject(Wb1)
        releaseObject(Ws1)
        Wb1 = Nothing
        ExcelApp1 = Nothing
        Me.Cursor = Cursors.Default
        tooltip.Hide(Me)

        frmMsgOk.MsgImg.Image = GetImageFromResource("CybeVia.AutoOkButton.png")
        frmMsgOk.lblTitle.Text = "File Create"
        frmMsgOk.lblMsg.Text = DataPath & " Created Successfully."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()

        ' YesNoClick is reset first; the file is opened only if the Yes/No dialog leaves it with a
        ' value other than 0.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = GetImageFromResource("CybeVia.AutoOkButton.png")
        frmMsgYesNo.lblTitle.Text = "Excel Open !"
        frmMsgYesNo.lblMsg.Text = "Do you want to Open the Exported File ? "
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()

        If YesNoClick = 0 Then Exit Sub
        openExcel()
        Exit Sub

' Every error reaches this one message, which asks the user to close the file in Excel.
ExportXls_Error:
        KpBackScreen1.ProgBar.Visible = False
        Me.Cursor = Cursors.Default
        If tooltip IsNot Nothing Then tooltip.Hide(Me)
        ' The workbook is closed without saving, so a half-written sheet never reaches disk.
        If Wb1 IsNot Nothing Then Wb1.Close(False, oMissing, oMissing) : releaseObject(Ws1) : releaseObject(Wb1)
        If ExcelApp1 IsNot Nothing Then ExcelApp1.Quit() : releaseObject(ExcelApp1)
        frmMsgOk.MsgImg.Image = GetImageFromResource("CybeVia.AutoOkButton.png")
        frmMsgOk.lblTitle.Text = "Error"
        frmMsgOk.lblMsg.Text = "Please Close The Excel " & DataPath & "File."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()

        Exit Sub
    End Sub
    ''' <summary>
    ''' Writes the same layout as ExportXls as quoted CSV lines, using the same DataPath handling.
    ''' </summary>
    Private Sub ExportCSVFile()
        DataPath = DataPath + ".csv"
        DataPath = If(DataPath.StartsWith("\\"), "\", "") & Replace(DataPath, "\\", "\")

        ' Any existing file at the path is deleted before a new one is written.
        If System.IO.File.Exists(DataPath) = True Then
            System.IO.File.Delete(DataPath)
        End If

        Cursor.Current = Cursors.WaitCursor

        Dim tooltip As New ToolTip
        Dim pt As System.Drawing.Point
        pt = Cursor.Position
        pt.Y += Cursor.Size.Height ' show below it instead of covering it
        tooltip.Show("Processing......... , Please Wait...", Me, PointToClient(pt))

        ' Using closes and flushes the writer even if writing throws.
        Using writer As StreamWriter = New StreamWriter(DataPath)
            Me.Cursor = Cursors.WaitCursor

            Dim LineRow As String

            LineRow = ""

            If Len(CompanyInfoIxdatix.Name) > 0 Then
                ' Each field is wrapped in quotes with inner quotes doubled, so Ab"c becomes
                ' "Ab""c". A trailing comma follows each field and is removed from the finished
                ' line.
                LineRow = LineRow & """" & CompanyInfoIxdatix.Name.Replace("""", """""") & ""","
                LineRow = LineRow.Remove(LineRow.Length - 1, 1)
                writer.WriteLine(LineRow)
                LineRow = ""
            End If


            If Len(CompanyInfoIxdatix.Add1 & " " & CompanyInfoIxdatix.Add2) > 3 Then
                LineRow = LineRow & """" & (CompanyInfoIxdatix.Add1 & " " & CompanyInfoIxdatix.Add2).Replace("""", """""") & ""","
                LineRow = LineRow.Remove(LineRow.Length - 1, 1)
                writer.WriteLine(LineRow)
                LineRow = ""
            End If

            If Len(CompanyInfoIxdatix.Add3 & " " & CompanyInfoIxdatix.Add4) > 3 Then
                LineRow = LineRow & """" & (CompanyInfoIxdatix.Add3 & " " & CompanyInfoIxdatix.Add4).Replace("""", """""") & ""","
                LineRow = LineRow.Remove(LineRow.Length - 1, 1)
                writer.WriteLine(LineRow)
                LineRow = ""
            End If


            If Len(KpBackScreen1.lblTitle.Text) > 0 Then
                LineRow = LineRow & """" & KpBackScreen1.lblTitle.Text.Replace("""", """""") & ""","
                LineRow = LineRow.Remove(LineRow.Length - 1, 1)
                writer.WriteLine(LineRow)
                LineRow = ""
            End If


            For i = 1 To MastList.Columns.Count
                ' One quoted caption per column forms the header line.
                LineRow = LineRow & """" & MastList.Columns(i - 1).Text.Replace("""", """""") & ""","
            Next
            LineRow = LineRow.Remove(LineRow.Length - 1, 1)
            writer.WriteLine(LineRow)
            LineRow = ""

            ' Every subitem of an item is written, so a line's field count follows the item's
            ' subitems rather than the column count.
            For Each item As ListViewItem In MastList.Items
                LineRow = ""
                For Each ListSubItem As ListViewItem.ListViewSubItem In item.SubItems
                    LineRow = LineRow & """" & ListSubItem.Text.Replace("""", """""") & ""","
                Next
                LineRow = LineRow.Remove(LineRow.Length - 1, 1)
                writer.WriteLine(LineRow)
            Next

            LineRow = ""
            For i = 1 To MastList.Columns.Count
            Next
            If LineRow.Length > 0 Then
                LineRow = LineRow.Remove(LineRow.Length - 1, 1)
            End If
            writer.WriteLine(LineRow)
            LineRow = ""
        End Using

        Me.Cursor = Cursors.Default
        tooltip.Hide(Me)
        Cursor.Current = Cursors.Arrow

        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
        frmMsgOk.lblTitle.Text = "File Create"
        frmMsgOk.lblMsg.Text = DataPath & " Created Successfully."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()

    End Sub
    ''' <summary>
    ''' Starts a separate, visible Excel instance and opens the file at DataPath in it. Any failure
    ''' is caught and ignored, and no COM reference is released here, so the instance stays open for
    ''' the user.
    ''' </summary>
    Private Sub openExcel()
        Dim excelApp As Excel.Application = Nothing
        Dim wbs As Excel.Workbooks = Nothing
        Dim excelWb As Excel.Workbook = Nothing
        Try
            excelApp = CreateObject("Excel.Application")
            excelApp.Visible = True
            wbs = excelApp.Workbooks
            excelWb = wbs.Open(DataPath)
        Catch ex As Exception
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' ReleaseComObject drops the runtime callable wrapper's reference to the COM object. Because
    ''' obj is passed ByVal, setting it to Nothing changes only this local copy, and GC.Collect runs
    ''' on every call, whether or not the release succeeded.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Clears firsttimeActivate, loads configuration through LoadConfigMiscInfo3(7), and sizes the
    ''' form to the full screen width at 22 px from the top, 112 px shorter than the screen.
    ''' </summary>
    Private Sub frmAccItemList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        firsttimeActivate = False
        ConfigMisc3 = LoadConfigMiscInfo3(7)

        KpBackScreen1.frm = Me
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        ' The back screen's panels and the form take the shared default theme colours.
        KpBackScreen1.TopGrpBox.BackColor = Default_Form_TopColour
        KpBackScreen1.BottomGrp.BackColor = Default_Form_TopColour
        KpBackScreen1.LeftGrpBox.BackColor = Default_Form_BackScreen
        KpBackScreen1.BackGroundScreen.BackColor = Default_Form_BackScreen
        Me.BackColor = Default_Form_BackScreen
        ' The shortcut labels list the keys the form offers: F1 for help, Esc to quit and E for
        ' the XLS export.
        KpBackScreen1.lbl_Short1.Text = "F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc. - Quit"
        KpBackScreen1.lbl_Short3.Text = "Export XLS-[E]"
        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True
    End Sub
End Class
