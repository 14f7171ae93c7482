' Draws the pages of a coded layout text onto the printer graphics, one page per PrintPage event.
' The layout in txtFinalPrinting is split into pages, each page into lines, and each line into
' brace tokens. A token either prints literal text, fetches a field value by calling a named
' method on GALRAZO.PrintFuntions, draws a line or image, or changes shared style state (font,
' bold, colour, watermark) that PrLine and later tokens use. The drawing position lives in the
' form-wide LEFT_POSTION/TOP_POSTION pair: it moves right by FONT_SPACE per character and down 15
' per line. PrintPageNum carries the next page index between events and is reset to 0 after the
' last page.
Imports ADODB
Imports GALRAZO
Imports System.Drawing.Imaging
Imports System.Drawing.Printing


Partial Public Class FrmPrintingPreview
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' PrintPage handler that draws exactly one page per call. It sets e.HasMorePages and returns,
    ''' and the next call resumes at PrintPageNum. A print run therefore must start with
    ''' PrintPageNum at 0, which the end of this method restores.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim m As Object
        ' The wait cursor stays on across the page events and is only restored after the last
        ' page. DoEvents lets the cursor change show before drawing starts.
        Cursor = Cursors.WaitCursor
        My.Application.DoEvents()

        Dim outtext As Object

        Dim I As Integer
        ' WordsCut lives for one call, so for one page. It keeps 300 until an "_In_Words_Line1"
        ' field on that page sets it. A Line2 field placed before its Line1 therefore gets 300, or
        ' the width of an earlier Line1.
        Dim WordsCut As Long = 300

        ' The page separator token splits the whole layout into pages. Text with two separators
        ' gives UBound 2, so three pages.
        outtext = Split(txtFinalPrinting, "<<@@#$%>$>%>@>")
        For I = PrintPageNum To UBound(outtext)
            ' The next page index is stored before drawing, so the next PrintPage event continues
            ' after this page once this call exits early below.
            PrintPageNum = I + 1
            ' C_CI receives the 1-based page number and the total count. For three pages, the
            ' totals passed are 3 and the pages are 1, 2 and 3.
            C_CI.CurrentPrintPageNumber(I + 1)
            C_CI.PrintTotalPagestoPrint(UBound(outtext) + 1)
            ' Called before any token of the page is drawn, so every page begins from the state it
            ' sets.
            SetVariableForNewPage(True, 0)
            Dim TmpRS As New ADODB.Recordset
            If TmpRS.State = ADODB.ObjectStateEnum.adStateOpen Then TmpRS.Close()
            If PrintOuter = True Then Me.PrintBorder(0)
            txtPageCoding = ""
            ' txtPageCoding holds the current page's coded text. The NewPage token below rebuilds
            ' it from the header format.
            txtPageCoding = outtext(I)
            Erase TotalLines
            ' Each CRLF-separated line of the page becomes one printed row, 15 units tall.
            TotalLines = Split(txtPageCoding, vbCrLf)
            Dim J As Integer
            Dim K As Integer
            For J = 0 To UBound(TotalLines)
                ' Text before the first "{" lands in element 0 and is never read, because the
                ' token loop starts at K = 1.
                TotalLns = Split(TotalLines(J), "{")

                If J = UBound(TotalLines) - 3 Then

                End If

                For K = 1 To UBound(TotalLns)
                    Erase tmpDesLins
                    ' The closing brace is removed and eleven commas are appended before
                    ' splitting, so indexes 0 to 11 always exist, even for a bare "{BOLD_ON}". For
                    ' example, "{Name,12,R}" gives (0)=Name, (1)=12, (2)=R, and the rest empty. A
                    ' comma inside literal text would shift all later fields.
                    tmpDesLins = Split(Replace(Trim(TotalLns(K)), "}", "") & ",,,,,,,,,,,", ",")
                    ' Element 5 is always replaced by VchCode, so any value written there in the
                    ' token is ignored, and every "> 0" test on element 5 below depends only on
                    ' VchCode.
                    tmpDesLins(5) = VchCode
                    ' Literal tokens keep the text in element 1, the width in characters in
                    ' element 2, and the alignment in element 3. Field tokens instead keep the
                    ' alignment in element 2. Every token is tested against both layouts.
                    If UCase(tmpDesLins(3)) = "L" Then
                        ' LSet pads or cuts the text to exactly the width, so the column advance
                        ' below is fixed. With width 10, the cursor moves 10 * FONT_SPACE + 1.
                        PrLine(LSet(tmpDesLins(1).ToString, tmpDesLins(2)), e.Graphics, LEFT_POSTION, TOP_POSTION, 11)
                        LEFT_POSTION = LEFT_POSTION + (Val(tmpDesLins(2)) * FONT_SPACE) + 1
                    End If
                    If UCase(tmpDesLins(3)) = "T" Then
                        PrLine(Trim(LSet(tmpDesLins(1).ToString, tmpDesLins(2))), e.Graphics, LEFT_POSTION, TOP_POSTION, 11)
                        ' The "T" form prints trimmed text, but it advances by the full length of
                        ' the untrimmed text in element 1, not by the width.
                        LEFT_POSTION = LEFT_POSTION + (Val(Trim(tmpDesLins(1).ToString.Length)) * FONT_SPACE) + 1
                    End If
                    If UCase(tmpDesLins(3)) = "R" Then
                        PrLine(RSet(tmpDesLins(1).ToString, tmpDesLins(2)), e.Graphics, LEFT_POSTION, TOP_POSTION, 11)
                        LEFT_POSTION = LEFT_POSTION + (Val(tmpDesLins(2)) * FONT_SPACE) + 1
                    End If
                    If UCase(tmpDesLins(3)) = "C" Then
                        ' The column end is fixed first, so the next token starts after the full
                        ' width however the text was shifted.
                        CENTER_ENDPOSTION = LEFT_POSTION + (Val(tmpDesLins(2)) * FONT_SPACE)
                        If Val(Val((tmpDesLins(2) - tmpDesLins(1).Length))) <> 0 Then
                            ' The text shifts right by half the spare characters. With width 20
                            ' and text length 6, it starts 7 * FONT_SPACE further right. Text
                            ' longer than the width makes the difference negative and shifts it
                            ' left.
                            LEFT_POSTION = (((tmpDesLins(2) - tmpDesLins(1).Length) / 2) * FONT_SPACE) + LEFT_POSTION
                        Else
                            LEFT_POSTION = LEFT_POSTION

                        End If
                        PrLine(Trim(tmpDesLins(1).ToString), e.Graphics, LEFT_POSTION, TOP_POSTION, 11)
                        LEFT_POSTION = CENTER_ENDPOSTION + 1
                    End If
                    '''''''''''''''''''''''''''''' Field Objects  
                    PRINT_TMPVCHCODE = Val(tmpDesLins(5))
                    ' PRINT_XXXXX_PREVIEW is only ever cleared in this method. Once VchCode is
                    ' positive, the X-fill for empty fields stays off for the rest of the run.
                    If PRINT_TMPVCHCODE > 0 Then PRINT_XXXXX_PREVIEW = False

                    '''''''''''' Is This newCreate_SrNo Then
                    If tmpDesLins(0) = "NewCreate_SrNo" Then
                        PRINT_XXXXX_PREVIEW = False

                        Dim cstr_formulaname As String
                        Dim objPrfn As New GALRAZO.PrintFuntions
                        cstr_formulaname = tmpDesLins(0)
                        PRINT_TMPSRNO = Val(tmpDesLins(1))
                        If Val(tmpDesLins(5)) > 0 Then
                            ' CallByName invokes the PrintFuntions method whose name is the
                            ' token's element 0. The method is chosen at run time, so an unknown
                            ' name fails only when printing reaches this token.
                            cstr_formulaname = CallByName(objPrfn, cstr_formulaname, CallType.Method, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                        Else
                            cstr_formulaname = CallByName(objPrfn, cstr_formulaname, CallType.Method)
                        End If

                    End If
                    If UCase(tmpDesLins(2)) = "L" Then
                        Dim cstr_formulaname As String
                        Dim objPrfn As New GALRAZO.PrintFuntions
                        cstr_formulaname = tmpDesLins(0)
                        ' The amount in words on two lines (TempChar): line 1 is cut at its width, line 2 goes on from there.
                        If cstr_formulaname Like "*_In_Words_Line1" Then WordsCut = Val(tmpDesLins(1))
                        ' In Like, "#" matches one digit, so Line1 to Line9 all receive WordsCut.
                        ' Other names get only the voucher code and serial number.
                        If cstr_formulaname Like "*_In_Words_Line#" Then
                            cstr_formulaname = CallByName(objPrfn, cstr_formulaname, CallType.Method, PRINT_TMPVCHCODE, PRINT_TMPSRNO, WordsCut)
                        ElseIf Val(tmpDesLins(5)) > 0 Then
                            cstr_formulaname = CallByName(objPrfn, cstr_formulaname, CallType.Method, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                        Else
                            cstr_formulaname = CallByName(objPrfn, cstr_formulaname, CallType.Method, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                        End If
                        ' In preview, an empty field is filled with 200 "X" characters, which LSet
                        ' then cuts to the field width. This shows the space the field takes.
                        If PRINT_XXXXX_PREVIEW = True And cstr_formulaname = "" Then cstr_formulaname = StrDup(200, "X")
                        PrLine(LSet(cstr_formulaname, tmpDesLins(1)), e.Graphics, LEFT_POSTION, TOP_POSTION, 11)
                        LEFT_POSTION = LEFT_POSTION + (Val(tmpDesLins(1)) * FONT_SPACE) + 1

                    End If

                    If UCase(tmpDesLins(2)) = "T" Then
                        Dim cstr_formulaname As String
                        Dim objPrfn As New GALRAZO.PrintFuntions
                        cstr_formulaname = tmpDesLins(0)
                        If Val(tmpDesLins(5)) > 0 Then
                            cstr_formulaname = CallByName(objPrfn, cstr_formulaname, CallType.Method, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                        Else
                            cstr_formulaname = CallByName(objPrfn, cstr_formulaname, CallType.Method, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                        End If
                        If PRINT_XXXXX_PREVIEW = True And cstr_formulaname = "" Then cstr_formulaname = StrDup(200, "X")

                        PrLine(Trim(LSet(cstr_formulaname, tmpDesLins(1))), e.Graphics, LEFT_POSTION, TOP_POSTION, 11)
                        ' The advance uses the trimmed length of the value after cutting to width.
                        ' A value of "AB" in width 10 moves the cursor only 2 * FONT_SPACE + 1.
                        LEFT_POSTION = LEFT_POSTION + (Trim(LSet(cstr_formulaname, tmpDesLins(1))).Length * FONT_SPACE) + 1

                    End If
                    ''''''''''''''''''''' Center Field Print
                    If UCase(tmpDesLins(2)) = "C" Then
                        Dim cstr_formulaname As String
                        Dim objPrfn As New GALRAZO.PrintFuntions
                        cstr_formulaname = tmpDesLins(0)
                        If Val(tmpDesLins(5)) > 0 Then
                            cstr_formulaname = CallByName(objPrfn, cstr_formulaname, CallType.Method, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                        Else
                            cstr_formulaname = CallByName(objPrfn, cstr_formulaname, CallType.Method, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                        End If
                        ' Centred preview text is filled to exactly the width, so the centring
                        ' below adds no offset. CInt throws if element 1 is not numeric.
                        If PRINT_XXXXX_PREVIEW = True And cstr_formulaname = "" Then cstr_formulaname = StrDup(CInt(tmpDesLins(1)), "X")

                        CENTER_ENDPOSTION = LEFT_POSTION + (Val(tmpDesLins(1)) * FONT_SPACE)
                        ' Same centring as the literal "C" form. With width 12 and value length 4,
                        ' the start moves 4 * FONT_SPACE right.
                        If Val(Val((tmpDesLins(1) - cstr_formulaname.Length))) <> 0 Then
                            LEFT_POSTION = (((tmpDesLins(1) - cstr_formulaname.Length) / 2) * FONT_SPACE) + LEFT_POSTION
                        Else
                            LEFT_POSTION = LEFT_POSTION

                        End If
                        PrLine(Trim(cstr_formulaname.ToString), e.Graphics, LEFT_POSTION, TOP_POSTION, 11)
                        LEFT_POSTION = CENTER_ENDPOSTION + 1
                    End If

                    If tmpDesLins(2) = "CC" Then
                        Dim cstr_formulaname As String
                        Dim objPrfn As New GALRAZO.PrintFuntions
                        cstr_formulaname = tmpDesLins(0)
                        If Val(tmpDesLins(5)) > 0 Then
                            cstr_formulaname = CallByName(objPrfn, cstr_formulaname, CallType.Method, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                        Else
                            cstr_formulaname = CallByName(objPrfn, cstr_formulaname, CallType.Method, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                        End If
                        If PRINT_XXXXX_PREVIEW = True And cstr_formulaname = "" Then cstr_formulaname = StrDup(200, "X")

                        ' CENTER_ALIGNMENT and CENTER_ENDPOSTION are set only around this one
                        ' PrLine call. Any use PrLine makes of them therefore applies to this
                        ' field alone.
                        CENTER_ALIGNMENT = True
                        CENTER_ENDPOSTION = LEFT_POSTION + (Val(tmpDesLins(1)) * FONT_SPACE) + 1
                        PrLine(LSet(cstr_formulaname, tmpDesLins(1)), e.Graphics, LEFT_POSTION, TOP_POSTION, 11)
                        LEFT_POSTION = LEFT_POSTION + (Val(tmpDesLins(1)) * FONT_SPACE) + 1
                        CENTER_ALIGNMENT = False
                    End If

                    ''''''''''''''''''''' Right Function Call Printing
                    If UCase(tmpDesLins(2)) = "R" Then
                        Dim cstr_formulaname As String
                        Dim objPrfn As New GALRAZO.PrintFuntions
                        cstr_formulaname = tmpDesLins(0)
                        If Val(tmpDesLins(5)) > 0 Then
                            cstr_formulaname = CallByName(objPrfn, cstr_formulaname, CallType.Method, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                        Else
                            cstr_formulaname = CallByName(objPrfn, cstr_formulaname, CallType.Method, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                        End If
                        If PRINT_XXXXX_PREVIEW = True And cstr_formulaname = "" Then cstr_formulaname = StrDup(200, "X")

                        ' RSet right-aligns the value inside the width, and the cursor still
                        ' advances by the full width.
                        PrLine(RSet(cstr_formulaname, tmpDesLins(1)), e.Graphics, LEFT_POSTION, TOP_POSTION, 11)
                        LEFT_POSTION = LEFT_POSTION + (Val(tmpDesLins(1)) * FONT_SPACE) + 1
                    End If
                    '''''''''''''' Vertical Line Printing
                    If tmpDesLins(0) = "VERTICAL_LINE_FULL" Then
                        LEFT_POSTION = LEFT_POSTION + 1
                        ' The vertical rule spans one row height of 15, matching the row step
                        ' added after each line.
                        PR_VERTICLE_LINE(pen, e.Graphics, LEFT_POSTION + 1, TOP_POSTION, LEFT_POSTION + 1, TOP_POSTION + 15)
                    End If
                    '''''''''''''''''' Blank Space
                    If tmpDesLins(0) = "BLANK_SPACE" Then

                        ' Leaves an empty gap of the given character count, measured the same way
                        ' as a padded field.
                        LEFT_POSTION = LEFT_POSTION + (Val(tmpDesLins(1)) * FONT_SPACE) + 1

                    End If
                    '''''''''''''''''' Horizontal Line 
                    If tmpDesLins(0) = "HORIZ_LINE_FULL" Then
                        If tmpDesLins(1) = "" Then
                            ' Without coordinates, the rule runs from DEFAULT_LEFT to
                            ' DEFAULT_RIGHT along the bottom of the current row. Otherwise,
                            ' elements 1 and 2 are raw x coordinates, not character counts.
                            PR_HORIZONTAL_LINE(pen, e.Graphics, DEFAULT_LEFT, TOP_POSTION + 15, DEFAULT_RIGHT, TOP_POSTION + 15)
                        Else
                            PR_HORIZONTAL_LINE(pen, e.Graphics, tmpDesLins(1), TOP_POSTION + 15, tmpDesLins(2), TOP_POSTION + 15)
                        End If
                    End If
                    If tmpDesLins(0) = "HALF_LINE" Then

                        ' Adds half a row. Together with the 15 added at the line's end, the next
                        ' row starts 23 lower.
                        TOP_POSTION = TOP_POSTION + 8
                    End If
                    '''''''''''''''''' Font On
                    If tmpDesLins(0) = "FONT_ON" Then
                        ' Element 1 is a font family name and element 2 its size. FONT_OFF below
                        ' returns to Courier New 10.
                        PrintStyle_FONT_ON = tmpDesLins(1)
                        PrintStyle_FONT_SIZE = tmpDesLins(2)
                    End If
                    ''''''''''''' Font Off
                    If tmpDesLins(0) = "FONT_OFF" Then
                        PrintStyle_FONT_ON = "Courier New"
                        PrintStyle_FONT_SIZE = 10
                    End If
                    ''''''''''''''''' Font Size
                    If tmpDesLins(0) = "FONT_SIZE" Then
                        PrintStyle_FONT_SIZE = tmpDesLins(1)
                    End If

                    '''''''''''''''''' Font Size On
                    If tmpDesLins(0) = "FONT_SIZE_ON" Then
                        PrintStyle_FONT_SIZE = tmpDesLins(1)
                    End If
                    ''''''''''''''' Font Size Off
                    If tmpDesLins(0) = "FONT_SIZE_OFF" Then
                        PrintStyle_FONT_SIZE = 10
                    End If

                    '''''''''''''''''' Bold_ON
                    If tmpDesLins(0) = "BOLD_ON" Then
                        PrintStyle_BOLD_ON = True
                    End If
                    '''''''''''''''' Bold_off
                    If tmpDesLins(0) = "BOLD_OFF" Then
                        PrintStyle_BOLD_ON = False
                    End If
                    ''''''''''''''''''''' Italic_ON
                    If tmpDesLins(0) = "ITALIC_ON" Then
                        PrintStyle_ITALIC_ON = True
                    End If
                    '''''''''''' Italic_off
                    If tmpDesLins(0) = "ITALIC_OFF" Then
                        PrintStyle_ITALIC_ON = False
                    End If
                    ''''''''''''' Strike_ON
                    If tmpDesLins(0) = "STRIKEOUT_ON" Then
                        PrintStyle_STRIKEOUT_ON = True
                    End If
                    '''''''''''''''' Strike_off
                    If tmpDesLins(0) = "STRIKEOUT_OFF" Then
                        PrintStyle_STRIKEOUT_ON = False
                    End If
                    ''''''''''''''''''''' NewPage
                    If tmpDesLins(0) = "NewPage" Then
                        With e
                            ' The frame is drawn from the current row down, using PageSkipTopLines
                            ' as it stands before the format row is reloaded below.
                            .Graphics.DrawRectangle(pen, 10, TOP_POSTION - 1, pWidth - 20, pHeight - ((TOP_POSTION * PageSkipTopLines) + 21))
                        End With

                        ' TotalLines is reused below to count section lines, so the page's own
                        ' lines are kept here and restored afterwards. Without this, the row loop
                        ' would go on over the wrong array.
                        Dim PageLines As Object = TotalLines
                        If TmpRS.State = ObjectStateEnum.adStateOpen Then TmpRS.Close()
                        ' Reloads the page format row for MasterFormatCode. The string fields hold
                        ' section layouts, and the V fields hold line counts.
                        TmpRS.Open("Select * from master1 where code = " & MasterFormatCode, CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                        If TmpRS.RecordCount > 0 Then

                            PageHeader_Format = TmpRS.Fields("P1").Value
                            PageHeader_Lines = TmpRS.Fields("V2").Value
                            PageBodyItems_Format = TmpRS.Fields("P3").Value
                            PageBody_Lines = TmpRS.Fields("V3").Value
                            PageSkipTopLines = TmpRS.Fields("V8").Value
                            PageBodyGrandT_Format = TmpRS.Fields("P4").Value
                            TotalLines = Split(PageBodyGrandT_Format, vbCrLf)
                            ' Line counts for these sections are the number of CRLF-split pieces,
                            ' so a trailing CRLF counts as one more, empty, line.
                            PageBodyGrandT_Lines = TotalLines.Length
                            PageBodySubTotal_Format = TmpRS.Fields("P5").Value
                            TotalLines = Split(PageBodySubTotal_Format, vbCrLf)
                            PageBodySubTotal_Lines = TotalLines.Length
                            PageBodyCarryF_Format = TmpRS.Fields("P6").Value
                            TotalLines = Split(PageBodyCarryF_Format, vbCrLf)
                            PageBodyCarryF_Lines = TotalLines.Length
                            PageBodyBSun_Format = TmpRS.Fields("P7").Value
                            TotalLines = Split(PageBodyBSun_Format, vbCrLf)
                            PageBodyBSun_Lines = TotalLines.Length
                            PageBodyBroughtD_Format = TmpRS.Fields("P8").Value
                            TotalLines = Split(PageBodyBroughtD_Format, vbCrLf)
                            PageBodyBroughtD_Lines = TotalLines.Length
                            PageFooter_Format = TmpRS.Fields("P9").Value
                            PageFooter_Lines = TmpRS.Fields("V4").Value
                            PageBlankFullUse = TmpRS.Fields("B1").Value
                            PageLandscape = TmpRS.Fields("B16").Value
                        End If
                        If TmpRS.State = ObjectStateEnum.adStateOpen Then TmpRS.Close()


                        TotalLines = Split(PageHeader_Format, vbCrLf)
                        txtPageCoding = ""
                        Dim HeaderLine As Integer
                        Dim HeaderStart As Integer
                        ' The header block is made exactly PageHeader_Lines long. A longer header
                        ' format is cut. A header of 3 lines with PageHeader_Lines 5 gives the 3
                        ' lines plus 2 empty lines.
                        If UBound(TotalLines) + 1 > Val(PageHeader_Lines) Then
                            For HeaderLine = 0 To (Val(PageHeader_Lines) - 1)
                                txtPageCoding = txtPageCoding + TotalLines(HeaderLine) + vbCrLf
                            Next HeaderLine
                        Else
                            For HeaderLine = 0 To UBound(TotalLines)
                                txtPageCoding = txtPageCoding + TotalLines(HeaderLine) + vbCrLf
                            Next HeaderLine
                            ' After a completed For loop, HeaderLine is one past UBound, which is
                            ' the count of lines already added, so padding starts there.
                            HeaderStart = HeaderLine
                            For HeaderLine = HeaderStart To (Val(PageHeader_Lines) - 1)
                                txtPageCoding = txtPageCoding + vbCrLf
                            Next HeaderLine
                        End If
                        TotalLines = PageLines

                    End If
                    '''''''''''' Underline_on
                    If tmpDesLins(0) = "ULINE_ON" Then
                        PrintStyle_ULINE_ON = True
                    End If

                    '''''''''' Underline_off
                    If tmpDesLins(0) = "ULINE_OFF" Then
                        PrintStyle_ULINE_ON = False
                    End If
                    '''''''''' Draw Image
                    If tmpDesLins(0) = "IMAGE" Then
                        Dim PictureToPrint As Image
                        PictureToPrint = Image.FromFile(tmpDesLins(1))
                        ' The image file path is element 1. It is drawn at the cursor, with
                        ' element 2 as width and element 3 as height.
                        e.Graphics.DrawImage(PictureToPrint, CSng(LEFT_POSTION), CSng(TOP_POSTION), CSng(Val(tmpDesLins(2))), CSng(Val(tmpDesLins(3))))
                        ' The image is disposed at once so the file is not held open after
                        ' drawing.
                        PictureToPrint.Dispose()
                        LEFT_POSTION = LEFT_POSTION + Val(tmpDesLins(3))
                    End If
                    '''''''''' Print Color
                    If tmpDesLins(0) = "COLOR_ON" Then
                        PrintColor_R = tmpDesLins(1)
                        PrintColor_G = tmpDesLins(2)
                        PrintColor_B = tmpDesLins(3)
                    End If
                    '''''''''' Print Color OFF
                    If tmpDesLins(0) = "COLOR_OFF" Then
                        ' Colour off returns to black, RGB 0,0,0.
                        PrintColor_R = 0
                        PrintColor_G = 0
                        PrintColor_B = 0
                    End If

                    '''''''''''' WaterMark
                    ''watermark | my text here | fontsize | angle) 
                    If tmpDesLins(0) = "WATERMARK" Then
                        ' Only the settings are stored here. The watermark itself is drawn once,
                        ' after all rows of the page.
                        PrintStyle_WATERMARK_ON = True
                        PrintStyle_TEXT_WaterMark = tmpDesLins(1)
                        PrintStyle_SIZE_WaterMark = tmpDesLins(2)
                        PrintStyle_Angle_WaterMark = tmpDesLins(3)
                    End If
                Next
                TOP_POSTION = TOP_POSTION + 15
                LEFT_POSTION = 12
            Next

            ' The large start values let the first comparison with a list entry replace
            ' TOP_POSTION.
            TOP_POSTION = 5000
            LEFT_POSTION = 5000
            Dim TmpTopPositionList(4) As String
            Dim TmpBottomPositionList(4) As String


            For I1 As Integer = 0 To myList2.Count - 1

                BOTTOM_POSTION = DEFAULT_BOTTOM
                For J1 As Integer = 0 To myList1.Count - 1

                    ' Entries in both lists are dash-separated number pairs. Val of a whole entry
                    ' reads only the number before the first dash.
                    TmpTopPositionList = Split(myList2(I1).ToString, "-")
                    TmpBottomPositionList = Split(myList1(J1).ToString, "-")

                    LEFT_POSTION = TmpTopPositionList(0)

                    If Val(TOP_POSTION) > Val(TmpBottomPositionList(0)) Then
                        TOP_POSTION = Val(myList1(J1).ToString)
                    ElseIf Val(TmpTopPositionList(1)) >= Val(TmpBottomPositionList(0)) Then
                        TOP_POSTION = Val(myList1(J1).ToString)
                    End If

                    ' BOTTOM_POSTION is reset for each myList2 entry and takes only the first
                    ' qualifying myList1 value, because the test requires it still to equal
                    ' DEFAULT_BOTTOM.
                    If TOP_POSTION <> Val(myList1(J1).ToString) And BOTTOM_POSTION = DEFAULT_BOTTOM And Val(TmpTopPositionList(0)) > Val(TmpBottomPositionList(1)) Then
                        BOTTOM_POSTION = Val(myList1(J1).ToString)
                    End If
                Next
            Next
            Dim I_RowPos, I_LinePos, I_ColPos, I_LetterPos As Integer

            I_RowPos = 10
            I_LinePos = 100

            I_ColPos = 10
            I_LetterPos = 100

            '''''''''''''''''''''' WaterMark

            If PrintStyle_WATERMARK_ON = True Then
                ' The flag is cleared before drawing, so a watermark token affects only the page
                ' on which it appears.
                PrintStyle_WATERMARK_ON = False
                ' An alpha of 50 makes the watermark text translucent over the printed content.
                Dim MyBrush As New SolidBrush(Color.FromArgb(50, 106, 90, 205))
                fontWaterMark = New Font(PrintStyle_FONT_WaterMark, PrintStyle_SIZE_WaterMark, FontStyle.Bold)
                ' Rotation about the page centre: shift the origin to the centre, rotate, then
                ' shift back. The angle is negated so a positive angle tilts the text
                ' counter-clockwise on the page.
                e.Graphics.TranslateTransform(pWidth / 2, pHeight / 2)
                e.Graphics.RotateTransform(PrintStyle_Angle_WaterMark * -1)
                e.Graphics.TranslateTransform(-1 * pWidth / 2, -1 * pHeight / 2)
                e.Graphics.DrawString(PrintStyle_TEXT_WaterMark, fontWaterMark, MyBrush, New RectangleF(0, 0, pWidth, pHeight))
                MyBrush.Dispose()
                fontWaterMark.Dispose()
            End If

            ' Leaving here after one page is what makes the print system raise PrintPage again.
            ' PrintPageNum, set above, selects the next page.
            If I < UBound(outtext) Then e.HasMorePages = True : Exit Sub


        Next I

        e.HasMorePages = False
        ' Reached only after the last page. Resetting the index lets the next preview or print
        ' start from the first page.
        PrintPageNum = 0
        Cursor = Cursors.Default

        My.Application.DoEvents()
    End Sub

End Class
