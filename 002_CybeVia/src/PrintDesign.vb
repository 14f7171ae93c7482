' Renders layouts into a PDF with PDFsharp from design text kept in master1 rows, each line
' holding brace tokens such as {FIELD,width,L} or keywords like BOLD_ON and HORIZ_LINE_FULL.
' Section formats load into module fields, builders append design lines to txtPageCoding or to
' their own buffers, and both CreatePdfSinglePage methods parse that text token by token. Field
' tokens call the PrintFuntions method of the same name through CallByName, and PrLine draws the
' result at a shared point cursor. Vertical rules are queued and drawn last between recorded
' horizontal rules, then any watermark. All state is module-level, so renders run one at a time.
Imports GALRAZO
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Partial Module PrintDesign
    'PDF
    Dim document As PdfDocument = New PdfDocument()
    ''' <summary>
    ''' The module starts with one document whose first page gfx draws on; newPDFFile_Create,
    ''' PrintNewPage and the NewPage token replace page and gfx, and every drawing call uses
    ''' whichever pair is current at that moment.
    ''' </summary>
    Dim page As PdfPage = document.AddPage()
    Dim gfx As XGraphics = XGraphics.FromPdfPage(page)
    ''' <summary>
    ''' One black pen serves the frame rectangles and every horizontal and vertical rule.
    ''' </summary>
    Dim pen As New XPen(XColor.FromArgb(0, 0, 0))
    Dim font As XFont = New XFont("Courier New", 10, FontStyle.Italic)
    ''' <summary>
    ''' Replaced at watermark time by a bold italic font built from the watermark face and size.
    ''' </summary>
    Dim fontWaterMark As XFont = New XFont("Courier New", 10, FontStyle.Italic)
    ''' <summary>
    ''' Page width and height in points, set by CreatePdfSinglePage_ForChecking; they size the frame
    ''' rectangles, the default right margin and the centre the watermark turns about.
    ''' </summary>
    Friend pWidth, pHeight As Integer
    'pdf end
    'variables for Print style
    Public PageStartPostion As Int32 = 0
    ''' <summary>
    ''' Cursor for the next drawing, in points from the page's top-left: TOP_POSTION moves down 12
    ''' per design line and LEFT_POSTION moves right as tokens are drawn, going back to 11 at each
    ''' new line. BOTTOM_POSTION is the lower end of the vertical rule being placed.
    ''' </summary>
    Dim TOP_POSTION As Int32 = 11
    Dim LEFT_POSTION As Int32 = 11
    Dim BOTTOM_POSTION As Int32 = 512

    ''' <summary>
    ''' Width in points given to each character when the cursor advances; 6 matches Courier New at
    ''' 10 points, whose glyphs are 0.6 em wide, so a 10-character field takes 10 × 6 + 1 = 61
    ''' points with the 1-point gap.
    ''' </summary>
    Dim FONT_SPACE As Int32 = 6
    ''' <summary>
    ''' Margins for full-width rules; DEFAULT_RIGHT becomes pWidth - 10 once the page width is
    ''' known, e.g. 585 on a 595-point page. DEFAULT_BOTTOM is where a vertical rule ends when no
    ''' rule below it is found.
    ''' </summary>
    Dim DEFAULT_LEFT As Int32 = 10
    Dim DEFAULT_RIGHT As Int32 = 782
    Dim DEFAULT_BOTTOM As Int32 = 512
    ''' <summary>
    ''' Right end of the current centred box; after centred text the cursor jumps to it plus one,
    ''' however wide the text came out.
    ''' </summary>
    Friend CENTER_ENDPOSTION As Int32 = 11
    ''' <summary>
    ''' True only while a CC token is drawn; PrLine then centres the text in a box instead of
    ''' drawing it from the left.
    ''' </summary>
    Dim CENTER_ALIGNMENT As Boolean
    ''' <summary>
    ''' Style state read by PrLine on every call; keywords in the design turn each flag on or off,
    ''' and every page start resets them to these values.
    ''' </summary>
    Dim PrintStyle_BOLD_ON As Boolean = False
    Dim PrintStyle_FONT_SIZE As Double = 10
    Dim PrintStyle_ITALIC_ON As Boolean = False
    Dim PrintStyle_ULINE_ON As Boolean = False
    Dim PrintStyle_COLOR_ON As Boolean = False
    Dim PrintStyle_STRIKEOUT_ON As Boolean = False
    Dim PrintStyle_FONT_ON As String = "Courier New"
    Dim PrintStyle_FONT_OFF As String = "Courier New"
    Dim PrintStyle_FONT_WaterMark As String = "Times New Roman"
    Dim PrintStyle_TEXT_WaterMark As String = "WATERMARK"
    Dim PrintStyle_SIZE_WaterMark As Double = 100
    Dim PrintStyle_Angle_WaterMark As Double = 45
    ''' <summary>
    ''' Set by a WATERMARK token; the watermark is drawn once at the end of the render and the flag
    ''' is then cleared.
    ''' </summary>
    Dim PrintStyle_WATERMARK_ON As Boolean = False

    ''' <summary>
    ''' Text colour used by PrLine; COLOR_ON sets the three parts from the token and COLOR_OFF
    ''' returns them to black.
    ''' </summary>
    Dim PrintColor_Code As String = "0,0,0"
    Dim PrintColor_R As Int32 = 0
    Dim PrintColor_G As Int32 = 0
    Dim PrintColor_B As Int32 = 0
    'end for print style

    'variables for fetching Data from master

    Dim PageLandscape As Boolean
    ''' <summary>
    ''' Section formats and line counts from the master1 row: each _Format holds design lines
    ''' separated by CRLF, and the header, sub-header and footer counts cap how many of those lines
    ''' are used or how many the section is padded to.
    ''' </summary>
    Dim PageSkipTopLines As Integer
    Dim PageHeader_Format As String
    Dim PageHeader_Lines As Integer
    Dim PageSubHeader_Format As String
    Dim PageSubHeader_Lines As Integer
    Dim PageBodyItems_Format As String
    Dim PageBody_Lines As Integer
    Dim PageBodySubTotal_Format As String
    Dim PageBodySubTotal_Lines As Integer
    Dim PageBodyBSun_Format As String
    Dim PageBodyBSun_Lines As Integer
    Dim PageBodyGrandT_Format As String
    Dim PageBodyGrandT_Lines As Integer
    Dim PageBodyCarryF_Format As String
    Dim PageBodyCarryF_Lines As Integer
    Dim PageBodyBroughtD_Format As String
    Dim PageBodyBroughtD_Lines As Integer
    Dim PageFooter_Format As String
    Dim PageFooter_Lines As Integer
    'End For variables for fetching Data from master
    'VARIBALES FOR PRINTING
    Friend TotalLines(), TotalBodyLines(), TotalCarryForwardLines(), TotalLns(), tmpDesLins() As String
    ''' <summary>
    ''' Design text of the page being built, one design line per CRLF; builders append to it and the
    ''' render methods parse it.
    ''' </summary>
    Dim txtPageCoding As String
    ''' <summary>
    ''' Divisor for pHeight in CreatePdfSinglePage_ForChecking; it has to be at least 1 before that
    ''' method runs.
    ''' </summary>
    Dim NoofDucumentInPage As Integer
    'End VARIBALES FOR PRINTING
    Dim PageAlreadyPrintLine As Integer
    Dim PageBlankFullUse As Boolean
    'END FUNCTION NEW PAGE
    Public CR_SrNo As Integer

#Region "PDF File Creation"
    ''' <summary>
    ''' Records of rules for the vertical pass: myList1 gets 'y-x1-x2' for each horizontal rule
    ''' drawn and myList2 gets 'x-top-x-bottom' for each queued vertical.
    ''' CreatePdfSinglePage_ForChecking, PrintNewPage and PrintHeaderNewPage clear both.
    ''' </summary>
    Dim myList1 As New List(Of String)()
    Dim myList2 As New List(Of String)()


    ''' <summary>
    ''' Writes the whole document to KPG.pdf in the application's startup folder and closes it;
    ''' newPDFFile_Create gives a fresh document for the next run.
    ''' </summary>
    Public Sub SavePDFFile(Optional ByRef MasterFormatCode As Object = 0, Optional ByRef Vchcode As Object = 0)
        document.Save(Application.StartupPath & "\KPG.pdf")
        document.Close()
    End Sub

    ''' <summary>
    ''' Starts a fresh document with one page and points gfx at it; pages drawn earlier stay with
    ''' the old document object.
    ''' </summary>
    Public Sub newPDFFile_Create()
        document = New PdfDocument()
        page = document.AddPage()
        gfx = XGraphics.FromPdfPage(page)
    End Sub

    ''' <summary>
    ''' Empties ten tables with unconditional deletes, so every row in each goes: nine through
    ''' RunTmpSqlQueryExecute and TmpCheckItemSerialNumer through RunSqlQueryExecute.
    ''' </summary>
    Public Sub BlankTable_ForNewMaster()

        Dim rsMato As New ADODB.Recordset
        Dim RsTmp As ADODB.Recordset
        RsTmp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  MutiPriceList  ")
        RsTmp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  MasterMCItem  ")
        RsTmp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  MasterBinItem  ")
        RsTmp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  MasterSerialNumer  ")
        RsTmp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  SerialNumerStructure  ")
        RsTmp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  ItemSerialNumer  ")
        RsTmp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  BatchDetails  ")
        RsTmp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  ItemParameterDetails  ")
        RsTmp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  ItemMRPWiseDetails ")
        Dim A As Integer
        RsTmp = GlobalConstant.C_EQ.RunSqlQueryExecute("Delete from  TmpCheckItemSerialNumer  ", A)
    End Sub

    ''' <summary>
    ''' Starts a new output page: resets the cursor and every style to the defaults, advances the
    ''' shared page number, adds a page in the orientation held in PageLandscape, frames it when
    ''' asked, and loads the first header lines into txtPageCoding. The master1 lookup uses vvchode
    ''' as its code.
    ''' </summary>
    Sub PrintNewPage(Optional ByRef vvchode As Long = 0)
        Dim PLIN As Integer

        PageAlreadyPrintLine = 0
        myList1.Clear() : myList2.Clear()
        TOP_POSTION = 11

        ' The loop runs PageSkipTopLines + 1 times, so with 2 skipped lines TOP_POSTION becomes 11
        ' + 3 × 11 = 44.
        For BP = 0 To PageSkipTopLines
            TOP_POSTION += 11
        Next

        'SET DEFAULT PRINT STYLE
        LEFT_POSTION = 11 : BOTTOM_POSTION = 512
        FONT_SPACE = 6
        DEFAULT_LEFT = 10 : DEFAULT_RIGHT = 782 : DEFAULT_BOTTOM = 512
        PrintStyle_BOLD_ON = False : PrintStyle_FONT_SIZE = 10
        PrintStyle_ITALIC_ON = False : PrintStyle_ULINE_ON = False
        PrintStyle_COLOR_ON = False : PrintStyle_STRIKEOUT_ON = False
        PrintStyle_FONT_ON = "Courier New" : PrintStyle_FONT_OFF = "Courier New"
        PrintStyle_FONT_WaterMark = "Times New Roman" : PrintStyle_TEXT_WaterMark = "WATERMARK"
        PrintStyle_SIZE_WaterMark = 100 : PrintStyle_Angle_WaterMark = 45
        PrintStyle_WATERMARK_ON = False
        PrintColor_Code = "0,0,0"
        PrintColor_R = 0 : PrintColor_G = 0 : PrintColor_B = 0
        'END SET DEFAULT PRINT STYLE
        DEFAULT_RIGHT = pWidth - 10

        ' A new page starts in preview mode with a placeholder code of 10 in PRINT_TMPVCHCODE; the
        ' render turns preview off as soon as a token carries a Vchcode above 0, and until then
        ' empty field values print as runs of X.
        GlobalConstant.PRINT_XXXXX_PREVIEW = True : GlobalConstant.PRINT_TMPVCHCODE = 10

        GlobalConstant.CurrentPageNumber += 1
        GlobalConstant.C_CI.CurrentPageNumber(GlobalConstant.CurrentPageNumber)
        LEFT_POSTION = 11 : FONT_SPACE = 6
        page = document.AddPage()
        If PageLandscape = True Then    'New
            page.Orientation = PageOrientation.Landscape
        Else
            page.Orientation = PageOrientation.Portrait
        End If
        gfx = XGraphics.FromPdfPage(page)

        ' KP_dr is closed first because an ADO recordset cannot be opened again while it is open;
        ' State 1 is adStateOpen.
        If CompInfo.KP_dr.State = 1 Then CompInfo.KP_dr.Close()
        CompInfo.KP_dr.Open("Select * from master1 where code = " & vvchode, CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        ' A nonzero B6 draws the page frame from x 10, one point above the top margin, 20 points
        ' narrower than the page and with its height cut by TOP_POSTION × PageSkipTopLines + 32;
        ' with pHeight 842, top 44 and 2 skipped lines that is 842 − 120 = 722.
        If CompInfo.KP_dr.Fields("B6").Value <> 0 Then
            gfx.DrawRectangle(pen, 10, TOP_POSTION - 1, pWidth - 20, pHeight - ((TOP_POSTION * PageSkipTopLines) + 32))
        End If

        ' A nonzero B18 puts the sub-header format at the top of this page instead of the main
        ' header. Either way at most the configured count is copied, so 7 design lines with a
        ' count of 5 give the first 5; a shorter format is copied as it is with no blank padding,
        ' and each copied line adds one to PageAlreadyPrintLine.
        If CompInfo.KP_dr.Fields("B18").Value <> 0 Then

            TotalLines = Split(PageSubHeader_Format, vbCrLf)
            txtPageCoding = ""
            If (UBound(TotalLines) + 1) > Val(PageSubHeader_Lines) Then
                For PLIN = 0 To Val(PageSubHeader_Lines) - 1
                    txtPageCoding = txtPageCoding & TotalLines(PLIN) & vbCrLf
                    PageAlreadyPrintLine += 1
                Next
            Else
                For PLIN = 0 To UBound(TotalLines)
                    txtPageCoding = txtPageCoding & TotalLines(PLIN) & vbCrLf
                    PageAlreadyPrintLine += 1
                Next
            End If
        Else
            TotalLines = Split(PageHeader_Format, vbCrLf)
            txtPageCoding = ""
            If (UBound(TotalLines) + 1) > Val(PageHeader_Lines) Then
                For PLIN = 0 To Val(PageHeader_Lines) - 1
                    txtPageCoding = txtPageCoding & TotalLines(PLIN) & vbCrLf
                    PageAlreadyPrintLine += 1
                Next
            Else
                For PLIN = 0 To UBound(TotalLines)
                    txtPageCoding = txtPageCoding & TotalLines(PLIN) & vbCrLf
                    PageAlreadyPrintLine += 1
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends the footer design to txtPageCoding, cut to PageFooter_Lines when longer;
    ''' txtPageCoding is not cleared here, so the footer lands after whatever the page text already
    ''' holds.
    ''' </summary>
    Private Sub PrintFooter()
        Dim PLIN As Integer
        TotalLines = Nothing
        TotalLines = Split(PageFooter_Format, vbCrLf)
        If (UBound(TotalLines) + 1) > Val(PageFooter_Lines) Then
            For PLIN = 0 To Val(PageFooter_Lines) - 1
                txtPageCoding = txtPageCoding & TotalLines(PLIN) & vbCrLf
            Next
        Else
            For PLIN = 0 To UBound(TotalLines)
                txtPageCoding = txtPageCoding & TotalLines(PLIN) & vbCrLf
            Next
            ' After the loop PLIN is one past the last index, i.e. the number of lines copied, so
            ' the padding loop starts at that count.
            Dim PLIN2 As Integer = PLIN
            ' Pads with blank lines up to PageFooter_Lines, so 3 design lines and a count of 5 add
            ' 2 blank lines.
            For PLIN = PLIN2 To Val(PageFooter_Lines) - 1
                txtPageCoding = txtPageCoding & vbCrLf
            Next
        End If
    End Sub

    ''' <summary>
    ''' Appends the sub-header design to txtPageCoding with the same cut-or-pad rule as PrintFooter,
    ''' using PageSubHeader_Lines.
    ''' </summary>
    Private Sub PrintSubHeader()
        Dim PLIN As Integer
        TotalLines = Nothing
        TotalLines = Split(PageSubHeader_Format, vbCrLf)
        If (UBound(TotalLines) + 1) > Val(PageSubHeader_Lines) Then
            For PLIN = 0 To Val(PageSubHeader_Lines) - 1
                txtPageCoding = txtPageCoding & TotalLines(PLIN) & vbCrLf
            Next
        Else
            For PLIN = 0 To UBound(TotalLines)
                txtPageCoding = txtPageCoding & TotalLines(PLIN) & vbCrLf
            Next
            Dim PLIN2 As Integer = PLIN
            ' Pads up to PageSubHeader_Lines, so 3 design lines and a count of 5 add 2 blank
            ' lines.
            For PLIN = PLIN2 To Val(PageSubHeader_Lines) - 1
                txtPageCoding = txtPageCoding & vbCrLf
            Next
        End If
    End Sub

    ''' <summary>
    ''' Carry-forward design lines collect here with their count; nothing in these methods resets
    ''' either, so repeated calls keep appending.
    ''' </summary>
    Dim tmpPrintCarryForward_Lines As Integer
    Dim tmpPrintCarryForward_Values As String
    ''' <summary>
    ''' Adds every carry-forward line with no cap, and nothing at all when the format is empty.
    ''' </summary>
    Private Sub PrintCarryForward()
        If Len(PageBodyCarryF_Format) > 0 Then
            TotalLines = Nothing
            TotalLines = Split(PageBodyCarryF_Format, vbCrLf)
            For PLIN = 0 To UBound(TotalLines)
                tmpPrintCarryForward_Values = tmpPrintCarryForward_Values & TotalLines(PLIN) & vbCrLf
                tmpPrintCarryForward_Lines += 1
            Next
        End If
    End Sub

    Dim tmpPrintBroughtDown_Lines As Integer
    Dim tmpPrintBroughtDown_Values As String
    ''' <summary>
    ''' Works like PrintCarryForward for the brought-down format; the length check, not the split,
    ''' decides whether any line is added.
    ''' </summary>
    Private Sub PrintBroughtForward()
        TotalLines = Nothing
        TotalLines = Split(PageBodyBroughtD_Format, vbCrLf)
        If Len(PageBodyBroughtD_Format) > 0 Then
            For PLIN = 0 To UBound(TotalLines)
                tmpPrintBroughtDown_Values = tmpPrintBroughtDown_Values & TotalLines(PLIN) & vbCrLf
                tmpPrintBroughtDown_Lines += 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Item lines and their count, appended by PrintItemEntries and not reset here.
    ''' </summary>
    Dim tmpPrintItemEntry_Lines As Integer
    Dim tmpPrintItemEntry_Values As String
    ''' <summary>
    ''' Repeats the item design once per tran2 row of type 1 for the Vchcode: with 2 rows and a
    ''' 3-line design up to 6 lines are added, those for row 1 first. Rows are only counted, not
    ''' read; each line carries its row number instead, and lines for which CheckblankItem returns
    ''' True are left out.
    ''' </summary>
    Private Sub PrintItemEntries(Optional ByRef Vchcode As Long = 0)
        Dim RsTmp3 As New ADODB.Recordset
        ' A client-side cursor makes RecordCount the real row count; a server-side dynamic cursor
        ' can report -1, and then the loop would not run.
        RsTmp3.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        TotalBodyLines = Nothing
        TotalBodyLines = Split(PageBodyItems_Format, vbCrLf)
        If Len(PageBodyItems_Format) > 0 Then
            If RsTmp3.State = 1 Then RsTmp3.Close()
            RsTmp3.Open(" select * from tran2 where trantype = 1 and vchcode = " & Vchcode, CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If RsTmp3.RecordCount > 0 Then
                For A1 = 1 To RsTmp3.RecordCount
                    For PLIN = 0 To UBound(TotalBodyLines)
                        If CheckblankItem(TotalBodyLines(PLIN), Vchcode, A1) = False Then
                            ' With a Vchcode above 0 each line is prefixed with a NewCreate_SrNo
                            ' token, e.g. '{NewCreate_SrNo,2}' for row 2; when rendered it sets
                            ' the serial number, so the fields later on that line read row 2.
                            If Vchcode > 0 Then
                                tmpPrintItemEntry_Values = tmpPrintItemEntry_Values & "{NewCreate_SrNo," & A1 & "}" & TotalBodyLines(PLIN) & vbCrLf
                                tmpPrintItemEntry_Lines += 1
                            Else
                                tmpPrintItemEntry_Values = tmpPrintItemEntry_Values & TotalBodyLines(PLIN) & vbCrLf
                                tmpPrintItemEntry_Lines += 1
                            End If
                        End If
                    Next
                Next
            End If
        End If
    End Sub

    Dim tmpPrintBS_Lines As Integer
    Dim tmpPrintBS_Values As String
    ''' <summary>
    ''' Works like PrintItemEntries for tran2 rows of type 2, without the blank-line check, and also
    ''' counts every added line into PageAlreadyPrintLine.
    ''' </summary>
    Private Sub PrintBillSundries(Optional ByRef Vchcode As Long = 0)
        Dim RsTmp1 As New ADODB.Recordset
        ' Client-side again so RecordCount gives the row count used by the loop.
        RsTmp1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        TotalLines = Nothing
        TotalLines = Split(PageBodyBSun_Format, vbCrLf)
        If Len(PageBodyBSun_Format) > 0 Then
            If RsTmp1.State = 1 Then RsTmp1.Close()
            RsTmp1.Open(" select * from tran2 where trantype = 2 and vchcode = " & Vchcode, CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If RsTmp1.RecordCount > 0 Then
                For A1 = 1 To RsTmp1.RecordCount
                    For PLIN = 0 To UBound(TotalLines)
                        If Vchcode > 0 Then
                            tmpPrintBS_Values = tmpPrintBS_Values & "{NewCreate_SrNo," & A1 & "}" & TotalLines(PLIN) & vbCrLf
                            PageAlreadyPrintLine += 1
                            tmpPrintBS_Lines += 1
                        Else
                            tmpPrintBS_Values = tmpPrintBS_Values & TotalLines(PLIN) & vbCrLf
                            PageAlreadyPrintLine += 1
                            tmpPrintBS_Lines += 1
                        End If
                    Next
                Next
            End If
        End If
    End Sub

    Dim tmpPrintSubTotal_Lines As Integer
    Dim tmpPrintSubTotal_Values As String
    ''' <summary>
    ''' Adds the whole sub-total format once per call, or nothing when it is empty; lines and count
    ''' accumulate in the two fields above.
    ''' </summary>
    Private Sub PrintSubTotal()
        TotalLines = Nothing
        TotalLines = Split(PageBodySubTotal_Format, vbCrLf)
        If Len(PageBodySubTotal_Format) > 0 Then
            For PLIN = 0 To UBound(TotalLines)
                tmpPrintSubTotal_Values = tmpPrintSubTotal_Values & TotalLines(PLIN) & vbCrLf
                tmpPrintSubTotal_Lines += 1
            Next
        End If
    End Sub

    Dim tmpPrintGrandTotal_Lines As Integer
    Dim tmpPrintGrandTotal_Values As String
    ''' <summary>
    ''' Adds the whole grand-total format once per call, or nothing when it is empty, accumulating
    ''' like PrintSubTotal.
    ''' </summary>
    Private Sub PrintGrandTotal()
        TotalLines = Nothing
        TotalLines = Split(PageBodyGrandT_Format, vbCrLf)
        If Len(PageBodyGrandT_Format) > 0 Then
            For PLIN = 0 To UBound(TotalLines)
                tmpPrintGrandTotal_Values = tmpPrintGrandTotal_Values & TotalLines(PLIN) & vbCrLf
                tmpPrintGrandTotal_Lines += 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Resets the page state like PrintNewPage but adds no page and reads no master1 row, then
    ''' loads the main header into txtPageCoding. Unlike PrintNewPage it sets the serial number to 1
    ''' and pads a short header with blank lines up to PageHeader_Lines, so 3 design lines and a
    ''' count of 5 give 5 lines.
    ''' </summary>
    Private Sub PrintHeaderNewPage()
        Dim PLIN As Integer

        PageAlreadyPrintLine = 0
        myList1.Clear() : myList2.Clear()
        TOP_POSTION = 11

        For BP = 0 To PageSkipTopLines
            TOP_POSTION += 11
        Next

        'SET DEFAULT PRINT STYLE
        LEFT_POSTION = 11 : BOTTOM_POSTION = 512
        FONT_SPACE = 6
        DEFAULT_LEFT = 10 : DEFAULT_RIGHT = 782 : DEFAULT_BOTTOM = 512
        PrintStyle_BOLD_ON = False : PrintStyle_FONT_SIZE = 10
        PrintStyle_ITALIC_ON = False : PrintStyle_ULINE_ON = False
        PrintStyle_COLOR_ON = False : PrintStyle_STRIKEOUT_ON = False
        PrintStyle_FONT_ON = "Courier New" : PrintStyle_FONT_OFF = "Courier New"
        PrintStyle_FONT_WaterMark = "Times New Roman" : PrintStyle_TEXT_WaterMark = "WATERMARK"
        PrintStyle_SIZE_WaterMark = 100 : PrintStyle_Angle_WaterMark = 45
        PrintStyle_WATERMARK_ON = False

        PrintColor_Code = "0,0,0"
        PrintColor_R = 0 : PrintColor_G = 0 : PrintColor_B = 0
        'END SET DEFAULT PRINT STYLE
        DEFAULT_RIGHT = pWidth - 10

        GlobalConstant.PRINT_XXXXX_PREVIEW = True : GlobalConstant.PRINT_TMPVCHCODE = 10 : GlobalConstant.PRINT_TMPSRNO = 1

        LEFT_POSTION = 11 : FONT_SPACE = 6
        TotalLines = Split(PageHeader_Format, vbCrLf)
        txtPageCoding = ""
        If (UBound(TotalLines) + 1) > Val(PageHeader_Lines) Then
            For PLIN = 0 To Val(PageHeader_Lines) - 1
                txtPageCoding = txtPageCoding & TotalLines(PLIN) & vbCrLf
                PageAlreadyPrintLine += 1
            Next
        Else
            For PLIN = 0 To UBound(TotalLines)
                txtPageCoding = txtPageCoding & TotalLines(PLIN) & vbCrLf
                PageAlreadyPrintLine += 1
            Next
            ' Padding lines count toward PageAlreadyPrintLine too, so it equals PageHeader_Lines
            ' whenever the header is short.
            Dim PLIN2 As Integer = PLIN
            For PLIN = PLIN2 To Val(PageHeader_Lines) - 1
                txtPageCoding = txtPageCoding & vbCrLf
                PageAlreadyPrintLine += 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Draws txtPageCoding onto the current page: each line is split at '{', every piece after the
    ''' first is one token, and text before the first '{' is never drawn. For 'Total
    ''' {GrandTotal,12,R}{BLANK_SPACE,2}' the tokens are 'GrandTotal,12,R' and 'BLANK_SPACE,2'.
    ''' Tokens print literal text or a field value, draw a rule or image, or change the style; the
    ''' cursor moves right after each drawn token and down 12 points after each line.
    ''' </summary>
    Private Sub CreatePdfSinglePage(Optional ByRef MasterFormatCode As Object = 0, Optional ByRef Vchcode As Object = 0)
        Dim ss1, ss2, tmpStr As String
        Dim HLIN As Integer
        Dim bb As String = txtPageCoding & vbCrLf & "XXXXXXXXXXXXXXXX---------------XXXXXXXXXXXXXXX"
        GlobalConstant.createtxtfile(bb)
        TotalLines = Nothing
        TotalLines = Split(txtPageCoding, vbCrLf)
        For FLIN = 0 To UBound(TotalLines)
            TotalLns = Split(TotalLines(FLIN), "{")
            For PLIN = 1 To UBound(TotalLns)
                tmpDesLins = Nothing
                ' Eleven commas are appended before the split, so a short token such as 'BOLD_ON'
                ' still has indexes 0 to 11 and the checks below read empty strings instead of
                ' failing; index 5 is then overwritten with Vchcode whatever the token held.
                tmpDesLins = Split(Replace(Trim(TotalLns(PLIN)), "}", "") & ",,,,,,,,,,,", ",")
                tmpDesLins(5) = Vchcode
                'CENTER ALIGNMENT
                If UCase(tmpDesLins(3)) = "L" Then
                    tmpStr = LSet(tmpDesLins(1).ToString, tmpDesLins(2))
                    PrLine(tmpStr, gfx, LEFT_POSTION, TOP_POSTION)
                    LEFT_POSTION += (Val(tmpDesLins(2)) * FONT_SPACE) + 1
                End If
                ' T draws the literal trimmed and advances by the length of the text in index 1,
                ' so 'Total' moves the cursor 5 × 6 + 1 = 31 points.
                If UCase(tmpDesLins(3)) = "T" Then
                    tmpStr = Trim(LSet(tmpDesLins(1).ToString, tmpDesLins(2)))
                    PrLine(tmpStr, gfx, LEFT_POSTION, TOP_POSTION)
                    LEFT_POSTION += (Val(Trim(tmpDesLins(1).ToString.Length)) * FONT_SPACE) + 1
                End If
                ' R right-aligns the literal in the width with RSet and advances by the full width
                ' like L.
                If UCase(tmpDesLins(3)) = "R" Then
                    tmpStr = RSet(tmpDesLins(1).ToString, tmpDesLins(2))
                    PrLine(tmpStr, gfx, LEFT_POSTION, TOP_POSTION)
                    LEFT_POSTION += (Val(tmpDesLins(2)) * FONT_SPACE) + 1
                End If
                ' C centres a literal in the width: for width 10 and 'Hello' the text starts (10 −
                ' 5) / 2 × 6 = 15 points in, and the cursor then goes to the box end plus one, 61
                ' points past where it began. A text longer than the width gives a negative offset
                ' and starts left of the cursor.
                If UCase(tmpDesLins(3)) = "C" Then
                    CENTER_ENDPOSTION = (LEFT_POSTION + (Val(tmpDesLins(2)) * FONT_SPACE))
                    If Val(Val(tmpDesLins(2) - tmpDesLins(1).Length)) <> 0 Then
                        LEFT_POSTION = ((tmpDesLins(2) - tmpDesLins(1).Length) / 2) * FONT_SPACE + LEFT_POSTION
                    Else
                        LEFT_POSTION = LEFT_POSTION
                    End If
                    tmpStr = Trim(tmpDesLins(1).ToString)
                    PrLine(tmpStr, gfx, LEFT_POSTION, TOP_POSTION)
                    LEFT_POSTION = CENTER_ENDPOSTION + 1
                End If
                'END CENTER ALIGNMENT
                'SRNO
                GlobalConstant.PRINT_TMPVCHCODE = Val(tmpDesLins(5))

                If GlobalConstant.PRINT_TMPVCHCODE > 0 Then GlobalConstant.PRINT_XXXXX_PREVIEW = False
                'FILL FIELD NAME IN CENTER
                If tmpDesLins(0) = "NewCreate_SrNo" Then
                    GlobalConstant.PRINT_XXXXX_PREVIEW = False
                    ss1 = tmpDesLins(0)
                    Dim PR As New PrintFuntions
                    GlobalConstant.PRINT_TMPSRNO = Val(tmpDesLins(1))
                    If Val(tmpDesLins(5)) > 0 Then
                        ss1 = CallByName(PR, ss1, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    Else
                        ss1 = CallByName(PR, ss1, CallType.Method)
                    End If
                End If
                'END FILL FIELD NAME IN CENTER
                'FILL FIELD NAME IN LEFT
                If UCase(tmpDesLins(2)) = "L" Then
                    ss1 = tmpDesLins(0)
                    Dim PR As New PrintFuntions
                    If Val(tmpDesLins(5)) > 0 Then
                        ss1 = CallByName(PR, ss1, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    Else
                        ss1 = CallByName(PR, ss1, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    End If
                    If GlobalConstant.PRINT_XXXXX_PREVIEW = True And ss1 = "" Then ss1 = StrDup(200, "X")
                    tmpStr = LSet(ss1, tmpDesLins(1))
                    PrLine(tmpStr, gfx, LEFT_POSTION, TOP_POSTION)
                    LEFT_POSTION += (Val(tmpDesLins(1)) * FONT_SPACE) + 1
                End If
                'END FILL FIELD NAME IN LEFT

                'FILL FIELD IN FULL
                If UCase(tmpDesLins(2)) = "T" Then
                    ss2 = tmpDesLins(0)
                    Dim PR1 As New PrintFuntions
                    If Val(tmpDesLins(5)) > 0 Then
                        ss2 = CallByName(PR1, ss2, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    Else
                        ss2 = CallByName(PR1, ss2, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    End If
                    If GlobalConstant.PRINT_XXXXX_PREVIEW = True And ss2 = "" Then ss2 = StrDup(200, "X")
                    tmpStr = Trim(LSet(ss2, tmpDesLins(1)))
                    PrLine(tmpStr, gfx, LEFT_POSTION, TOP_POSTION)
                    LEFT_POSTION += (tmpStr.Length * FONT_SPACE) + 1
                End If
                'END FILL FIELD IN FULL

                'FILL FIELD NAME IN RIGHT
                If UCase(tmpDesLins(2)) = "C" Then
                    ss1 = tmpDesLins(0)
                    Dim PR As New PrintFuntions
                    If Val(tmpDesLins(5)) > 0 Then
                        ss1 = CallByName(PR, ss1, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    Else
                        ss1 = CallByName(PR, ss1, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    End If
                    If GlobalConstant.PRINT_XXXXX_PREVIEW = True And ss1 = "" Then ss1 = StrDup(Int(tmpDesLins(1)), "X")
                    CENTER_ENDPOSTION = (LEFT_POSTION + (Val(tmpDesLins(1)) * FONT_SPACE))
                    If Val(Val(tmpDesLins(1) - ss1.Length)) <> 0 Then
                        LEFT_POSTION = ((tmpDesLins(1) - ss1.Length) / 2) * FONT_SPACE + LEFT_POSTION
                    Else
                        LEFT_POSTION = LEFT_POSTION
                    End If
                    tmpStr = Trim(ss1.ToString)
                    PrLine(tmpStr, gfx, LEFT_POSTION, TOP_POSTION)
                    LEFT_POSTION = CENTER_ENDPOSTION + 1
                End If

                'END FILL FIELD NAME IN RIGHT
                'CENTER ALIGNMENT
                If tmpDesLins(2) = "CC" Then
                    ss1 = tmpDesLins(0)
                    Dim PR As New PrintFuntions
                    If Val(tmpDesLins(5)) > 0 Then
                        ss1 = CallByName(PR, ss1, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    Else
                        ss1 = CallByName(PR, ss1, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    End If
                    If GlobalConstant.PRINT_XXXXX_PREVIEW = True And ss1 = "" Then ss1 = StrDup(200, "X")
                    CENTER_ALIGNMENT = True
                    CENTER_ENDPOSTION = LEFT_POSTION + (Val(tmpDesLins(1)) * FONT_SPACE) + 1
                    tmpStr = LSet(ss1, tmpDesLins(1))
                    PrLine(tmpStr, gfx, LEFT_POSTION, TOP_POSTION, CENTER_ENDPOSTION - LEFT_POSTION)
                    LEFT_POSTION += (Val(tmpDesLins(1)) * FONT_SPACE) + 1
                    CENTER_ALIGNMENT = False
                End If

                'END CENTER ALIGNMENT


                'RIGHT ALIGNMENT
                If UCase(tmpDesLins(2)) = "R" Then
                    ss2 = tmpDesLins(0)
                    Dim PR2 As New PrintFuntions
                    If Val(tmpDesLins(5)) > 0 Then
                        ss2 = CallByName(PR2, ss2, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    Else
                        ss2 = CallByName(PR2, ss2, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    End If
                    If GlobalConstant.PRINT_XXXXX_PREVIEW = True And ss2 = "" Then ss2 = StrDup(200, "X")
                    tmpStr = RSet(ss2, tmpDesLins(1))
                    PrLine(tmpStr, gfx, LEFT_POSTION, TOP_POSTION)
                    LEFT_POSTION += (Val(tmpDesLins(1)) * FONT_SPACE) + 1
                End If

                'END RIGHT ALIGNMENT
                ' "HORIZ_LINE", "HALF_LINE", 
                'VERTICAL LINE
                If tmpDesLins(0) = "VERTICAL_LINE_FULL" Then
                    PR_VERTICLE_LINE(pen, gfx, LEFT_POSTION + 2, TOP_POSTION, LEFT_POSTION + 2, TOP_POSTION + 15)
                End If
                'BLANK
                If tmpDesLins(0) = "BLANK_SPACE" Then
                    LEFT_POSTION += (Val(tmpDesLins(1)) * FONT_SPACE) + 1
                End If

                'END VERTICAL LINE
                If tmpDesLins(0) = "HORIZ_LINE_FULL" Then
                    If tmpDesLins(1) = "" Then
                        PR_HORIZONTAL_LINE(pen, gfx, DEFAULT_LEFT, TOP_POSTION + 12, DEFAULT_RIGHT, TOP_POSTION + 12)
                    Else
                        PR_HORIZONTAL_LINE(pen, gfx, tmpDesLins(1), TOP_POSTION + 12, tmpDesLins(2), TOP_POSTION + 12)
                    End If
                End If
                If tmpDesLins(0) = "HALF_LINE" Then
                    TOP_POSTION = TOP_POSTION + 6
                End If
                'FONT_ON
                If tmpDesLins(0) = "FONT_ON" Then
                    PrintStyle_FONT_ON = tmpDesLins(1) : PrintStyle_FONT_SIZE = tmpDesLins(2)
                End If
                'FONT_OFF"
                If tmpDesLins(0) = "FONT_OFF" Then
                    PrintStyle_FONT_ON = "Courier New" : PrintStyle_FONT_SIZE = 10
                End If
                'FONT_SIZE
                If tmpDesLins(0) = "FONT_SIZE" Then
                    PrintStyle_FONT_SIZE = tmpDesLins(1)
                End If
                'FONT_SIZE
                If tmpDesLins(0) = "FONT_SIZE_ON" Then
                    PrintStyle_FONT_SIZE = tmpDesLins(1)
                End If
                'FONT_SIZE_OFF
                If tmpDesLins(0) = "FONT_SIZE_OFF" Then
                    PrintStyle_FONT_SIZE = 10
                End If

                'BOLD_ON
                If tmpDesLins(0) = "BOLD_ON" Then
                    PrintStyle_BOLD_ON = True
                End If
                'BOLD_OFF
                If tmpDesLins(0) = "BOLD_OFF" Then
                    PrintStyle_BOLD_ON = False
                End If
                'ITALIC_ON
                If tmpDesLins(0) = "ITALIC_ON" Then
                    PrintStyle_ITALIC_ON = True
                End If
                'ITALIC_OFF
                If tmpDesLins(0) = "ITALIC_OFF" Then
                    PrintStyle_ITALIC_ON = False
                End If
                'STRIKEOUT_ON
                If tmpDesLins(0) = "STRIKEOUT_ON" Then
                    PrintStyle_STRIKEOUT_ON = True
                End If
                'STRIKEOUT_OFF
                If tmpDesLins(0) = "STRIKEOUT_OFF" Then
                    PrintStyle_STRIKEOUT_ON = False
                End If
                'NewPage
                If tmpDesLins(0) = "NewPage" Then
                    Dim PageLines As Object = TotalLines
                    page = document.AddPage()
                    gfx = XGraphics.FromPdfPage(page)
                    ' The new page starts at the top, as PrintNewPage does.
                    TOP_POSTION = 11 + (PageSkipTopLines + 1) * 11
                    ' Frame height here is pHeight − (TOP_POSTION × PageSkipTopLines + 21), with
                    ' PageSkipTopLines from before the reload below; with pHeight 842, 2 skipped
                    ' lines and top 44 it is 842 − 109 = 733.
                    gfx.DrawRectangle(pen, 10, TOP_POSTION - 1, pWidth - 20, pHeight - ((TOP_POSTION * PageSkipTopLines) + 21))
                    If CompInfo.KP_dr.State = 1 Then CompInfo.KP_dr.Close()
                    ' Val turns the Object code into a number before it goes into the query.
                    CompInfo.KP_dr.Open("Select * from master1 where code = " & Val(MasterFormatCode), CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                    If CompInfo.KP_dr.RecordCount > 0 Then
                        PageHeader_Format = CompInfo.KP_dr.Fields("P1").Value
                        PageHeader_Lines = CompInfo.KP_dr.Fields("V2").Value
                        PageBodyItems_Format = CompInfo.KP_dr.Fields("P3").Value
                        PageBody_Lines = CompInfo.KP_dr.Fields("V3").Value
                        PageSkipTopLines = CompInfo.KP_dr.Fields("V8").Value
                        'GRAND T
                        PageBodyGrandT_Format = CompInfo.KP_dr.Fields("P4").Value
                        ' The line counts of these body sections are the number of CRLF-separated
                        ' lines in each format, not stored values.
                        TotalLines = Split(PageBodyGrandT_Format, vbCrLf)
                        PageBodyGrandT_Lines = TotalLines.Length

                        'SUB T
                        PageBodySubTotal_Format = CompInfo.KP_dr.Fields("P5").Value
                        TotalLines = Split(PageBodySubTotal_Format, vbCrLf)
                        PageBodySubTotal_Lines = TotalLines.Length

                        'CARRY F 
                        PageBodyCarryF_Format = CompInfo.KP_dr.Fields("P6").Value
                        TotalLines = Split(PageBodyCarryF_Format, vbCrLf)
                        PageBodyCarryF_Lines = TotalLines.Length

                        'BILL SUN
                        PageBodyBSun_Format = CompInfo.KP_dr.Fields("P7").Value
                        TotalLines = Split(PageBodyBSun_Format, vbCrLf)
                        PageBodyBSun_Lines = TotalLines.Length
                        'BOUGHT DOWN
                        PageBodyBroughtD_Format = CompInfo.KP_dr.Fields("P8").Value
                        TotalLines = Split(PageBodyBroughtD_Format, vbCrLf)
                        PageBodyBroughtD_Lines = TotalLines.Length

                        PageFooter_Format = CompInfo.KP_dr.Fields("P9").Value
                        PageFooter_Lines = CompInfo.KP_dr.Fields("V4").Value
                        PageBlankFullUse = CompInfo.KP_dr.Fields("B1").Value
                        PageLandscape = CompInfo.KP_dr.Fields("B16").Value
                    End If

                    If PageLandscape = True Then
                        page.Orientation = PageOrientation.Landscape
                    Else
                        page.Orientation = PageOrientation.Portrait
                    End If
                    ' The header is cut or padded to PageHeader_Lines as in PrintHeaderNewPage.
                    TotalLines = Split(PageHeader_Format, vbCrLf)
                    txtPageCoding = ""
                    If (UBound(TotalLines) + 1) > Val(PageHeader_Lines) Then
                        For HLIN = 0 To Val(PageHeader_Lines) - 1
                            txtPageCoding = txtPageCoding & TotalLines(HLIN) & vbCrLf
                        Next
                    Else
                        For HLIN = 0 To UBound(TotalLines)
                            txtPageCoding = txtPageCoding & TotalLines(HLIN) & vbCrLf
                        Next
                        Dim PLIN2 As Integer = HLIN
                        For HLIN = PLIN2 To Val(PageHeader_Lines) - 1
                            txtPageCoding = txtPageCoding & vbCrLf
                        Next
                    End If
                    TotalLines = PageLines
                End If

                'END NEW PAGE
                ' "HORIZ_LINE", "HALF_LINE", "FONT_ON", "FONT_OFF", "FONT_SIZE", "FONT_SIZE_ON", "FONT_SIZE_OFF", "NewPage", "BOLD_ON", "BOLD_OFF", "ITALIC_ON", "ITALIC_OFF"
                If tmpDesLins(0) = "ULINE_ON" Then
                    PrintStyle_ULINE_ON = True
                End If
                If tmpDesLins(0) = "ULINE_OFF" Then
                    PrintStyle_ULINE_ON = False
                End If
                If tmpDesLins(0) = "IMAGE" Then
                    Dim image = XImage.FromFile(tmpDesLins(1))
                    ' The image file is read from the path in index 1 as given, and drawn at the
                    ' current position with the sizes from indexes 2 and 3 (width, height), in
                    ' points, and the cursor moves on by its width.
                    gfx.DrawImage(image, LEFT_POSTION, TOP_POSTION, Val(tmpDesLins(2)), Val(tmpDesLins(3)))
                    LEFT_POSTION += Val(tmpDesLins(2))
                    image.Dispose()
                End If

                'COLOR_ON 000,000,00
                If tmpDesLins(0) = "COLOR_ON" Then
                    PrintColor_R = tmpDesLins(1) : PrintColor_G = tmpDesLins(2) : PrintColor_B = tmpDesLins(3)

                End If
                'COLOR_OFF
                If tmpDesLins(0) = "COLOR_OFF" Then
                    PrintColor_R = 0 : PrintColor_G = 0 : PrintColor_B = 0
                End If


                ' WATERMARK takes the text, size and angle from indexes 1 to 3; only the last such
                ' token in a render counts, since the drawing happens once at the end.
                If tmpDesLins(0) = "WATERMARK" Then
                    PrintStyle_WATERMARK_ON = True
                    PrintStyle_TEXT_WaterMark = tmpDesLins(1)
                    PrintStyle_SIZE_WaterMark = tmpDesLins(2)
                    PrintStyle_Angle_WaterMark = tmpDesLins(3)
                End If
            Next
            ' Each design line is 12 points tall and starts again at x 11.
            TOP_POSTION += 12
            LEFT_POSTION = 11
            'NEW LINE
        Next
        ' 5000 lies beyond any page, so the first rule compared is always above it and becomes the
        ' top. TOP_POSTION is set back to 5000 for each vertical. With no rules in myList1 the
        ' inner loop never runs, and the vertical starts at its own queued x and top.
        TOP_POSTION = 5000 : LEFT_POSTION = 5000
        Dim mi1(4), mi2(4) As String
        ' Each queued vertical gets as its top the last recorded rule at or above its own top, or
        ' the first rule when none is, and as its bottom the first later rule that starts left of
        ' its x. With rules at y 50, 100 and 200 and a vertical queued at 120, it runs from 100 to
        ' 200. Val reads only the number before the first '-', so Val of a 'y-x1-x2' record is y.
        For i As Integer = 0 To myList2.Count - 1
            ' Each vertical ends at DEFAULT_BOTTOM unless a rule below it is found.
            BOTTOM_POSTION = DEFAULT_BOTTOM
            TOP_POSTION = 5000
            mi1 = Split(myList2(i).ToString, "-")
            LEFT_POSTION = mi1(0)
            If myList1.Count = 0 Then TOP_POSTION = Val(mi1(1))
            For y = 0 To myList1.Count - 1
                mi1 = Split(myList2(i).ToString, "-")
                mi2 = Split(myList1(y).ToString, "-")
                LEFT_POSTION = mi1(0)
                If Val(TOP_POSTION) > Val(mi2(0)) Then
                    TOP_POSTION = Val(myList1(y).ToString)
                ElseIf Val(mi1(1)) >= Val(mi2(0)) Then
                    TOP_POSTION = Val(myList1(y).ToString)
                End If
                ' The left-end test compares mi1(0) and mi2(1) as numbers.
                If TOP_POSTION <> Val(myList1(y).ToString) And BOTTOM_POSTION = DEFAULT_BOTTOM And Val(mi1(0)) > Val(mi2(1)) Then BOTTOM_POSTION = Val(myList1(y).ToString)
            Next
            PR_AllVERTICLE_LINE(pen, gfx, LEFT_POSTION, TOP_POSTION, LEFT_POSTION, BOTTOM_POSTION)
        Next
        Dim a, b, c, d As Integer

        a = 10 : b = 100 : c = page.Width.Point - 10 : d = 100

        ' Drawn after everything else and rotated about the centre given by pWidth and pHeight.
        ' The angle is negated because PDFsharp turns clockwise for positive angles on its y-down
        ' page, so 45 makes the text rise from left to right; the text is centred in a page-sized
        ' rectangle, and the rotation stays on gfx afterwards.
        If PrintStyle_WATERMARK_ON = True Then
            PrintStyle_WATERMARK_ON = False
            Dim brush As XBrush = New XSolidBrush(XColor.FromArgb(50, 106, 90, 205)) : ' a = 50, r 106 g 90 b 205
            fontWaterMark = New XFont(PrintStyle_FONT_WaterMark, PrintStyle_SIZE_WaterMark, FontStyle.Bold Or FontStyle.Italic)
            gfx.TranslateTransform(pWidth / 2, pHeight / 2)
            gfx.RotateTransform(PrintStyle_Angle_WaterMark * -1)
            gfx.TranslateTransform(-pWidth / 2, -pHeight / 2)
            gfx.DrawString(PrintStyle_TEXT_WaterMark, fontWaterMark, brush, New XRect(0, 0, page.Width.Point, page.Height.Point), XStringFormats.Center)
        End If
    End Sub

    ''' <summary>
    ''' Renders the design text SS onto the current page for the format MasterFormatCode, then saves
    ''' the document. It resets the styles, reads master1 for orientation and frame, sets pWidth,
    ''' pHeight and DEFAULT_RIGHT, reloads every section format, and parses SS like
    ''' CreatePdfSinglePage, except that a numeric index 3 also pins the serial number.
    ''' </summary>
    Sub CreatePdfSinglePage_ForChecking(Optional ByRef MasterFormatCode As Long = 0, Optional ByRef Vchcode As Long = 0, Optional ByRef SS As String = "")
        Dim ss1, ss2 As String
        Dim HLIN As Integer
        ' Any Error.txt in the application folder is deleted before each run.
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\Error.txt") Then
            Kill(My.Application.Info.DirectoryPath & "\Error.txt")
        End If
        'SET DEFAULT PRINT STYLE
        LEFT_POSTION = 11 : BOTTOM_POSTION = 512
        FONT_SPACE = 6
        DEFAULT_LEFT = 10 : DEFAULT_RIGHT = 782 : DEFAULT_BOTTOM = 512
        PrintStyle_BOLD_ON = False : PrintStyle_FONT_SIZE = 10
        PrintStyle_ITALIC_ON = False : PrintStyle_ULINE_ON = False
        PrintStyle_COLOR_ON = False : PrintStyle_STRIKEOUT_ON = False
        PrintStyle_FONT_ON = "Courier New" : PrintStyle_FONT_OFF = "Courier New"
        PrintStyle_FONT_WaterMark = "Times New Roman" : PrintStyle_TEXT_WaterMark = "WATERMARK"
        PrintStyle_SIZE_WaterMark = 100 : PrintStyle_Angle_WaterMark = 45
        PrintStyle_WATERMARK_ON = False

        PrintColor_Code = "0,0,0"
        PrintColor_R = 0 : PrintColor_G = 0 : PrintColor_B = 0
        'END SET DEFAULT PRINT STYLE
        Dim RsTmp1 As New ADODB.Recordset
        RsTmp1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        GlobalConstant.PRINT_XXXXX_PREVIEW = True : GlobalConstant.PRINT_TMPVCHCODE = 10 : GlobalConstant.PRINT_TMPSRNO = 1
        LEFT_POSTION = 11 : FONT_SPACE = 6

        myList1.Clear() : myList2.Clear()
        document.Info.Title = "Created By IXRIRA Global"

        ' This first read decides the orientation and whether to draw the frame. The record is
        ' reopened below to load the section formats.
        If CompInfo.KP_dr.State = 1 Then CompInfo.KP_dr.Close()
        CompInfo.KP_dr.Open("Select * from master1 where code = " & MasterFormatCode, CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        PageLandscape = CompInfo.KP_dr.Fields("B16").Value
        If PageLandscape = True Then    'New
            page.Orientation = PageOrientation.Landscape
        Else
            page.Orientation = PageOrientation.Portrait
        End If

        Dim description As String = "KPG.pdf"
        PrintStyle_WATERMARK_ON = False

        Dim a, b, c, d As Integer

        ' pWidth and pHeight are taken after this format's landscape flag is applied above, so
        ' they follow its orientation.
        a = 10 : pWidth = page.Width
        ' pHeight shares the page height among NoofDucumentInPage documents: 842 points over 2
        ' gives 421.
        pHeight = Val(page.Height.Point) / NoofDucumentInPage
        gfx = XGraphics.FromPdfPage(page)
        If CompInfo.KP_dr.Fields("B6").Value <> 0 Then
            gfx.DrawRectangle(pen, 10, TOP_POSTION - 1, pWidth - 20, pHeight - ((TOP_POSTION * PageSkipTopLines) + 21))
        End If
        DEFAULT_RIGHT = pWidth - 10
        'important
        If CompInfo.KP_dr.State = 1 Then CompInfo.KP_dr.Close()
        CompInfo.KP_dr.Open("Select * from master1 where code = " & MasterFormatCode, CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If CompInfo.KP_dr.RecordCount > 0 Then
            PageHeader_Format = CompInfo.KP_dr.Fields("P1").Value
            PageHeader_Lines = CompInfo.KP_dr.Fields("V2").Value

            ' The sub-header count is the number of lines in its own format, so PrintSubHeader
            ' neither cuts nor pads it when it uses this load.
            PageSubHeader_Format = CompInfo.KP_dr.Fields("P2").Value
            TotalLines = Split(PageSubHeader_Format, vbCrLf)
            PageSubHeader_Lines = TotalLines.Length

            PageBodyItems_Format = CompInfo.KP_dr.Fields("P3").Value
            PageBody_Lines = CompInfo.KP_dr.Fields("V3").Value
            PageSkipTopLines = CompInfo.KP_dr.Fields("V8").Value
            'GRAND T
            PageBodyGrandT_Format = CompInfo.KP_dr.Fields("P4").Value
            TotalLines = Split(PageBodyGrandT_Format, vbCrLf)
            PageBodyGrandT_Lines = TotalLines.Length
            'SUB T
            PageBodySubTotal_Format = CompInfo.KP_dr.Fields("P5").Value
            TotalLines = Split(PageBodySubTotal_Format, vbCrLf)
            PageBodySubTotal_Lines = TotalLines.Length
            'CARRY F 
            PageBodyCarryF_Format = CompInfo.KP_dr.Fields("P6").Value
            TotalLines = Split(PageBodyCarryF_Format, vbCrLf)
            PageBodyCarryF_Lines = TotalLines.Length
            'BILL SUN
            PageBodyBSun_Format = CompInfo.KP_dr.Fields("P7").Value
            TotalLines = Split(PageBodyBSun_Format, vbCrLf)
            PageBodyBSun_Lines = TotalLines.Length
            'BOUGHT DOWN
            PageBodyBroughtD_Format = CompInfo.KP_dr.Fields("P8").Value
            TotalLines = Split(PageBodyBroughtD_Format, vbCrLf)
            PageBodyBroughtD_Lines = TotalLines.Length
            PageFooter_Format = CompInfo.KP_dr.Fields("P9").Value
            PageFooter_Lines = CompInfo.KP_dr.Fields("V4").Value
            PageBlankFullUse = CompInfo.KP_dr.Fields("B1").Value
            PageLandscape = CompInfo.KP_dr.Fields("B16").Value
        End If
        ' Orientation from this format is applied again here, as it was before the frame and
        ' pWidth were taken.
        If PageLandscape = True Then    'New
            page.Orientation = PageOrientation.Landscape
        Else
            page.Orientation = PageOrientation.Portrait
        End If

        myList1.Clear() : myList2.Clear()
        'SET DEFAULT PRINT STYLE
        LEFT_POSTION = 11 : BOTTOM_POSTION = 512
        FONT_SPACE = 6
        DEFAULT_LEFT = 10 : DEFAULT_RIGHT = 782 : DEFAULT_BOTTOM = 512
        PrintStyle_BOLD_ON = False : PrintStyle_FONT_SIZE = 10
        PrintStyle_ITALIC_ON = False : PrintStyle_ULINE_ON = False
        PrintStyle_COLOR_ON = False : PrintStyle_STRIKEOUT_ON = False
        PrintStyle_FONT_ON = "Courier New" : PrintStyle_FONT_OFF = "Courier New"
        PrintStyle_FONT_WaterMark = "Times New Roman" : PrintStyle_TEXT_WaterMark = "WATERMARK"
        PrintStyle_SIZE_WaterMark = 100 : PrintStyle_Angle_WaterMark = 45
        PrintStyle_WATERMARK_ON = False

        PrintColor_Code = "0,0,0"
        PrintColor_R = 0 : PrintColor_G = 0 : PrintColor_B = 0
        'END SET DEFAULT PRINT STYLE
        DEFAULT_RIGHT = pWidth - 10

        GlobalConstant.PRINT_XXXXX_PREVIEW = True : GlobalConstant.PRINT_TMPVCHCODE = 10 : GlobalConstant.PRINT_TMPSRNO = 1
        LEFT_POSTION = 11 : FONT_SPACE = 6
        Dim SG1 As Integer = 0
        Dim SG2 As Integer = 0
        ' SS replaces any page text built earlier, and no header or body builder runs here, so SS
        ' has to hold every line to draw.
        txtPageCoding = SS
        Dim bb As String = txtPageCoding + vbCrLf + "XXXXXXXXXXXXXXXX---------------XXXXXXXXXXXXXXX"
        GlobalConstant.createtxtfile(bb)
        TotalLines = Nothing
        TotalLines = Split(txtPageCoding, vbCrLf)
        ' From here each line and token is handled as in CreatePdfSinglePage, apart from the
        ' serial-number pin below.
        For FLIN = 0 To UBound(TotalLines)
            TotalLns = Split(TotalLines(FLIN), "{")
            For PLIN = 1 To UBound(TotalLns)
                tmpDesLins = Nothing
                ' Same token split as CreatePdfSinglePage: at least 12 fields, with index 5
                ' replaced by Vchcode.
                tmpDesLins = Split(Replace(Trim(TotalLns(PLIN)), "}", "") + ",,,,,,,,,,,", ",")
                tmpDesLins(5) = Vchcode
                'CENTER ALIGNMENT
                If UCase(tmpDesLins(3)) = "L" Then
                    bb = LSet(tmpDesLins(1).ToString, tmpDesLins(2))
                    PrLine(bb, gfx, LEFT_POSTION, TOP_POSTION)
                    LEFT_POSTION += (Val(tmpDesLins(2)) * FONT_SPACE) + 1
                End If
                If UCase(tmpDesLins(3)) = "T" Then
                    bb = Trim(LSet(tmpDesLins(1).ToString, tmpDesLins(2)))
                    PrLine(bb, gfx, LEFT_POSTION, TOP_POSTION)
                    LEFT_POSTION += (Val(Trim(tmpDesLins(1).ToString.Length)) * FONT_SPACE) + 1
                End If
                If UCase(tmpDesLins(3)) = "R" Then
                    bb = RSet(tmpDesLins(1).ToString, tmpDesLins(2))
                    PrLine(bb, gfx, LEFT_POSTION, TOP_POSTION)
                    LEFT_POSTION += (Val(tmpDesLins(2)) * FONT_SPACE) + 1
                End If
                If UCase(tmpDesLins(3)) = "C" Then
                    CENTER_ENDPOSTION = (LEFT_POSTION + (Val(tmpDesLins(2)) * FONT_SPACE))
                    If Val(Val(tmpDesLins(2) - tmpDesLins(1).Length)) <> 0 Then
                        LEFT_POSTION = ((tmpDesLins(2) - tmpDesLins(1).Length) / 2) * FONT_SPACE + LEFT_POSTION
                    Else
                        LEFT_POSTION = LEFT_POSTION
                    End If
                    bb = Trim(tmpDesLins(1).ToString)
                    PrLine(bb, gfx, LEFT_POSTION, TOP_POSTION)
                    LEFT_POSTION = CENTER_ENDPOSTION + 1
                End If
                'END CENTER ALIGNMENT
                'SRNO
                GlobalConstant.PRINT_TMPVCHCODE = Val(tmpDesLins(5))
                ' Here a numeric fourth value pins the serial number, so "{FIELD,10,L,3}" reads
                ' row 3. Letters at index 3 give Val 0 and keep the current row, which lets the
                ' literal alignment letters share this slot. Colour, image and watermark tokens
                ' never pin it.
                If Val(tmpDesLins(3)) > 0 And tmpDesLins(0) <> "COLOR_ON" And tmpDesLins(0) <> "IMAGE" And tmpDesLins(0) <> "WATERMARK" Then
                    GlobalConstant.PRINT_TMPSRNO = Val(tmpDesLins(3))
                Else
                    GlobalConstant.PRINT_TMPSRNO = GlobalConstant.PRINT_TMPSRNO
                End If

                If GlobalConstant.PRINT_TMPVCHCODE > 0 Then GlobalConstant.PRINT_XXXXX_PREVIEW = False
                'FILL FIELD NAME IN CENTER
                If tmpDesLins(0) = "NewCreate_SrNo" Then
                    GlobalConstant.PRINT_XXXXX_PREVIEW = False
                    ss1 = tmpDesLins(0)
                    Dim PR As New PrintFuntions
                    GlobalConstant.PRINT_TMPSRNO = Val(tmpDesLins(1))
                    If Val(tmpDesLins(5)) > 0 Then
                        ss1 = CallByName(PR, ss1, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    Else
                        ss1 = CallByName(PR, ss1, CallType.Method)
                    End If
                End If
                'END FILL FIELD NAME IN CENTER

                'FILL FIELD NAME IN LEFT
                If UCase(tmpDesLins(2)) = "L" Then
                    ss1 = tmpDesLins(0)
                    Dim PR As New PrintFuntions
                    If Val(tmpDesLins(5)) > 0 Then
                        ss1 = CallByName(PR, ss1, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    Else
                        ss1 = CallByName(PR, ss1, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    End If
                    If GlobalConstant.PRINT_XXXXX_PREVIEW = True And ss1 = "" Then ss1 = StrDup(200, "X")
                    bb = LSet(ss1, tmpDesLins(1))
                    PrLine(bb, gfx, LEFT_POSTION, TOP_POSTION)
                    LEFT_POSTION += (Val(tmpDesLins(1)) * FONT_SPACE) + 1
                End If
                'END FILL FIELD NAME IN LEFT

                'FILL FIELD IN FULL
                If UCase(tmpDesLins(2)) = "T" Then
                    ss2 = tmpDesLins(0)
                    Dim PR1 As New PrintFuntions
                    If Val(tmpDesLins(5)) > 0 Then
                        ss2 = CallByName(PR1, ss2, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    Else
                        ss2 = CallByName(PR1, ss2, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    End If
                    If GlobalConstant.PRINT_XXXXX_PREVIEW = True And ss2 = "" Then ss2 = StrDup(200, "X")
                    bb = Trim(LSet(ss2, tmpDesLins(1)))
                    PrLine(bb, gfx, LEFT_POSTION, TOP_POSTION)
                    LEFT_POSTION += (bb.Length * FONT_SPACE) + 1
                End If
                'END FILL FIELD IN FULL

                'FILL FIELD NAME IN RIGHT
                If UCase(tmpDesLins(2)) = "C" Then
                    ss1 = tmpDesLins(0)
                    Dim PR As New PrintFuntions
                    If Val(tmpDesLins(5)) > 0 Then
                        ss1 = CallByName(PR, ss1, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    Else
                        ss1 = CallByName(PR, ss1, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    End If
                    If GlobalConstant.PRINT_XXXXX_PREVIEW = True And ss1 = "" Then ss1 = StrDup(Int(tmpDesLins(1)), "X")
                    CENTER_ENDPOSTION = (LEFT_POSTION + (Val(tmpDesLins(1)) * FONT_SPACE))
                    If Val(Val(tmpDesLins(1) - ss1.Length)) <> 0 Then
                        LEFT_POSTION = ((tmpDesLins(1) - ss1.Length) / 2) * FONT_SPACE + LEFT_POSTION
                    Else
                        LEFT_POSTION = LEFT_POSTION
                    End If
                    bb = Trim(ss1.ToString)
                    PrLine(bb, gfx, LEFT_POSTION, TOP_POSTION)
                    LEFT_POSTION = CENTER_ENDPOSTION + 1
                End If
                'END FILL FIELD NAME IN RIGHT
                'CENTER ALIGNMENT
                If tmpDesLins(2) = "CC" Then
                    ss1 = tmpDesLins(0)
                    Dim PR As New PrintFuntions
                    If Val(tmpDesLins(5)) > 0 Then
                        ss1 = CallByName(PR, ss1, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    Else
                        ss1 = CallByName(PR, ss1, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    End If
                    If GlobalConstant.PRINT_XXXXX_PREVIEW = True And ss1 = "" Then ss1 = StrDup(200, "X")
                    CENTER_ALIGNMENT = True
                    CENTER_ENDPOSTION = LEFT_POSTION + (Val(tmpDesLins(1)) * FONT_SPACE) + 1
                    bb = LSet(ss1, tmpDesLins(1))
                    PrLine(bb, gfx, LEFT_POSTION, TOP_POSTION, CENTER_ENDPOSTION - LEFT_POSTION)
                    LEFT_POSTION += (Val(tmpDesLins(1)) * FONT_SPACE) + 1
                    CENTER_ALIGNMENT = False
                End If

                'END CENTER ALIGNMENT


                'RIGHT ALIGNMENT
                If UCase(tmpDesLins(2)) = "R" Then
                    ss2 = tmpDesLins(0)
                    Dim PR2 As New PrintFuntions
                    If Val(tmpDesLins(5)) > 0 Then
                        ss2 = CallByName(PR2, ss2, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    Else
                        ss2 = CallByName(PR2, ss2, CallType.Method, GlobalConstant.PRINT_TMPVCHCODE, GlobalConstant.PRINT_TMPSRNO)
                    End If
                    If GlobalConstant.PRINT_XXXXX_PREVIEW = True And ss2 = "" Then ss2 = StrDup(200, "X")
                    bb = RSet(ss2, tmpDesLins(1))
                    PrLine(bb, gfx, LEFT_POSTION, TOP_POSTION)
                    LEFT_POSTION += (Val(tmpDesLins(1)) * FONT_SPACE) + 1
                End If

                'END RIGHT ALIGNMENT

                ' "HORIZ_LINE", "HALF_LINE", 

                'VERTICAL LINE
                If tmpDesLins(0) = "VERTICAL_LINE_FULL" Then
                    ' Queued only; the vertical pass after the loop fixes its ends.
                    PR_VERTICLE_LINE(pen, gfx, LEFT_POSTION + 2, TOP_POSTION, LEFT_POSTION + 2, TOP_POSTION + 15)
                End If
                'BLANK
                If tmpDesLins(0) = "BLANK_SPACE" Then
                    LEFT_POSTION += (Val(tmpDesLins(1)) * FONT_SPACE) + 1
                End If

                'END VERTICAL LINE
                If tmpDesLins(0) = "HORIZ_LINE_FULL" Then
                    If tmpDesLins(1) = "" Then
                        PR_HORIZONTAL_LINE(pen, gfx, DEFAULT_LEFT, TOP_POSTION + 12, DEFAULT_RIGHT, TOP_POSTION + 12)
                    Else
                        PR_HORIZONTAL_LINE(pen, gfx, tmpDesLins(1), TOP_POSTION + 12, tmpDesLins(2), TOP_POSTION + 12)
                    End If
                End If
                If tmpDesLins(0) = "HALF_LINE" Then
                    TOP_POSTION = TOP_POSTION + 6
                End If
                'FONT_ON
                If tmpDesLins(0) = "FONT_ON" Then
                    PrintStyle_FONT_ON = tmpDesLins(1) : PrintStyle_FONT_SIZE = tmpDesLins(2)
                End If
                'FONT_OFF"
                If tmpDesLins(0) = "FONT_OFF" Then
                    PrintStyle_FONT_ON = "Courier New" : PrintStyle_FONT_SIZE = 10
                End If
                'FONT_SIZE
                If tmpDesLins(0) = "FONT_SIZE" Then
                    PrintStyle_FONT_SIZE = tmpDesLins(1)
                End If
                'FONT_SIZE
                If tmpDesLins(0) = "FONT_SIZE_ON" Then
                    PrintStyle_FONT_SIZE = tmpDesLins(1)
                End If
                'FONT_SIZE_OFF
                If tmpDesLins(0) = "FONT_SIZE_OFF" Then
                    PrintStyle_FONT_SIZE = 10
                End If

                'BOLD_ON
                If tmpDesLins(0) = "BOLD_ON" Then
                    PrintStyle_BOLD_ON = True
                End If
                'BOLD_OFF
                If tmpDesLins(0) = "BOLD_OFF" Then
                    PrintStyle_BOLD_ON = False
                End If
                'ITALIC_ON
                If tmpDesLins(0) = "ITALIC_ON" Then
                    PrintStyle_ITALIC_ON = True
                End If
                'ITALIC_OFF
                If tmpDesLins(0) = "ITALIC_OFF" Then
                    PrintStyle_ITALIC_ON = False
                End If
                'STRIKEOUT_ON
                If tmpDesLins(0) = "STRIKEOUT_ON" Then
                    PrintStyle_STRIKEOUT_ON = True
                End If
                'STRIKEOUT_OFF
                If tmpDesLins(0) = "STRIKEOUT_OFF" Then
                    PrintStyle_STRIKEOUT_ON = False
                End If
                'NewPage
                If tmpDesLins(0) = "NewPage" Then
                    ' Same page break as in CreatePdfSinglePage; here MasterFormatCode is already
                    ' a Long and goes into the query as it is.
                    Dim PageLines As Object = TotalLines
                    page = document.AddPage()
                    gfx = XGraphics.FromPdfPage(page)
                    TOP_POSTION = 11 + (PageSkipTopLines + 1) * 11
                    ' Every page started by NewPage is framed, without the B6 check used for the
                    ' first page.
                    gfx.DrawRectangle(pen, 10, TOP_POSTION - 1, pWidth - 20, pHeight - ((TOP_POSTION * PageSkipTopLines) + 21))
                    If CompInfo.KP_dr.State = 1 Then CompInfo.KP_dr.Close()
                    CompInfo.KP_dr.Open("Select * from master1 where code = " & MasterFormatCode, CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                    If CompInfo.KP_dr.RecordCount > 0 Then
                        PageHeader_Format = CompInfo.KP_dr.Fields("P1").Value
                        PageHeader_Lines = CompInfo.KP_dr.Fields("V2").Value
                        PageBodyItems_Format = CompInfo.KP_dr.Fields("P3").Value
                        PageBody_Lines = CompInfo.KP_dr.Fields("V3").Value
                        PageSkipTopLines = CompInfo.KP_dr.Fields("V8").Value
                        'GRAND T
                        PageBodyGrandT_Format = CompInfo.KP_dr.Fields("P4").Value
                        TotalLines = Split(PageBodyGrandT_Format, vbCrLf)
                        PageBodyGrandT_Lines = TotalLines.Length

                        'SUB T
                        PageBodySubTotal_Format = CompInfo.KP_dr.Fields("P5").Value
                        TotalLines = Split(PageBodySubTotal_Format, vbCrLf)
                        PageBodySubTotal_Lines = TotalLines.Length

                        'CARRY F 
                        PageBodyCarryF_Format = CompInfo.KP_dr.Fields("P6").Value
                        TotalLines = Split(PageBodyCarryF_Format, vbCrLf)
                        PageBodyCarryF_Lines = TotalLines.Length

                        'BILL SUN
                        PageBodyBSun_Format = CompInfo.KP_dr.Fields("P7").Value
                        TotalLines = Split(PageBodyBSun_Format, vbCrLf)
                        PageBodyBSun_Lines = TotalLines.Length
                        'BOUGHT DOWN
                        PageBodyBroughtD_Format = CompInfo.KP_dr.Fields("P8").Value
                        TotalLines = Split(PageBodyBroughtD_Format, vbCrLf)
                        PageBodyBroughtD_Lines = TotalLines.Length

                        PageFooter_Format = CompInfo.KP_dr.Fields("P9").Value
                        PageFooter_Lines = CompInfo.KP_dr.Fields("V4").Value
                        PageBlankFullUse = CompInfo.KP_dr.Fields("B1").Value
                        PageLandscape = CompInfo.KP_dr.Fields("B16").Value
                    End If

                    If PageLandscape = True Then
                        page.Orientation = PageOrientation.Landscape
                    Else
                        page.Orientation = PageOrientation.Portrait
                    End If
                    TotalLines = Split(PageHeader_Format, vbCrLf)
                    txtPageCoding = ""
                    If (UBound(TotalLines) + 1) > Val(PageHeader_Lines) Then
                        For HLIN = 0 To Val(PageHeader_Lines) - 1
                            txtPageCoding = txtPageCoding & TotalLines(HLIN) & vbCrLf
                        Next
                    Else
                        For HLIN = 0 To UBound(TotalLines)
                            txtPageCoding = txtPageCoding & TotalLines(HLIN) & vbCrLf
                        Next
                        Dim PLIN2 As Integer = HLIN
                        For HLIN = PLIN2 To Val(PageHeader_Lines) - 1
                            txtPageCoding = txtPageCoding & vbCrLf
                        Next
                    End If
                    TotalLines = PageLines
                End If

                'END NEW PAGE
                ' "HORIZ_LINE", "HALF_LINE", "FONT_ON", "FONT_OFF", "FONT_SIZE", "FONT_SIZE_ON", "FONT_SIZE_OFF", "NewPage", "BOLD_ON", "BOLD_OFF", "ITALIC_ON", "ITALIC_OFF"

                If tmpDesLins(0) = "ULINE_ON" Then
                    PrintStyle_ULINE_ON = True
                End If
                If tmpDesLins(0) = "ULINE_OFF" Then
                    PrintStyle_ULINE_ON = False
                End If
                If tmpDesLins(0) = "IMAGE" Then
                    Dim image = XImage.FromFile(tmpDesLins(1))
                    gfx.DrawImage(image, LEFT_POSTION, TOP_POSTION, Val(tmpDesLins(2)), Val(tmpDesLins(3)))
                    LEFT_POSTION += Val(tmpDesLins(2))
                    image.Dispose()
                End If

                'COLOR_ON 000,000,00
                If tmpDesLins(0) = "COLOR_ON" Then
                    PrintColor_R = tmpDesLins(1) : PrintColor_G = tmpDesLins(2) : PrintColor_B = tmpDesLins(3)

                End If
                'COLOR_OFF
                If tmpDesLins(0) = "COLOR_OFF" Then
                    PrintColor_R = 0 : PrintColor_G = 0 : PrintColor_B = 0
                End If


                If tmpDesLins(0) = "WATERMARK" Then
                    PrintStyle_WATERMARK_ON = True
                    PrintStyle_TEXT_WaterMark = tmpDesLins(1)
                    PrintStyle_SIZE_WaterMark = tmpDesLins(2)
                    PrintStyle_Angle_WaterMark = tmpDesLins(3)
                End If
            Next
            TOP_POSTION += 12
            LEFT_POSTION = 11
            'NEW LINE
        Next
        ' Same vertical pass as in CreatePdfSinglePage: each queued vertical runs from the nearest
        ' rule at or above it to the next rule starting left of it, or to DEFAULT_BOTTOM.
        TOP_POSTION = 5000 : LEFT_POSTION = 5000
        Dim mi1(4), mi2(4) As String
        For i As Integer = 0 To myList2.Count - 1
            BOTTOM_POSTION = DEFAULT_BOTTOM
            TOP_POSTION = 5000
            mi1 = Split(myList2(i).ToString, "-")
            LEFT_POSTION = mi1(0)
            If myList1.Count = 0 Then TOP_POSTION = Val(mi1(1))
            For y = 0 To myList1.Count - 1
                mi1 = Split(myList2(i).ToString, "-")
                mi2 = Split(myList1(y).ToString, "-")
                LEFT_POSTION = mi1(0)
                If Val(TOP_POSTION) > Val(mi2(0)) Then
                    TOP_POSTION = Val(myList1(y).ToString)
                ElseIf Val(mi1(1)) >= Val(mi2(0)) Then
                    TOP_POSTION = Val(myList1(y).ToString)
                End If
                If TOP_POSTION <> Val(myList1(y).ToString) And BOTTOM_POSTION = DEFAULT_BOTTOM And Val(mi1(0)) > Val(mi2(1)) Then BOTTOM_POSTION = Val(myList1(y).ToString)
            Next
            PR_AllVERTICLE_LINE(pen, gfx, LEFT_POSTION, TOP_POSTION, LEFT_POSTION, BOTTOM_POSTION)
        Next

        a = 10 : b = 100 : c = page.Width.Point - 10 : d = 100

        ' Drawn before the save below so the written file includes it.
        If PrintStyle_WATERMARK_ON = True Then
            PrintStyle_WATERMARK_ON = False
            Dim brush As XBrush = New XSolidBrush(XColor.FromArgb(50, 106, 90, 205)) : ' a = 50, r 106 g 90 b 205
            fontWaterMark = New XFont(PrintStyle_FONT_WaterMark, PrintStyle_SIZE_WaterMark, FontStyle.Bold Or FontStyle.Italic)
            gfx.TranslateTransform(pWidth / 2, pHeight / 2)
            gfx.RotateTransform(PrintStyle_Angle_WaterMark * -1)
            gfx.TranslateTransform(-pWidth / 2, -pHeight / 2)
            gfx.DrawString(PrintStyle_TEXT_WaterMark, fontWaterMark, brush, New XRect(0, 0, page.Width.Point, page.Height.Point), XStringFormats.Center)
        End If
        ' Saved without closing, so the same document can still take pages; SavePDFFile saves and
        ' closes.
        document.Save(Application.StartupPath & "\KPG.pdf")

    End Sub

    ''' <summary>
    ''' Queues a vertical rule as 'x-top-x-bottom' in myList2 instead of drawing it, and moves the
    ''' cursor 3 points right. With the cursor at 100 and the line top at 50 the call records
    ''' '102-50-102-65' and the cursor becomes 103.
    ''' </summary>
    Sub PR_VERTICLE_LINE(ByRef pen As XPen, ByRef gfx As XGraphics, ByRef a As Integer, ByRef b As Integer, ByRef c As Integer, ByRef d As Integer)
        LEFT_POSTION = LEFT_POSTION + 3
        myList2.Add(a & "-" & b & "-" & c & "-" & d)
    End Sub
    ''' <summary>
    ''' Draws a finished vertical rule; only the vertical passes call it, once both ends are known.
    ''' </summary>
    Sub PR_AllVERTICLE_LINE(ByRef pen As XPen, ByRef gfx As XGraphics, ByRef a As Integer, ByRef b As Integer, ByRef c As Integer, ByRef d As Integer)
        gfx.DrawLine(pen, New XPoint(a, b), New XPoint(c, d))
    End Sub
    ''' <summary>
    ''' Draws a horizontal rule at once and records it as 'y-x1-x2' in myList1: a full rule on a
    ''' line whose top is 44, with margins 10 and 585, gives '56-10-585'. The vertical pass reads y
    ''' with Val and compares x1 with each vertical's x.
    ''' </summary>
    Sub PR_HORIZONTAL_LINE(ByRef pen As XPen, ByRef gfx As XGraphics, ByRef a As Integer, ByRef b As Integer, ByRef c As Integer, ByRef d As Integer)
        gfx.DrawLine(pen, New XPoint(a, b), New XPoint(c, d))
        TOP_POSTION = TOP_POSTION
        myList1.Add(b & "-" & a & "-" & c)
    End Sub
    ''' <summary>
    ''' Draws one piece of text at x, y in the current style, with the font rebuilt on every call
    ''' from PrintStyle_FONT_ON and PrintStyle_FONT_SIZE. Bold and italic combine, but strikeout or
    ''' underline replaces the whole style, strikeout first, so bold with underline on draws
    ''' underlined regular text.
    ''' </summary>
    Sub PrLine(ByRef SSTring As String, ByRef gfx As XGraphics, ByRef x As Integer, ByRef y As Integer, Optional ByRef CenterEndPoint As Integer = 11)
        Dim font1 As XFont = New XFont(PrintStyle_FONT_ON, PrintStyle_FONT_SIZE, FontStyle.Regular)
        If PrintStyle_BOLD_ON = True And PrintStyle_ITALIC_ON = False Then
            font1 = New XFont(PrintStyle_FONT_ON, PrintStyle_FONT_SIZE, FontStyle.Bold)
        ElseIf PrintStyle_BOLD_ON = True And PrintStyle_ITALIC_ON = True Then
            font1 = New XFont(PrintStyle_FONT_ON, PrintStyle_FONT_SIZE, FontStyle.Bold Or FontStyle.Italic)
        ElseIf PrintStyle_BOLD_ON = False And PrintStyle_ITALIC_ON = True Then
            font1 = New XFont(PrintStyle_FONT_ON, PrintStyle_FONT_SIZE, FontStyle.Italic)
        End If
        If PrintStyle_STRIKEOUT_ON = True Then
            font1 = New XFont(PrintStyle_FONT_ON, PrintStyle_FONT_SIZE, FontStyle.Strikeout)
        ElseIf PrintStyle_ULINE_ON = True Then
            font1 = New XFont(PrintStyle_FONT_ON, PrintStyle_FONT_SIZE, FontStyle.Underline)
        End If
        Dim bcodeColor As String = "0,255,0"
        Dim brush1 As XBrush = New XSolidBrush(XColor.FromArgb(PrintColor_R, PrintColor_G, PrintColor_B))
        ' Colour applies only to normal drawing; centred text is always black in a box that starts
        ' at x and is CenterEndPoint wide. Calls that pass no CenterEndPoint get a box 11 points
        ' wide.
        If CENTER_ALIGNMENT = False Then
            gfx.DrawString(SSTring, font1, brush1, x, y, XStringFormats.TopLeft)
        Else
            ' TopCenter centres the text across the box and keeps it at y.
            gfx.DrawString(SSTring, font1, XBrushes.Black, New XRect(x, y, CenterEndPoint, y), XStringFormats.TopCenter)
        End If
    End Sub

#End Region
End Module
