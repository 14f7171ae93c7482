' Two export routines write the report shown on the form as quoted CSV text or as an Excel
' workbook. Each report has the company name and address, title, header labels, list columns and
' rows, a totals row and footer labels. Both routines use the same length tests to decide which
' optional lines appear, so they produce the same sequence of lines. Each extends the form field
' DataPath with its own extension, writes there and reports the final path in a message box.
' OpenVch takes a record code and a numeric type, checks the user's two permission flags for that
' type and opens the matching editor form modally on that record.
Imports System.IO
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.Runtime.InteropServices


Partial Public Class frmReportLst
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one line per report part in fixed order: company name, two address lines, title, two
    ''' header pairs, column headings, one line per list item, the totals row and two footer pairs.
    ''' Every field is wrapped in double quotes and fields are comma separated. DataPath must hold
    ''' the path without an extension on entry, because the extension is appended to the field
    ''' itself and the changed value is what the closing message shows.
    ''' </summary>
    Private Sub ExportCSVFile()
        'Create csv file 
        DataPath += ".csv"
        ' Collapses doubled separators from joined path parts, e.g. "C:\\Reports\\Stock.csv"
        ' becomes "C:\Reports\Stock.csv". Every doubled pair in the path is replaced, wherever it
        ' appears, but a leading network-share prefix keeps both of its backslashes.
        DataPath = If(DataPath.StartsWith("\\"), "\", "") & Replace(DataPath, "\\", "\")

        ' Any earlier export at the same path is removed before writing; if the file is held open
        ' elsewhere, Delete throws and nothing is written.
        Dim FileExists As Boolean = System.IO.File.Exists(DataPath)
        If FileExists = True Then
            System.IO.File.Delete(DataPath)
        End If

        ' The Using block flushes and closes the writer even when a write throws. Given only a
        ' path, StreamWriter creates the file and writes UTF-8 without a byte order mark.
        Using CsvWriter As New StreamWriter(DataPath)
            ' Set inside the Using block, so the wait cursor shows only once the file has been
            ' opened for writing.
            Me.Cursor = Cursors.WaitCursor
            Dim CSVLine As String = ""

            If Len(CompanyInfoIxdatix.Name) > 0 Then
                ' Each line is built as quoted fields, each followed by a comma, and the final
                ' comma is then cut off. For a single field, the name Acme gives "Acme", and then
                ' "Acme".
                CSVLine += """" + CompanyInfoIxdatix.Name + ""","
                CSVLine = CSVLine.Remove(CSVLine.Length - 1, 1)

                CsvWriter.WriteLine(CSVLine)
                CSVLine = ""
            End If

            ' The joining space counts toward the length, so the line is written only when Add1
            ' and Add2 together hold at least three characters. "AB" and "" give "AB " of length 3
            ' and are skipped; "ABC" and "" give length 4 and are written. The second address line
            ' uses the same test.
            If Len(CompanyInfoIxdatix.Add1 + " " + CompanyInfoIxdatix.Add2) > 3 Then
                CSVLine += """" + CompanyInfoIxdatix.Add1 + " " + CompanyInfoIxdatix.Add2 + ""","
                CSVLine = CSVLine.Remove(CSVLine.Length - 1, 1)

                CsvWriter.WriteLine(CSVLine)
                CSVLine = ""
            End If

            If Len(CompanyInfoIxdatix.Add3 + " " + CompanyInfoIxdatix.Add4) > 3 Then
                CSVLine += """" + CompanyInfoIxdatix.Add3 + " " + CompanyInfoIxdatix.Add4 + ""","
                CSVLine = CSVLine.Remove(CSVLine.Length - 1, 1)

                CsvWriter.WriteLine(CSVLine)
                CSVLine = ""
            End If

            ' The title line needs only non-empty text, unlike the address and label lines.
            If Len(KpBackScreen1.lblTitle.Text) > 0 Then
                CSVLine += """" + KpBackScreen1.lblTitle.Text + ""","
                CSVLine = CSVLine.Remove(CSVLine.Length - 1, 1)

                CsvWriter.WriteLine(CSVLine)
                CSVLine = ""
            End If

            ' Either label over three characters is enough, and then both are written, so the line
            ' always has two fields. Lbl_Header2 "From 01" with an empty Lbl_Header3 gives "From
            ' 01","". The other label pairs below follow the same rule.
            If Len(Lbl_Header2.Text) > 3 Or Len(Lbl_Header3.Text) > 3 Then
                CSVLine += """" + Lbl_Header2.Text + """,""" + Lbl_Header3.Text + ""","
                CSVLine = CSVLine.Remove(CSVLine.Length - 1, 1)

                CsvWriter.WriteLine(CSVLine)
                CSVLine = ""
            End If

            If Len(Lbl_Header4.Text) > 3 Or Len(Lbl_Header5.Text) > 3 Then
                CSVLine += """" + Lbl_Header4.Text + """,""" + Lbl_Header5.Text + ""","
                CSVLine = CSVLine.Remove(CSVLine.Length - 1, 1)

                CsvWriter.WriteLine(CSVLine)
                CSVLine = ""
            End If

            ' Column headings follow the list's column order. The Remove after the loop needs at
            ' least one column, since an empty line has no trailing comma to cut.
            For j As Integer = 1 To MastList.Columns.Count
                CSVLine += """" + MastList.Columns(j - 1).Text + ""","
            Next
            CSVLine = CSVLine.Remove(CSVLine.Length - 1, 1)
            CsvWriter.WriteLine(CSVLine)
            CSVLine = ""

            ' One line per list item, in Items order. SubItems includes the item's own text as its
            ' first entry, so each line has at least one field and starts in the first column. An
            ' item with fewer subitems than columns gives a shorter line.
            For Each itmIt As ListViewItem In MastList.Items
                CSVLine = ""
                For Each subt_It As ListViewItem.ListViewSubItem In itmIt.SubItems
                    ' Only item cells double embedded quotes, the usual CSV escape: the text 12"
                    ' Pipe is written as "12"" Pipe".
                    CSVLine += """" + subt_It.Text.Replace("""", """""") + ""","
                Next
                CSVLine = CSVLine.Remove(CSVLine.Length - 1, 1)
                CsvWriter.WriteLine(CSVLine)
            Next

            ' Cleared after the item loop, which leaves the last row's text in CSVLine; otherwise
            ' the totals would be appended to that row.
            CSVLine = ""
            ' The totals row is aligned to the list columns, one Throw_Total_Footer entry per
            ' column. An entry that is Nothing is written as an empty quoted field; no row while the array is Nothing.
            If Throw_Total_Footer IsNot Nothing Then
                ' The loop runs over the column count rather than the array length, so each total
                ' lands under its own column.
                For j As Integer = 1 To MastList.Columns.Count
                    CSVLine += """" + Throw_Total_Footer(j - 1) + ""","
                Next
                CSVLine = CSVLine.Remove(CSVLine.Length - 1, 1)
                CsvWriter.WriteLine(CSVLine)
            End If
            ' Cleared after the totals row so the footer lines do not start with its text.
            CSVLine = ""


            If Len(Lbl_Footer1.Text) > 3 Or Len(Lbl_Footer2.Text) > 3 Then
                CSVLine += """" + Lbl_Footer1.Text + """,""" + Lbl_Footer2.Text + ""","
                CSVLine = CSVLine.Remove(CSVLine.Length - 1, 1)

                CsvWriter.WriteLine(CSVLine)
                CSVLine = ""
            End If

            If Len(Lbl_Footer3.Text) > 3 Or Len(Lbl_Footer4.Text) > 3 Then
                CSVLine += """" + Lbl_Footer3.Text + """,""" + Lbl_Footer4.Text + ""","
                CSVLine = CSVLine.Remove(CSVLine.Length - 1, 1)

                CsvWriter.WriteLine(CSVLine)
                CSVLine = ""
            End If
        End Using


        ' Restored after the Using block has closed the file.
        Me.Cursor = Cursors.Default

        ' frmMsgOk is used through its default instance: its image, title and text are set before
        ' ShowDialog. After Dispose, the next use of the name gets a fresh instance.
        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
        frmMsgOk.lblTitle.Text = "File Create"

        frmMsgOk.lblMsg.Text = DataPath & " Created Successfully"
        frmMsgOk.ShowDialog()
        frmMsgOk.Dispose()
    End Sub

    ' The same lines as ExportCSVFile, one field a cell, in a workbook saved as DataPath plus ".xls".
    Private Sub ExportXls()
        ' Each array becomes one worksheet row and each element one cell. The list is filled
        ' completely, with the same tests and order as ExportCSVFile, before Excel is started.
        Dim Lines As New List(Of String())
        ' Single-field lines become one-element arrays, so they occupy column A only.
        If Len(CompanyInfoIxdatix.Name) > 0 Then Lines.Add({CompanyInfoIxdatix.Name})
        If Len(CompanyInfoIxdatix.Add1 + " " + CompanyInfoIxdatix.Add2) > 3 Then Lines.Add({CompanyInfoIxdatix.Add1 + " " + CompanyInfoIxdatix.Add2})
        If Len(CompanyInfoIxdatix.Add3 + " " + CompanyInfoIxdatix.Add4) > 3 Then Lines.Add({CompanyInfoIxdatix.Add3 + " " + CompanyInfoIxdatix.Add4})
        If Len(KpBackScreen1.lblTitle.Text) > 0 Then Lines.Add({KpBackScreen1.lblTitle.Text})
        If Len(Lbl_Header2.Text) > 3 Or Len(Lbl_Header3.Text) > 3 Then Lines.Add({Lbl_Header2.Text, Lbl_Header3.Text})
        If Len(Lbl_Header4.Text) > 3 Or Len(Lbl_Header5.Text) > 3 Then Lines.Add({Lbl_Header4.Text, Lbl_Header5.Text})
        ' Columns and SubItems are non-generic collections, so Cast is needed before Select can
        ' map them to text arrays.
        Lines.Add(MastList.Columns.Cast(Of ColumnHeader).Select(Function(C) C.Text).ToArray())
        For Each It As ListViewItem In MastList.Items
            ' As in the CSV export, the first SubItems entry is the item's own text, so each row
            ' starts in column A.
            Lines.Add(It.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(S) S.Text).ToArray())
        Next
        ' Take keeps at most one total per column; a shorter array gives a shorter row.
        If Throw_Total_Footer IsNot Nothing Then Lines.Add(Throw_Total_Footer.Take(MastList.Columns.Count).ToArray())
        If Len(Lbl_Footer1.Text) > 3 Or Len(Lbl_Footer2.Text) > 3 Then Lines.Add({Lbl_Footer1.Text, Lbl_Footer2.Text})
        If Len(Lbl_Footer3.Text) > 3 Or Len(Lbl_Footer4.Text) > 3 Then Lines.Add({Lbl_Footer3.Text, Lbl_Footer4.Text})
        Me.Cursor = Cursors.WaitCursor
        ' CreateObject starts Excel through COM by its program ID, so Excel must be installed;
        ' without it the call throws before any file is written. An instance started this way is
        ' not visible and runs until Quit below.
        Dim oXL As Microsoft.Office.Interop.Excel.Application = CreateObject("Excel.Application")
        Dim oWb As Microsoft.Office.Interop.Excel.Workbook = oXL.Workbooks.Add()
        ' Excel collections and cells are indexed from 1.
        Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet = oWb.Sheets(1)
        For R As Integer = 0 To Lines.Count - 1
            For C As Integer = 0 To Lines(R).Length - 1
                ' Element C of Lines(R) goes to cell (R + 1, C + 1), so Lines(0)(0) lands in A1.
                ' Each assignment is a separate COM call.
                oSheet.Cells(R + 1, C + 1) = Lines(R)(C)
            Next
        Next
        ' Unlike the CSV export, the extension is appended and the separators collapsed in one
        ' expression, just before the save.
        DataPath = If(DataPath.StartsWith("\\"), "\", "") & Replace(DataPath & ".xls", "\\", "\")
        ' SaveAs is given only the file name, so the file format is left to Excel.
        oWb.SaveAs(DataPath)
        ' Close and Quit end the workbook and the Excel session started above, after the save.
        oWb.Close()
        oXL.Quit()
        Me.Cursor = Cursors.Default
        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
        frmMsgOk.lblTitle.Text = "File Create"
        frmMsgOk.lblMsg.Text = DataPath & " Created Successfully"
        frmMsgOk.ShowDialog()
        frmMsgOk.Dispose()
    End Sub

    ''' <summary>
    ''' Opens record temVchCode in the editor form for type temVchtype as a modal dialog, but only
    ''' when both the type's permission flag and its view flag in ConfUserControl are True.
    ''' Otherwise, and for any type not listed, nothing happens. temSeriesCode reaches the form as
    ''' tmpSeriescode and is 0 when omitted. The two If chains test disjoint type numbers, so at
    ''' most one form opens per call.
    ''' </summary>
    Private Sub OpenVch(ByVal temVchCode As Long, ByVal temVchtype As Long, Optional ByVal temSeriesCode As Long = 0)
        ' Here both flags are tested in one And; the other branches nest the same two tests.
        If temVchtype = 27 Then 'Purchase Quotation
            If ConfUserControl.TransactionDetails.Purchase_Quotation = True And ConfUserControl.TransactionDetails.Purchase_Quotation_View = True Then
                ' A new form is created on each call and disposed after ShowDialog returns, so
                ' nothing carries over from one opening to the next. The caller waits until the
                ' user closes the form.
                Dim frmVch As New frmInventryVch
                frmVch.KpBackScreen1.lblTitle.Text = "Modify Purchase Quotation"
                frmVch.InventryVchtype = 27
                frmVch.ModVchCode = temVchCode
                frmVch.tmpSeriescode = temSeriesCode
                frmVch.ShowDialog()
                frmVch.Dispose()
            End If
        ElseIf temVchtype = 11 Then 'Delivery Note
            ' Type 11 is gated by the Material_Issue flags rather than flags of its own name.
            If ConfUserControl.TransactionDetails.Material_Issue = True Then
                If ConfUserControl.TransactionDetails.Material_Issue_View = True Then
                    Dim frmVch As New frmInventryVch
                    frmVch.KpBackScreen1.lblTitle.Text = "Modify Delivery Note"
                    frmVch.InventryVchtype = 11
                    frmVch.ModVchCode = temVchCode
                    frmVch.tmpSeriescode = temSeriesCode
                    frmVch.ShowDialog()
                    frmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 26 Then 'SALE QUOTATION
            If ConfUserControl.TransactionDetails.Sale_Quotation = True Then
                If ConfUserControl.TransactionDetails.Sale_Quotation_View = True Then
                    Dim frmVch As New frmInventryVch
                    frmVch.KpBackScreen1.lblTitle.Text = "Modify Sale Quotation"
                    frmVch.InventryVchtype = 26
                    frmVch.ModVchCode = temVchCode
                    frmVch.tmpSeriescode = temSeriesCode
                    frmVch.ShowDialog()
                    frmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 13 Then 'PURCHASE ORDER
            If ConfUserControl.TransactionDetails.Purchase_Order = True Then
                If ConfUserControl.TransactionDetails.Purchase_Order_View = True Then
                    Dim frmVch As New frmInventryVch
                    frmVch.KpBackScreen1.lblTitle.Text = "Modify Purchase Order"
                    frmVch.InventryVchtype = 13
                    frmVch.ModVchCode = temVchCode
                    frmVch.tmpSeriescode = temSeriesCode
                    frmVch.ShowDialog()
                    frmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 29 Then 'GATE PASS OUT
            If ConfUserControl.TransactionDetails.Gate_Pass_Out = True Then
                If ConfUserControl.TransactionDetails.Gate_Pass_Out_View = True Then
                    ' Gate pass out (29) and gate pass in (28) both open frmGatePassInOut, with
                    ' different titles and InventryVchtype values.
                    Dim frmVch As New frmGatePassInOut
                    frmVch.KpBackScreen1.lblTitle.Text = "Modify Gate Pass Out"
                    frmVch.InventryVchtype = 29
                    frmVch.ModVchCode = temVchCode
                    frmVch.tmpSeriescode = temSeriesCode
                    frmVch.ShowDialog()
                    frmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 5 Then 'STOCK TRANSFER
            If ConfUserControl.TransactionDetails.Stock_Transfer = True Then
                If ConfUserControl.TransactionDetails.Stock_Transfer_View = True Then
                    Dim frmVch As New frmInventryVch
                    frmVch.KpBackScreen1.lblTitle.Text = "Modify Stock Transfer"
                    frmVch.InventryVchtype = 5
                    frmVch.ModVchCode = temVchCode
                    frmVch.tmpSeriescode = temSeriesCode
                    frmVch.ShowDialog()
                    frmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 6 Then 'PRODUCTION VOUCHER
            If ConfUserControl.TransactionDetails.Production = True Then
                If ConfUserControl.TransactionDetails.Production_View = True Then
                    Dim frmVch As New frmInventryVch
                    frmVch.KpBackScreen1.lblTitle.Text = "Modify Production Voucher"
                    frmVch.InventryVchtype = 6
                    frmVch.ModVchCode = temVchCode
                    frmVch.tmpSeriescode = temSeriesCode
                    frmVch.ShowDialog()
                    frmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 30 Then 'WORK ORDER
            If ConfUserControl.TransactionDetails.Work_Order = True Then
                If ConfUserControl.TransactionDetails.Work_Order_View = True Then
                    ' Work orders (30) use FrmWorkOrder, which receives the same four values as
                    ' frmInventryVch.
                    Dim frmVch As New FrmWorkOrder
                    frmVch.KpBackScreen1.lblTitle.Text = "Modify Work Order Voucher"
                    frmVch.InventryVchtype = 30
                    frmVch.ModVchCode = temVchCode
                    frmVch.tmpSeriescode = temSeriesCode
                    frmVch.ShowDialog()
                    frmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 31 Then 'INDENT VOUCHER
            If ConfUserControl.TransactionDetails.Indent = True Then
                If ConfUserControl.TransactionDetails.Indent_View = True Then
                    Dim frmVch As New frmInventryVch
                    frmVch.KpBackScreen1.lblTitle.Text = "Modify Indent Voucher"
                    frmVch.InventryVchtype = 31
                    frmVch.ModVchCode = temVchCode
                    frmVch.tmpSeriescode = temSeriesCode
                    frmVch.ShowDialog()
                    frmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 4 Then 'MATERIAL RECEIPT VOUCHER
            If ConfUserControl.TransactionDetails.Material_Receipt = True Then
                If ConfUserControl.TransactionDetails.Material_Receipt_View = True Then
                    Dim frmVch As New frmInventryVch
                    frmVch.KpBackScreen1.lblTitle.Text = "Modify Mat. Rcvd. from Party Voucher"
                    frmVch.InventryVchtype = 4
                    frmVch.ModVchCode = temVchCode
                    frmVch.tmpSeriescode = temSeriesCode
                    frmVch.ShowDialog()
                    frmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 40 Then 'INTERNAL CHALLAN OUT VOUCHER
            If ConfUserControl.TransactionDetails.Internal_Challan_Out = True Then
                If ConfUserControl.TransactionDetails.Internal_Challan_Out_View = True Then
                    Dim frmVch As New frmInventryVch
                    frmVch.KpBackScreen1.lblTitle.Text = "Modify Internal Challan Out Voucher"
                    frmVch.InventryVchtype = 40
                    frmVch.ModVchCode = temVchCode
                    frmVch.tmpSeriescode = temSeriesCode
                    frmVch.ShowDialog()
                    frmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 41 Then 'INTERNAL CHALLAN IN VOUCHER
            If ConfUserControl.TransactionDetails.Internal_Challan_In = True Then
                If ConfUserControl.TransactionDetails.Internal_Challan_In_View = True Then
                    Dim frmVch As New frmInventryVch
                    frmVch.KpBackScreen1.lblTitle.Text = "Modify Internal Challan In Voucher"
                    frmVch.InventryVchtype = 41
                    frmVch.ModVchCode = temVchCode
                    frmVch.tmpSeriescode = temSeriesCode
                    frmVch.ShowDialog()
                    frmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 8 Then 'STOCK JOURNAL
            If ConfUserControl.TransactionDetails.Stock_Journal = True Then
                If ConfUserControl.TransactionDetails.Stock_Journal_View = True Then
                    Dim frmVch As New frmInventryVch
                    frmVch.KpBackScreen1.lblTitle.Text = "Modify Stock Journal"
                    frmVch.InventryVchtype = 8
                    frmVch.ModVchCode = temVchCode
                    frmVch.tmpSeriescode = temSeriesCode
                    frmVch.ShowDialog()
                    frmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 39 Then 'JOB WORK TRANSFER
            If ConfUserControl.TransactionDetails.JobWorkTransfer = True Then
                If ConfUserControl.TransactionDetails.JobWorkTransfer_View = True Then
                    Dim frmVch As New frmInventryVch
                    frmVch.KpBackScreen1.lblTitle.Text = "Modify JOB WORK TRANSFER"
                    frmVch.InventryVchtype = 39
                    frmVch.ModVchCode = temVchCode
                    frmVch.tmpSeriescode = temSeriesCode
                    frmVch.ShowDialog()
                    frmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 28 Then 'GATE PASS IN
            If ConfUserControl.TransactionDetails.Gate_Pass_In = True Then
                If ConfUserControl.TransactionDetails.Gate_Pass_In_View = True Then
                    Dim frmVch As New frmGatePassInOut
                    frmVch.KpBackScreen1.lblTitle.Text = "Modify Gate Pass In"
                    frmVch.InventryVchtype = 28
                    frmVch.ModVchCode = temVchCode
                    frmVch.tmpSeriescode = temSeriesCode
                    frmVch.ShowDialog()
                    frmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 12 Then 'SALES ORDER
            If ConfUserControl.TransactionDetails.Sale_Order = True Then
                If ConfUserControl.TransactionDetails.Sale_Order_View = True Then
                    Dim frmVch As New frmInventryVch
                    frmVch.KpBackScreen1.lblTitle.Text = "Modify Sales Order"
                    frmVch.InventryVchtype = 12
                    frmVch.ModVchCode = temVchCode
                    frmVch.tmpSeriescode = temSeriesCode
                    frmVch.ShowDialog()
                    frmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 42 Then 'JOB CARD CREATION
            If ConfUserControl.TransactionDetails.Job_Card_Creation = True Then
                If ConfUserControl.TransactionDetails.Job_Card_Creation_View = True Then
                    ' Job cards (42) use frmJobCardCreation.
                    Dim frmVch As New frmJobCardCreation
                    frmVch.KpBackScreen1.lblTitle.Text = "Modify Job Card No"
                    frmVch.InventryVchtype = 42
                    frmVch.ModVchCode = temVchCode
                    frmVch.tmpSeriescode = temSeriesCode
                    frmVch.ShowDialog()
                    frmVch.Dispose()
                End If
            End If
        End If

        ' The second chain runs after the first has finished. Since no type number appears in
        ' both, a type matched above passes through here without effect.
        If temVchtype = 18 Then 'CREDIT NOTE
            If ConfUserControl.TransactionDetails.Credit_Note = True Then
                If ConfUserControl.TransactionDetails.Credit_Note_View = True Then
                    ' Accounting vouchers (18, 19, 17, 16, 14, 15) share FrmAccountingVch, which
                    ' receives the type through Vchtype and gets no title here.
                    Dim frmVch As New FrmAccountingVch
                    frmVch.Vchtype = temVchtype
                    frmVch.ModVchCode = temVchCode
                    frmVch.tmpSeriescode = temSeriesCode
                    frmVch.ShowDialog()
                    frmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 0 Then 'ACCOUNT MASTER
            ' Type 0 is the account master: temVchCode is passed as ModMasterCode, and
            ' temSeriesCode is not used.
            If ConfUserControl.MasterDetails.Account = True Then
                If ConfUserControl.MasterDetails.Account_View = True Then
                    Dim FrmVch As New frmAccount
                    FrmVch.KpBackScreen1.lblTitle.Text = "Modify Account Master"
                    FrmVch.ModMasterCode = temVchCode
                    FrmVch.ShowDialog()
                    FrmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 19 Then  'PAYMENT
            If ConfUserControl.TransactionDetails.Payment = True Then
                If ConfUserControl.TransactionDetails.Payment_View = True Then
                    Dim frmVch As New FrmAccountingVch
                    frmVch.Vchtype = temVchtype
                    frmVch.ModVchCode = temVchCode
                    frmVch.tmpSeriescode = temSeriesCode
                    frmVch.ShowDialog()
                    frmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 17 Then     'DEBIT NOTE VCH
            If ConfUserControl.TransactionDetails.Debit_Note = True Then
                If ConfUserControl.TransactionDetails.Debit_Note_View = True Then
                    Dim FrmVch As New FrmAccountingVch
                    FrmVch.Vchtype = temVchtype
                    FrmVch.ModVchCode = temVchCode
                    FrmVch.tmpSeriescode = temSeriesCode
                    FrmVch.ShowDialog()
                    FrmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 3 Then  'SALESRETURN VOUCHER
            If ConfUserControl.TransactionDetails.Sale_Return = True Then
                If ConfUserControl.TransactionDetails.Sale_Return_View = True Then
                    ' Sale return (3), purchase (2), purchase return (10) and sales (9) open
                    ' frmInventryVch without setting its title text, unlike the inventory types in
                    ' the first chain.
                    Dim FrmVch As New frmInventryVch
                    FrmVch.InventryVchtype = 3
                    FrmVch.ModVchCode = temVchCode
                    FrmVch.tmpSeriescode = temSeriesCode
                    FrmVch.ShowDialog()
                    FrmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 16 Then  'JOURNAL VOUCHER
            If ConfUserControl.TransactionDetails.Journal Then
                If ConfUserControl.TransactionDetails.Journal_View Then
                    Dim FrmVch As New FrmAccountingVch
                    FrmVch.Vchtype = temVchtype
                    FrmVch.ModVchCode = temVchCode
                    FrmVch.tmpSeriescode = temSeriesCode
                    FrmVch.ShowDialog()
                    FrmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 2 Then  'PURCHASE VOUCHER
            If ConfUserControl.TransactionDetails.Purchase = True Then
                If ConfUserControl.TransactionDetails.Purchase_View = True Then
                    Dim FrmVch As New frmInventryVch
                    FrmVch.InventryVchtype = 2
                    FrmVch.ModVchCode = temVchCode
                    FrmVch.tmpSeriescode = temSeriesCode
                    FrmVch.ShowDialog()
                    FrmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 10 Then  'PURCHASERETURN VOUCHER
            If ConfUserControl.TransactionDetails.Purchase_Return = True Then
                If ConfUserControl.TransactionDetails.Purchase_Return_View = True Then
                    Dim FrmVch As New frmInventryVch
                    FrmVch.InventryVchtype = 10
                    FrmVch.ModVchCode = temVchCode
                    FrmVch.tmpSeriescode = temSeriesCode
                    FrmVch.ShowDialog()
                    FrmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 9 Then   'SALES VOUCHER
            If ConfUserControl.TransactionDetails.Sales = True Then
                If ConfUserControl.TransactionDetails.Sales_View = True Then
                    Dim FrmVch As New frmInventryVch
                    FrmVch.InventryVchtype = 9
                    FrmVch.ModVchCode = temVchCode
                    FrmVch.tmpSeriescode = temSeriesCode
                    FrmVch.ShowDialog()
                    FrmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 14 Then ' RECEIPT VOUCHER
            If ConfUserControl.TransactionDetails.Receipt = True Then
                If ConfUserControl.TransactionDetails.Receipt_View = True Then
                    Dim frmVch As New FrmAccountingVch
                    frmVch.Vchtype = temVchtype
                    frmVch.ModVchCode = temVchCode
                    frmVch.tmpSeriescode = temSeriesCode
                    frmVch.ShowDialog()
                    frmVch.Dispose()
                End If
            End If
        ElseIf temVchtype = 36 Then ' PHYSICAL STK ADJUSTMENT
            If ConfUserControl.TransactionDetails.PStk_Verification Then
                If ConfUserControl.TransactionDetails.PStk_Verification_View Then
                    ' Physical stock adjustment (36) uses frmPhysicalStkTaking; packing list (35)
                    ' uses frmVchPackingList.
                    Dim FrmVch As New frmPhysicalStkTaking
                    FrmVch.InventryVchtype = temVchtype
                    FrmVch.ModVchCode = temVchCode
                    FrmVch.tmpSeriescode = temSeriesCode
                    FrmVch.ShowDialog()
                    FrmVch.Dispose()
                    ' Exit Sub ends the method here; as nothing follows the chain, the outcome is
                    ' the same as in the other branches.
                    Exit Sub
                End If
            End If
        ElseIf temVchtype = 35 Then ' PACKING LIST
            If ConfUserControl.TransactionDetails.Packing_List = True Then
                If ConfUserControl.TransactionDetails.Packing_List_View = True Then
                    Dim FrmVch As New frmVchPackingList
                    FrmVch.InventryVchtype = temVchtype
                    FrmVch.ModVchCode = temVchCode
                    FrmVch.tmpSeriescode = temSeriesCode
                    FrmVch.ShowDialog()
                    FrmVch.Dispose()
                    Exit Sub
                End If
            End If
        ElseIf temVchtype = 15 Then ' CONTRA VOUCHER
            If ConfUserControl.TransactionDetails.Contra = True Then
                If ConfUserControl.TransactionDetails.Contra_View = True Then
                    Dim frmVch As New FrmAccountingVch
                    frmVch.Vchtype = temVchtype
                    frmVch.ModVchCode = temVchCode
                    frmVch.tmpSeriescode = temSeriesCode
                    frmVch.ShowDialog()
                    frmVch.Dispose()
                End If
            End If
        End If

    End Sub

End Class
