' Records page lines and draws borders and text for a print preview form, using either a
' System.Drawing Graphics surface or the AxAllBox1 drawing control. Line helpers either draw
' directly or only note coordinates as dash-joined strings in myList1 (horizontal) and myList2
' (vertical) for later use. PrLine picks a font and brush from the PrintStyle and PrintColor
' settings before drawing a string. Button2_Click resets the page counters and page coding,
' gathers data, then opens a maximized preview of PrintDocument2. Each finished page's coding is
' appended to txtFinalPrinting, separated by a fixed delimiter.
Option Strict Off
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Font
Imports System.Drawing.FontStyle
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Drawing.Brush
Imports System.Globalization.CultureInfo
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf
Imports BarcodeLib.Barcode



Partial Public Class FrmPrintingPreview
    Inherits System.Windows.Forms.Form

    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument

#Region "Declaration "
    Public MastType As Integer
    Public S_PageSkipTopLines As String
    Private gfx As XGraphics
    Private pen As System.Drawing.Pen
    Private CENTER_ALIGNMENT As Boolean
    Private txtFinalPrinting As String
    Private Leftmargin As Int64
    Private TopMargin As Int64
#End Region


#Region "All in the box Print Stuff"

    ''' <summary>
    ''' Only records the endpoints as "a-b-c-d" in myList2. The pen is not used and nothing is
    ''' drawn.
    ''' </summary>
    Public Sub PR_VERTICLE_LINEAllInTheBox(ByRef pen As System.Drawing.Pen, ByRef a As Integer, ByRef b As Integer, ByRef c As Integer, ByRef d As Integer)
        myList2.Add(a & "-" & b & "-" & c & "-" & d)
    End Sub

    ''' <summary>
    ''' Like PR_VERTICLE_LINEAllInTheBox, this only records "a-b-c-d" in myList2. Neither the pen
    ''' nor the Graphics is drawn on.
    ''' </summary>
    Public Sub PR_VERTICLE_LINE(ByRef pen As System.Drawing.Pen, ByRef gfx As System.Drawing.Graphics, ByRef a As Integer, ByRef b As Integer, ByRef c As Integer, ByRef d As Integer)
        myList2.Add(a & "-" & b & "-" & c & "-" & d)

    End Sub
    Public Sub PR_AllVERTICLE_LINE(ByRef a As Integer, ByRef b As Integer, ByRef c As Integer, ByRef d As Integer)
        AxAllBox1.MoveTo(a, b)
        AxAllBox1.LineTo(c, d)
    End Sub

    ''' <summary>
    ''' Draws the line, then records it in myList1 as "y-xStart-xEnd" (b-a-c). The end y value d is
    ''' not stored.
    ''' </summary>
    Public Sub PR_HORIZONTAL_LINE(ByRef pen As System.Drawing.Pen, ByRef gfx As System.Drawing.Graphics, ByRef a As Integer, ByRef b As Integer, ByRef c As Integer, ByRef d As Integer)
        gfx.DrawLine(pen, New System.Drawing.Point(a, b), New System.Drawing.Point(c, d))
        TOP_POSTION = TOP_POSTION
        myList1.Add(b & "-" & a & "-" & c)
    End Sub

    ''' <summary>
    ''' Draws on AxAllBox1 with a 3-unit pen and records the same "b-a-c" entry in myList1.
    ''' </summary>
    Public Sub PR_HORIZONTAL_LINEAllInTheBox(ByRef a As Integer, ByRef b As Integer, ByRef c As Integer, ByRef d As Integer)
        AxAllBox1.PenWidth = 3
        AxAllBox1.MoveTo(a, b)
        AxAllBox1.LineTo(c, d)
        TOP_POSTION = TOP_POSTION
        myList1.Add(b & "-" & a & "-" & c)
    End Sub


    ''' <summary>
    ''' Writes SSTring at (x, y). When CENTER_ALIGNMENT is set, it is drawn inside a box whose width
    ''' is CenterEndPoint.
    ''' </summary>
    Public Sub PrLine(ByRef SSTring As String, ByRef gfx As System.Drawing.Graphics, ByRef x As Integer, ByRef y As Integer, Optional ByRef CenterEndPoint As Integer = 11)
        Dim f As Font = New Font(PrintStyle_FONT_ON, PrintStyle_FONT_SIZE, FontStyle.Regular)
        Dim ColorName As String
        Dim b As SolidBrush
        Dim rect1 As Rectangle
        ' Each branch builds a new Font that replaces the earlier one, so only one style survives.
        ' Bold together with italic yields Italic.
        If PrintStyle_BOLD_ON And PrintStyle_ITALIC_ON = False Then
            f = New Font(PrintStyle_FONT_ON, PrintStyle_FONT_SIZE, FontStyle.Bold)
        ElseIf PrintStyle_BOLD_ON And PrintStyle_ITALIC_ON Then
            f = New Font(PrintStyle_FONT_ON, PrintStyle_FONT_SIZE, FontStyle.Italic)
        ElseIf PrintStyle_BOLD_ON = False And PrintStyle_ITALIC_ON Then
            f = New Font(PrintStyle_FONT_ON, PrintStyle_FONT_SIZE, FontStyle.Italic)
        End If

        ' Strikeout, or else underline, replaces whatever bold or italic font was chosen above.
        If PrintStyle_STRIKEOUT_ON Then
            f = New Font(PrintStyle_FONT_ON, PrintStyle_FONT_SIZE, FontStyle.Strikeout)
        ElseIf PrintStyle_ULINE_ON Then
            f = New Font(PrintStyle_FONT_ON, PrintStyle_FONT_SIZE, FontStyle.Underline)
        End If

        f = PrintTextFont(gfx, f, PrintDocument2.PrintController.IsPreview)
        ColorName = "0,255,0"
        b = New SolidBrush(Color.FromArgb(PrintColor_R, PrintColor_G, PrintColor_B))

        If CENTER_ALIGNMENT = False Then

            ' A zero-size rectangle is passed through PrintTextBox and only its Location is used,
            ' so the text is drawn from a point with no wrapping.
            gfx.DrawString(SSTring, f, b, PrintTextBox(gfx, New Rectangle(x, y, 0, 0), PrintDocument2.PrintController.IsPreview).Location)
        Else
            rect1 = New System.Drawing.Rectangle(x, y, CenterEndPoint, y)
            ' This path lays the text out in the rectangle and uses a black brush instead of the
            ' PrintColor brush.
            gfx.DrawString(SSTring, f, Brushes.Black, PrintTextBox(gfx, rect1, PrintDocument2.PrintController.IsPreview))

        End If
    End Sub

#End Region

    Private Sub SaveCurrentPageForPrint(ByVal MasterFormatCode As Object, ByVal Vchcode As Object)
        ' The first page is stored as it is, so txtFinalPrinting never starts with the delimiter.
        ' Each later page is prefixed by it.
        If txtFinalPrinting = "" Then
            txtFinalPrinting = txtPageCoding
        Else
            txtFinalPrinting = txtFinalPrinting & "<<@@#$%>$>%>@>" & txtPageCoding
        End If
    End Sub


    Private Sub PrintDocument1_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The counters and page coding are reset before data is gathered, so each preview starts
        ' again from page 1 with empty coding.
        CurrentPageNumber = 1
        PageStartPostion = 0
        txtPageCoding = ""
        C_CI.CurrentPrintCopyNumber(1)
        SetVariableForNewPage(False, 0)
        CreateUDTGettData_KPS(MasterFormatCode, VchCode)
        Dim zz As New PrintPreviewDialog
        zz.Document = PrintDocument2
        zz.WindowState = FormWindowState.Maximized

        ' A zoom of 1.0 shows the page at 100%.
        zz.PrintPreviewControl.Zoom = 1.0
        zz.ShowDialog(Me)

    End Sub

#Region "Page Border HeAER BOARDER"
    Private Sub PrintBorder(Optional ByVal EjectedTop As Integer = 0)
        Dim LoopC, ToPrint, PossiblePageLength As Integer
        Dim BoxStartFrom As Integer = 65

        ' The initial 65 is overwritten by TopMargin. Each skipped top line adds 40, so with
        ' S_PageSkipTopLines "2" and TopMargin 65 the value is 145.
        BoxStartFrom = TopMargin
        For LoopC = 1 To S_PageSkipTopLines
            BoxStartFrom += 40
        Next LoopC
        ' For these types, the height comes from the line counts at 40 units per line. For
        ' example, 3+20+4 lines give 1080, and the box is drawn 1030 high.
        If MastType = 106 Or VchType = 14 Or VchType = 16 Or VchType = 19 Or VchType = 15 Or VchType = 18 Or VchType = 17 Then
            PossiblePageLength = (PageHeader_Lines + PageBody_Lines + PageFooter_Lines) * 40
        Else
            PossiblePageLength = DEFAULT_BOTTOM + 50
        End If
        AxAllBox1.PenWidth = 3
        ' The box starts 10 left of Leftmargin and 15 above the start row, offset by EjectedTop.
        AxAllBox1.Rectangle(Leftmargin - 10, EjectedTop + BoxStartFrom - 15, AxAllBox1.PageWidth - 70, (PossiblePageLength - 50))
    End Sub
#End Region
    ''' <summary>
    ''' Unlike PrintBorder, this starts from a fixed 65 and left edge 50, and takes its height from
    ''' TOP_POSTION.
    ''' </summary>
    Private Sub PrintBomBorder(Optional ByVal EjectedTop As Integer = 0)
        Dim LoopC As Integer
        Dim BoxStartFrom As Integer = 65
        For LoopC = 1 To S_PageSkipTopLines
            BoxStartFrom += 40
        Next LoopC

        AxAllBox1.PenWidth = 3
        AxAllBox1.Rectangle(50, EjectedTop + BoxStartFrom - 15, AxAllBox1.PageWidth - 70, TOP_POSTION)
    End Sub
    ''' <summary>
    ''' Draws on the page event's Graphics, inset by DEFAULT_LEFT at top and left and by 10 more at
    ''' the right and bottom, based on the default paper size.
    ''' </summary>
    Private Sub PrintBorderOLD(ByVal Pen As System.Drawing.Pen, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        e.Graphics.DrawRectangle(Pen, DEFAULT_LEFT, DEFAULT_LEFT, Me.PrintDocument2.DefaultPageSettings.PaperSize.Width - DEFAULT_LEFT - 10, Me.PrintDocument2.DefaultPageSettings.PaperSize.Height - DEFAULT_LEFT - 10)
    End Sub


End Class
