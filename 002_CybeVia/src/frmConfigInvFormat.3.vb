' Builds a landscape PDF preview of an invoice layout from the form's text settings, and handles
' the form's field list, shortcut and tab events. The preview first assembles the page text in
' txtPageCoding from the header, item, totals and footer boxes, each trimmed or padded to its
' configured line count. It then walks that text row by row, reading each {…} token as literal
' text, as a field whose value comes from a method named in the token on GALRAZO.PrintFuntions, or
' as a rule. Horizontal rules are drawn at once and logged in ListBox1. Vertical rules are only
' logged in ListBox2, then drawn in a second pass that fits each one between horizontal rules.
' TOP_POSTION and LEFT_POSTION are form-level state that the helpers also move, so the handler
' resets them before parsing.
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports PdfSharp

Partial Public Class frmConfigInvFormat
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each call builds a new document, and the two list boxes hold only this run's rule positions,
    ''' so they are cleared first.
    ''' </summary>
    Private Sub cmdPreview8888_Click(sender As Object, e As EventArgs)
        GlobalConstant.PRINT_XXXXX_PREVIEW = True
        ' Field methods that take arguments receive this fixed voucher code and serial number
        ' during the preview.
        GlobalConstant.PRINT_TMPVCHCODE = 10
        GlobalConstant.PRINT_TMPSRNO = 1
        ' Text starts at 11 points, just inside the 10-point border drawn below. FONT_SPACE 6 is
        ' the advance of one 10-point Courier New character, so widths counted in characters
        ' become points.
        TOP_POSTION = 10
        LEFT_POSTION = 11
        FONT_SPACE = 6
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()

        Dim i As Integer
        Dim mypdf As New PdfDocument
        mypdf.Info.Title = "Created By IXRIRA Global"

        Dim curPage As PdfPage = mypdf.AddPage
        curPage.Orientation = PageOrientation.Landscape
        Dim graph As XGraphics = XGraphics.FromPdfPage(curPage)

        Dim myfont2 As New XFont("Courier New", 10, XFontStyleEx.Bold)
        Dim blackPen As New XPen(XColor.FromArgb(0, 0, 0))
        Dim fileink As String = "KPG.pdf"

        Dim ixx As Integer
        ixx = 10
        Dim x, y As Integer

        Dim gy As Integer
        Dim gx As Integer = curPage.Width
        gy = curPage.Height
        graph.DrawRectangle(blackPen, 10, 10, gx - 20, gy - 20)
        ' DEFAULT_RIGHT sits on the border's right edge, so full-width horizontal rules end on the
        ' border.
        DEFAULT_RIGHT = gx - 10
        Dim SSTring As String
        '*************************************start Header Line Puting Procedure ***************************************
        Dim j, ii As Integer

        Dim zL_LINE() As String
        Dim zL_LINE1() As String
        Dim prnFun As GALRAZO.PrintFuntions
        Dim sLines() As String
        sLines = Split(txtHeaderSetting.Text, vbNewLine)
        txtPageCoding.Text = ""

        ' When the box has more lines than configured, only the first N are kept; otherwise every
        ' line is copied and blanks are added, so the section fills a fixed number of rows.
        If (txtHeaderSetting.Lines.Count) > Val(txtLineHeader.TextBox1.Text) Then

            For j = 0 To Val(txtLineHeader.TextBox1.Text) - 1
                txtPageCoding.Text = txtPageCoding.Text + sLines(j) + vbNewLine
            Next

        Else

            For j = 0 To UBound(sLines)
                txtPageCoding.Text = txtPageCoding.Text + sLines(j) + vbNewLine
            Next
            ' After the loop, j is one past UBound, which is the number of lines copied.
            i = j
            ' Padding runs from the copied line count up to one below the configured count; 3 lines
            ' with a count of 5 adds blanks for j = 3 and 4.
            For j = i To Val(txtLineHeader.TextBox1.Text) - 1
                txtPageCoding.Text = txtPageCoding.Text + vbNewLine
            Next

        End If

        '*******************************************************
        sLines = Nothing
        sLines = Split(txtItemDetails.Text, vbNewLine)

        If (txtItemDetails.Lines.Count) > Val(txtLineBody.TextBox1.Text) Then
            For j = 0 To Val(txtLineBody.TextBox1.Text) - 1
                txtPageCoding.Text = txtPageCoding.Text + sLines(j) + vbNewLine
            Next
        Else

            For j = 0 To UBound(sLines)
                txtPageCoding.Text = txtPageCoding.Text + sLines(j) + vbNewLine
            Next

            i = j
            ' The upper bound here subtracts the line counts of the three totals boxes, which are
            ' appended below. With 20 body lines, 5 item lines and one line in each totals box,
            ' blanks are added for j = 5 to 17.
            For j = i To Val(txtLineBody.TextBox1.Text) - (txtGrandTotal.Lines.Count + txtSubTotal.Lines.Count + txtBillSundry.Lines.Count)
                txtPageCoding.Text = txtPageCoding.Text + vbNewLine
            Next
        End If

        ' The totals follow the body, each starting on a new line, in the order grand total, sub
        ' total, bill sundry.
        txtPageCoding.Text = txtPageCoding.Text + vbNewLine + txtGrandTotal.Text
        txtPageCoding.Text = txtPageCoding.Text + vbNewLine + txtSubTotal.Text
        txtPageCoding.Text = txtPageCoding.Text + vbNewLine + txtBillSundry.Text + vbNewLine

        '*************************************end Header Line Puting Procedure ***************************************

        sLines = Nothing
        sLines = Split(txtFooterSetting.Text, vbNewLine)

        ' The footer uses the same trim-or-pad rule as the header.
        If (txtFooterSetting.Lines.Count) > Val(txtLineFooter.TextBox1.Text) Then
            For j = 0 To Val(txtLineFooter.TextBox1.Text) - 1
                txtPageCoding.Text = txtPageCoding.Text + sLines(j) + vbNewLine
            Next
        Else
            For j = 0 To UBound(sLines)
                txtPageCoding.Text = txtPageCoding.Text + sLines(j) + vbNewLine
            Next
            i = j
            For j = i To Val(txtLineFooter.TextBox1.Text) - 1
                txtPageCoding.Text = txtPageCoding.Text + vbNewLine
            Next
        End If
        '*************************************start Main Body Line Puting Procedure *****************************************
        sLines = Nothing
        ' Each row of the assembled text prints as one 12-point line. Text before the first "{" is
        ' ignored, and each token after it is parsed separately.
        sLines = Split(txtPageCoding.Text, vbNewLine)
        For j = 0 To UBound(sLines)
            zL_LINE = Split(sLines(j), "{")
            For ii = 1 To UBound(zL_LINE)
                ' Appending five commas gives at least six parts, so indexes 0 to 3 exist even for
                ' short tokens; "{Name,15,L}" yields Name, 15, L and empty parts.
                zL_LINE1 = Split(Replace(zL_LINE(ii), "}", "") + ",,,,,", ",")

                'For line (Text Line Process)

                If zL_LINE1(3) = "L" Then
                    ' A literal token carries its text in part 1, its width in part 2 and its
                    ' alignment in part 3. LSet and RSet pad or cut the text to that width, and
                    ' the cursor then moves width times FONT_SPACE plus one, so a width of 15
                    ' moves it 91 points.
                    PrLine(LSet(zL_LINE1(1).ToString, zL_LINE1(2)), gfx:=graph, a:=LEFT_POSTION, b:=TOP_POSTION)

                    LEFT_POSTION = LEFT_POSTION + Val(zL_LINE1(2)) * FONT_SPACE + 1
                End If
                If zL_LINE1(3) = "R" Then
                    PrLine(RSet(zL_LINE1(1).ToString, zL_LINE1(2)), gfx:=graph, a:=LEFT_POSTION, b:=TOP_POSTION)
                    LEFT_POSTION = LEFT_POSTION + Val(zL_LINE1(2)) * FONT_SPACE + 1
                End If


                'for Field Process

                If zL_LINE1(2) = "L" Then
                    ' A field token carries the method name in part 0, its width in part 1 and its
                    ' alignment in part 2. A positive number in part 3 passes the voucher code and
                    ' serial number; otherwise the method is called with no arguments.
                    SSTring = zL_LINE1(0)
                    prnFun = New GALRAZO.PrintFuntions
                    If Val(zL_LINE1(3)) > 0 Then
                        SSTring = CallByName(prnFun, SSTring, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    Else
                        SSTring = CallByName(prnFun, SSTring, CallType.Method)
                    End If
                    ' In preview, an empty value becomes 200 X characters, which LSet then cuts to
                    ' the field width so the whole column shows.
                    If GlobalConstant.PRINT_XXXXX_PREVIEW = True And SSTring = "" Then SSTring = StrDup(200, "X")
                    PrLine(LSet(SSTring, zL_LINE1(1)), gfx:=graph, a:=LEFT_POSTION, b:=TOP_POSTION)
                    LEFT_POSTION = LEFT_POSTION + Val(zL_LINE1(1)) * FONT_SPACE + 1
                End If

                If zL_LINE1(2) = "R" Then
                    SSTring = zL_LINE1(0)
                    prnFun = New GALRAZO.PrintFuntions
                    If Val(zL_LINE1(3)) > 0 Then
                        SSTring = CallByName(prnFun, SSTring, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    Else
                        SSTring = CallByName(prnFun, SSTring, CallType.Method)
                    End If


                    If GlobalConstant.PRINT_XXXXX_PREVIEW = True And SSTring = "" Then SSTring = StrDup(200, "X")
                    PrLine(RSet(SSTring, zL_LINE1(1)), gfx:=graph, a:=LEFT_POSTION, b:=TOP_POSTION)
                    LEFT_POSTION = LEFT_POSTION + Val(zL_LINE1(1)) * FONT_SPACE + 1

                End If
                If zL_LINE1(0) = "VERTICAL_LINE_FULL" Then

                    ' No vertical rule is drawn here. Its x, two points right of the cursor, and
                    ' the row top are recorded, and the helper moves the cursor 3 points right.
                    PR_VERTICLE_LINE(pen:=blackPen, gfx:=graph, a:=LEFT_POSTION + 2, b:=TOP_POSTION, c:=LEFT_POSTION + 2, d:=512)

                End If

                If zL_LINE1(0) = "HORIZ_LINE_FULL" Then

                    ' With no coordinates, the rule spans from DEFAULT_LEFT to DEFAULT_RIGHT;
                    ' otherwise parts 1 and 2 give its start and end x. In both cases it sits 12
                    ' points below the row top, at the top of the next row.
                    If zL_LINE1(1) = "" Then
                        PR_HORIZONTAL_LINE(pen:=blackPen, gfx:=graph, a:=DEFAULT_LEFT, b:=TOP_POSTION + 12, c:=DEFAULT_RIGHT, d:=TOP_POSTION + 12)
                    Else

                        PR_HORIZONTAL_LINE(pen:=blackPen, gfx:=graph, a:=zL_LINE1(1), b:=TOP_POSTION + 12, c:=zL_LINE1(2), d:=TOP_POSTION + 12)

                    End If


                End If

            Next
            ' Move down one row and return the cursor to the left margin.
            TOP_POSTION = TOP_POSTION + 12
            LEFT_POSTION = 11

        Next
        '**************************************end Main Body Line Puting Procedure *****************************************

        TOP_POSTION = 5000

        LEFT_POSTION = 5000
        Dim All_Txt_Position(4) As String
        Dim All_lblName_Position(4) As String
        For j = 0 To (ListBox2.Items.Count - 1)
            BOTTOM_POSTION = DEFAULT_BOTTOM
            ' Second pass: 5000 is larger than the page height, so the first comparison always
            ' takes a horizontal rule's y.
            TOP_POSTION = 5000
            All_Txt_Position = Split(ListBox2.Items(j).ToString(), "-")
            LEFT_POSTION = CInt(All_Txt_Position(0))
            ' With no horizontal line the line starts at its own top.
            If ListBox1.Items.Count = 0 Then TOP_POSTION = Val(All_Txt_Position(1))
            For ii = 0 To (ListBox1.Items.Count - 1)

                All_lblName_Position = Split(ListBox1.Items(ii).ToString(), "-")

                ' Val reads only the leading number of a "y-x1-x2" entry.
                If TOP_POSTION > Val(All_Txt_Position(1)) Then

                    ' Horizontal rules are logged in rising y. With rules at 34, 94 and 154 (x1
                    ' 10) and a vertical rule at x 200 with top 70, TOP becomes 34 and stays
                    ' there, since 34 is not below 70.
                    TOP_POSTION = (Val(ListBox1.Items(ii).ToString))
                End If


                ' The bottom is the first rule in list order whose y differs from the top and
                ' whose start lies left of the vertical rule, which is 94 in the example. If no
                ' rule matches, the vertical rule runs to DEFAULT_BOTTOM.
                If TOP_POSTION <> (Val(ListBox1.Items(ii).ToString)) And BOTTOM_POSTION = DEFAULT_BOTTOM And Val(All_Txt_Position(0)) > Val(All_lblName_Position(1)) Then

                    BOTTOM_POSTION = (Val(ListBox1.Items(ii).ToString))
                End If

            Next 'End Inner For 
            PR_AllVERTICLE_LINE(blackPen, graph, LEFT_POSTION, TOP_POSTION, LEFT_POSTION, BOTTOM_POSTION)

        Next 'End Outer For 

        x = 10
        y = 100
        Dim pageUnit As XUnit
        Dim M As Integer
        pageUnit = curPage.Width
        M = pageUnit.Point - 10
        ' The PDF is written as KPG.pdf in the application's startup folder.
        mypdf.Save(Application.StartupPath & "\KPG.pdf")
    End Sub
    ''' <summary>
    ''' Records a vertical rule as "x1-y1-x2-y2" in ListBox2 for the second pass instead of drawing
    ''' it, because its ends depend on horizontal rules found later.
    ''' </summary>
    Public Sub PR_VERTICLE_LINE(ByRef pen As XPen, ByRef gfx As XGraphics, ByRef a As Integer, ByRef b As Integer, ByRef c As Integer, ByRef d As Integer)
        LEFT_POSTION = LEFT_POSTION + 3
        ListBox2.Items.Add(CStr(a) + "-" + CStr(b) + "-" + CStr(c) + "-" + CStr(d))
    End Sub

    Public Sub PR_AllVERTICLE_LINE(ByRef pen As XPen, ByRef gfx As XGraphics, ByRef a As Integer, ByRef b As Integer, ByRef c As Integer, ByRef d As Integer)
        gfx.DrawLine(pen, New XPoint(a, b), New XPoint(c, d))
    End Sub

    ''' <summary>
    ''' Draws the rule and logs it as "y-x1-x2", with y first so that Val on the whole entry yields
    ''' the y the second pass compares.
    ''' </summary>
    Public Sub PR_HORIZONTAL_LINE(ByRef pen As XPen, ByRef gfx As XGraphics, ByRef a As Integer, ByRef b As Integer, ByRef c As Integer, ByRef d As Integer)
        gfx.DrawLine(pen, New XPoint(a, b), New XPoint(c, d))

        TOP_POSTION = TOP_POSTION
        ListBox1.Items.Add(CStr(b) + "-" + CStr(a) + "-" + CStr(c))
    End Sub
    ''' <summary>
    ''' The text is anchored at its top-left corner, so b is the row top. Courier New is monospaced,
    ''' which keeps the text aligned with the width-times-FONT_SPACE cursor moves.
    ''' </summary>
    Public Sub PrLine(ByRef SSTring As String, ByRef gfx As XGraphics, ByRef a As Integer, ByRef b As Integer)
        Dim myfont2 As New XFont("Courier New", 10, XFontStyleEx.Bold)
        gfx.DrawString(SSTring, myfont2, XBrushes.Black, a, b, XStringFormats.TopLeft)
    End Sub

    ''' <summary>
    ''' Opens the available-fields list with its sort buttons and gives it focus.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        LoadDefault()
        ListDefault.Visible = True
        cmdAlphabetic.Visible = True

        cmdCategorized.Visible = True
        ListDefault.Focus()

    End Sub

    Private Sub ListDefault_DoubleClick(sender As Object, e As EventArgs) Handles ListDefault.DoubleClick

        If ListDefault.SelectedItem Is Nothing Then Exit Sub
        ' Inserts a token in the "{name,width,alignment}" form with width 15; "Print" layouts get
        ' L and others get T.
        If txtNatureFormat.TextControl = "Print" Then
            PrintFldAvlable("{" + ListDefault.SelectedItem.ToString + ",15,L}")
        Else

            PrintFldAvlable("{" + ListDefault.SelectedItem.ToString + ",15,T}")
        End If
    End Sub

    Private Sub ListDefault_KeyDown(sender As Object, e As KeyEventArgs) Handles ListDefault.KeyDown
        ' Escape passes an empty string, while Enter inserts the selected field's default value
        ' instead of a token.
        If e.KeyCode = Keys.Escape Then

            PrintFldAvlable("")
        End If

        If e.KeyCode = Keys.Enter AndAlso ListDefault.SelectedItem IsNot Nothing Then
            PrintFldAvlable(GlobalConstant.C_MS.MasterPrintFld2DefaultValue(ListDefault.SelectedItem.ToString))

        End If
    End Sub

    Private Sub ListDefault_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListDefault.SelectedIndexChanged

    End Sub


    Private Sub KpBackScreen1_ShortCutId(sender As Object, e As EventArgs) Handles KpBackScreen1.ShortCutId

        ' These captions return here without any action.
        If sender.text = "F1 - Help" Then Exit Sub
        If sender.text = "Esc. - Quit" Then Exit Sub
        If sender.text = "F2 - Save" Then Exit Sub
        If sender.text = "F3 - Add Master" Then Exit Sub
        If sender.text = "F4 - Std. Narration" Then Exit Sub
        If sender.text = "F5 - Change Series" Then Exit Sub


        If sender.text = "Preview" Then
            cmdPrev_Click(sender, e)
        ElseIf sender.text = "Alt + F4 - Flds Avail" Then
            ' The fields list and the print-style list share space, so opening one hides the
            ' other.
            If ListPrintStyle.Visible = True Then
                ListPrintStyle.Visible = False
            End If
            Button5_Click(sender, e)
        ElseIf sender.text = "F4- Print Style" Then

            If ListDefault.Visible = True Then
                ListDefault.Visible = False
                cmdAlphabetic.Visible = False

                cmdCategorized.Visible = False
            End If
            ListPrintStyle.Visible = True
            ListPrintStyle.Focus()
            ListPrintStyle.SelectedIndex = 0
        ElseIf sender.text = "F3 - Page Setting" Then
            ' Each caption maps to a fixed tab index; no shortcut here selects tab 2.
            TabControl1.SelectTab(0)
        ElseIf sender.text = "F5 - Header" Then
            TabControl1.SelectTab(1)
        ElseIf sender.text = "F6 - Item Details" Then
            TabControl1.SelectTab(3)
        ElseIf sender.text = "F7 - Sub Total" Then
            TabControl1.SelectTab(4)
        ElseIf sender.text = "F8 - Bill Sundries" Then
            TabControl1.SelectTab(5)
        ElseIf sender.text = "F9 - Grand Total" Then
            TabControl1.SelectTab(6)
        ElseIf sender.text = "F10 - Carry Over" Then
            TabControl1.SelectTab(7)
        ElseIf sender.text = "F11 - Brought Down" Then
            TabControl1.SelectTab(8)
        ElseIf sender.text = "F12 - Footer" Then
            TabControl1.SelectTab(9)
        End If

    End Sub

    Private Sub KpBackScreen1_Load(sender As Object, e As EventArgs) Handles KpBackScreen1.Load

    End Sub

    Private Sub cmdNext_Click_1(sender As Object, e As EventArgs) Handles cmdNext.Click

        ' Moves from page setting to the header tab, the same index that F5 selects.
        TabControl1.SelectTab(1)
    End Sub

End Class
