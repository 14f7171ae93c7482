' Draws one page of a print template held in txtPageCoding onto the Graphics of a
' PrintPageEventArgs. Each template line is split on "{" into tokens, and each token is a comma
' list whose fields pick literal text, a value fetched by member name from PrintFuntions through
' CallByName, a ruled line, an image, or a change to the shared font, colour and watermark state.
' LEFT_POSTION is a horizontal cursor that moves across a line, and TOP_POSTION moves down by
' PrintStyleTextHeight after each line; both are form-level state shared with PrLine and the other
' drawing helpers. A NewPage token rebuilds txtPageCoding from the header format read from
' master1. After the lines, the "a-b" entries of myList1 and myList2 are compared to set
' TOP_POSTION and BOTTOM_POSTION, and a pending watermark is drawn rotated about the page centre.
Imports GALRAZO
Imports ThoughtWorks.QRCode
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Printing
Partial Public Class FrmPrintingPreview
    Inherits System.Windows.Forms.Form

    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e2 As System.Drawing.Printing.PrintPageEventArgs)
        SetVariableForNewPage(False, 0)
        ' The frame is drawn from LEFT_POSTION and TOP_POSTION as they stand after
        ' SetVariableForNewPage(False, 0), so that call has to come first.
        e2.Graphics.DrawRectangle(pen, LEFT_POSTION - 2, TOP_POSTION, DefRight, DEFAULT_BOTTOM)

        Dim TxtTotalPrint As String
        ' The template is passed to createtxtfile with a separator line appended, before any
        ' drawing happens.
        TxtTotalPrint = txtPageCoding & vbNewLine & "XXXXXXXXXXXXXXXX---------------XXXXXXXXXXXXXXX"
        createtxtfile(TxtTotalPrint)
        TotalLines = Nothing
        TotalLines = Split(txtPageCoding, vbNewLine)
        ' Siri is Static, so it keeps its value between PrintPage calls on this form. Each page
        ' resumes with the template line after the last one started, because Siri is set to i + 1
        ' before that line's tokens run. Once the last line is done it is set back to 0.
        Static Siri As Integer = 0

        For i = Siri To UBound(TotalLines)
            Siri = i + 1
            ' Text before the first "{" on a line is dropped because the loop starts at index 1;
            ' "ab{X,10,L}{Y}" gives "ab", "X,10,L}" and "Y}", and only the last two are used.
            TotalLns = Split(TotalLines(i), "{")
            For ii = 1 To UBound(TotalLns)
                tmpDesLins = Nothing
                ' Eleven commas are appended so that indexes up to 11 exist even for short tokens;
                ' "Name,20,L" becomes 14 fields, the last 11 of them empty.
                tmpDesLins = Split(Replace(Trim(TotalLns(ii)), "}", "") & ",,,,,,,,,,,", ",")
                ' Field 5 is always overwritten with VchCode, so a value written there in the
                ' template has no effect.
                tmpDesLins(5) = VchCode
                ' When field 3 is an alignment letter, field 1 is literal text and field 2 is its
                ' width in characters; LSet pads or cuts the text to that width, and the cursor
                ' moves by width times FONT_SPACE plus 1.
                If UCase(tmpDesLins(3)) = "L" Then
                    PrLine(LSet(tmpDesLins(1).ToString, tmpDesLins(2)), e2.Graphics, LEFT_POSTION, TOP_POSTION, 11)
                    LEFT_POSTION = LEFT_POSTION + (Val(tmpDesLins(2)) * FONT_SPACE) + 1
                End If
                ' The trimmed text is drawn, but the cursor moves by the length of the untrimmed
                ' field 1 and not by the width.
                If UCase(tmpDesLins(3)) = "T" Then
                    PrLine(Trim(LSet(tmpDesLins(1).ToString, tmpDesLins(2))), e2.Graphics, LEFT_POSTION, TOP_POSTION, 11)
                    LEFT_POSTION = LEFT_POSTION + (Val(Trim(tmpDesLins(1).ToString.Length)) * FONT_SPACE) + 1
                End If
                If UCase(tmpDesLins(3)) = "R" Then
                    PrLine(RSet(tmpDesLins(1).ToString, tmpDesLins(2)), e2.Graphics, LEFT_POSTION, TOP_POSTION, 11)
                    LEFT_POSTION = LEFT_POSTION + (Val(tmpDesLins(2)) * FONT_SPACE) + 1
                End If
                If UCase(tmpDesLins(3)) = "C" Then
                    ' The cell is centred by shifting half the spare characters; with width 10 and
                    ' text "ABCD" the text starts 3 character widths in, and the cursor then jumps
                    ' to the cell end plus 1 whatever the text length was.
                    CENTER_ENDPOSTION = LEFT_POSTION + (Val(tmpDesLins(2)) * FONT_SPACE)
                    If Val(Val(tmpDesLins(2)) - tmpDesLins(1).Length()) <> 0 Then
                        LEFT_POSTION = (((Val(tmpDesLins(2)) - tmpDesLins(1).Length()) / 2) * FONT_SPACE) + LEFT_POSTION
                    Else
                        LEFT_POSTION = LEFT_POSTION
                    End If
                    PrLine(Trim(tmpDesLins(1).ToString), e2.Graphics, LEFT_POSTION, TOP_POSTION, 11)
                    LEFT_POSTION = CENTER_ENDPOSTION + 1
                End If
                PRINT_TMPVCHCODE = Val(tmpDesLins(5))
                ' Any VchCode above 0 turns preview filling off, so empty fetched values stay
                ' empty instead of becoming X runs.
                If PRINT_TMPVCHCODE > 0 Then PRINT_XXXXX_PREVIEW = False
                ' NewCreate_SrNo stores field 1 as the serial number used by the later lookups,
                ' then calls the member of that name with the voucher code and serial number, or
                ' with no arguments when VchCode is not above 0.
                If tmpDesLins(0) = "NewCreate_SrNo" Then
                    PRINT_XXXXX_PREVIEW = False
                    Dim aa As String = tmpDesLins(0)
                    Dim p_print As New PrintFuntions
                    PRINT_TMPSRNO = Val(tmpDesLins(1))

                    If Val(tmpDesLins(5)) > 0 Then
                        aa = CallByName(p_print, aa, 1, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                    Else
                        aa = CallByName(p_print, aa, CallType.Method)
                    End If
                End If
                ' In this form field 0 names a PrintFuntions member called as a method (CallType
                ' 1) with the voucher code and serial number, field 1 is the width and field 2 the
                ' alignment.
                If UCase(tmpDesLins(2)) = "L" Then
                    Dim aa As String = tmpDesLins(0)
                    Dim p_print As New PrintFuntions
                    If Val(tmpDesLins(5)) > 0 Then
                        aa = CallByName(p_print, aa, 1, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                    Else
                        aa = CallByName(p_print, aa, 1, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                    End If
                    ' In preview an empty result becomes 200 X characters, which LSet then cuts to
                    ' the cell width, so the layout shows filled cells.
                    If PRINT_XXXXX_PREVIEW And aa = "" Then aa = StrDup(200, "X")
                    PrLine(LSet(aa, tmpDesLins(1)), e2.Graphics, LEFT_POSTION, TOP_POSTION, 11)
                    LEFT_POSTION = LEFT_POSTION + (Val(tmpDesLins(1)) * FONT_SPACE) + 1
                End If
                If UCase(tmpDesLins(2)) = "T" Then
                    Dim aa As String = tmpDesLins(0)
                    Dim p_print As New PrintFuntions
                    If Val(tmpDesLins(5)) > 0 Then
                        aa = CallByName(p_print, aa, 1, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                    Else
                        aa = CallByName(p_print, aa, 1, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                    End If
                    If PRINT_XXXXX_PREVIEW And aa = "" Then aa = StrDup(200, "X")
                    PrLine(Trim(LSet(aa, tmpDesLins(1))), e2.Graphics, LEFT_POSTION, TOP_POSTION, 11)
                    ' The cursor moves by the trimmed length of the value, so the next token
                    ' starts right after the text and not at the end of the cell.
                    LEFT_POSTION = LEFT_POSTION + (Trim(LSet(aa, tmpDesLins(1))).Length * FONT_SPACE) + 1
                End If
                If UCase(tmpDesLins(2)) = "C" Then
                    Dim aa As String = tmpDesLins(0)
                    Dim p_print As New PrintFuntions
                    If Val(tmpDesLins(5)) > 0 Then
                        aa = CallByName(p_print, aa, 1, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                    Else
                        aa = CallByName(p_print, aa, 1, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                    End If
                    ' The centred preview fill is exactly the width in X characters, so the
                    ' centring offset comes out as zero.
                    If PRINT_XXXXX_PREVIEW And aa = "" Then aa = StrDup(CInt(tmpDesLins(1)), "X")
                    CENTER_ENDPOSTION = LEFT_POSTION + (Val(tmpDesLins(1)) * FONT_SPACE)
                    If Val(Val(tmpDesLins(1)) - aa.Length()) <> 0 Then
                        LEFT_POSTION = (((Val(tmpDesLins(1)) - aa.Length()) / 2) * FONT_SPACE) + LEFT_POSTION
                    Else
                        LEFT_POSTION = LEFT_POSTION
                    End If
                    PrLine(Trim(aa.ToString), e2.Graphics, LEFT_POSTION, TOP_POSTION, 11)
                    LEFT_POSTION = CENTER_ENDPOSTION + 1
                End If
                '----- Make Line Center on Whole Left and right position ------
                If tmpDesLins(2) = "CC" Then
                    Dim aa As String = tmpDesLins(0)
                    Dim p_print As New PrintFuntions
                    If Val(tmpDesLins(5)) > 0 Then
                        aa = CallByName(p_print, aa, 1, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                    Else
                        aa = CallByName(p_print, aa, 1, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                    End If
                    If PRINT_XXXXX_PREVIEW And aa = "" Then aa = StrDup(200, "X")
                    ' CENTER_ALIGNMENT and CENTER_ENDPOSTION are set only around this PrLine call
                    ' and cleared after it, so only this cell is drawn with them; "CC" is matched
                    ' without UCase and has to be written in upper case.
                    CENTER_ALIGNMENT = True
                    CENTER_ENDPOSTION = LEFT_POSTION + (Val(tmpDesLins(1)) * FONT_SPACE) + 1
                    PrLine(LSet(aa, tmpDesLins(1)), e2.Graphics, LEFT_POSTION, TOP_POSTION, 11)
                    LEFT_POSTION = LEFT_POSTION + (Val(tmpDesLins(1)) * FONT_SPACE) + 1
                    CENTER_ALIGNMENT = False
                End If
                If UCase(tmpDesLins(2)) = "R" Then
                    Dim aa As String = tmpDesLins(0)
                    Dim p_print As New PrintFuntions
                    If Val(tmpDesLins(5)) > 0 Then
                        aa = CallByName(p_print, aa, 1, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                    Else
                        aa = CallByName(p_print, aa, 1, PRINT_TMPVCHCODE, PRINT_TMPSRNO)
                    End If
                    If PRINT_XXXXX_PREVIEW And aa = "" Then aa = StrDup(200, "X")
                    PrLine(RSet(aa, tmpDesLins(1)), e2.Graphics, LEFT_POSTION, TOP_POSTION, 11)
                    LEFT_POSTION = LEFT_POSTION + (Val(tmpDesLins(1)) * FONT_SPACE) + 1
                End If
                If tmpDesLins(0) = "VERTICAL_LINE_FULL" Then
                    ' The vertical rule sits 2 units right of the cursor, is 15 units tall and
                    ' does not move the cursor.
                    PR_VERTICLE_LINE(pen, e2.Graphics, LEFT_POSTION + 2, TOP_POSTION, LEFT_POSTION + 2, TOP_POSTION + 15)

                End If
                If tmpDesLins(0) = "BLANK_SPACE" Then
                    LEFT_POSTION = LEFT_POSTION + (Val(tmpDesLins(1)) * FONT_SPACE) + 1
                    Exit Sub
                End If

                If tmpDesLins(0) = "HORIZ_LINE_FULL" Or tmpDesLins(0) = "HLINE" Then
                    ' With no field 1 the rule spans DEFAULT_LEFT to DEFAULT_RIGHT; otherwise
                    ' fields 1 and 2 are its start and end x, drawn at the current TOP_POSTION.
                    If tmpDesLins(1) = "" Then
                        PR_HORIZONTAL_LINE(pen, e2.Graphics, DEFAULT_LEFT, TOP_POSTION, DEFAULT_RIGHT, TOP_POSTION)
                    Else
                        PR_HORIZONTAL_LINE(pen, e2.Graphics, tmpDesLins(1), TOP_POSTION, tmpDesLins(2), TOP_POSTION)
                    End If
                End If
                ' HALF_LINE adds half a text height on top of the full step taken at the end of
                ' the line.
                If tmpDesLins(0) = "HALF_LINE" Then TOP_POSTION = TOP_POSTION + (PrintStyleTextHeight / 2)

                If tmpDesLins(0) = "FONT_ON" Then
                    ' Font tokens only set the shared style values read by later drawing; FONT_OFF
                    ' sets them back to Courier New at size 10.
                    PrintStyle_FONT_ON = tmpDesLins(1)
                    PrintStyle_FONT_SIZE = tmpDesLins(2)
                End If
                If tmpDesLins(0) = "FONT_OFF" Then
                    PrintStyle_FONT_ON = "Courier New"
                    PrintStyle_FONT_SIZE = 10
                End If

                If tmpDesLins(0) = "FONT_SIZE" Then PrintStyle_FONT_SIZE = tmpDesLins(1)
                If tmpDesLins(0) = "FONT_SIZE_ON" Then PrintStyle_FONT_SIZE = tmpDesLins(1)
                If tmpDesLins(0) = "FONT_SIZE_OFF" Then PrintStyle_FONT_SIZE = 10
                If tmpDesLins(0) = "BOLD_ON" Then PrintStyle_BOLD_ON = True
                If tmpDesLins(0) = "BOLD_OFF" Then PrintStyle_BOLD_ON = False
                If tmpDesLins(0) = "ITALIC_ON" Then PrintStyle_ITALIC_ON = True
                If tmpDesLins(0) = "ITALIC_OFF" Then PrintStyle_ITALIC_ON = False
                If tmpDesLins(0) = "STRIKEOUT_ON" Then PrintStyle_STRIKEOUT_ON = True
                If tmpDesLins(0) = "STRIKEOUT_OFF" Then PrintStyle_STRIKEOUT_ON = False
                If tmpDesLins(0) = "NewPage" Then
                    ' The frame height subtracts TOP_POSTION times PageSkipTopLines plus 21; with
                    ' pHeight 1100, TOP_POSTION 50 and PageSkipTopLines 2 it is 979.
                    ' PageSkipTopLines is the value held before the record below is read.
                    e2.Graphics.DrawRectangle(pen, 10, TOP_POSTION - 1, pWidth - 20, pHeight - ((TOP_POSTION * PageSkipTopLines) + 21))
                    ' TotalLines is reused below to count the lines of each format, so the page's
                    ' own array is kept here first.
                    Dim PageLines As Object = TotalLines
                    ' The recordset is closed first if it is open (State 1), because ADO cannot
                    ' open a recordset that is already open; 2 and 3 are the dynamic cursor and
                    ' optimistic lock.
                    If KP_dr.State = 1 Then KP_dr.Close()
                    KP_dr.Open("Select * from master1 where code = " & MasterFormatCode, KP_Conn, 2, 3)

                    ' Formats are refreshed only when a row is found, and otherwise the earlier
                    ' values stay. Each _Lines count for P4 to P8 is the number of split lines, so
                    ' "a", "b", "c" joined by newlines gives 3.
                    If KP_dr.RecordCount > 0 Then
                        PageHeader_Format = KP_dr.Fields("P1").Value
                        PageHeader_Lines = KP_dr.Fields("V2").Value

                        PageBodyItems_Format = KP_dr.Fields("P3").Value
                        PageBody_Lines = KP_dr.Fields("V3").Value
                        PageSkipTopLines = KP_dr.Fields("V8").Value

                        PageBodyGrandT_Format = KP_dr.Fields("P4").Value
                        TotalLines = Split(PageBodyGrandT_Format, vbNewLine)
                        PageBodyGrandT_Lines = TotalLines.Length


                        PageBodySubTotal_Format = KP_dr.Fields("P5").Value
                        TotalLines = Split(PageBodySubTotal_Format, vbNewLine)
                        PageBodySubTotal_Lines = TotalLines.Length

                        PageBodyCarryF_Format = KP_dr.Fields("P6").Value
                        TotalLines = Split(PageBodyCarryF_Format, vbNewLine)
                        PageBodyCarryF_Lines = TotalLines.Length

                        PageBodyBSun_Format = KP_dr.Fields("P7").Value
                        TotalLines = Split(PageBodyBSun_Format, vbNewLine)
                        PageBodyBSun_Lines = TotalLines.Length

                        PageBodyBroughtD_Format = KP_dr.Fields("P8").Value
                        TotalLines = Split(PageBodyBroughtD_Format, vbNewLine)
                        PageBodyBroughtD_Lines = TotalLines.Length

                        PageFooter_Format = KP_dr.Fields("P9").Value
                        PageFooter_Lines = KP_dr.Fields("V4").Value

                        PageBlankFullUse = KP_dr.Fields("B1").Value
                        PageLandscape = KP_dr.Fields("B16").Value
                    End If

                    TotalLines = Split(PageHeader_Format, vbNewLine)
                    txtPageCoding = ""
                    Dim hdrLine As Integer
                    ' The header is made exactly PageHeader_Lines lines long: with 5 template
                    ' lines and a count of 3 the first 3 are kept, and with 2 lines and a count of
                    ' 4 both are copied and then two blank lines are added, starting from hdrLine
                    ' 2.
                    If UBound(TotalLines) + 1 > Val(PageHeader_Lines) Then
                        For hdrLine = 0 To Val(PageHeader_Lines) - 1
                            txtPageCoding = txtPageCoding & TotalLines(hdrLine) & vbNewLine
                        Next
                    Else
                        For hdrLine = 0 To UBound(TotalLines)
                            txtPageCoding = txtPageCoding & TotalLines(hdrLine) & vbNewLine
                        Next
                        For kk As Integer = hdrLine To Val(PageHeader_Lines) - 1
                            txtPageCoding = txtPageCoding & vbNewLine
                        Next
                    End If
                    ' The page's own lines are put back, so the rows after NewPage are read from
                    ' this page and not from the header just built.
                    TotalLines = PageLines


                End If

                If tmpDesLins(0) = "ULINE_ON" Then PrintStyle_ULINE_ON = True
                If tmpDesLins(0) = "ULINE_OFF" Then PrintStyle_ULINE_ON = False

                If tmpDesLins(0) = "IMAGE" Then
                    ' Field 1 is the image file path, and fields 2 and 3 are the drawn width and
                    ' height; the image is disposed right after drawing, which releases the file.
                    Dim img As Image = Image.FromFile(tmpDesLins(1))
                    e2.Graphics.DrawImage(img, CSng(LEFT_POSTION), CSng(TOP_POSTION), CSng(Val(tmpDesLins(2))), CSng(Val(tmpDesLins(3))))
                    img.Dispose()
                    LEFT_POSTION = LEFT_POSTION + Val(tmpDesLins(3))
                End If

                If tmpDesLins(0) = "COLOR_ON" Then
                    ' COLOR_ON takes red, green and blue from fields 1 to 3, and COLOR_OFF returns
                    ' to black.
                    PrintColor_R = tmpDesLins(1)
                    PrintColor_G = tmpDesLins(2)
                    PrintColor_B = tmpDesLins(3)
                End If
                If tmpDesLins(0) = "COLOR_OFF" Then
                    PrintColor_R = 0
                    PrintColor_G = 0
                    PrintColor_B = 0
                End If

                If tmpDesLins(0) = "WATERMARK" Then
                    ' WATERMARK only records the text, size and angle here; the drawing happens
                    ' once, after all lines are done.
                    PrintStyle_WATERMARK_ON = True
                    PrintStyle_TEXT_WaterMark = tmpDesLins(1)
                    PrintStyle_SIZE_WaterMark = tmpDesLins(2)
                    PrintStyle_Angle_WaterMark = tmpDesLins(3)
                End If


            Next
            ' After each template line the cursor moves down one text height and goes back to the
            ' left margin of 12.
            TOP_POSTION = TOP_POSTION + PrintStyleTextHeight
            LEFT_POSTION = 12
        Next
        ' The job is done: the next one on this document (a second preview or print) starts again at the first line.
        Siri = 0
        ' TOP_POSTION starts far down at 5000 so that the first comparison takes the top value of
        ' a myList1 entry.
        TOP_POSTION = 5000
        LEFT_POSTION = 5000

        Dim bottompostions(4) As String
        Dim topPostions(4) As String
        For iii = 0 To myList2.Count - 1
            BOTTOM_POSTION = DEFAULT_BOTTOM
            For kkk = 0 To myList1.Count - 1
                ' Entries are "a-b" strings; Val on the whole entry reads only the part before the
                ' dash, so "120-300" yields 120.
                bottompostions = Split(myList2(iii).ToString, "-")
                topPostions = Split(myList1(kkk).ToString, "-")

                ' For each myList2 entry, LEFT_POSTION takes its first part and BOTTOM_POSTION
                ' starts again from DEFAULT_BOTTOM before the myList1 entries are scanned.
                LEFT_POSTION = bottompostions(0)
                If Val(TOP_POSTION) > Val(topPostions(0)) Then
                    TOP_POSTION = Val(myList1(kkk).ToString)
                Else
                    If (Val(bottompostions(1)) >= Val(topPostions(0))) Then
                        TOP_POSTION = Val(myList1(kkk).ToString)
                    End If
                End If
                If TOP_POSTION = Val(myList1(kkk).ToString) = False And BOTTOM_POSTION = DEFAULT_BOTTOM And bottompostions(0) > topPostions(1) = True Then
                    BOTTOM_POSTION = Val(myList1(kkk).ToString)

                End If
            Next
        Next

        Dim prnt_Y_Yuple As Integer = 10
        Dim prnt_Point As Integer = 100
        With PrintDocument1
            Dim Print_X_Yuple As Integer = 10
            Dim Print_Point As Integer = 100

            If PrintStyle_WATERMARK_ON Then
                ''********************************** Water Mark Start  ################
                PrintStyle_WATERMARK_ON = False
                ' Alpha 50 out of 255 makes the watermark text translucent, so the content under
                ' it stays readable.
                Dim myBrush = New SolidBrush(Color.FromArgb(50, 106, 90, 205))
                fontWaterMark = New Font(PrintStyle_FONT_WaterMark, PrintStyle_SIZE_WaterMark, FontStyle.Bold)

                ' Translating to the page centre, rotating, then translating back turns the text
                ' about the centre; the angle is negated so that a positive angle tilts the text
                ' counter-clockwise.
                e2.Graphics.TranslateTransform((pWidth / 2), pHeight / 2)
                e2.Graphics.RotateTransform(PrintStyle_Angle_WaterMark * -1)
                e2.Graphics.TranslateTransform(-pWidth / 2, -pHeight / 2)
                e2.Graphics.DrawString(PrintStyle_TEXT_WaterMark, fontWaterMark, myBrush, New Rectangle(0, 0, .DefaultPageSettings.Bounds.Width, .DefaultPageSettings.Bounds.Height))
                myBrush.Dispose()
                fontWaterMark.Dispose()


            End If

            ''********* Water Mark End *****************
        End With


    End Sub

End Class
