' Prints a sheet of labels, one label per Excel row, from a stored label design. PrintBarCode
' reads the chosen worksheet into P_Excelarray through Excel interop, loads the design record,
' converts its sizes to pixels, and starts PrintDocument1 either straight to a printer or in a
' preview dialog. PrintDocument1_PrintPage then walks the rows from P_StartRow, draws every design
' element for each label, and steps across P_PerCol columns and down P_PerRow rows per page. The
' form-level P_ fields carry state between the two, so PrintBarCode must fill them before any page
' is rendered.
Imports System.Drawing.Printing

Public Class FrmPrintFromExcel

    ''' <summary>
    ''' Page counter used by PrintPage; it starts at 1 and is reset to 1 after the last data row is
    ''' drawn.
    ''' </summary>
    Dim P_CurrentPage As Integer
    Dim P_TotalPage As Integer
    ''' <summary>
    ''' Last Excel row index to print: the used range's row upper bound, or the count typed in
    ''' KpTextBox5 when that is above zero.
    ''' </summary>
    Dim P_MaxExcelCount As Integer
    ''' <summary>
    ''' Used-range values as a 1-based two-dimensional array indexed (row, column), read by
    ''' GetFiedvalue.
    ''' </summary>
    Dim P_Excelarray(,) As Object
    ''' <summary>
    ''' Design template: segments separated by "&lt;#Row$&gt;", each holding element fields
    ''' separated by "&lt;#Col$&gt;".
    ''' </summary>
    Dim P_BarString As String
    Dim P_PerRow As Object
    Dim P_BarCol As Object
    Dim P_PerCol As Object
    Dim P_LblHeight As Object
    Dim P_LblWidth As Object
    Dim P_LblFixedTop As Object
    Dim P_LblFixedLeft As Object
    Dim P_FixedHorizontal As Object
    Dim P_FixedVertical As Object
    Dim P_StartRow As Object
    ''' <summary>
    ''' Pixels per millimetre at the form's horizontal DPI; it is added as an extra gap between
    ''' labels.
    ''' </summary>
    Dim P_OneMM As Object

    Public Sub New()
        InitializeComponent()
        ' The Configure and Print buttons are wired here rather than with Handles clauses.
        AddHandler CmdConfigure.Click, AddressOf CmdConfigure_Click
        AddHandler CmdPrint.Click, AddressOf CmdPrint_Click
    End Sub

    Private Sub FrmPrintFromExcel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The banner picture is stretched to the full screen width, and the close label sits 25
        ' pixels in from its right edge.
        Me.PictureBox2.Width = My.Computer.Screen.Bounds.Size.Width
        Me.lblClose.Left = Me.PictureBox2.Width - 25
    End Sub

    Private Sub KpListBox1_Load(sender As Object, e As EventArgs) Handles KpListBox1.Load
        Dim P_Recordset As New ADODB.Recordset
        P_Recordset.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Fills the design list with every master name of type 1101, sorted by name, then leaves
        ' the selection blank.
        P_Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn("Select name From master1 Where MasterType=1101 Order By Name", 1)
        KpListBox1.ListBox1.Items.Clear()
        If P_Recordset.RecordCount > 0 Then
            While P_Recordset.EOF = False
                KpListBox1.ListBox1.Items.Add(P_Recordset.Fields("Name").Value)
                P_Recordset.MoveNext()
            End While
        End If
        KpListBox1.TextControl = ""
        KpListBox1.ListBox1.Text = ""
    End Sub

    ''' <summary>
    ''' P_Type "Print" sends output to the printer; any other value opens a maximised preview. It
    ''' returns early, without printing, when no design or Excel file is given, when the design
    ''' record is missing, when the record is "Dollar Data", or when its template is empty.
    ''' </summary>
    Private Sub PrintBarCode(ByVal P_Type As Object)
        If Trim(KpListBox1.TextControl) = "" Then
            KpListBox1.Focus()
            Exit Sub
        End If
        If Trim(KpTextBox3.TextControl) = "" Then
            KpTextBox3.Focus()
            Exit Sub
        End If
        Dim oExcel As New Microsoft.Office.Interop.Excel.Application
        Dim oBooks As Microsoft.Office.Interop.Excel.Workbook
        Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim oRange As Microsoft.Office.Interop.Excel.Range
        Dim P_ArrExcel(,) As Object = Nothing
        Try
        oBooks = oExcel.Workbooks.Open(KpTextBox3.TextControl)
        ' The sheet is picked by its number in KpTextBox6, taken through Val.
        oSheet = oBooks.Sheets(Val(KpTextBox6.TextControl))
        oRange = oSheet.UsedRange
        ' UsedRange.Value yields a 1-based array, so GetUpperBound(0) is the last used row number.
        P_ArrExcel = oRange.Value
        If P_ArrExcel Is Nothing = False Then
            Dim r As Integer
            Dim c As Integer
            r = P_ArrExcel.GetUpperBound(0)
            c = P_ArrExcel.GetUpperBound(1)
            P_MaxExcelCount = P_ArrExcel.GetUpperBound(0)
            P_Excelarray = oRange.Value
            If Val(KpTextBox5.TextControl) > 0 Then
                P_MaxExcelCount = Val(KpTextBox5.TextControl)
            End If
        End If
        Finally
        ' Finally closes the workbook and quits Excel even if opening or reading fails, so no
        ' Excel process is left running.
        If oBooks IsNot Nothing Then oBooks.Close()
        'release all objects
        oExcel.UserControl = True
        oExcel.Quit()
        releaseObject(oBooks)
        releaseObject(oExcel)
        releaseObject(oSheet)
        releaseObject(oRange)
        releaseObject(P_ArrExcel)
        End Try
        P_CurrentPage = 1
        P_TotalPage = 1
        ' First Excel row to print, which lets a header row be skipped; PrintPage advances this
        ' value between pages.
        P_StartRow = Val(KpTextBox4.TextControl)
        P_BarString = ""
        Dim P_PrinterName As Object = ""
        Dim P_PrinterType As Object
        Dim P_Recordset As New ADODB.Recordset
        P_Recordset.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' The design is looked up by the code of the name chosen in KpListBox1.
        P_Recordset.Open("Select * from atBarcodeDesign Where FCode=" & MasterName2Code(KpListBox1.TextControl, 1101), CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockBatchOptimistic)
        If P_Recordset.RecordCount = 0 Then
            P_Recordset.Close()
            KpListBox1.Focus()
            Exit Sub
        End If
        If P_Recordset.Fields("C10").Value = "Dollar Data" Then
            P_Recordset.Close()
            KpListBox1.Focus()
            Exit Sub
        End If
        ' Printer type 1 means the design names its own printer in c3; otherwise the default
        ' printer is used.
        P_PrinterType = P_Recordset.Fields("D2").Value
        If Val(P_PrinterType) = 1 Then
            P_PrinterName = P_Recordset.Fields("c3").Value
        End If
        P_BarString = P_Recordset.Fields("M1").Value
        If P_BarString.ToString() = "" Then
            P_Recordset.Close()
            KpListBox1.Focus()
            Exit Sub
        End If
        ' Buttons stay disabled until printing or preview finishes, so a second run cannot start
        ' meanwhile.
        CmdConfigure.Enabled = False
        CmdPrint.Enabled = False
        CmdQuit.Enabled = False
        P_LblFixedTop = 0
        P_LblFixedLeft = 0
        ' D4 gives labels down each page and D3 labels across.
        P_PerRow = P_Recordset.Fields("D4").Value
        P_PerCol = P_Recordset.Fields("D3").Value
        Dim P_TotaPage As Object
        ' Pages are the label count divided by labels per page, rounded up: 25 rows with 4 by 3
        ' labels gives 25/12 = 2.08, so Int gives 2 and the fractional remainder adds one, for 3
        ' pages.
        P_TotaPage = Int(Val(P_MaxExcelCount / (Val(P_PerRow * P_PerCol))))
        If Val(P_MaxExcelCount / (Val(P_PerRow * P_PerCol))) Mod 1 > 0 Then
            P_TotaPage += 1
        End If
        P_TotalPage = P_TotaPage
        Dim P_Graphics As Graphics
        P_Graphics = Me.CreateGraphics()
        ' Design sizes are in inches or millimetres and are turned into pixels using the form's
        ' DpiX for both width and height.
        If P_Recordset.Fields("C2").Value = "Inches" Then
            P_LblHeight = P_Graphics.DpiX * P_Recordset.Fields("D7").Value
            P_LblWidth = P_Graphics.DpiX * P_Recordset.Fields("D8").Value
            P_LblFixedTop = P_Graphics.DpiX * P_Recordset.Fields("D5").Value
            P_LblFixedLeft = P_Recordset.Fields("D6").Value * P_Graphics.DpiX
            P_FixedVertical = P_Graphics.DpiX * P_Recordset.Fields("D10").Value
            P_FixedHorizontal = P_Graphics.DpiX * P_Recordset.Fields("D9").Value
        Else
            ' Millimetres are multiplied by 0.0393701 inches per millimetre and then by DPI; at 96
            ' DPI, 50 mm becomes about 189 pixels.
            P_LblHeight = P_Recordset.Fields("D7").Value * 0.0393701 * P_Graphics.DpiX
            P_LblWidth = P_Recordset.Fields("D8").Value * 0.0393701 * P_Graphics.DpiX
            P_LblFixedTop = P_Graphics.DpiX * P_Recordset.Fields("D5").Value * 0.0393701
            P_LblFixedLeft = P_Recordset.Fields("D6").Value * 0.0393701 * P_Graphics.DpiX
            P_FixedVertical = P_Recordset.Fields("D10").Value * 0.0393701 * P_Graphics.DpiX
            P_FixedHorizontal = P_Recordset.Fields("D9").Value * 0.0393701 * P_Graphics.DpiX
        End If
        P_OneMM = 0.0393701 * P_Graphics.DpiX
        P_Graphics.Dispose()
        P_Recordset.Close()
        ' PrintDocument1.Print and the preview dialog both raise PrintPage once for each page.
        If P_Type = "Print" Then
            If Len(P_PrinterName) > 0 Then
                PrintDocument1.PrinterSettings.PrinterName = P_PrinterName
            End If
            PrintDocument1.Print()
            PrintDocument1.Dispose()
        Else
            Dim PRPD As New PrintPreviewDialog()
            PRPD.Document = PrintDocument1
            PRPD.WindowState = FormWindowState.Maximized
            If Len(P_PrinterName) > 0 Then
                PRPD.Document.PrinterSettings.PrinterName = P_PrinterName
            End If
            PRPD.ShowDialog()
            PRPD.Dispose()
        End If
        CmdConfigure.Enabled = True
        CmdPrint.Enabled = True
        CmdQuit.Enabled = True
    End Sub

    ''' <summary>
    ''' Releases a COM reference and forces a collection; any exception, such as a non-COM argument,
    ''' is swallowed.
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
    ''' Returns the cell at (Row, P_Col) as text; an out-of-range index or failed conversion yields
    ''' an empty string instead of an error.
    ''' </summary>
    Private Function GetFiedvalue(Row As Object, P_Col As Object) As String
        On Error GoTo ErrHand
        GetFiedvalue = P_Excelarray(Row, P_Col)
        Exit Function
ErrHand:
        GetFiedvalue = ""
    End Function

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Pages beyond the computed total draw nothing; HasMorePages stays at its default, which
        ' ends the job.
        If Val(P_CurrentPage) > P_TotalPage Then
            GoTo Lbl_Exit
        End If
        Dim P_SrcLoc, P_SrCol As Object
        P_SrcLoc = 0
        P_SrCol = 0
        Dim Fldvd As String
        P_BarCol = 1
        Dim P_BarRow As Object = 1
        P_SrcLoc = P_LblFixedTop
        P_SrCol = P_LblFixedLeft
        Dim Sheetvalue
        ' Element 0 of the split comes before the first "<#Row$>" and is skipped by the loop
        ' below, which starts at 1.
        Sheetvalue = Split(P_BarString, "<#Row$>", , CompareMethod.Binary)
        Dim KRow, KcolArr, Kcol
        ' Each Excel row becomes one label; the loop leaves early when a page fills and resumes at
        ' P_StartRow on the next call.
        For KRow = P_StartRow To P_MaxExcelCount
            For Kcol = 1 To UBound(Sheetvalue)
                KcolArr = Split(Sheetvalue(Kcol), "<#Col$>", , CompareMethod.Binary)
                ' Fields 12 and 11 are the element's left and top within a label; adding the
                ' current label origin places them on the page.
                KcolArr(12) = Val(KcolArr(12)) + P_SrCol
                KcolArr(11) = Val(KcolArr(11)) + P_SrcLoc
                Dim Subheadstr As Object
                ' Field 26 set to "Y" makes a Bar-Code element print as text rather than as an
                ' image.
                Subheadstr = KcolArr(26)
                Fldvd = ""
                ' Field 3 holds the Excel column letter that feeds this element; when it is blank
                ' the element gets no cell value.
                If KcolArr(3).ToString.Length > 0 Then
                    Dim P_colno As Integer = 0
                    P_colno = ColumnLetterToColumnIndex(KcolArr(3))
                    Fldvd = GetFiedvalue(KRow, P_colno)
                End If
                ' Text branch: the element box is filled with back colour field 17 and written in
                ' fore colour field 18 using font field 19, size field 23 and style field 22.
                If KcolArr(2) = "Plain Text" Or KcolArr(2) = "Data Field" Or (KcolArr(2) = "Bar-Code" And Subheadstr = "Y") Then
                    Dim P_rectanglef1 As Rectangle = New Rectangle(KcolArr(12), KcolArr(11), KcolArr(14), KcolArr(13))
                    Dim P_Stringformat As New StringFormat
                    P_Stringformat.LineAlignment = StringAlignment.Near
                    If KcolArr(16) = "Left" Then
                        P_Stringformat.Alignment = StringAlignment.Near
                    ElseIf KcolArr(16) = "Centre" Then
                        ' Centre sets both alignments, but LineAlignment is set back to Near
                        ' before drawing, so text always starts at the top of the box.
                        P_Stringformat.LineAlignment = StringAlignment.Center
                        P_Stringformat.Alignment = StringAlignment.Center
                    ElseIf KcolArr(16) = "Right" Then
                        P_Stringformat.Alignment = StringAlignment.Far
                    End If
                    Dim solidbrsh7 As New SolidBrush(Color.FromArgb(KcolArr(18)))
                    Dim P_normalFont As New Font(KcolArr(19).ToString(), KcolArr(23), FontStyle.Regular, GraphicsUnit.Point)
                    Dim P_PrintFont As Font
                    Dim P_strFontStyle As String
                    P_strFontStyle = KcolArr(22).ToString
                    If P_strFontStyle = "Regular" Then
                        P_PrintFont = New Font(KcolArr(19).ToString, KcolArr(23), P_normalFont.Style Or FontStyle.Regular)
                    ElseIf P_strFontStyle = "Italic" Then
                        P_PrintFont = New Font(KcolArr(19).ToString, KcolArr(23), P_normalFont.Style Or FontStyle.Italic)
                    ElseIf P_strFontStyle = "Bold" Then
                        P_PrintFont = New Font(KcolArr(19).ToString, KcolArr(23), P_normalFont.Style Or FontStyle.Bold)
                    ElseIf P_strFontStyle = "Bold Italic" Then
                        P_PrintFont = New Font(KcolArr(19).ToString, KcolArr(23), P_normalFont.Style Or FontStyle.Italic Or FontStyle.Bold)
                    End If
                    Dim P_BaseFont As Font = P_PrintFont
                    ' Field 21 is the underline flag and field 20 the strikeout flag, each "Y" or
                    ' "N".
                    If KcolArr(21) = "Y" And KcolArr(20) = "N" Then
                        P_PrintFont = New Font(KcolArr(19).ToString, KcolArr(23), P_PrintFont.Style Or FontStyle.Underline)
                    ElseIf KcolArr(21) = "N" And KcolArr(20) = "Y" Then
                        P_PrintFont = New Font(KcolArr(19).ToString, KcolArr(23), P_PrintFont.Style Or FontStyle.Strikeout)
                    ElseIf KcolArr(21) = "Y" And KcolArr(20) = "Y" Then
                        P_PrintFont = New Font(KcolArr(19).ToString, KcolArr(23), P_PrintFont.Style Or FontStyle.Underline Or FontStyle.Strikeout)
                    ElseIf KcolArr(21) = "N" And KcolArr(20) = "N" Then
                        P_PrintFont = New Font(KcolArr(19).ToString, KcolArr(23), P_PrintFont.Style And Not FontStyle.Underline)
                    End If
                    ' When a new font replaced the base font, the base one is disposed here; the
                    ' final font is disposed after drawing.
                    If P_BaseFont IsNot Nothing AndAlso P_BaseFont IsNot P_PrintFont Then P_BaseFont.Dispose()
                    P_Stringformat.LineAlignment = StringAlignment.Near
                    Dim solidbrsh5 As New SolidBrush(Color.FromArgb(KcolArr(17)))
                    e.Graphics.FillRectangle(solidbrsh5, P_rectanglef1)
                    If KcolArr(2) = "Bar-Code" And Subheadstr = "Y" Then
                        ' A Composite barcode takes its text from CompositeBarCodeStr for this row
                        ' and field 29; an empty result prints the word Blank.
                        If KcolArr(28) = "Composite" Then
                            Dim P_UPCABarcode As String
                            P_UPCABarcode = ""
                            P_UPCABarcode = CompositeBarCodeStr(KRow, KcolArr(29))
                            Fldvd = P_UPCABarcode
                            If Fldvd = "" Then
                                Fldvd = "Blank"
                            End If
                        End If
                    End If
                    If KcolArr(2) = "Plain Text" Then
                        ' Plain Text prints the fixed text in field 4, passed with field 15
                        ' through GetVerticalAlignText; other kinds print prefix field 5 followed
                        ' by the cell value.
                        e.Graphics.DrawString(GetVerticalAlignText(KcolArr(4), KcolArr(15)), P_PrintFont, solidbrsh7, P_rectanglef1, P_Stringformat)
                    Else
                        e.Graphics.DrawString(KcolArr(5) & Fldvd, P_PrintFont, solidbrsh7, P_rectanglef1, P_Stringformat)
                    End If
                    P_PrintFont.Dispose()
                    P_normalFont.Dispose()
                    solidbrsh5.Dispose()
                    solidbrsh7.Dispose()
                ElseIf KcolArr(2) = "Image" Then
                    ' Field 6 is an image file path; the image is scaled to the element's width
                    ' (field 14) and height (field 13).
                    Dim BmpImage As Bitmap = New Bitmap(KcolArr(6).ToString())
                    Dim AdjBtmpImage As Bitmap = New Bitmap(BmpImage, KcolArr(14), KcolArr(13))
                    e.Graphics.DrawImage(AdjBtmpImage, KcolArr(12), KcolArr(11))
                    AdjBtmpImage.Dispose()
                    BmpImage.Dispose()
                ElseIf KcolArr(2) = "Bar-Code" And Subheadstr = "N" Then
                    If KcolArr(28) = "Composite" Then
                        Dim P_UPCABarcode As String
                        P_UPCABarcode = ""
                        P_UPCABarcode = CompositeBarCodeStr(KRow, KcolArr(29))
                        Fldvd = P_UPCABarcode
                    End If
                    If Fldvd = "" Then
                        Fldvd = "Blank"
                    End If
                    ' Barcode types other than "Qr Code" draw the bitmap read from
                    ' KPS_BarCode.Jpeg in the application folder, scaled to the element box.
                    If KcolArr(27) <> "Qr Code" Then
                        Dim BmpImage As Bitmap = New Bitmap(My.Application.Info.DirectoryPath.ToString + "\KPS_BarCode.Jpeg")
                        Dim AdjBtmpImage As Bitmap = New Bitmap(BmpImage, KcolArr(14), KcolArr(13))
                        e.Graphics.DrawImage(AdjBtmpImage, KcolArr(12), KcolArr(11))
                        AdjBtmpImage.Dispose()
                        BmpImage.Dispose()
                    Else
                        ' QR codes are generated from the value, with field 17 as background,
                        ' field 18 as foreground and field 23 as module scale, then resized to the
                        ' element box.
                        Dim BmpImage As Bitmap = GetQrCodeImage(Fldvd, Color.FromArgb(KcolArr(17)), Color.FromArgb(KcolArr(18)), KcolArr(23))
                        Dim AdjBtmpImage As Bitmap = New Bitmap(BmpImage, KcolArr(14), KcolArr(13))
                        e.Graphics.DrawImage(AdjBtmpImage, KcolArr(12), KcolArr(11))
                        AdjBtmpImage.Dispose()
                        BmpImage.Dispose()
                    End If
                End If
            Next
            P_BarCol = P_BarCol + 1
            ' Moves to the next label slot across: label width, plus horizontal gap, plus one
            ' millimetre.
            P_SrCol = P_SrCol + Val(P_LblWidth) + Val(P_FixedHorizontal) + Val(P_OneMM)
            ' Once a row of labels is full, the position returns to the left margin and moves down
            ' by label height, plus vertical gap, plus one millimetre.
            If P_BarCol > P_PerCol Then
                P_SrCol = P_LblFixedLeft
                P_BarCol = 1
                P_SrcLoc = P_SrcLoc + Val(P_LblHeight) + Val(P_FixedVertical) + Val(P_OneMM)
                P_BarRow = P_BarRow + 1
                ' A full page with rows still left ends this page; the next call starts at the
                ' following Excel row. If the last row exactly fills the page, no empty page is
                ' added.
                If P_BarRow > P_PerRow And KRow <> P_MaxExcelCount Then
                    P_SrcLoc = P_LblFixedTop
                    P_BarRow = 1
                    P_BarCol = 1
                    P_SrCol = 0
                    P_SrcLoc = 0
                    P_CurrentPage = P_CurrentPage + 1
                    P_StartRow = KRow + 1
                    e.HasMorePages = True
                    Exit Sub
                End If
            End If
        Next
        ' After the last row, the page counter and start row are reset so a second render, such as
        ' printing from the preview, starts from the first label again.
        e.HasMorePages = False
        P_CurrentPage = 1
        P_StartRow = Val(KpTextBox4.TextControl)
        releaseObject(P_Excelarray)
Lbl_Exit:
    End Sub

    ''' <summary>
    ''' Converts a column letter to a 1-based index: "C" gives 3 and "AB" gives 1*26 + 2 = 28. Only
    ''' the first and last letters are used, and an empty string throws, so callers check the length
    ''' first.
    ''' </summary>
    Public Function ColumnLetterToColumnIndex(ByVal columnLetter As String) As Integer
        columnLetter = columnLetter.ToUpper()
        Dim iColumnNumber As Integer = 0
        Dim iTemp As Integer = 0
        Dim iTemp2 As Integer = 0

        If columnLetter.Length = 1 Then
            iTemp = Asc(columnLetter) - 64
        Else
            iTemp = (Asc(Microsoft.VisualBasic.Left(columnLetter, 1)) - 64) * 26
            iTemp2 = Asc(Microsoft.VisualBasic.Right(columnLetter, 1)) - 64
        End If
        iColumnNumber = iTemp + iTemp2

        Return iColumnNumber
    End Function

    Private Sub CmdQuit_Click(sender As Object, e As EventArgs) Handles CmdQuit.Click
        Me.Close()
    End Sub

    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub PickBackColor_Click(sender As Object, e As EventArgs) Handles PickBackColor.Click
        ' The filter's pattern lists only .Xlsx files.
        OpenFileDialog1.Filter = "Excel files (*.Xls)|*.Xlsx"
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            KpTextBox3.TextControl = OpenFileDialog1.FileName
            KpTextBox4.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Encodes the text as a QR code image with the given colours; P_Size sets the encoder's scale,
    ''' so larger values give a bigger image.
    ''' </summary>
    Private Function GetQrCodeImage(ByVal inputData As String, ByVal P_BackColor As Color, ByVal P_ForColor As Color, ByVal P_Size As Short) As Bitmap
        Dim Msg As ThoughtWorks.QRCode.Codec.QRCodeEncoder = New ThoughtWorks.QRCode.Codec.QRCodeEncoder
        Dim color1 As Color = P_ForColor
        Dim Color2 As Color = P_BackColor
        Msg.QRCodeScale = P_Size
        Msg.QRCodeBackgroundColor = Color2
        Msg.QRCodeForegroundColor = Color1
        Dim img As Image = Msg.Encode(inputData)
        ' The encoded image is copied into a new Bitmap, which the caller resizes and disposes.
        Dim QRCodePictureBox As New Bitmap(img)
        GetQrCodeImage = QRCodePictureBox
    End Function

End Class
