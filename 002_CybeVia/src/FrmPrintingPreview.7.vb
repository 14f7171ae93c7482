Imports System.Drawing.Printing

Partial Public Class FrmPrintingPreview

    ''' <summary>
    ''' Starts a page: pen and rule lists ready, margins and size from the printing document
    ''' (PrintDocument2 when P_Print, else PrintDocument1; A4 with no document or printer), positions at the
    ''' left (12) below the skipped lines plus P_Top, and the default style (Courier New 10, black,
    ''' no watermark). Units are hundredths of an inch.
    ''' </summary>
    Private Sub SetVariableForNewPage(ByVal P_Print As Boolean, ByVal P_Top As Integer)
        If pen Is Nothing Then pen = New Pen(Color.Black)
        If myList1 Is Nothing Then myList1 = New List(Of String)
        If myList2 Is Nothing Then myList2 = New List(Of String)
        myList1.Clear() : myList2.Clear()
        Dim Doc As PrintDocument = If(P_Print, PrintDocument2, PrintDocument1)
        If Doc Is Nothing OrElse PrinterSettings.InstalledPrinters.Count = 0 Then
            pWidth = If(PageLandscape, 1169, 827) : pHeight = If(PageLandscape, 827, 1169)
            Leftmargin = 50 : TopMargin = 50
        Else
            Doc.DefaultPageSettings.Landscape = PageLandscape
            ' The page's size, turned for Landscape (Mono's Bounds is the box inside the margins, Windows' the page).
            With Doc.DefaultPageSettings.PaperSize
                pWidth = If(PageLandscape, .Height, .Width) : pHeight = If(PageLandscape, .Width, .Height)
            End With
            Leftmargin = Doc.DefaultPageSettings.Margins.Left : TopMargin = Doc.DefaultPageSettings.Margins.Top
        End If
        PrintStyleTextHeight = 17
        ' Rows start at 12, where PrintPage takes each next row back: the full-width lines run 10 in from either edge.
        DEFAULT_LEFT = 10 : DEFAULT_RIGHT = pWidth - 10 : DEFAULT_BOTTOM = pHeight - TopMargin
        FONT_SPACE = FitStep(PageBodyItems_Format, DEFAULT_RIGHT - 12)
        S_PageSkipTopLines = PageSkipTopLines
        TOP_POSTION = TopMargin + P_Top + PageSkipTopLines * PrintStyleTextHeight
        LEFT_POSTION = 12
        PrintStyle_BOLD_ON = False : PrintStyle_ITALIC_ON = False : PrintStyle_ULINE_ON = False
        PrintStyle_COLOR_ON = False : PrintStyle_STRIKEOUT_ON = False : CENTER_ALIGNMENT = False
        PrintStyle_FONT_ON = "Courier New" : PrintStyle_FONT_OFF = "Courier New" : PrintStyle_FONT_SIZE = 10
        PrintStyle_FONT_WaterMark = "Times New Roman" : PrintStyle_TEXT_WaterMark = "WATERMARK"
        PrintStyle_SIZE_WaterMark = 100 : PrintStyle_Angle_WaterMark = 45 : PrintStyle_WATERMARK_ON = False
        PrintColor_Code = "0,0,0" : PrintColor_R = 0 : PrintColor_G = 0 : PrintColor_B = 0
    End Sub

    ''' <summary>
    ''' The column step: Courier New 10's (8.4), narrowed so that each line of the item row P_Row (its fields'
    ''' widths in columns, each field one more) ends within P_Room, as a 136-column row must on a portrait page.
    ''' </summary>
    Private Function FitStep(ByVal P_Row As String, ByVal P_Room As Double) As Double
        FitStep = 8.4
        For Each Line As String In Split(P_Row & "", vbCrLf)
            Dim Cols As Double = 0, Fields As Integer = 0
            For Each Token As String In Split(Line, "{")
                Dim F() As String = Split(Replace(Token, "}", "") & ",,,", ",")
                If InStr("|L|R|C|", "|" & UCase(F(3)) & "|") > 0 Then
                    Cols = Cols + Val(F(2)) : Fields = Fields + 1
                ElseIf InStr("|L|R|C|", "|" & UCase(F(2)) & "|") > 0 Or F(0) = "BLANK_SPACE" Then
                    Cols = Cols + Val(F(1)) : Fields = Fields + 1
                End If
            Next
            If Cols > 0 Then FitStep = Math.Min(FitStep, (P_Room - Fields) / Cols)
        Next
    End Function

    ''' <summary>Width of the page frame: the span of the full-width lines.</summary>
    Private Function DefRight() As Integer
        Return DEFAULT_RIGHT - DEFAULT_LEFT
    End Function

    ''' <summary>Reads print format P_Format's sections, line counts and page flags (B6: outer frame).</summary>
    Private Function LoadPrintFormat(ByVal P_Format As Long) As Boolean
        Dim Rs As ADODB.Recordset = C_EQ.RunSqlQueryReturn("Select * from master1 where code = " & P_Format, 1)
        If Rs.EOF Then Return False
        PageHeader_Format = TaxVariant(Rs.Fields("P1").Value & "") : PageHeader_Lines = Val(Rs.Fields("V2").Value & "")
        PageSubHeader_Lines = Split(Rs.Fields("P2").Value & "", vbCrLf).Length
        PageBodyItems_Format = TaxVariant(Rs.Fields("P3").Value & "") : PageBody_Lines = Val(Rs.Fields("V3").Value & "")
        PageSkipTopLines = Val(Rs.Fields("V8").Value & "")
        PageBodyGrandT_Format = TaxVariant(Rs.Fields("P4").Value & "") : PageBodyGrandT_Lines = Split(PageBodyGrandT_Format, vbCrLf).Length
        PageBodySubTotal_Format = TaxVariant(Rs.Fields("P5").Value & "") : PageBodySubTotal_Lines = Split(PageBodySubTotal_Format, vbCrLf).Length
        PageBodyCarryF_Format = TaxVariant(Rs.Fields("P6").Value & "") : PageBodyCarryF_Lines = Split(PageBodyCarryF_Format, vbCrLf).Length
        PageBodyBSun_Format = TaxVariant(Rs.Fields("P7").Value & "") : PageBodyBSun_Lines = Split(PageBodyBSun_Format, vbCrLf).Length
        PageBodyBroughtD_Format = TaxVariant(Rs.Fields("P8").Value & "") : PageBodyBroughtD_Lines = Split(PageBodyBroughtD_Format, vbCrLf).Length
        PageFooter_Format = Rs.Fields("P9").Value & "" : PageFooter_Lines = Val(Rs.Fields("V4").Value & "")
        PageBlankFullUse = IsOn(Rs.Fields("B1").Value)
        PageLandscape = IsOn(Rs.Fields("B16").Value)
        PrintOuter = IsOn(Rs.Fields("B6").Value)
        Return True
    End Function

    ''' <summary>
    ''' A section laid out per tax, each variant ended by {SPLIT_TAX_ARRAY} (no tax, CGST + SGST/UTGST, IGST),
    ''' keeps the voucher's one, as its sale / purchase type (Tran1 V3) gives the GST summary its tax: a taxed
    ''' type (V4 1 or 2) local (V5 0) or central (V5 1); any other type none.
    ''' </summary>
    Private Function TaxVariant(ByVal P_Section As String) As String
        Dim Parts() As String = Split(P_Section, "{SPLIT_TAX_ARRAY}")
        If UBound(Parts) = 0 Then Return P_Section
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select st.V4, st.V5 From Tran1 As h, Master1 As st Where h.VchCode = ? And st.Code = h.V3", 1, VchCode)
        Dim Kind As Integer = If(Not Rs.EOF AndAlso (Val(Rs.Fields(0).Value & "") = 1 Or Val(Rs.Fields(0).Value & "") = 2), Val(Rs.Fields(1).Value & "") + 1, 0)
        Dim Part As String = Parts(Math.Min(Kind, UBound(Parts) - 1))
        Return If(Part.StartsWith(vbCrLf), Part.Substring(2), Part)
    End Function

    Private Shared Function IsOn(ByVal P_Value As Object) As Boolean
        Return Val(P_Value & "") <> 0 Or UCase(P_Value & "") = "TRUE"
    End Function

    ''' <summary>Empties the section texts built for the previous voucher.</summary>
    Private Sub ClearSections()
        tmpPrintItemEntry_Values = "" : tmpPrintItemEntry_Lines = 0
        tmpPrintBS_Values = "" : tmpPrintBS_Lines = 0
        tmpPrintSubTotal_Values = "" : tmpPrintSubTotal_Lines = 0
        tmpPrintGrandTotal_Values = "" : tmpPrintGrandTotal_Lines = 0
        tmpPrintCarryForward_Values = "" : tmpPrintCarryForward_Lines = 0
        tmpPrintBroughtDown_Values = "" : tmpPrintBroughtDown_Lines = 0
    End Sub

    ''' <summary>
    ''' Builds every section of voucher P_VchCode in the loaded format: a voucher format (106) and an accounting
    ''' voucher's document (types 14 to 19) take the voucher's account lines as body rows, the others its item lines.
    ''' </summary>
    Private Sub BuildSections(ByVal P_VchCode As Long)
        ClearSections()
        If MastType = 106 Or (VchType >= 14 And VchType <= 19) Then PrintAccEntries(P_VchCode) Else PrintItemEntries(P_VchCode)
        PrintSubTotal()
        PrintBillSundries(P_VchCode)
        PrintGrandTotal(P_VchCode)
        PrintCarryForward()
        PrintBroughtForward()
    End Sub

    ''' <summary>
    ''' Lays voucher P_VchCode out in format P_Format as one continuous page text (txtPageCoding)
    ''' for PrintDocument1: header, item lines, sub total, bill sundries, grand total, footer.
    ''' </summary>
    Private Sub CreatePrintPreview_Test(ByVal P_Format As Long, ByVal P_VchCode As Long)
        If Not LoadPrintFormat(P_Format) Then Exit Sub
        SetVariableForNewPage(False, 0)
        PrintHeaderNewPageKPS()
        BuildSections(P_VchCode)
        txtPageCoding = txtPageCoding & tmpPrintItemEntry_Values & tmpPrintSubTotal_Values & tmpPrintBS_Values & tmpPrintGrandTotal_Values
        PrintFooter()
    End Sub

    ''' <summary>
    ''' Lays voucher P_VchCode out in format P_Format page by page into txtFinalPrinting for
    ''' PrintDocument2: each page has the header and PageBody_Lines item lines; a page that is
    ''' followed by another ends with the sub total and carry forward, the next one starts with
    ''' the brought forward; the last page has the sub total, bill sundries and grand total. The
    ''' footer closes every page.
    ''' </summary>
    Private Sub CreateUDTGettData_KPS(ByVal P_Format As Long, ByVal P_VchCode As Long)
        If Not LoadPrintFormat(P_Format) Then Exit Sub
        txtFinalPrinting = "" : PrintPageNum = 0
        SetVariableForNewPage(True, 0)
        BuildSections(P_VchCode)
        Dim Body As New List(Of String)(Split(tmpPrintItemEntry_Values & "", vbCrLf))
        If Body.Count > 0 AndAlso Body(Body.Count - 1) = "" Then Body.RemoveAt(Body.Count - 1)
        Dim PerPage As Integer = Math.Max(1, PageBody_Lines)
        Dim Pos As Integer = 0
        PrintHeaderNewPageKPS()
        Do
            Dim Take As Integer = Math.Min(PerPage, Body.Count - Pos)
            For L As Integer = Pos To Pos + Take - 1
                txtPageCoding = txtPageCoding & Body(L) & vbCrLf
            Next
            Pos = Pos + Take
            If Pos < Body.Count Then
                txtPageCoding = txtPageCoding & tmpPrintSubTotal_Values & tmpPrintCarryForward_Values
                PrintFooter()
                SaveCurrentPageForPrint(P_Format, P_VchCode)
                PrintHeaderNewPageKPS()
                txtPageCoding = txtPageCoding & tmpPrintBroughtDown_Values
            Else
                If PageBlankFullUse Then
                    For L As Integer = Take To PerPage - 1
                        txtPageCoding = txtPageCoding & vbCrLf
                    Next
                End If
                txtPageCoding = txtPageCoding & tmpPrintSubTotal_Values & tmpPrintBS_Values & tmpPrintGrandTotal_Values
                PrintFooter()
                SaveCurrentPageForPrint(P_Format, P_VchCode)
                Exit Do
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Replaces each "{P_Token,width,align...}" field in P_Line with literal text of that width and
    ''' alignment (commas in the text become spaces, as they split a token).
    ''' </summary>
    Private Function TokenAsText(ByVal P_Line As String, ByVal P_Token As String, ByVal P_Text As String) As String
        Dim K As Integer = InStr(1, P_Line, "{" & P_Token, CompareMethod.Text)
        Do While K > 0
            Dim E As Integer = InStr(K, P_Line, "}")
            If E = 0 Then Exit Do
            Dim Part() As String = Split(Mid(P_Line, K + 1, E - K - 1) & ",,", ",")
            Dim Lit As String = "{TEXT," & Replace(P_Text, ",", " ") & "," & Part(1) & "," & Part(2) & "}"
            P_Line = Strings.Left(P_Line, K - 1) & Lit & Mid(P_Line, E + 1)
            K = InStr(K + Lit.Length, P_Line, "{" & P_Token, CompareMethod.Text)
        Loop
        Return P_Line
    End Function

    ''' <summary>The parameter lines of item line P_SrNo: each line's parameter names, space separated, and its quantity.</summary>
    Private Function ItemParameterRows(ByVal P_SrNo As Long) As List(Of String())
        Dim Rows As New List(Of String())
        Dim Rs As ADODB.Recordset = C_EQ.RunSqlQueryReturn("Select * From ItemParameterDetails Where VchCode=" & VchCode & " And ItemSrno=" & P_SrNo & " Order By Srno", 1)
        While Not Rs.EOF
            Dim R(5) As String
            For P As Integer = 1 To 5
                R(P - 1) = C_MS.MasterParameterCode2Name(Rs.Fields("Para" & P).Value)
            Next
            R(5) = Format(Val(Rs.Fields("MainQty").Value & ""), "0.00")
            Rows.Add(R)
            Rs.MoveNext()
        End While
        Return Rows
    End Function

    ''' <summary>
    ''' Expands a continuing field of item line P_SrNo into one printed line per entry:
    ''' Item_Description_Continues gives the line's descriptions (Desc1-20 of Tran2), the parameter
    ''' tokens its parameter lines. The first line keeps the caller's place; the others are tied to
    ''' the same item line.
    ''' </summary>
    Private Function GetContinuesFields(ByVal P_Line As String, ByVal P_Token As String, ByVal P_SrNo As Long) As String
        Dim Entries As New List(Of String)
        If P_Token = "Item_Description_Continues" Then
            Dim Rs As ADODB.Recordset = C_EQ.RunSqlQueryReturn("Select * From Tran2 Where TranType=1 And VchCode=" & VchCode & " And SrNo=" & P_SrNo, 1)
            If Not Rs.EOF Then
                For D As Integer = 1 To 20
                    If Trim(Rs.Fields("Desc" & D).Value & "") <> "" Then Entries.Add(Trim(Rs.Fields("Desc" & D).Value & ""))
                Next
            End If
        Else
            For Each R As String() In ItemParameterRows(P_SrNo)
                Entries.Add(Trim(Join(R.Take(5).Where(Function(S) S <> "").ToArray(), " ")) & " " & R(5))
            Next
        End If
        If Entries.Count = 0 Then Return TokenAsText(P_Line, P_Token, "")
        Dim Result As String = TokenAsText(P_Line, P_Token, Entries(0))
        For N As Integer = 1 To Entries.Count - 1
            Result = Result & vbCrLf & "{NewCreate_SrNo," & P_SrNo & "}{NewCreatePara_SrNo," & P_SrNo & "}" & TokenAsText(P_Line, P_Token, Entries(N))
        Next
        Return Result
    End Function

    ''' <summary>Window type 1: the Columner_Parameter field lists the parameter lines one under another.</summary>
    Private Function GetParameterFields(ByVal P_Line As String, ByVal P_Token As String, ByVal P_SrNo As Long) As String
        Return GetContinuesFields(Replace(P_Line, "Columner_Parameter", P_Token, , , CompareMethod.Text), P_Token, P_SrNo)
    End Function

    ''' <summary>
    ''' The parameter block printed above item line P_SrNo: one indented line per parameter line,
    ''' a 12-character column per parameter in use and the quantity.
    ''' </summary>
    Private Function GetItemWiseParameter(ByVal P_SrNo As Long) As String
        Dim Block As String = ""
        Dim Cols As Integer = Math.Max(1, Math.Min(5, CInt(ConfInventoryVij.udtInvParameterDet.NumberofParameter)))
        For Each R As String() In ItemParameterRows(P_SrNo)
            Dim Line As String = "{NewCreate_SrNo," & P_SrNo & "}{BLANK_SPACE,4}"
            For P As Integer = 0 To Cols - 1
                Line = Line & "{TEXT," & Replace(R(P), ",", " ") & ",12,L}"
            Next
            Block = Block & Line & "{TEXT," & R(5) & ",10,R}" & vbCrLf
            tmpPrintItemEntry_Lines = tmpPrintItemEntry_Lines + 1
        Next
        Return Block
    End Function

    ''' <summary>
    ''' For stock journals (consumed lines first, then generated): P_Mode 1 turns the grand total
    ''' design into the consumed lines' sub total, modes 2 and 3 keep the grand and sub total for
    ''' the generated lines. A field is switched to its Consumed_ (mode 1) or Generated_ (modes 2,
    ''' 3) variant where PrintFuntions has one.
    ''' </summary>
    Private Function GetGeneratedConSumedSubtotals(ByVal P_Text As String, ByVal P_Mode As Integer) As String
        Dim Prefix As String = If(P_Mode = 1, "Consumed_", "Generated_")
        Dim Known As New HashSet(Of String)(GetType(GALRAZO.PrintFuntions).GetMethods().Select(Function(M) M.Name), StringComparer.OrdinalIgnoreCase)
        Dim Parts() As String = Split(P_Text & "", "{")
        For I As Integer = 1 To UBound(Parts)
            Dim Name As String = Split(Parts(I), ",")(0)
            If Not Name.StartsWith(Prefix) AndAlso Known.Contains(Prefix & Name) Then Parts(I) = Prefix & Parts(I)
        Next
        Return Join(Parts, "{")
    End Function

    ''' <summary>
    ''' Repeats a design line once per entry of the voucher: Tax_Summary_Header per tax line
    ''' (GSTSummary), FG_Items_Receivable_With_Process per finished-goods line (FGParameterDetails);
    ''' each copy is tied to its entry's serial number.
    ''' </summary>
    Private Function AdjustTaxSummaryInText(ByVal P_Line As String, ByVal P_Marker As String) As String
        Dim Tbl As String = If(InStr(1, P_Marker, "Tax_Summary", CompareMethod.Text) > 0, "GSTSummary", "FGParameterDetails")
        Dim Rs As ADODB.Recordset = C_EQ.RunSqlQueryReturn("Select SrNo From " & Tbl & " Where VchCode=" & VchCode & " Order By SrNo", 1)
        Dim Result As String = ""
        While Not Rs.EOF
            Dim Sr As Integer = Val(Rs.Fields("SrNo").Value & "")
            Result = Result & If(Result = "", "", vbCrLf) & "{NewCreate_SrNo," & Sr & "}" & AdjustSrNoInText(P_Line, P_Marker, Sr)
            Rs.MoveNext()
        End While
        Return Result
    End Function

    ''' <summary>
    ''' Draws the tokens of P_Tokens on the report page at the current place, moving right:
    ''' {TEXT,text,width,L|R|C|T}, {HORIZ_LINE_FULL}, {BOLD_ON/OFF}, {ITALIC_ON/OFF}; the tokens
    ''' are kept in Text_Print_InRow for the row.
    ''' </summary>
    Private Sub FunctionToPrint(ByVal P_Tokens As String)
        Text_Print_InRow = Text_Print_InRow & P_Tokens
        If AxAllBox1 Is Nothing Then Exit Sub
        Using G As Graphics = Graphics.FromImage(AxAllBox1.BackgroundImage)
            For Each Tok As String In Split(P_Tokens, "{")
                If Trim(Tok) = "" Then Continue For
                Dim Part() As String = Split(Replace(Tok, "}", "") & ",,,", ",")
                Select Case Part(0)
                    Case "BOLD_ON" : PrintStyle_BOLD_ON = True
                    Case "BOLD_OFF" : PrintStyle_BOLD_ON = False
                    Case "ITALIC_ON" : PrintStyle_ITALIC_ON = True
                    Case "ITALIC_OFF" : PrintStyle_ITALIC_ON = False
                    Case "HORIZ_LINE_FULL"
                        PR_HORIZONTAL_LINEAllInTheBox(DEFAULT_LEFT, TOP_POSTION + PrintStyleTextHeight, DEFAULT_RIGHT, TOP_POSTION + PrintStyleTextHeight)
                    Case "TEXT"
                        Dim Width As Integer = Val(Part(2))
                        Dim Txt As String = Part(1)
                        Select Case UCase(Part(3))
                            Case "R" : Txt = RSet(Txt, Width)
                            Case "C" : Txt = PadCentreStr(Txt, Width)
                            Case "T" : Txt = Trim(Txt) : Width = Txt.Length
                            Case Else : Txt = LSet(Txt, Width)
                        End Select
                        Dim Style As FontStyle = If(PrintStyle_BOLD_ON, FontStyle.Bold, FontStyle.Regular) Or If(PrintStyle_ITALIC_ON, FontStyle.Italic, FontStyle.Regular)
                        Using F As New Font(If(PrintStyle_FONT_ON = "", "Courier New", PrintStyle_FONT_ON), If(PrintStyle_FONT_SIZE > 0, PrintStyle_FONT_SIZE, 10), Style)
                            G.DrawString(Txt, F, Brushes.Black, LEFT_POSTION, TOP_POSTION)
                        End Using
                        LEFT_POSTION = LEFT_POSTION + Width * FONT_SPACE + 1
                End Select
            Next
        End Using
        AxAllBox1.Invalidate()
    End Sub
End Class
