' Prints sheets of barcode labels from a layout string in which rows are split on "<#Row$>" and
' fields on "<#Col$>". On load the form sizes itself to the screen and runs CmdConfigure_Click.
' The PrintPage handler then lays the labels on a grid of P_PerCol columns by P_PerRow rows. It
' draws each field as text, an image, a Code 128 barcode or a QR code. P_StartRow and
' P_CurrentPage carry over between PrintPage calls, so a page can stop once its grid is full and
' the next call resumes with the following label.
Imports System.Drawing.Printing
Imports BarcodeLib
Imports ThoughtWorks.QRCode.Codec

Public Class FrmPrintInvBarcode
    Public P_VchCode, P_DocName, P_Type
    ''' <summary>
    ''' Both are Long. P_TotalCount is the number of the last label printed, inclusive, and the
    ''' label numbers also index udtBarCodeToPrint.
    ''' </summary>
    Public P_TotalCount, MXRw As Long
    Public P_BarcodeType As String
    Dim P_CurrentPage As Integer
    Dim P_TotalPage As Integer
    Dim P_MaxExcelCount As Integer
    Dim P_Excelarray(,) As Object
    ''' <summary>
    ''' The layout string; the text before the first "&lt;#Row$&gt;" is never drawn, because the
    ''' field loop starts at index 1.
    ''' </summary>
    Dim P_BarString As String
    '------- Barcode
    Dim P_PerRow, P_BarCol, P_PerCol, P_LblHeight, P_LblWidth, P_LblFixedTop, P_LblFixedLeft, P_FixedHorizontal, P_FixedVertical, P_StartRow, P_OneMM
    '------------------------------------------------------------------------------------

    Public Sub New()
        InitializeComponent()
        ' The handler is attached here rather than with Handles, and Load also calls it directly,
        ' so configuration runs once before the user clicks.
        AddHandler CmdConfigure.Click, AddressOf CmdConfigure_Click
    End Sub

    Private Sub FrmPrintInvBarcode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The banner stretches to the screen width and the close label sits 25 pixels from its
        ' right edge.
        PictureBox2.Width = My.Computer.Screen.Bounds.Size.Width
        lblClose.Left = PictureBox2.Width - 25
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        Label4.Text = "1  of  " & P_TotalCount
        Label5.Text = ""
        ' Runs the configuration step straight away so the layout values are set before any
        ' printing.
        CmdConfigure_Click(sender, e)
    End Sub

    Private Function GetFiedvalue(ByVal DataFieldVal As String, ByVal ItemSrNo As Long) As String
        Dim D_strSql As String = ""
        Dim D_DataFieldVal As String = DataFieldVal
        Return D_strSql
    End Function

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close() : Me.Dispose()
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Past the last page nothing is drawn, and HasMorePages keeps its default of False, so the
        ' job ends.
        If Val(P_CurrentPage) > P_TotalPage Then
            Exit Sub
        End If
        Label4.Text = P_CurrentPage + 1 & "  of  " & P_TotalCount
        Dim lastIndex As Double = 0.0
        Dim i As Object = 0, JJ As Object = 0
        ' P_BarCol and P_BarRow track the label's grid cell, i is its top offset and JJ its left
        ' offset.
        P_BarCol = 1 : Dim P_BarRow As Object = 1 : i = P_LblFixedTop : JJ = P_LblFixedLeft
        Dim P_TmpStr As Object = Split(P_BarString, "<#Row$>")
        Dim LabelNo As Object : Dim NewRow As Object
        Dim FNT_Color, currentcolor, fntbold As Object
        Dim Col As Object
        Dim ICol As Object
        ' Resumes at P_StartRow, the first label not yet printed on an earlier page of this job.
        For LabelNo = P_StartRow To P_TotalCount Step 1
            Label5.Text = "Page " & LabelNo & " of " & P_TotalCount
            For ICol = 1 To UBound(P_TmpStr) Step 1
                ' Field layout: 2 kind, 3 query, 4 literal text, 5 prefix, 6 image path, 11 top,
                ' 12 left, 13 height, 14 width, 16 alignment, 17 fill colour, 18 text colour, 19
                ' font, 20 strikeout, 21 underline, 22 style, 23 size, 26 barcode-as-text flag, 27
                ' symbology, 28-29 composite.
                NewRow = Split(P_TmpStr(ICol), "<#Col$>")
                ' Moves the field into the current label's cell, e.g. a field at left 5 in a cell
                ' with JJ = 240 draws at x = 245.
                NewRow(12) = Val(NewRow(12)) + JJ
                NewRow(11) = Val(NewRow(11)) + i
                Dim PB_YN As Object = NewRow(8)
                Dim DF_YN As Object = NewRow(26)
                Dim fieldval1 As String = ""
                If NewRow(3).ToString.Length > 0 Then
                    ' The value comes from a query only when the field has one, keyed by this
                    ' label's master, item, parameter row and barcode.
                    fieldval1 = GetDataFromSQLQuery(NewRow(3).ToString, udtBarCodeToPrint(LabelNo).MasterCode, udtBarCodeToPrint(LabelNo).ItemRow, udtBarCodeToPrint(LabelNo).ParamRow, udtBarCodeToPrint(LabelNo).BarCode)
                End If
                Dim BarEncrptYN As String = ""
                Dim BarEncrptkey As Long = 0
                ' Fields 30 and 31 exist only on longer rows, so shorter rows skip decoding.
                If UBound(NewRow) > 30 Then
                    BarEncrptYN = NewRow(30)
                    BarEncrptkey = NewRow(31)
                End If
                ' A plain text field prints its literal, replacing any query result; decoding and
                ' the formula below still apply to it afterwards.
                If NewRow(2) = "Plain Text" Then : fieldval1 = NewRow(4) : End If
                If BarEncrptYN = "Y" Then
                    fieldval1 = DeCodedBarCodeString(BarEncrptkey, fieldval1)
                End If

                If UBound(NewRow) > 32 Then
                    Dim IsFormula As String = NewRow(32)
                    Dim Formulaname As String = NewRow(33)
                    If IsFormula = "Y" Then
                        fieldval1 = GetFormulavalue(fieldval1, Formulaname)
                    End If
                End If
                ' Barcode fields flagged in field 26 are printed as readable text instead of a
                ' symbol.
                If NewRow(2) = "Plain Text" Or NewRow(2) = "Data Field" Or (NewRow(2) = "Bar-Code" And DF_YN = "Y") Then
                    Dim Rect As Rectangle = New Rectangle(NewRow(12), NewRow(11), NewRow(14), NewRow(13))
                    ' Unclipped: a printer's page under Mono clips the text to its box in the wrong units and prints none of it.
                    Dim StringFormat1 As New StringFormat(StringFormatFlags.NoClip)
                    StringFormat1.LineAlignment = StringAlignment.Near

                    If NewRow(16) = "Left" Then
                        StringFormat1.Alignment = StringAlignment.Near

                    ElseIf NewRow(16) = "Centre" Then
                        StringFormat1.LineAlignment = StringAlignment.Center
                        StringFormat1.Alignment = StringAlignment.Center

                    ElseIf NewRow(16) = "Right" Then
                        StringFormat1.Alignment = StringAlignment.Far
                    End If

                    Dim FR_CLR As New SolidBrush(Color.FromArgb(NewRow(18)))
                    Dim fontstring As String = NewRow(19).ToString
                    ' DrawFont is Regular, so combining with its Style leaves just the style named
                    ' in field 22.
                    Dim DrawFont As New Font(fontstring, NewRow(23), FontStyle.Regular, GraphicsUnit.Point)
                    Dim LblFont As Font
                    Dim col1 As String = NewRow(22).ToString
                    If col1 = "Regular" Then
                        LblFont = New Font(NewRow(19).ToString, NewRow(23), DrawFont.Style Or FontStyle.Regular)
                    ElseIf col1 = "Italic" Then
                        LblFont = New Font(NewRow(19).ToString, NewRow(23), DrawFont.Style Or FontStyle.Italic)
                    ElseIf col1 = "Bold" Then
                        LblFont = New Font(NewRow(19).ToString, NewRow(23), DrawFont.Style Or FontStyle.Bold)
                    ElseIf col1 = "Bold Italic" Then
                        LblFont = New Font(NewRow(19).ToString, NewRow(23), DrawFont.Style Or FontStyle.Bold Or FontStyle.Italic)
                    End If
                    ' Field 21 controls underline and field 20 strikeout; when both are N,
                    ' underline is cleared.
                    If NewRow(21) = "Y" And NewRow(20) = "N" Then
                        LblFont = New Font(NewRow(19).ToString, NewRow(23), LblFont.Style Or FontStyle.Underline)
                    ElseIf NewRow(21) = "N" And NewRow(20) = "Y" Then
                        LblFont = New Font(NewRow(19).ToString, NewRow(23), LblFont.Style Or FontStyle.Strikeout)
                    ElseIf NewRow(21) = "Y" And NewRow(20) = "Y" Then
                        LblFont = New Font(NewRow(19).ToString, NewRow(23), LblFont.Style Or FontStyle.Underline Or FontStyle.Strikeout)
                    ElseIf NewRow(21) = "N" And NewRow(20) = "N" Then
                        LblFont = New Font(NewRow(19).ToString, NewRow(23), LblFont.Style And Not FontStyle.Underline)
                    End If
                    ' Applies to every alignment, including Centre above, so text always starts at
                    ' the top of its rectangle.
                    StringFormat1.LineAlignment = StringAlignment.Near
                    Dim FLL_clr As New SolidBrush(Color.FromArgb(NewRow(17)))
                    ' The field's box is filled with its fill colour before the text is drawn over
                    ' it.
                    e.Graphics.FillRectangle(FLL_clr, Rect)

                    If NewRow(2) = "Bar-Code" And DF_YN = "Y" Then

                        ' A composite barcode shown as text is built from its parts, and an empty
                        ' result prints as "Blank".
                        If NewRow(28) = "Composite" Then
                            Dim strr As String = ""
                            strr = CompositeBarCodeStr(LabelNo, NewRow(29), udtBarCodeToPrint(LabelNo).MasterCode, udtBarCodeToPrint(LabelNo).ItemRow, udtBarCodeToPrint(LabelNo).ParamRow)
                            fieldval1 = strr
                            If fieldval1 = "" Then : fieldval1 = "Blank" : End If
                        End If
                    End If
                    If NewRow(2) = "Plain Text" Then

                        ' Plain text goes through GetVerticalAlignText with field 15, while other
                        ' fields get the field 5 prefix. In both cases the rectangle passes
                        ' through PrintTextBox, which is told whether this is a preview.
                        e.Graphics.DrawString(GetVerticalAlignText(fieldval1, NewRow(15)), LblFont, FR_CLR, PrintTextBox(e.Graphics, Rect, PrintDocument1.PrintController.IsPreview), StringFormat1)
                    Else

                        e.Graphics.DrawString(NewRow(5) & fieldval1, LblFont, FR_CLR, PrintTextBox(e.Graphics, Rect, PrintDocument1.PrintController.IsPreview), StringFormat1)
                    End If

                ElseIf NewRow(2) = "Image" Then
                    ' The image is drawn only when its file exists, and it is resized to the
                    ' field's width and height.
                    If My.Computer.FileSystem.FileExists((NewRow(6)).ToString) = True Then
                        Dim bmp As New Bitmap((NewRow(6)).ToString)
                        Dim bmpnew As New Bitmap(bmp, NewRow(14), NewRow(13))
                        e.Graphics.DrawImage(bmpnew, CInt(NewRow(12)), CInt(NewRow(11)))
                    End If

                ElseIf NewRow(2) = "Bar-Code" And DF_YN = "N" Then
                    If NewRow(28) = "Composite" Then
                        Dim strr As String = ""
                        strr = CompositeBarCodeStr(LabelNo, NewRow(29), udtBarCodeToPrint(LabelNo).MasterCode, udtBarCodeToPrint(LabelNo).ItemRow, udtBarCodeToPrint(LabelNo).ParamRow)
                        fieldval1 = strr
                    End If
                    ' An empty value becomes the word "Blank", so the symbol always encodes some
                    ' text.
                    If fieldval1 = "" Then : fieldval1 = "Blank" : End If


                    ' Every symbology other than "Qr Code" is encoded as Code 128.
                    If NewRow(27) <> "Qr Code" Then
                        Dim b As New Barcode()
                        Dim font As Font = New Font("TAHOMA", 10, FontStyle.Regular)

                        b.Alignment = AlignmentPositions.CENTER '--- Center Align
                        If PB_YN = "Y" Then
                            b.IncludeLabel = True
                        Else
                            b.IncludeLabel = False
                        End If
                        b.Width = CInt(NewRow(14))

                        If b.Width < 200 Then : b.Width = 200 : End If

                        b.LabelFont = font
                        Dim image As Image = b.Encode(TYPE.CODE128, fieldval1)
                        ' Each barcode is also saved to the same JPEG file in the application
                        ' folder, so every save overwrites the one before.
                        b.SaveImage(My.Application.Info.DirectoryPath.ToString & "\" & "RENVIDEX_BarCode.Jpeg", SaveTypes.JPG)
                        e.Graphics.DrawImage(image, CInt(NewRow(12)), CInt(NewRow(11)), CInt(NewRow(14)), CInt(NewRow(13)))
                        image.Dispose()
                        b.Dispose()
                    Else
                        ' Uses the fill colour as the background, the text colour as the
                        ' foreground and the font size as the module scale, then resizes to the
                        ' field box.
                        Dim img_Bit As Bitmap = GetQrCodeImage(fieldval1, Color.FromArgb(NewRow(17)), Color.FromArgb(NewRow(18)), NewRow(23))
                        Dim bmpnew11 As New Bitmap(img_Bit, NewRow(14), NewRow(13))
                        e.Graphics.DrawImage(bmpnew11, CInt(NewRow(12)), CInt(NewRow(11)))
                    End If
                End If

            Next
            P_BarCol = P_BarCol + 1
            ' Steps right by one label width, the horizontal gap and P_OneMM.
            JJ = JJ + Val(P_LblWidth) + Val(P_FixedHorizontal) + Val(P_OneMM)
            If P_BarCol > P_PerCol Then
                ' After the last column, the next label goes back to the left edge and down one
                ' label height plus the vertical gap.
                JJ = P_LblFixedLeft : P_BarCol = 1 : i = i + Val(P_LblHeight) + Val(P_FixedVertical) + Val(P_OneMM)
                P_BarRow = P_BarRow + 1
                ' With 3 columns by 4 rows, a full page ends after label 12; P_StartRow becomes 13
                ' and another page is requested. The last label never triggers this, so there is
                ' no empty trailing page.
                If (P_BarRow > P_PerRow) And (LabelNo <> P_TotalCount) Then
                    i = P_LblFixedTop
                    P_BarRow = 1 : P_BarCol = 1 : JJ = 0 : i = 0
                    P_CurrentPage = P_CurrentPage + 1
                    P_StartRow = LabelNo + 1
                    e.HasMorePages = True : Exit Sub
                End If

            End If
        Next
        ' The job is done: the next one on this document (the preview's Print) starts again at the first label.
        e.HasMorePages = False
        P_CurrentPage = 0 : P_StartRow = 1
    End Sub


    ''' <summary>
    ''' Encodes the text in byte mode with low error correction. P_Size sets the scale, so a larger
    ''' value gives bigger modules. The result is returned as a new Bitmap.
    ''' </summary>
    Private Function GetQrCodeImage(ByVal inputData As String, ByVal P_BackColor As Color, ByVal P_ForColor As Color, ByVal P_Size As Short) As Bitmap
        Dim qrCodeEncoder As QRCodeEncoder = New QRCodeEncoder
        Dim ForColor As Color = P_ForColor
        Dim backColor As Color = P_BackColor

        qrCodeEncoder.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
        qrCodeEncoder.QRCodeErrorCorrect = QRCodeEncoder.ERROR_CORRECTION.L
        qrCodeEncoder.QRCodeVersion = 0
        qrCodeEncoder.QRCodeScale() = P_Size
        qrCodeEncoder.QRCodeBackgroundColor = backColor
        qrCodeEncoder.QRCodeForegroundColor = ForColor
        Dim viz = qrCodeEncoder.Encode(inputData)
        Dim bmpNewQ As New Bitmap(viz)
        Return bmpNewQ
    End Function


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer turns itself off on its first tick, so it fires only once.
        Timer1.Enabled = False
    End Sub

End Class
