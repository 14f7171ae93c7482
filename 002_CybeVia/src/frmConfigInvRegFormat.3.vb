' Builds a PDF preview of an invoice print layout from the form's section text boxes and saves it
' to the application's startup folder. cmdPreview8888_Click composes one text from the header,
' item, total and footer sections, each cut or padded to its line limit. It then draws each row's
' brace tokens as literal text, looked-up field values or lines. PR_VERTICLE_LINE and
' PR_HORIZONTAL_LINE record line positions in ListBox2 and ListBox1, which a second pass reads to
' fit each vertical line between horizontal ones. The remaining handlers show field and style
' lists, insert field tokens and map shortcut captions to tabs.
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing

Partial Public Class frmConfigInvRegFormat
    Inherits System.Windows.Forms.Form

    Private Sub cmdPreview8888_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i, j As Integer
        Dim fFont As XFont

        ' The preview flag makes empty field values print as X placeholders, and voucher code 10
        ' with serial 1 are the sample arguments passed to field methods. Drawing starts at x 11,
        ' y 10, and each character of a token's width takes 6 points.
        PRINT_XXXXX_PREVIEW = True
        PRINT_TMPVCHCODE = 10
        PRINT_TMPSRNO = 1
        TOP_POSTION = 10
        LEFT_POSTION = 11
        FONT_SPACE = 6
        ' Both lists hold line positions recorded during drawing and read by the second pass, so
        ' entries from an earlier preview must be cleared first.
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()

        Dim StartCounter As Integer = 0

        Dim pdoc As New PdfDocument
        pdoc.Info.Title = "Created By IXRIRA Global"
        Dim pFontCurierNew As String = "KPG.pdf"
        fFont = New XFont("Courier New", 10, XFontStyleEx.Bold)

        i = 10
        Dim page As PdfPage = pdoc.AddPage

        page.Orientation = (PageOrientation.Landscape)
        Dim gfx As XGraphics = XGraphics.FromPdfPage(page)
        Dim pen As XPen = New XPen(XColor.FromArgb(0, 0, 0))
        Dim Width As Integer = page.Width
        Dim Height As Integer = page.Height
        ' The border is inset 10 points on every side, and DEFAULT_RIGHT matches its right edge so
        ' full-width horizontal lines end on the border.
        gfx.DrawRectangle(pen, 10, 10, Width - 20, Height - 20)
        DEFAULT_RIGHT = Width - 10

        Dim Templines() As String = txtHeaderSetting.Lines

        txtPageCoding.Text = ""

        ' A section with more lines than its limit is cut to the limit. A shorter one is padded
        ' with blank rows from its line count up to the limit: a limit of 5 with 3 lines gives 3
        ' lines plus 2 blank rows.
        If txtHeaderSetting.Lines.Count > Val(txtLineHeader.TextBox1.Text) Then

            For j = 0 To Val(txtLineHeader.TextBox1.Text) - 1
                txtPageCoding.Text = txtPageCoding.Text & Templines(j) & vbNewLine
            Next
        Else
            For j = 0 To UBound(Templines)
                txtPageCoding.Text = txtPageCoding.Text & Templines(j) & vbNewLine
            Next
            ' When the loop ends, j is one past UBound, which equals the line count. Padding
            ' therefore starts at the count: 3 lines leave j at 3.
            StartCounter = j
            For j = StartCounter To Val(txtLineHeader.TextBox1.Text) - 1
                txtPageCoding.Text = txtPageCoding.Text & vbNewLine
            Next
        End If
        Templines = Nothing

        Templines = txtItemDetails.Lines

        If txtItemDetails.Lines.Count > Val(txtLineBody.TextBox1.Text) Then

            For j = 0 To Val(txtLineBody.TextBox1.Text) - 1
                txtPageCoding.Text = txtPageCoding.Text & Templines(j) & vbNewLine
            Next
        Else
            For j = 0 To UBound(Templines)
                txtPageCoding.Text = txtPageCoding.Text & Templines(j) & vbNewLine
            Next
            StartCounter = j
            ' Body padding stops short to leave room for the grand total, sub total and bill
            ' sundry lines appended below. With a limit of 20, 5 body lines and 1+1+2 total lines,
            ' j runs from 5 to 16, giving 12 blank rows.
            For j = StartCounter To (Val(txtLineBody.TextBox1.Text) - (txtGrandTotal.Lines.Count + txtSubTotal.Lines.Count + txtBillSundry.Lines.Count))

                txtPageCoding.Text = txtPageCoding.Text & vbNewLine
            Next

        End If
        txtPageCoding.Text = txtPageCoding.Text & vbNewLine & Join(txtGrandTotal.Lines, vbNewLine)
        txtPageCoding.Text = txtPageCoding.Text & vbNewLine & Join(txtSubTotal.Lines, vbNewLine)
        txtPageCoding.Text = txtPageCoding.Text & vbNewLine & Join(txtBillSundry.Lines, vbNewLine) & vbNewLine
        Templines = Nothing
        Templines = txtFooterSetting.Lines


        If txtFooterSetting.Lines.Count > Val(txtLineFooter.TextBox1.Text) Then

            For j = 0 To Val(txtLineFooter.TextBox1.Text) - 1
                txtPageCoding.Text = txtPageCoding.Text & Templines(j) & vbNewLine
            Next
        Else
            For j = 0 To UBound(Templines)
                txtPageCoding.Text = txtPageCoding.Text & Templines(j) & vbNewLine
            Next
            StartCounter = j
            For j = StartCounter To Val(txtLineFooter.TextBox1.Text) - 1
                txtPageCoding.Text = txtPageCoding.Text & vbNewLine
            Next
        End If
        Templines = Nothing
        ' The composed text is split back into rows printed 12 points apart. Only pieces after a
        ' "{" are used, so text before the first brace on a row is never drawn.
        Templines = Split(txtPageCoding.Text, vbNewLine)
        For i = 0 To UBound(Templines)
            Dim SSS() As String = Split(Templines(i), "{")
            For fk = 1 To UBound(SSS)
                ' Appending five commas guarantees indexes up to 5 exist, so short tokens don't
                ' fail. For example, "{NAME,15,L}" becomes NAME, 15, L and empty parts.
                Dim s2() As String = Split(Replace(SSS(fk), "}", "") & ",,,,,", ",")
                ' Literal form: the second part is the text, the third its width in characters and
                ' the fourth the alignment. A width of 15 advances the x position by 15*6+1 = 91
                ' points.
                If s2(3) = "L" Then
                    PrLine(LSet(s2(1).ToString, s2(2)), gfx, LEFT_POSTION, TOP_POSTION)
                    LEFT_POSTION = LEFT_POSTION + (Val(s2(2)) * FONT_SPACE) + 1
                End If
                If s2(3) = "R" Then
                    PrLine(RSet(s2(1).ToString, s2(2)), gfx, LEFT_POSTION, TOP_POSTION)
                    LEFT_POSTION = LEFT_POSTION + (Val(s2(2)) * FONT_SPACE) + 1
                End If
                ' Field form: the first part names a PrintFuntions method called by late binding,
                ' the second is the width, and a positive fourth part passes the voucher code and
                ' serial number as arguments.
                If s2(2) = "L" Then
                    Dim FLD As String = s2(0)


                    Dim Printfuntion As New GALRAZO.PrintFuntions
                    If Val(s2(3)) > 0 Then
                        FLD = CallByName(Printfuntion, FLD, CallType.Method, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                    Else
                        FLD = CallByName(Printfuntion, FLD, CallType.Method)
                    End If
                    ' In preview, an empty value becomes 200 X characters, and LSet or RSet then
                    ' cuts it to the token width so the field's extent is visible.
                    If PRINT_XXXXX_PREVIEW And FLD = "" Then
                        FLD = StrDup(200, "X")
                    End If
                    PrLine(LSet(FLD, s2(1)), gfx, LEFT_POSTION, TOP_POSTION)
                    LEFT_POSTION = LEFT_POSTION + (Val(s2(1)) * FONT_SPACE) + 1
                End If
                If s2(2) = "R" Then
                    Dim FLD As String = s2(0)
                    Dim Printfuntion As New GALRAZO.PrintFuntions
                    If Val(s2(3)) > 0 Then
                        FLD = CallByName(Printfuntion, FLD, CallType.Method, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                    Else
                        FLD = CallByName(Printfuntion, FLD, CallType.Method)
                    End If
                    If PRINT_XXXXX_PREVIEW And FLD = "" Then
                        FLD = StrDup(200, "X")
                    End If

                    PrLine(RSet(FLD, s2(1)), gfx, LEFT_POSTION, TOP_POSTION)

                    LEFT_POSTION = LEFT_POSTION + (Val(s2(1)) * FONT_SPACE) + 1
                End If
                If s2(0) = "VERTICAL_LINE_FULL" Then

                    ' No line is drawn here; only its x and top are recorded. The second pass
                    ' ignores the recorded bottom of 512 and works out its own ends.
                    PR_VERTICLE_LINE(pen, gfx, LEFT_POSTION + 2, TOP_POSTION, LEFT_POSTION + 2, 512)

                End If
                If s2(0) = "HORIZ_LINE_FULL" Then
                    ' Without explicit x values the line spans DEFAULT_LEFT to DEFAULT_RIGHT. A
                    ' token such as "{HORIZ_LINE_FULL,50,300}" draws from x 50 to x 300, 12 points
                    ' below the row top.
                    If s2(1) = "" Then
                        PR_HORIZONTAL_LINE(pen, gfx, DEFAULT_LEFT, TOP_POSTION + 12, DEFAULT_RIGHT, TOP_POSTION + 12)
                    Else
                        PR_HORIZONTAL_LINE(pen, gfx, s2(1), TOP_POSTION + 12, s2(2), TOP_POSTION + 12)
                    End If


                End If
            Next
            TOP_POSTION = TOP_POSTION + 12
            ' Every row restarts at x 11 and moves down 12 points, matching the 12-point offset
            ' used for horizontal lines.
            LEFT_POSTION = 11
        Next

        'POSITIONING THE PRINTER HEAD 
        TOP_POSTION = 5000
        LEFT_POSTION = 5000

        Dim ListString(4), TopBottom(4) As String

        For i = 0 To ListBox2.Items.Count - 1
            BOTTOM_POSTION = DEFAULT_BOTTOM
            TOP_POSTION = 5000
            ' Each vertical entry is "x-top-x-bottom". Val on a horizontal entry "y-x1-x2" reads
            ' only the leading y.
            ListString = Split(ListBox2.Items(i).ToString, "-")
            LEFT_POSTION = ListString(0)
            ' With no horizontal line the line starts at its own top.
            If ListBox1.Items.Count = 0 Then TOP_POSTION = Val(ListString(1))
            For j = 0 To ListBox1.Items.Count - 1
                TopBottom = Split(ListBox1.Items(j).ToString, "-")

                ' TOP_POSTION starts at 5000 and takes each horizontal y in turn while it still
                ' lies below the line's own top. With a vertical at x 100, top 40 and horizontals
                ' at y 22 and 70, it settles on 22.
                If TOP_POSTION > Val(ListString(1)) Then TOP_POSTION = Val(ListBox1.Items(j).ToString)
                ' The bottom is set once, by the first horizontal line whose y differs from the
                ' top and which starts left of the vertical. In the example that is y 70, so the
                ' line runs from y 22 to y 70; if none qualifies, DEFAULT_BOTTOM is used.
                If TOP_POSTION <> Val(ListBox1.Items(j).ToString) And BOTTOM_POSTION = DEFAULT_BOTTOM And Val(ListString(0)) > Val(TopBottom(1)) Then BOTTOM_POSTION = Val(ListBox1.Items(j).ToString)

            Next
            PR_AllVERTICLE_LINE(pen, gfx, LEFT_POSTION, TOP_POSTION, LEFT_POSTION, BOTTOM_POSTION)

        Next

        pdoc.Save(Application.StartupPath & "\KPG.pdf")

    End Sub
    Sub PR_VERTICLE_LINE(ByRef pen As XPen, ByRef gfx As XGraphics, ByRef a As Integer, ByRef b As Integer, ByRef c As Integer, ByRef d As Integer)
        ' Each recorded vertical line moves the next token 3 points right, making room for the
        ' line.
        LEFT_POSTION = LEFT_POSTION + 3
        ListBox2.Items.Add(a & "-" & b & "-" & c & "-" & d)
    End Sub
    Sub PR_AllVERTICLE_LINE(ByRef pen As XPen, ByRef gfx As XGraphics, ByRef a As Integer, ByRef b As Integer, ByRef c As Integer, ByRef d As Integer)
        gfx.DrawLine(pen, New XPoint(a, b), New XPoint(c, d))
    End Sub
    Sub PR_HORIZONTAL_LINE(ByRef pen As XPen, ByRef gfx As XGraphics, ByRef a As Integer, ByRef b As Integer, ByRef c As Integer, ByRef d As Integer)

        gfx.DrawLine(pen, New XPoint(a, b), New XPoint(c, d))
        TOP_POSTION = TOP_POSTION
        ' Entries are stored as "y-x1-x2" so that Val on the entry yields y directly.
        ListBox1.Items.Add(b & "-" & a & "-" & c)
    End Sub
    ''' <summary>
    ''' Courier New is fixed-width, so a width given in characters maps to the 6-point FONT_SPACE
    ''' step. Text is anchored at its top-left corner at (a, b).
    ''' </summary>
    Sub PrLine(ByRef SSTring As String, ByRef gfx As XGraphics, ByRef a As Integer, ByRef b As Integer)
        Dim font As New XFont("Courier New", 10, XFontStyleEx.Bold)
        gfx.DrawString(SSTring, font, XBrushes.Black, a, b, XStringFormats.TopLeft)
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        LoadDefault()
        ListDefault.Visible = True

        cmdAlphabetic.Visible = True
        cmdCategorized.Visible = True
        ListDefault.Focus()

    End Sub

    Private Sub ListDefault_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListDefault.DoubleClick
        ' Double-clicking inserts the selected field as a token with width 15 and left alignment,
        ' the same format the preview parses.
        If ListDefault.SelectedItem IsNot Nothing Then PrintFldAvlable("{" & ListDefault.SelectedItem.ToString & ",15,L}")

    End Sub

    Private Sub ListDefault_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListDefault.KeyDown
        If e.KeyCode = Keys.Escape Then PrintFldAvlable("")
        ' Escape passes an empty string. Enter passes the value C_MS.MasterPrintFld2DefaultValue
        ' returns for the selected name instead of a fixed token.
        If e.KeyCode = Keys.Enter AndAlso ListDefault.SelectedItem IsNot Nothing Then PrintFldAvlable(C_MS.MasterPrintFld2DefaultValue((ListDefault.SelectedItem.ToString)))
    End Sub


    Private Sub ListDefault_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListDefault.SelectedIndexChanged

    End Sub

    Private Sub KpBackScreen1_ShortCutId(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId

        ' Actions are chosen by the caption text of the shortcut that fired. Captions with empty
        ' cases do nothing here.
        Select Case sender.text
            Case "F1 - Help"
            Case "Esc. - Quit"
            Case "F2 - Save"
            Case "F3 - Add Master"
            Case "F4 - Std. Narration"
            Case "F5 - Change Series"
            Case "Preview"
                cmdPrev_Click(sender, e)
            Case "Alt + F4 - Flds Avail"
                ' The style list and the field list are shown one at a time, so each shortcut
                ' hides the other list before showing its own.
                If ListPrintStyle.Visible Then ListPrintStyle.Visible = False
                Button5_Click(sender, e)
            Case "F4- Print Style"
                If ListDefault.Visible Then
                    ListDefault.Visible = False

                    cmdAlphabetic.Visible = False
                    cmdCategorized.Visible = False
                End If

                ListPrintStyle.Visible = True

                ListPrintStyle.Focus()
                ListPrintStyle.SelectedIndex = 0
            Case "F3 - Page Setting"
                ' Each caption selects a fixed tab index. Index 2 is not reachable from any
                ' caption here.
                TabControl1.SelectTab(0)

            Case "F5 - Header"
                TabControl1.SelectTab(1)

            Case "F6 - Item Details"
                TabControl1.SelectTab(3)

            Case "F7 - Sub Total"
                TabControl1.SelectTab(4)

            Case "F8 - Bill Sundries"
                TabControl1.SelectTab(5)

            Case "F9 - Grand Total"
                TabControl1.SelectTab(6)
            Case "F10 - Carry Over"
                TabControl1.SelectTab(7)

            Case "F11 - Brought Down"
                TabControl1.SelectTab(8)

            Case "F12 - Footer"
                TabControl1.SelectTab(9)

        End Select
    End Sub

    Private Sub KpBackScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpBackScreen1.Load

    End Sub

    Private Sub cmdNext_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' Tab 1 is the one the "F5 - Header" shortcut also selects.
        TabControl1.SelectTab(1)
    End Sub
End Class
