' Lets the user pick a print format for one voucher (VchCode) and starts preview, print, export or
' checking runs, mostly through PrintDesign and SendCommandForPrinting. Choosing an entry in
' txtInvAcc refills txtFormat from master1 rows of type 105 or 106 whose v1 equals VchType,
' through the shared ADODB recordset KP_dr. cmdPre is a separate layout renderer: it reads
' txtPageCoding line by line and writes a landscape PDF with PdfSharp. It draws text and
' horizontal lines at once, but only records vertical lines in ListBox2 and horizontal lines in
' ListBox1, then trims and draws the verticals in a second pass. The position fields are shared
' cursor state that cmdPre and its helper routines move as they go.
Partial Public Class frmVchPrint

    ''' <summary>
    ''' Text cursor in points, changed during cmdPre. TOP_POSTION moves down a row at a time, and
    ''' LEFT_POSTION moves right after each field and after each vertical line is recorded.
    ''' </summary>
    Private TOP_POSTION As Integer = 110
    Private LEFT_POSTION As Integer = 11
    ''' <summary>
    ''' Bottom end of the vertical line being drawn in cmdPre's second pass, reset to DEFAULT_BOTTOM
    ''' for each line.
    ''' </summary>
    Private BOTTOM_POSTION As Integer = 512
    ''' <summary>
    ''' Points added to LEFT_POSTION per character of field width, plus one. A 4-character field
    ''' moves the cursor 4*6+1 = 25 points.
    ''' </summary>
    Private FONT_SPACE As Integer = 6

    ''' <summary>
    ''' Ends of a full-width horizontal line. cmdPre resets DEFAULT_RIGHT to the page width minus
    ''' 10.
    ''' </summary>
    Private DEFAULT_LEFT As Integer = 10
    Private DEFAULT_RIGHT As Integer = 782
    ''' <summary>
    ''' Also serves in the second pass as the marker that no bottom horizontal line has been found
    ''' yet.
    ''' </summary>
    Private DEFAULT_BOTTOM As Integer = 512

    ''' <summary>
    ''' Set by the caller before the form is shown. VchType filters the format lists, VchCode goes
    ''' to PrintDesign, and FormatCode chooses the initial format for type-105 lists.
    ''' </summary>
    Public FormatNumber_Pos As Integer
    Public NoOfCopies As String
    Public VchType As Long
    Public SeriesCode As Long
    Public VchCode As Long
    Public PrintTypeInvAcc As Integer
    Public VchNO As String
    Public P_ProcessCode As Long
    Public FormatCode As Long
    Public SendMailOnly As Boolean = False
    Public SendRALBETOOnly As Boolean = False

    ''' <summary>
    ''' These handlers are attached here rather than by Handles clauses, so adding Handles to them
    ''' as well would make each one run twice.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.KeyDown, AddressOf frmVchPrint_KeyDown
        AddHandler Me.Load, AddressOf frmVchPrint_Load
        AddHandler txtFormat.Validated, AddressOf txtFormat_Validated
        AddHandler txtFormat.Text_Validate, AddressOf txtFormat_Text_Validate
        AddHandler Button5.Click, AddressOf Button5_Click
        AddHandler BtnEmail.Click, AddressOf BtnEmail_Click
        AddHandler BtnRALBETO.Click, AddressOf BtnRALBETO_Click
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub txtInvAcc_Text_Change(sender As Object, e As EventArgs) Handles txtInvAcc.Text_Change
        ' Seven entries share the type-105 format list, and "Accounts Vch." and "Voucher" use type
        ' 106. The Enter-key handler below repeats this logic, so the two must be kept in step.
        If txtInvAcc.TextBox1.Text = "Invoice Vch." Or txtInvAcc.TextBox1.Text = "Receipt" Or txtInvAcc.TextBox1.Text = "Payment" Or txtInvAcc.TextBox1.Text = "Contra" Or txtInvAcc.TextBox1.Text = "Credit Note" Or txtInvAcc.TextBox1.Text = "Debit Note" Or txtInvAcc.TextBox1.Text = "Journal" Then
            txtFormat.ListBox1.Items.Clear()
            ' State 1 is adStateOpen. KP_dr is shared, so it has to be closed before Open can run
            ' again on it.
            If KP_dr.State = 1 Then KP_dr.Close()
            KP_dr.Open("Select * from master1 where mastertype = 105 and v1 = " & VchType & "  Order By Name", KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ' Reading Name before the loop requires the query to return at least one row.
            txtFormat.TextBox1.Text = KP_dr.Fields("Name").Value
            Do While KP_dr.EOF = False
                txtFormat.ListBox1.Items.Add(KP_dr.Fields("Name").Value)
                KP_dr.MoveNext()
            Loop
            ' Rows come back ordered by name, so index 0 is alphabetically first and becomes the
            ' default.
            txtFormat.ListBox1.SelectedIndex = 0
            txtFormat.TextBox1.Text = txtFormat.ListBox1.Text

            ' Only this branch then replaces the alphabetical default with the format named by
            ' FormatCode. The type-106 branch keeps the first name.
            txtFormat.ListBox1.Text = C_MS.MasterCode2Name(FormatCode)
            txtFormat.TextBox1.Text = C_MS.MasterCode2Name(FormatCode)
        ElseIf txtInvAcc.TextBox1.Text = "Accounts Vch." Or txtInvAcc.TextBox1.Text = "Voucher" Then
            txtFormat.ListBox1.Items.Clear()
            If KP_dr.State = 1 Then KP_dr.Close()
            KP_dr.Open("Select * from master1 where mastertype = 106 and v1 = " & VchType & "  Order By Name", KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            txtFormat.TextBox1.Text = KP_dr.Fields("Name").Value
            Do While KP_dr.EOF = False
                txtFormat.ListBox1.Items.Add(KP_dr.Fields("Name").Value)
                KP_dr.MoveNext()
            Loop
            txtFormat.ListBox1.SelectedIndex = 0
            txtFormat.TextBox1.Text = txtFormat.ListBox1.Text
        End If

    End Sub

    ''' <summary>
    ''' Enter runs the same refill as a text change, so the list can be rebuilt without editing the
    ''' text.
    ''' </summary>
    Private Sub txtInvAcc_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtInvAcc.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtInvAcc.TextBox1.Text = "Invoice Vch." Or txtInvAcc.TextBox1.Text = "Receipt" Or txtInvAcc.TextBox1.Text = "Payment" Or txtInvAcc.TextBox1.Text = "Contra" Or txtInvAcc.TextBox1.Text = "Credit Note" Or txtInvAcc.TextBox1.Text = "Debit Note" Or txtInvAcc.TextBox1.Text = "Journal" Then
                txtFormat.ListBox1.Items.Clear()
                If KP_dr.State = 1 Then KP_dr.Close()
                KP_dr.Open("Select * from master1 where mastertype = 105 and v1 = " & VchType & "  Order By Name", KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                txtFormat.TextBox1.Text = KP_dr.Fields("Name").Value
                Do While KP_dr.EOF = False
                    txtFormat.ListBox1.Items.Add(KP_dr.Fields("Name").Value)
                    KP_dr.MoveNext()
                Loop
                txtFormat.ListBox1.SelectedIndex = 0
                txtFormat.TextBox1.Text = txtFormat.ListBox1.Text

                txtFormat.ListBox1.Text = C_MS.MasterCode2Name(FormatCode)
                txtFormat.TextBox1.Text = C_MS.MasterCode2Name(FormatCode)
            ElseIf txtInvAcc.TextBox1.Text = "Accounts Vch." Or txtInvAcc.TextBox1.Text = "Voucher" Then
                txtFormat.ListBox1.Items.Clear()
                If KP_dr.State = 1 Then KP_dr.Close()
                KP_dr.Open("Select * from master1 where mastertype = 106 and v1 = " & VchType & "  Order By Name", KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                txtFormat.TextBox1.Text = KP_dr.Fields("Name").Value
                Do While KP_dr.EOF = False
                    txtFormat.ListBox1.Items.Add(KP_dr.Fields("Name").Value)
                    KP_dr.MoveNext()
                Loop
                txtFormat.ListBox1.SelectedIndex = 0
                txtFormat.TextBox1.Text = txtFormat.ListBox1.Text
            End If
        End If
    End Sub

    Private Sub cmdPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreview.Click
        ' Page numbering and start position are reset so this output does not continue from an
        ' earlier run.
        CurrentPageNumber = 1
        PrintDesign.PageStartPostion = 0
        Dim FmtType As Integer = FormatMasterType()
        ' The format code is worked out again from the chosen name, FmtType and 9 for every
        ' PrintDesign call, so all the calls use the same format.
        C_CI.SetPrintFormatCode(C_MS.MasterName2Code(txtFormat.TextBox1.Text, FmtType, 9), txtPrintTitleNo.TextBox1.Text)
        C_CI.CurrentPrintCopyNumber(1)
        ' The PDF file is created before any rendering call and saved only after the last one.
        PrintDesign.newPDFFile_Create()

        PrintDesign.CreatePrintPreview_Test(C_MS.MasterName2Code(txtFormat.TextBox1.Text, FmtType, 9), VchCode)
        ' Runs once and renders copy 2. A page break comes first when 2 Mod copies is 0: copies
        ' "1" or "2" gives a new page, and "3" keeps the copy on the same page. An empty count
        ' gives Val 0, the Double Mod gives NaN, and no break is made.
        For I = 1 To 1
            C_CI.CurrentPrintCopyNumber(I + 1)
            If (I + 1) Mod Val(txtNoOfCopies.TextBox1.Text) = 0 Then
                PrintDesign.PrintNewPage(VchCode)
            End If
            PrintDesign.CreatePrintPreview_Test(C_MS.MasterName2Code(txtFormat.TextBox1.Text, FmtType, 9), VchCode)
        Next

        PrintDesign.SavePDFFile(C_MS.MasterName2Code(txtFormat.TextBox1.Text, FmtType, 9), VchCode)

        Me.Close()
    End Sub


    ''' <summary>
    ''' Renders the txtPageCoding layout to KPG.pdf in the startup folder as a preview for sample
    ''' voucher 10, serial 1. Preview mode fills empty values with X so each field's width shows.
    ''' </summary>
    Private Sub cmdPre()
        PRINT_XXXXX_PREVIEW = True
        PRINT_TMPVCHCODE = 10 : PRINT_TMPSRNO = 1
        ' The cursor fields keep their values between runs, so they are reset to the top-left
        ' margin here.
        TOP_POSTION = 11
        LEFT_POSTION = 11
        FONT_SPACE = 6
        ' ListBox1 collects horizontal lines and ListBox2 collects vertical lines for the second
        ' pass. Clearing them keeps lines from an earlier run out of this one.
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()

        Dim pg As Integer
        Dim pdoc As New PdfSharp.Pdf.PdfDocument
        pdoc.Info.Title = "Created By IXRIRA Global"

        Dim fn As String = "KPG.pdf"

        Dim page As PdfSharp.Pdf.PdfPage = pdoc.AddPage()
        page.Orientation = PdfSharp.PageOrientation.Landscape
        Dim gfx As PdfSharp.Drawing.XGraphics = PdfSharp.Drawing.XGraphics.FromPdfPage(page)

        Dim pen As New PdfSharp.Drawing.XPen(PdfSharp.Drawing.XColor.FromArgb(0, 0, 0))

        Dim fnt = New PdfSharp.Drawing.XFont("Courier New", 10, PdfSharp.Drawing.XFontStyleEx.Bold)

        pg = 10

        Dim xw As Integer = CInt(page.Width)
        Dim xh As Integer = CInt(page.Height)

        ' A border sits 10 points inside each page edge, which matches DEFAULT_LEFT and the
        ' DEFAULT_RIGHT value set next.
        gfx.DrawRectangle(pen, 10, 10, xw - 20, xh - 20)

        DEFAULT_RIGHT = CInt(xw - 10)

        Dim ssz() As String         'Split inside
        Dim ssx() As String         'Split Total
        Dim ssxx() As String
        ' Each text line is one row, 12 points tall. Each "{" starts a field, and text before the
        ' first "{" is skipped because the inner loop starts at 1.
        ssx = Split(txtPageCoding.Text, vbCrLf)
        For x = 0 To UBound(ssx)    '* For Body 
            ssz = Split(ssx(x), "{")   'Split {*
            For pg = 1 To UBound(ssz)    ' * For each Body 
                'AMOUNT,X,4,L ==> Right , Left , Decimal , Alignment ==> (R/L)
                ssxx = Split(Replace(ssz(pg), "}", "").ToString + ",,,,,", ",")
                ' The ",,,,," added before the split gives at least six parts, so short fields can
                ' be indexed safely. In a literal field, ssxx(1) is the text and ssxx(2) the
                ' width: {x,Total,8,L} prints "Total" padded to 8 characters and moves
                ' LEFT_POSTION by 49.
                If ssxx(3) = "L" Then
                    Call PrLine(LSet(ssxx(1).ToString, CInt(ssxx(2))), gfx, LEFT_POSTION, TOP_POSTION) : _
                    LEFT_POSTION = CInt(LEFT_POSTION + (Val(ssxx(2)) * FONT_SPACE) + 1)
                End If
               If ssxx(3) = "R" Then
                    Call PrLine(RSet(ssxx(1).ToString, CInt(ssxx(2))), gfx, LEFT_POSTION, TOP_POSTION) : LEFT_POSTION = CInt(LEFT_POSTION + (Val(ssxx(2)) * FONT_SPACE) + 1)
                End If

                ' In a data field, ssxx(0) is the name of a method that CallByName calls on
                ' PrintFuntions, ssxx(1) is the width, and a positive ssxx(3) passes the voucher
                ' code and serial. Example: {NAME,12,L,1} calls NAME(10, 1) and moves the cursor
                ' 73 points.
                If ssxx(2) = "L" Then
                    'AMOUNT,X,4,L ==> Right , Left , Decimal , Alignment ==> (R/L)
                    Dim x_Value As String = ssxx(0)
                    Dim objPrint As New GALRAZO.PrintFuntions
                    If Val(ssxx(3)) > 0 Then
                        x_Value = CallByName(objPrint, x_Value, CallType.Method, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                    Else
                        x_Value = CallByName(objPrint, x_Value, CallType.Method)
                    End If


                    ' The 200 X characters are cut to the field width by LSet, so the preview
                    ' shows exactly the space the field takes.
                    If PRINT_XXXXX_PREVIEW = True And x_Value = "" Then x_Value = StrDup(200, "X")
                    Call PrLine(LSet(x_Value, CInt(ssxx(1))), gfx, LEFT_POSTION, TOP_POSTION) : LEFT_POSTION = CInt(LEFT_POSTION + (Val(ssxx(1)) * FONT_SPACE) + 1)
                End If
                ' The same as the left-aligned case, but RSet pads on the left so the value ends
                ' at the field's right edge.
                If ssxx(2) = "R" Then
                    'AMOUNT,X,4,L ==> Right , Left , Decimal , Alignment ==> (R/L)
                    Dim x_Value As String = ssxx(0)
                    Dim objPrint As New GALRAZO.PrintFuntions
                    If Val(ssxx(3)) > 0 Then
                        x_Value = CallByName(objPrint, x_Value, CallType.Method, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                    Else
                        x_Value = CallByName(objPrint, x_Value, CallType.Method)
                    End If


                    If PRINT_XXXXX_PREVIEW = True And x_Value = "" Then x_Value = StrDup(200, "X")

                    Call PrLine(RSet(x_Value, CInt(ssxx(1))), gfx, LEFT_POSTION, TOP_POSTION) : LEFT_POSTION = CInt(LEFT_POSTION + (Val(ssxx(1)) * FONT_SPACE) + 1)
                End If
                ' A vertical line is not drawn here. It is recorded 2 points right of the cursor,
                ' from the row top down to 512, and cmdPre's second pass trims and draws it.
                If ssxx(0) = "VERTICAL_LINE_FULL" Then
                    Call PR_VERTICLE_LINE(pen, gfx, LEFT_POSTION + 2, TOP_POSTION, LEFT_POSTION + 2, 512)
                End If

                ' A horizontal line is drawn at once along the bottom of the row (top + 12). With
                ' no x range it spans DEFAULT_LEFT to DEFAULT_RIGHT. Otherwise ssxx(1) and ssxx(2)
                ' are converted to Integer x positions.
                If ssxx(0) = "HORIZ_LINE_FULL" Then
                    If ssxx(1) = "" Then
                        Call PR_HORIZONTAL_LINE(pen, gfx, DEFAULT_LEFT, TOP_POSTION + 12, DEFAULT_RIGHT, TOP_POSTION + 12)
                    Else
                        Call PR_HORIZONTAL_LINE(pen, gfx, ssxx(1), TOP_POSTION + 12, ssxx(2), TOP_POSTION + 12)
                    End If
                End If
            Next
            ' After each text line, the cursor moves down one 12-point row and back to the left
            ' margin of 11.
            TOP_POSTION = TOP_POSTION + 12
            LEFT_POSTION = 11
        Next

        ' 5000 is below any page position, so in the second pass the first horizontal line always
        ' replaces it.
        TOP_POSTION = 5000
        LEFT_POSTION = 5000

        Dim row(4) As String
        Dim row1(4) As String

        ' For each recorded vertical, the top becomes the first horizontal line whose y is not
        ' below the vertical's top. The bottom becomes the next horizontal line starting left of
        ' the vertical's x. Example: horizontals at y 23 and 71 from x 10, and a vertical at x 60
        ' with top 35, give a line from 60,23 to 60,71.
        For x1 = 0 To ListBox2.Items.Count - 1
            BOTTOM_POSTION = DEFAULT_BOTTOM
            TOP_POSTION = 5000
            row = Split(ListBox2.Items.Item(x1).ToString, "-")
            LEFT_POSTION = CInt(row(0))
            ' With no horizontal line the line starts at its own top.
            If ListBox1.Items.Count = 0 Then TOP_POSTION = Val(row(1))

            For x = 0 To ListBox1.Items.Count - 1
                row1 = Split(ListBox1.Items.Item(x).ToString, "-")

                If TOP_POSTION > Val(row(1)) Then
                    ' Val reads only the leading number of "y-x1-x2", which is the horizontal
                    ' line's y.
                    TOP_POSTION = Val(ListBox1.Items.Item(x).ToString)
                End If
                If TOP_POSTION <> Val(ListBox1.Items.Item(x).ToString) And _
                BOTTOM_POSTION = DEFAULT_BOTTOM And _
                Val(row(0)) > Val(row1(1)) Then
                    BOTTOM_POSTION = Val(ListBox1.Items.Item(x).ToString)
                End If
            Next

            Call PR_AllVERTICLE_LINE(pen, gfx, LEFT_POSTION, TOP_POSTION, LEFT_POSTION, BOTTOM_POSTION)

        Next


        Dim x11 As Integer = 10
        Dim yy As Integer = 100
        Dim x22 As Integer = CInt(page.Width.Point - 10)
        Dim y1 As Integer = 100

        ' The fixed file name means every run overwrites the previous KPG.pdf.
        pdoc.Save(Application.StartupPath & "\KPG.pdf")

    End Sub
    ''' <summary>
    ''' Draws nothing. It stores "x-top-x-bottom" in ListBox2 for the second pass and moves the
    ''' cursor 3 points right so the next field clears the line.
    ''' </summary>
    Sub PR_VERTICLE_LINE(ByRef pen As PdfSharp.Drawing.XPen, ByRef gfx As PdfSharp.Drawing.XGraphics, ByRef a As Integer, ByRef b As Integer, ByRef c As Integer, ByRef d As Integer)

        LEFT_POSTION = LEFT_POSTION + 3
        ListBox2.Items.Add(a & "-" & b & "-" & c & "-" & d)

    End Sub
    ''' <summary>
    ''' Draws one trimmed vertical line in cmdPre's second pass.
    ''' </summary>
    Sub PR_AllVERTICLE_LINE(ByRef pen As PdfSharp.Drawing.XPen, ByRef gfx As PdfSharp.Drawing.XGraphics, ByRef a As Integer, ByRef b As Integer, ByRef c As Integer, ByRef d As Integer)
        gfx.DrawLine(pen, New PdfSharp.Drawing.XPoint(a, b), New PdfSharp.Drawing.XPoint(c, d))
    End Sub

    ''' <summary>
    ''' Draws the line and records it as "y-x1-x2" in ListBox1. Putting y first lets Val of the item
    ''' give y directly.
    ''' </summary>
    Sub PR_HORIZONTAL_LINE(ByRef pen As PdfSharp.Drawing.XPen, ByRef gfx As PdfSharp.Drawing.XGraphics, ByRef a As Integer, ByRef b As Integer, ByRef c As Integer, ByRef d As Integer)
        gfx.DrawLine(pen, New PdfSharp.Drawing.XPoint(a, b), New PdfSharp.Drawing.XPoint(c, d))
        TOP_POSTION = TOP_POSTION
        ListBox1.Items.Add(b & "-" & a & "-" & c)
    End Sub
    ''' <summary>
    ''' Draws text with its top-left corner at (a, b). Courier New is monospaced, and at 10 points
    ''' each character is 6 points wide, which matches FONT_SPACE.
    ''' </summary>
    Sub PrLine(ByRef SSTring As String, ByRef gfx As PdfSharp.Drawing.XGraphics, ByRef a As Integer, ByRef b As Integer)

        Dim fnt = New PdfSharp.Drawing.XFont("Courier New", 10, PdfSharp.Drawing.XFontStyleEx.Bold)
        gfx.DrawString(SSTring, fnt, PdfSharp.Drawing.XBrushes.Black, a, b, PdfSharp.Drawing.XStringFormats.TopLeft)

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Uses the same format-code lookup as preview, but builds a single checking page from
    ''' txtChecking's text, then closes the form.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        C_CI.SetPrintFormatCode(C_MS.MasterName2Code(txtFormat.TextBox1.Text, FormatMasterType(), 9), txtPrintTitleNo.TextBox1.Text)
        PrintDesign.CreatePdfSinglePage_ForChecking(C_MS.MasterName2Code(txtFormat.TextBox1.Text, FormatMasterType(), 9), VchCode, txtChecking.Text)
        Me.Close()


    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        PrintDesign.MMultipageTest()
        Me.Close()
    End Sub

    Private Sub txtInvAcc_Load(sender As Object, e As EventArgs) Handles txtInvAcc.Load

    End Sub

    ''' <summary>
    ''' Both controls are disabled before mode 1 starts, so a second click cannot start another run.
    ''' </summary>
    Private Sub CmdPreviewDotNet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPreviewDotNet.Click
        PictureBox1.Enabled = False
        CmdPreviewDotNet.Enabled = False
        SendCommandForPrinting(1, False, False)
    End Sub

    Private Sub txtFormat_Load(sender As Object, e As EventArgs) Handles txtFormat.Load

    End Sub

    ''' <summary>
    ''' Resets the format choice to "Standard" in both the list and the text box.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        txtFormat.ListBox1.Text = "Standard"
        txtFormat.TextBox1.Text = "Standard"
    End Sub

    ''' <summary>
    ''' Disabled before mode 2 starts, so one click sends one print.
    ''' </summary>
    Private Sub CmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPrint.Click
        CmdPrint.Enabled = False
        SendCommandForPrinting(2, False, False)
    End Sub

    ''' <summary>
    ''' D_ExportPath is cleared before the dialog opens. If it is still empty afterwards, nothing is
    ''' exported.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        D_ExportPath = ""
        FrmExportPath.P_Extenstion = "pdf"
        FrmExportPath.P_Title = "Sales Invoice"
        FrmExportPath.ShowDialog(Me)

        If D_ExportPath = "" Then
        Else
            SendCommandForPrinting(3, False, False)
        End If

    End Sub
    ''' <summary>
    ''' Follows the same path-dialog-then-mode-3 steps as Button6.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        D_ExportPath = ""
        FrmExportPath.P_Extenstion = "pdf"
        FrmExportPath.P_Title = "Sales Invoice"
        FrmExportPath.ShowDialog(Me)

        If D_ExportPath = "" Then
        Else
            SendCommandForPrinting(3, False, False)
        End If

    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Close() ' the callers dispose the dialog after ShowDialog; disposing it while shown left its owner disabled under Mono
    End Sub

    Private Sub txtFormat_LostFocus(sender As Object, e As EventArgs) Handles txtFormat.LostFocus

    End Sub

    ''' <summary>
    ''' Stores the inner text control in Tag whenever it gains focus.
    ''' </summary>
    Private Sub txtFormat_Text_GotFocus(sender As Object, e As EventArgs) Handles txtFormat.Text_GotFocus
        txtFormat.Tag = txtFormat.TextControl
    End Sub

    Private Sub txtFormat_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFormat.Text_KeyDown

    End Sub

    Private Sub txtFormat_Text_LostFocus(sender As Object, e As EventArgs) Handles txtFormat.Text_LostFocus

    End Sub
End Class
