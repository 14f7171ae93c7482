Imports PdfSharp.Drawing

Partial Module PrintDesign
    ''' <summary>The format the last preview loaded; MMultipageTest lays it out again.</summary>
    Dim LastPreviewFormat As Long

    ''' <summary>
    ''' True when design line P_Line prints nothing for item row P_SrNo of voucher P_VchCode: it holds
    ''' field tokens ({name,width,align}) that all come back empty and no literal text, line or
    ''' picture. An empty design line is spacing and is kept.
    ''' </summary>
    Public Function CheckblankItem(ByVal P_Line As String, ByVal P_VchCode As Long, ByVal P_SrNo As Long) As Boolean
        If Trim(P_Line) = "" Then Return False
        Dim Fields As Integer = 0
        Dim Prfn As New GALRAZO.PrintFuntions
        For Each Tok As String In Split(P_Line, "{")
            If Trim(Tok) = "" Then Continue For
            Dim Part() As String = Split(Replace(Trim(Tok), "}", "") & ",,,,", ",")
            Dim Al3 As String = UCase(Part(3)), Al2 As String = UCase(Part(2))
            If Al3 = "L" Or Al3 = "T" Or Al3 = "R" Or Al3 = "C" Then
                If Trim(Part(1)) <> "" Then Return False
            ElseIf Al2 = "L" Or Al2 = "T" Or Al2 = "R" Or Al2 = "C" Or Al2 = "CC" Then
                Fields += 1
                Dim Value As String = ""
                Try
                    Value = CallByName(Prfn, Part(0), CallType.Method, P_VchCode, P_SrNo) & ""
                Catch
                    Return False
                End Try
                If Trim(Value) <> "" Then Return False
            ElseIf Part(0).StartsWith("HORIZ_LINE") Or Part(0).StartsWith("VERTICAL_LINE") Or Part(0) = "IMAGE" Or Part(0) = "VLINE" Then
                Return False
            End If
        Next
        Return Fields > 0
    End Function

    ''' <summary>Reads the sections, line counts and page flags of print format P_Format (False: no such format).</summary>
    Private Function LoadFormatSections(ByVal P_Format As Long) As Boolean
        Dim Rs As ADODB.Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn("Select * from master1 where code = " & P_Format, 1)
        If Rs.EOF Then Return False
        PageHeader_Format = Rs.Fields("P1").Value & "" : PageHeader_Lines = Val(Rs.Fields("V2").Value & "")
        PageSubHeader_Format = Rs.Fields("P2").Value & "" : PageSubHeader_Lines = Split(PageSubHeader_Format, vbCrLf).Length
        PageBodyItems_Format = Rs.Fields("P3").Value & "" : PageBody_Lines = Val(Rs.Fields("V3").Value & "")
        PageSkipTopLines = Val(Rs.Fields("V8").Value & "")
        PageBodyGrandT_Format = Rs.Fields("P4").Value & "" : PageBodyGrandT_Lines = Split(PageBodyGrandT_Format, vbCrLf).Length
        PageBodySubTotal_Format = Rs.Fields("P5").Value & "" : PageBodySubTotal_Lines = Split(PageBodySubTotal_Format, vbCrLf).Length
        PageBodyCarryF_Format = Rs.Fields("P6").Value & "" : PageBodyCarryF_Lines = Split(PageBodyCarryF_Format, vbCrLf).Length
        PageBodyBSun_Format = Rs.Fields("P7").Value & "" : PageBodyBSun_Lines = Split(PageBodyBSun_Format, vbCrLf).Length
        PageBodyBroughtD_Format = Rs.Fields("P8").Value & "" : PageBodyBroughtD_Lines = Split(PageBodyBroughtD_Format, vbCrLf).Length
        PageFooter_Format = Rs.Fields("P9").Value & "" : PageFooter_Lines = Val(Rs.Fields("V4").Value & "")
        PageBlankFullUse = CBool(Val(Rs.Fields("B1").Value & "") <> 0 Or (Rs.Fields("B1").Value & "") = "True")
        PageLandscape = CBool(Val(Rs.Fields("B16").Value & "") <> 0 Or (Rs.Fields("B16").Value & "") = "True")
        page.Orientation = If(PageLandscape, PdfSharp.PageOrientation.Landscape, PdfSharp.PageOrientation.Portrait)
        pWidth = page.Width.Point
        pHeight = page.Height.Point / Math.Max(1, NoofDucumentInPage)
        gfx = XGraphics.FromPdfPage(page)
        Return True
    End Function

    ''' <summary>Empties the section text collected for the last page.</summary>
    Private Sub ClearSectionValues()
        tmpPrintItemEntry_Values = "" : tmpPrintItemEntry_Lines = 0
        tmpPrintBS_Values = "" : tmpPrintBS_Lines = 0
        tmpPrintSubTotal_Values = "" : tmpPrintSubTotal_Lines = 0
        tmpPrintGrandTotal_Values = "" : tmpPrintGrandTotal_Lines = 0
        tmpPrintCarryForward_Values = "" : tmpPrintCarryForward_Lines = 0
        tmpPrintBroughtDown_Values = "" : tmpPrintBroughtDown_Lines = 0
    End Sub

    ''' <summary>
    ''' Draws voucher P_VchCode in print format P_Format on the current PDF page: header, one copy
    ''' of the item design per item line, sub total, bill sundries, grand total and footer.
    ''' </summary>
    Public Sub CreatePrintPreview_Test(ByVal P_Format As Long, ByVal P_VchCode As Long)
        LastPreviewFormat = P_Format
        If Not LoadFormatSections(P_Format) Then Exit Sub
        PrintHeaderNewPage()
        ClearSectionValues()
        PrintItemEntries(P_VchCode)
        PrintSubTotal()
        PrintBillSundries(P_VchCode)
        PrintGrandTotal()
        txtPageCoding = txtPageCoding & tmpPrintItemEntry_Values & tmpPrintSubTotal_Values & tmpPrintBS_Values & tmpPrintGrandTotal_Values
        PrintFooter()
        CreatePdfSinglePage(P_Format, P_VchCode)
    End Sub

    ' The preview of print format P_Format for voucher P_VchCode (0 for the format alone) as a new KPG.pdf.
    Public Sub CreatePrintPreview(ByVal P_Format As Long, ByVal P_VchCode As Long)
        newPDFFile_Create()
        CreatePrintPreview_Test(P_Format, P_VchCode)
        SavePDFFile(P_Format, P_VchCode)
    End Sub

    ''' <summary>
    ''' Lays out the last previewed format over two pages with sample (X-filled) values, so the
    ''' page break sections show: page 1 has the header, the body lines and the carry-forward,
    ''' page 2 the brought-forward, the body lines, the grand total and the footer. Saved as KPG.pdf.
    ''' </summary>
    Public Sub MMultipageTest()
        newPDFFile_Create()
        If Not LoadFormatSections(LastPreviewFormat) Then Exit Sub
        Dim Body As String = ""
        For L As Integer = 1 To Math.Max(1, PageBody_Lines)
            Body = Body & PageBodyItems_Format & vbCrLf
        Next
        PrintHeaderNewPage()
        ClearSectionValues()
        PrintCarryForward()
        txtPageCoding = txtPageCoding & Body & tmpPrintCarryForward_Values
        PrintFooter()
        CreatePdfSinglePage(LastPreviewFormat, 0)
        page = document.AddPage() : gfx = XGraphics.FromPdfPage(page)
        PrintHeaderNewPage()
        PrintBroughtForward()
        PrintGrandTotal()
        txtPageCoding = txtPageCoding & tmpPrintBroughtDown_Values & Body & tmpPrintGrandTotal_Values
        PrintFooter()
        CreatePdfSinglePage(LastPreviewFormat, 0)
        SavePDFFile(LastPreviewFormat, 0)
    End Sub
End Module
