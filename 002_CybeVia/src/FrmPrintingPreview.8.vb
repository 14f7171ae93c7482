Imports System.Drawing.Printing
Imports PdfSharp.Drawing

' The form's controls and the run its callers start: they set the voucher, format, copies and
' D_PrintID (1 preview, 2 print on D_PrinterName, 3 PDF to D_ExportPath), then ShowDialog.
Partial Public Class FrmPrintingPreview

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>A small wait window; the line lists and the report page stay hidden as working stores.</summary>
    Private Sub InitializeComponent()
        PrintDocument1 = New PrintDocument : PrintDocument2 = New PrintDocument
        AddHandler PrintDocument1.PrintPage, AddressOf PrintDocument1_PrintPage
        AddHandler PrintDocument2.PrintPage, AddressOf PrintDocument2_PrintPage
        AxAllBox1 = New AxAll_In_The_Box.AxAllBox With {.Visible = False}
        ListBox1 = New ListBox With {.Visible = False}
        TextBox1 = New TextBox With {.Visible = False}
        CheckBox1 = New CheckBox With {.Visible = False}
        lblwait = New Label With {.Text = "Please wait ...", .AutoSize = True, .Location = New Point(12, 12)}
        lblPageNo = New Label With {.AutoSize = True, .Location = New Point(12, 36)}
        Button1 = New Button With {.Text = "Test", .Visible = False}
        Button2 = New Button With {.Text = "Preview", .Location = New Point(12, 64)}
        Button3 = New Button With {.Text = "Print", .Location = New Point(93, 64)}
        Button6 = New Button With {.Text = "PDF", .Location = New Point(174, 64)}
        Controls.AddRange(New Control() {AxAllBox1, ListBox1, TextBox1, CheckBox1, lblwait, lblPageNo, Button1, Button2, Button3, Button6})
        Text = "Printing" : ClientSize = New Size(262, 100)
        FormBorderStyle = FormBorderStyle.FixedDialog : StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
    End Sub

    ''' <summary>
    ''' Runs what the caller asked for (D_PrintID) once the window shows, then closes. With no
    ''' printer installed the print system cannot preview, so the pages are shown here instead.
    ''' </summary>
    Private Sub FrmPrintingPreview_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        lblwait.Refresh()
        If UdtSendEmail.SendEmail Then MailDocument() : DialogResult = DialogResult.Cancel : Exit Sub
        Select Case D_PrintID
            Case 2 : Button3_Click(sender, e)
            Case 3 : Button6_Click(sender, e)
            Case Else
                If PrinterSettings.InstalledPrinters.Count = 0 Then ShowPages(RenderPages()) : Exit Sub
                Button2_Click(sender, e)
        End Select
        ' Ends the dialog as Close does; Mono leaves it open on a Close once printing has run.
        DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>Lays the voucher out in pages for PrintDocument2, as copy P_Copy.</summary>
    Private Sub BuildPages(ByVal P_Copy As Integer)
        CurrentPageNumber = 1
        PageStartPostion = 0
        txtPageCoding = ""
        C_CI.CurrentPrintCopyNumber(P_Copy)
        CreateUDTGettData_KPS(MasterFormatCode, VchCode)
        lblPageNo.Text = "Pages : " & Split(txtFinalPrinting & "", "<<@@#$%>$>%>@>").Length
        lblPageNo.Refresh()
    End Sub

    ''' <summary>
    ''' Copy 1's pages drawn as PrintDocument2 prints them, each on a page-sized image at 100 dots
    ''' an inch (the print's unit is a hundredth of an inch).
    ''' </summary>
    Private Function RenderPages() As List(Of Bitmap)
        BuildPages(1)
        Dim Pages As New List(Of Bitmap)
        PrintPageNum = 0
        Dim More As Boolean = True
        While More
            Dim W As Integer = If(PageLandscape, 1169, 827), H As Integer = If(PageLandscape, 827, 1169)
            Dim Bmp As New Bitmap(W, H)
            Bmp.SetResolution(100, 100)
            Using G As Graphics = Graphics.FromImage(Bmp)
                G.Clear(Color.White)
                ' A pixel is the print's hundredth: the text is placed as on a preview, not as on a printer's page (PrintTextBox).
                G.PageUnit = GraphicsUnit.Pixel
                Dim Args As New PrintPageEventArgs(G, New Rectangle(50, 50, W - 100, H - 100), New Rectangle(0, 0, W, H), Nothing)
                PrintDocument2_PrintPage(PrintDocument2, Args)
                More = Args.HasMorePages
            End Using
            Pages.Add(Bmp)
        End While
        Return Pages
    End Function

    ''' <summary>The pages, one under another, in a scrolling window.</summary>
    Private Sub ShowPages(ByVal Pages As List(Of Bitmap))
        Dim Box As New Panel With {.AutoScroll = True, .Dock = DockStyle.Fill, .BackColor = Color.Gray}
        Dim Y As Integer = 8
        For Each P As Bitmap In Pages
            Box.Controls.Add(New PictureBox With {.Image = P, .Size = P.Size, .Location = New Point(8, Y)})
            Y = Y + P.Height + 8
        Next
        Controls.Add(Box)
        Box.BringToFront()
        Text = If(D_PrinterTitle & "" = "", P_FormatName & "", D_PrinterTitle) & " - " & Pages.Count & " page(s)"
        FormBorderStyle = FormBorderStyle.Sizable : MaximizeBox = True
        ' The whole screen, its size also given as the largest, so a window manager holding the small fixed dialog's size lets it grow.
        MaximumSize = Screen.FromControl(Me).WorkingArea.Size : Bounds = Screen.FromControl(Me).WorkingArea
        WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>Print: every copy, each with its own copy number, on the printer picked (D_PrinterName).</summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If D_PrinterName & "" <> "" Then PrintDocument2.PrinterSettings.PrinterName = D_PrinterName
        PrintDocument2.DocumentName = If(D_PrinterTitle & "" = "", P_FormatName & "", D_PrinterTitle)
        For N As Integer = 1 To Math.Max(1, Copies)
            BuildPages(N)
            PrintDocument2.Print()
        Next
    End Sub

    ''' <summary>
    ''' E-Mail (the voucher print's and Bulk Printing's E-Mail mark the voucher in UdtSendEmail): the document as a PDF,
    ''' attached in the program's mail form, which addresses it to the voucher's party.
    ''' </summary>
    Private Sub MailDocument()
        Dim Was As String = D_ExportPath
        Dim Name As String = If(D_PrinterTitle & "" = "", P_FormatName & "", D_PrinterTitle)
        For Each C As Char In IO.Path.GetInvalidFileNameChars() : Name = Replace(Name, C, "-") : Next
        D_ExportPath = IO.Path.Combine(IO.Path.GetTempPath(), Trim(Name) & ".pdf")
        Button6_Click(Me, EventArgs.Empty)
        Using F As New FrmSendEmail
            F.VchCode = UdtSendEmail.VchCode
            F.txtAttchedFileName.TextBox1.Text = D_ExportPath
            F.ShowDialog(Me)
        End Using
        D_ExportPath = Was
    End Sub

    ''' <summary>PDF: the pages as printed, one PDF page each, saved to D_ExportPath.</summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If D_ExportPath & "" = "" Then Exit Sub
        Dim Pdf As New PdfSharp.Pdf.PdfDocument
        Pdf.Info.Title = If(D_PrinterTitle & "" = "", P_FormatName & "", D_PrinterTitle)
        For Each P As Bitmap In RenderPages()
            Dim Page As PdfSharp.Pdf.PdfPage = Pdf.AddPage()
            ' Page images are in hundredths of an inch, PDF pages in points.
            Page.Width = XUnit.FromPoint(P.Width * 0.72)
            Page.Height = XUnit.FromPoint(P.Height * 0.72)
            Using Ms As New System.IO.MemoryStream
                P.Save(Ms, System.Drawing.Imaging.ImageFormat.Png)
                Ms.Position = 0
                Using G As XGraphics = XGraphics.FromPdfPage(Page), Img As XImage = XImage.FromStream(Ms)
                    G.DrawImage(Img, 0, 0, Page.Width.Point, Page.Height.Point)
                End Using
            End Using
        Next
        Pdf.Save(D_ExportPath)
    End Sub
End Class
