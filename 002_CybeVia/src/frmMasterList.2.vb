' Exports the master list view to an Excel workbook through Office interop, handles the form's
' shortcut keys, and fills the list on first activation. A Ctrl or Alt+E key press shows
' frmExport, reads the shared FormatType and YesNoClick it leaves behind, then runs ExportXls or
' ExportCSVFile. ExportXls builds heading rows, a bordered header row, one row per list item and a
' totals row, then saves to the shared DataPath. After saving, it asks with frmMsgYesNo and may
' call openExcel, which reopens that same DataPath. COM objects are handed to releaseObject on
' both the success path and the error path.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Partial Public Class frmMasterList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps a 1-based column number to its Excel letters for the first 52 columns, e.g. 28 gives
    ''' "AB". Any other number, including 0, 53 or a fraction, leaves the result as an empty string.
    ''' </summary>
    Private Function coulmnname(ByVal tmpno As Double) As String
        Dim tmpname As String = ""


        If tmpno = 1 Then
            tmpname = "A"

        ElseIf tmpno = 2 Then
            tmpname = "B"
        ElseIf tmpno = 3 Then
            tmpname = "C"

        ElseIf tmpno = 4 Then
            tmpname = "D"
        ElseIf tmpno = 5 Then
            tmpname = "E"
        ElseIf tmpno = 6 Then
            tmpname = "F"
        ElseIf tmpno = 7 Then
            tmpname = "G"
        ElseIf tmpno = 8 Then
            tmpname = "H"
        ElseIf tmpno = 9 Then
            tmpname = "I"
        ElseIf tmpno = 10 Then
            tmpname = "J"
        ElseIf tmpno = 11 Then
            tmpname = "K"
        ElseIf tmpno = 12 Then
            tmpname = "L"
        ElseIf tmpno = 13 Then
            tmpname = "M"
        ElseIf tmpno = 14 Then
            tmpname = "N"
        ElseIf tmpno = 15 Then
            tmpname = "O"
        ElseIf tmpno = 16 Then
            tmpname = "P"
        ElseIf tmpno = 17 Then
            tmpname = "Q"
        ElseIf tmpno = 18 Then
            tmpname = "R"
        ElseIf tmpno = 19 Then
            tmpname = "S"
        ElseIf tmpno = 20 Then
            tmpname = "T"
        ElseIf tmpno = 21 Then
            tmpname = "U"
        ElseIf tmpno = 22 Then
            tmpname = "V"
        ElseIf tmpno = 23 Then
            tmpname = "W"
        ElseIf tmpno = 24 Then
            tmpname = "X"
        ElseIf tmpno = 25 Then
            tmpname = "Y"
        ElseIf tmpno = 26 Then
            tmpname = "Z"
        ElseIf tmpno = 27 Then
            tmpname = "AA"
        ElseIf tmpno = 28 Then
            tmpname = "AB"
        ElseIf tmpno = 29 Then
            tmpname = "AC"
        ElseIf tmpno = 30 Then
            tmpname = "AD"
        ElseIf tmpno = 31 Then
            tmpname = "AE"
        ElseIf tmpno = 32 Then
            tmpname = "AF"
        ElseIf tmpno = 33 Then
            tmpname = "AG"
        ElseIf tmpno = 34 Then
            tmpname = "AH"
        ElseIf tmpno = 35 Then
            tmpname = "AI"
        ElseIf tmpno = 36 Then
            tmpname = "AJ"
        ElseIf tmpno = 37 Then
            tmpname = "AK"
        ElseIf tmpno = 38 Then
            tmpname = "AL"
        ElseIf tmpno = 39 Then
            tmpname = "AM"
        ElseIf tmpno = 40 Then
            tmpname = "AN"
        ElseIf tmpno = 41 Then
            tmpname = "AO"
        ElseIf tmpno = 42 Then
            tmpname = "AP"
        ElseIf tmpno = 43 Then
            tmpname = "AQ"
        ElseIf tmpno = 44 Then
            tmpname = "AR"
        ElseIf tmpno = 45 Then
            tmpname = "AS"
        ElseIf tmpno = 46 Then
            tmpname = "AT"
        ElseIf tmpno = 47 Then
            tmpname = "AU"
        ElseIf tmpno = 48 Then
            tmpname = "AV"
        ElseIf tmpno = 49 Then
            tmpname = "AW"
        ElseIf tmpno = 50 Then
            tmpname = "AX"
        ElseIf tmpno = 51 Then
            tmpname = "AY"
        ElseIf tmpno = 52 Then
            tmpname = "AZ"
        End If
        Return tmpname
    End Function

    ''' <summary>
    ''' Row layout example: with a company name and a title but both address pairs too short, row 1
    ''' holds the name, row 2 the title, row 3 the header (TIndex = 3), rows 4 onward the items, and
    ''' the last row the totals.
    ''' </summary>
    Private Sub ExportXls()
        ' prg counts processed rows for the progress bar and starts at 1, so the first row already
        ' shows progress.
        prg = 1
        KpBackScreen1.ProgBar.Visible = True
        On Error GoTo ErrDesc
        Dim iSheet As Integer
        Dim mRange As Excel.Range

        Dim tPoint As System.Drawing.Point
        Dim ColName As Object
        Dim RangSt As String
        Dim Rang1 As String
        Dim Rang2 As String

        Dim TooT As ToolTip
        Dim oXL As Excel.Application
        Dim oWb As Excel.Workbook
        Dim oSheet As Excel.Worksheet
        Dim mIndex, nclm, TIndex, ncc As Integer
        ' Excel is started late-bound by ProgID; the Nothing check only shows a message and stops
        ' without touching the workbook.
        oXL = CreateObject("Excel.Application")
        If (oXL Is Nothing) Then
            MessageBox.Show("Excel is not properly installed!!")
            Return
        End If

        Me.Cursor = Cursors.WaitCursor
        Cursor.Current = Cursors.WaitCursor
        TooT = New ToolTip
        tPoint = Cursor.Position
        tPoint.Y = tPoint.Y + Cursor.Size.Height
        TooT.Show("Processing......... , Please Wait...", Me, PointToClient(tPoint))
        ' Missing.Value is passed wherever an optional interop argument is left at Excel's
        ' default.
        ColName = System.Reflection.Missing.Value

        oWb = oXL.Workbooks.Add(ColName)
        oSheet = oWb.Sheets("sheet1")
        ' RangSt is the last used column letter, so each heading is merged across the table's
        ' width; with 7 list columns the range is A..G.
        RangSt = coulmnname(MastList.Columns.Count)
        Rang1 = coulmnname(Int(Val(MastList.Columns.Count / 2)))
        Rang2 = coulmnname(Int(Val(MastList.Columns.Count / 2)) + 1)
        iSheet = 1

        If Len(CompanyInfoIxdatix.Name) > 0 Then
            mRange = oSheet.Range("A" & CStr(iSheet), RangSt & CStr(iSheet))
            mRange.Merge()
            mRange.FormulaR1C1 = CompanyInfoIxdatix.Name
            mRange.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            mRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            mRange.Font.Color = ColorTranslator.ToOle(Color.Black)
            mRange.Font.Size = 25
            iSheet = iSheet + 1
        End If

        ' The joined text includes the separating space, so two empty fields give length 1 and are
        ' skipped; a row is written only when more than 3 characters result.
        If Len(CompanyInfoIxdatix.Add1 & " " & CompanyInfoIxdatix.Add2) > 3 Then
            mRange = oSheet.Range("A" & CStr(iSheet), RangSt & CStr(iSheet))
            mRange.Merge()
            mRange.Font.Bold = True
            mRange.FormulaR1C1 = CompanyInfoIxdatix.Add1 & " " & CompanyInfoIxdatix.Add2
            mRange.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            mRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            mRange.Font.Color = ColorTranslator.ToOle(Color.Black)
            iSheet = iSheet + 1
        End If
        If Len(CompanyInfoIxdatix.Add3 & " " & CompanyInfoIxdatix.Add4) > 3 Then
            mRange = oSheet.Range("A" & CStr(iSheet), RangSt & CStr(iSheet))
            mRange.Merge()
            mRange.Font.Bold = True
            mRange.FormulaR1C1 = CompanyInfoIxdatix.Add3 & " " & CompanyInfoIxdatix.Add4
            mRange.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            mRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            mRange.Font.Color = ColorTranslator.ToOle(Color.Black)
            iSheet = iSheet + 1
        End If
        If Len(Me.KpBackScreen1.lblTitle.Text) > 0 Then
            mRange = oSheet.Range("A" & CStr(iSheet), RangSt & CStr(iSheet))
            mRange.Merge()
            mRange.Font.Bold = True
            mRange.FormulaR1C1 = Me.KpBackScreen1.lblTitle.Text
            mRange.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            mRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            mRange.Font.Color = ColorTranslator.ToOle(Color.Black)
            mRange.Font.Size = 15

            iSheet = iSheet + 1
        End If
        ' iSheet now points at the header row, which gets a medium outer border before the column
        ' titles are written.
        mRange = oSheet.Range("A" & CStr(iSheet), RangSt & CStr(iSheet))
        mRange.BorderAround(XlLineStyle.xlContinuous, XlBorderWeight.xlMedium, XlColorIndex.xlColorIndexAutomatic, XlColorIndex.xlColorIndexAutomatic)

        TIndex = iSheet
        ' ListView columns are 0-based while sheet columns are 1-based, hence nclm - 1.
        For nclm = 1 To MastList.Columns.Count
            ' Pixel widths are divided by 10 into Excel width units, e.g. 120 becomes 12; widths
            ' of 10 or less are set to 1.
            If Val(MastList.Columns(nclm - 1).Width) > 10 Then
                oSheet.Cells(iSheet, nclm).ColumnWidth = (Val(MastList.Columns(nclm - 1).Width) / 10)
            Else
                oSheet.Cells(iSheet, nclm).ColumnWidth = 1
            End If
            oSheet.Cells(iSheet, nclm) = MastList.Columns(nclm - 1).Text
            ' Each pass reformats the whole header row A..RangSt, so after the loop every header
            ' cell is bold, centred and dash-bordered.
            mRange = oSheet.Range("A" & CStr(iSheet), RangSt & CStr(iSheet))
            mRange.Font.Bold = True
            mRange.Borders.LineStyle = XlLineStyle.xlDash
            mRange.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            mRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            mRange.BorderAround(XlLineStyle.xlContinuous, XlBorderWeight.xlMedium, XlColorIndex.xlColorIndexAutomatic, XlColorIndex.xlColorIndexAutomatic)
        Next nclm
        iSheet = iSheet + 1
        Dim rclm As Integer
        For rclm = 1 To MastList.Items.Count
            ' The bar runs from prg/Count: with 4 items it shows 25, 50, 75, then 100 on the last
            ' row.
            KpBackScreen1.ProgBar.Value = (prg / MastList.Items.Count) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg = prg + 1

            ' SubItems(0) of a ListView item is the item's own text, so index 0 through Count - 1
            ' covers every column. Each item needs a subitem for every column.
            For ncc = 0 To MastList.Columns.Count - 1
                ' Text that IsNumeric accepts is converted with CDbl and written through
                ' KPCurrencyFormat with 2. All other text is written unchanged.
                If IsNumeric(MastList.Items(rclm - 1).SubItems(ncc).Text) = True Then
                    oSheet.Cells(iSheet, ncc + 1) = KPCurrencyFormat(CDbl(MastList.Items(rclm - 1).SubItems(ncc).Text), 2)
                Else
                    oSheet.Cells(iSheet, ncc + 1) = MastList.Items(rclm - 1).SubItems(ncc).Text
                End If

                mRange = oSheet.Range("A" & CStr(iSheet), RangSt & CStr(iSheet))
                mRange.Borders.LineStyle = XlLineStyle.xlDash
            Next
            iSheet = iSheet + 1

        Next rclm
        ' The totals row reads Throw_Total_Footer by 0-based column index and writes only entries
        ' that pass IsNumeric. Every column of the row is still bolded and bordered.
        For mIndex = 1 To MastList.Columns.Count

            If IsNumeric((Throw_Total_Footer(mIndex - 1))) = True Then
                oSheet.Cells(iSheet, mIndex) = KPCurrencyFormat(Throw_Total_Footer(mIndex - 1), 2)
            End If


            mRange = oSheet.Range("A" & CStr(iSheet), RangSt & CStr(iSheet))
            mRange.Font.Bold = True
            mRange.Borders.LineStyle = XlLineStyle.xlDash

            mRange.BorderAround(XlLineStyle.xlContinuous, XlBorderWeight.xlMedium, XlColorIndex.xlColorIndexAutomatic, XlColorIndex.xlColorIndexAutomatic)
        Next
        KpBackScreen1.ProgBar.Visible = False
        ' The outer border spans from the header row (TIndex) to the totals row (iSheet) and
        ' frames the whole table.
        mRange = oSheet.Range("A" & CStr(TIndex), RangSt & CStr(iSheet))
        mRange.BorderAround(XlLineStyle.xlContinuous, XlBorderWeight.xlMedium, XlColorIndex.xlColorIndexAutomatic, XlColorIndex.xlColorIndexAutomatic)
        ' The suffix is appended to the shared DataPath itself, so openExcel later opens the name
        ' with ".xls".
        DataPath = DataPath & ".xls"
        ' Collapses a doubled separator, such as a folder ending in "\" joined to a name that
        ' starts with "\". A leading network-share prefix keeps both of its backslashes.
        DataPath = If(DataPath.StartsWith("\\"), "\", "") & Replace(DataPath, "\\", "\")
        ' Saved in the classic workbook format with exclusive access; the remaining optional
        ' arguments take Excel defaults.
        oWb.SaveAs(DataPath, XlFileFormat.xlWorkbookNormal, ColName, ColName, ColName, ColName, _
                XlSaveAsAccessMode.xlExclusive, ColName, ColName, ColName, ColName, ColName)
        oWb.Close(True, ColName, ColName)
        oXL.Quit()
        Me.Cursor = Cursors.Default
        ' The Excel references are released after Quit so the Excel process is no longer held by
        ' this form's references.
        releaseObject(oXL)
        releaseObject(oWb)
        releaseObject(oSheet)
        TooT.Dispose()
        Me.Cursor = Cursors.Default
        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
        frmMsgOk.lblTitle.Text = "File Create"
        frmMsgOk.lblMsg.Text = DataPath & " Created Successfully."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        ' YesNoClick is reset first, so the workbook is opened only if the dialog leaves a
        ' non-zero value.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Excel Open !"
        frmMsgYesNo.lblMsg.Text = "Do you want to Open the Exported File ? "
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Then Exit Sub
        openExcel()
        Exit Sub
' Every runtime error raised after On Error GoTo ErrDesc lands here, whatever the cause.
ErrDesc:        KpBackScreen1.ProgBar.Visible = False
        ' GoTo -1 clears the active error so the following Resume Next governs the cleanup. A
        ' failing Close or Quit here is skipped instead of ending the handler.
        On Error GoTo -1
        On Error Resume Next
        If TooT IsNot Nothing Then TooT.Dispose()
        ' The workbook is closed without saving on this path.
        If oWb IsNot Nothing Then oWb.Close(False, ColName, ColName)
        If oXL IsNot Nothing Then oXL.Quit()
        releaseObject(oSheet)
        releaseObject(oWb)
        releaseObject(oXL)
        Me.Cursor = Cursors.Default
        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
        frmMsgOk.lblTitle.Text = "Error"
        frmMsgOk.lblMsg.Text = "Please Close The Excel " & DataPath & "File."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        Exit Sub

    End Sub
    ''' <summary>
    ''' Starts a second visible Excel instance and opens DataPath in it. Any exception is caught and
    ''' discarded, so a failed open shows nothing to the user.
    ''' </summary>
    Private Sub openExcel()
        Dim oXL As Excel.Application = Nothing
        Dim oWb As Excel.Workbook
        Dim oData As Excel.Workbooks = Nothing
        oWb = Nothing
        Try
            oXL = CreateObject("Excel.Application")

            oXL.Visible = True
            oData = oXL.Workbooks
            oWb = oData.Open(DataPath)
        Catch ex As Exception

        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Setting obj to Nothing changes only the ByVal parameter, not the caller's variable.
    ''' GC.Collect runs in Finally whether or not the release throws.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub
    ''' <summary>
    ''' Late-bound export that writes items starting at row 1 with no header row. Column 1 takes the
    ''' item text and columns 2 onward take SubItems(1) onward.
    ''' </summary>
    Private Sub ExportXls2()
        Dim oExcel As Object
        Dim oBook As Object
        Dim oSheet As Object
        Dim i As Integer
        Dim j As Integer

        Try
            Me.Cursor = Cursors.WaitCursor

            'Start Excel and get Application object.
            oExcel = CreateObject("Excel.Application")

            'Add a new workbook.

            oBook = oExcel.WorkBooks.Add

            oSheet = oBook.WorkSheets(1)
            With oSheet
                For i = 1 To MastList.Items.Count
                    .cells(i, 1) = MastList.Items(i - 1).Text
                    For j = 1 To MastList.Columns.Count - 1
                        .cells(i, j + 1) = MastList.Items(i - 1).SubItems(j).Text
                    Next j

                Next i
            End With
            oExcel.Visible = True
            'Clean up
            oSheet = Nothing
            oBook = Nothing
            oExcel = Nothing

            oSheet.SaveAs("c:\abc.xls")
            oSheet.Workbooks.Close()
            oSheet.Quit()
            oSheet = Nothing
            oBook = Nothing
            oExcel = Nothing


            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub MastList_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangedEventArgs) Handles MastList.ColumnWidthChanged
        ' Load_Totals_Footer_Location runs again with the list every time a column width changes.
        Load_Totals_Footer_Location(MastList)
    End Sub
    Private Sub frmMasterList_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form; Alt or Ctrl with C copies the list; Alt or Ctrl with E starts an
        ' export.
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
        If (e.Alt = True And e.KeyCode = System.Windows.Forms.Keys.C) Or (e.Control = True And e.KeyCode = System.Windows.Forms.Keys.C) Then
            CopyListViewToClipboard(MastList)
        End If
        If (e.Alt = True And e.KeyCode = System.Windows.Forms.Keys.E) Or (e.Control = True And e.KeyCode = System.Windows.Forms.Keys.E) Then
            ' The suggested name is a backslash, the list title, a space and today's date in
            ' dd-MM-yyyy form.
            frmExport.FilePath = "\" & KpBackScreen1.lblTitle.Text & " " & Format(Now, "dd-MM-yyyy")
            frmExport.ShowDialog()
            frmExport.Dispose()
            ' frmExport leaves FormatType and YesNoClick set; YesNoClick = 0 cancels, and any
            ' FormatType other than "Excel" or "CSV" does nothing.
            If FormatType = "Excel" Then
                If YesNoClick = 0 Then
                    Exit Sub
                End If
                ExportXls()

            ElseIf FormatType = "CSV" Then
                If YesNoClick = 0 Then
                    Exit Sub
                End If
                ExportCSVFile()
            End If


        End If


    End Sub

    ' F8 on the list deletes the selected masters, as the "F8 - Delete" shortcut label does.
    Private Sub MastList_KeyDown(sender As Object, e As KeyEventArgs) Handles MastList.KeyDown
        If e.KeyCode = Keys.F8 Then KpBackScreen1_ShortCutId(KpBackScreen1.lbl_Short4, e)
    End Sub

    ''' <summary>
    ''' The first activation fills the list for NewMasterType with its loader, the same loader the
    ''' F8 delete reloads with; Load clears the flag for each opening.
    ''' </summary>
    Private Sub frmMasterList_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Activated fires each time the form regains focus, and this flag stops the list from
        ' reloading on later activations.
        If firsttimeActivate = True Then Exit Sub
        firsttimeActivate = True
        ' Types 100 and 113 share a loader, as do 103 and 121. A type with no case loads nothing,
        ' but the list still gets focus.
        Select Case NewMasterType
            Case 1 : LoadAccountGroupMaster()
            Case 2 : LoadAccountListMaster()
            Case 3 : LoadCostCenterGrpMaster()
            Case 4 : LoadCostCenterMaster()
            Case 5 : LoadItemGroupMaster()
            Case 6 : LoadItemMaster()
            Case 7 : LoadCurrency()
            Case 8 : LoadUnitMaster()
            Case 9 : LoadBillSundryMaster()
            Case 10 : LoadMCGroupMaster()
            Case 11 : LoadMCMaster()
            Case 13 : LoadSaleTypeMaster()
            Case 14 : LoadPurchaseTypeMaster()
            Case 16 : LoadUnitConvertionMaster()
            Case 19 : LoadSalesMan()
            Case 25 : LoadTaxCategory()
            Case 30 : LoadDiscStructure()
            Case 31 : LoadMarkStructure()
            Case 55 : LoadCounty()
            Case 56 : LoadState()
            Case 70 : LoadTransport()
            Case 100, 113 : LoadAccCatGrpMaster()
            Case 101 : LoadAccCatMaster()
            Case 102 : LoadItemCatGrpMaster()
            Case 103, 121 : LoadItemCatMaster()
            Case 108 : LoadBankAccounts()
            Case 109 : LoadContactMaster()
            Case 110 : LoadContactGroupMaster()
            Case 111 : loadtradelist()
            Case 112 : LoadDepartement()
            Case 114 : LoadCity()
            Case 116 : LoadStandardNarration()
            Case 130 : LoadBin()
            Case 201 : LoadTDSTCS()
            Case 206 : LoadProcessMaster()
            Case 207 : LoadProcessCategory()
            Case 208 : LoadProcessBOM()
            Case 209 : LoadWorkerGroup()
            Case 210 : LoadWorkerMaster()
            Case 211 : LoadMachineMaster()
            Case 9999 : LoadCurrencyCoversion()
        End Select
        MastList.Focus()
    End Sub

End Class
