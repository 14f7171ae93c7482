' Builds the tagged page-coding text for a printed voucher from line-based format templates. Each
' template is split on CRLF. The header routines reset the per-page state and restart
' txtPageCoding, and PrintFooter appends to it, so a header routine must run first. The
' body-section routines add their lines to separate tmp*_Values strings and keep their counts in
' tmp*_Lines. Bill sundries and the bill-by-bill rows come from ADODB recordsets on
' CompInfo.KP_Conn. Button1 resets the page counters, builds the preview and shows PrintDocument1
' in a maximized preview dialog.
Imports BarcodeLib
Imports System.Drawing.Printing

Partial Public Class FrmPrintingPreview
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblwait As System.Windows.Forms.Label
    Friend WithEvents lblPageNo As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents AxAllBox1 As AxAll_In_The_Box.AxAllBox

#Region "Global Declaration"
    ''' <summary>
    ''' Format, voucher and series keys are set by the caller before Button1 is clicked, because
    ''' Button1_Click passes MasterFormatCode and VchCode straight to CreatePrintPreview_Test.
    ''' </summary>
    Public MasterFormatCode As Long
    Public P_Preview As Boolean
    Public VchCode As Long
    Public SeriesCode As Long, P_TaxType As Integer, P_ProcessCode As Long, P_FormatName As String, Copies As Integer, PrintCopyTitle As Integer

    ''' <summary>
    ''' Printable width; PrintHeaderNewPage derives DEFAULT_RIGHT from it as pWidth - 10.
    ''' </summary>
    Private pWidth As Integer
    Private fontWaterMark As System.Drawing.Font
    Private PageBlankFullUse, PageLandscape As Boolean
    Private PrintOuter As Boolean ' the format's outer frame (B6)
    Private PrintPageNum As Integer
    ''' <summary>
    ''' Scratch array reused by every section routine, so its contents are only valid until the next
    ''' split.
    ''' </summary>
    Private TotalLines() As String
    Public PageStartPostion As Integer
    ''' <summary>
    ''' Vertical start of the page text, computed from PageSkipTopLines and PrintStyleTextHeight in
    ''' the header routines.
    ''' </summary>
    Private TOP_POSTION As Integer
    Private LEFT_POSTION As Integer
    Private BOTTOM_POSTION As Integer

    Private FONT_SPACE As Double

    Private DEFAULT_LEFT As Integer
    Private DEFAULT_RIGHT As Integer
    Private DEFAULT_BOTTOM As Integer
    ' Style of printing

    Private PrintStyle_BOLD_ON As Boolean
    Private PrintStyle_FONT_SIZE As Single
    Private PrintStyle_ITALIC_ON As Boolean
    Private PrintStyle_ULINE_ON As Boolean
    Private PrintStyle_COLOR_ON As Boolean
    Private PrintStyle_STRIKEOUT_ON As Boolean
    Private PrintStyle_FONT_ON As String
    Private PrintStyle_FONT_OFF As String

    Private PrintStyle_FONT_WaterMark As String
    Private PrintStyle_TEXT_WaterMark As String
    Private PrintStyle_SIZE_WaterMark As Single
    Private PrintStyle_Angle_WaterMark As Double
    Private PrintStyle_WATERMARK_ON As Boolean

    Private PrintColor_Code As String
    Private PrintColor_R As Integer
    Private PrintColor_G As Integer
    Private PrintColor_B As Integer

    Private PrintStyleTextHeight As Integer


    ''' <summary>
    ''' Both lists are cleared at the start of each new page, so they must already be created before
    ''' either header routine runs.
    ''' </summary>
    Private myList1 As List(Of String)
    Private myList2 As List(Of String)

    ''' <summary>
    ''' Accumulated page text; PrintHeaderNewPage and PrintHeaderNewPageKPS set it to empty, and
    ''' PrintFooter appends to it.
    ''' </summary>
    Private txtPageCoding As String
    ''' <summary>
    ''' Configured line budget for each page section; PrintGrandTotal adds these together to work
    ''' out the page padding.
    ''' </summary>
    Private PageSkipTopLines As Integer
    Private PageHeader_Format As String
    Private PageHeader_Lines As Integer
    Private PageSubHeader_Lines As Integer
    Private PageBody_Lines As Integer

    Private PageBodySubTotal_Format As String
    Private PageBodySubTotal_Lines As Integer

    Private PageBodyBSun_Format As String
    Private PageBodyBSun_Lines As Integer

    Private PageBodyGrandT_Format As String
    Private PageBodyGrandT_Lines As Integer

    Private PageBodyCarryF_Format As String
    Private PageBodyCarryF_Lines As Integer

    Private PageBodyBroughtD_Format As String
    Private PageBodyBroughtD_Lines As Integer

    Private PageFooter_Format As String
    Private PageFooter_Lines As Integer
    ''' <summary>
    ''' Lines emitted so far on the current page, counted by the header routines and
    ''' PrintBillSundries.
    ''' </summary>
    Private PageAlreadyPrintLine As Integer

    ''' <summary>
    ''' Per-section accumulators that are appended to but never reset in this class, so the caller
    ''' must clear them between vouchers.
    ''' </summary>
    Private tmpPrintBS_Lines As Integer
    Private tmpPrintBS_Values As String

    Private tmpPrintCarryForward_Lines As Integer
    Private tmpPrintCarryForward_Values As String

    Private tmpPrintBroughtDown_Lines As Integer
    Private tmpPrintBroughtDown_Values As String

    Private tmpPrintSubTotal_Lines As Integer
    Private tmpPrintSubTotal_Values As String

    Private tmpPrintGrandTotal_Lines As Integer
    Private tmpPrintGrandTotal_Values As String
#End Region
#Region "Button to Call CreatePrintPreview_Test"

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Page counters must be reset before the build, or a second preview would continue the
        ' numbering of the first.
        CurrentPageNumber = 1
        PageStartPostion = 0

        C_CI.CurrentPrintCopyNumber(1)
        CreatePrintPreview_Test(MasterFormatCode, VchCode)

        Dim myprintPreview As New System.Windows.Forms.PrintPreviewDialog

        myprintPreview.Document = PrintDocument1
        myprintPreview.WindowState = FormWindowState.Maximized
        ' Zoom 1 shows the page at 100 percent.
        myprintPreview.PrintPreviewControl.Zoom = 1
        myprintPreview.ShowDialog(Me)

    End Sub

#End Region

    Private Sub PrintFooter()
        Dim i As Integer

        TotalLines = Nothing
        ' With VB's Split an empty format still gives one empty element, so the footer contributes
        ' at least one line.
        TotalLines = Split(PageFooter_Format, vbCrLf, -1, CompareMethod.Binary)

        ' The footer always takes exactly PageFooter_Lines lines: extra template lines are dropped
        ' and short templates are padded with blank lines.
        If (UBound(TotalLines) + 1) > Val(PageFooter_Lines) Then
            For i = 0 To Val(PageFooter_Lines) - 1

                txtPageCoding = txtPageCoding & TotalLines(i) & Chr(13) + Chr(10)

            Next
        Else
            For i = 0 To UBound(TotalLines)
                txtPageCoding = txtPageCoding & TotalLines(i) & Chr(13) + Chr(10)
            Next
            ' After the loop i is UBound+1. For example, with 3 template lines and
            ' PageFooter_Lines = 5, it pads i = 3 and 4, giving 5 lines in total.
            Dim StartFrom As Integer = i
            For i = StartFrom To Val(PageFooter_Lines) - 1

                txtPageCoding = txtPageCoding & Chr(13) + Chr(10)

            Next
        End If
    End Sub

    Private Sub PrintHeaderNewPage()
        Dim i As Integer

        PageAlreadyPrintLine = 0


        myList1.Clear()
        myList2.Clear()

        ' Layout and style defaults are restored on every new page so that styles set on the
        ' previous page do not carry over.
        TOP_POSTION = 11


        ' The loop runs PageSkipTopLines + 1 times. With 2 skip lines and a text height of 14,
        ' TOP_POSTION = 11 + 3*14 = 53.
        For i = 0 To (PageSkipTopLines)
            TOP_POSTION = TOP_POSTION + PrintStyleTextHeight
        Next


        LEFT_POSTION = 12

        BOTTOM_POSTION = 512


        FONT_SPACE = 6


        DEFAULT_LEFT = 10
        ' This value is replaced by pWidth - 10 further down, so 782 is never used as the final
        ' value.
        DEFAULT_RIGHT = 782
        DEFAULT_BOTTOM = 512


        PrintStyle_BOLD_ON = False


        PrintStyle_FONT_SIZE = 10

        PrintStyle_ITALIC_ON = False
        PrintStyle_ULINE_ON = False
        PrintStyle_COLOR_ON = False
        PrintStyle_STRIKEOUT_ON = False
        PrintStyle_FONT_ON = "Courier New"
        PrintStyle_FONT_OFF = "Courier New"

        PrintStyle_FONT_WaterMark = "Times New Roman"
        PrintStyle_TEXT_WaterMark = "WATERMARK"
        PrintStyle_SIZE_WaterMark = 100
        PrintStyle_Angle_WaterMark = 45
        PrintStyle_WATERMARK_ON = False

        PrintColor_Code = "0,0,0"
        PrintColor_R = 0
        PrintColor_G = 0
        PrintColor_B = 0


        DEFAULT_RIGHT = pWidth - 10
        PRINT_XXXXX_PREVIEW = True



        ' PrintHeader:
        TotalLines = Split(PageHeader_Format, vbCrLf, -1, CompareMethod.Binary)
        txtPageCoding = ""

        ' The header uses the same truncate-or-pad rule as the footer, and it also counts each
        ' emitted line in PageAlreadyPrintLine.
        If (UBound(TotalLines) + 1) > Val(PageHeader_Lines) Then
            For i = 0 To Val(PageHeader_Lines) - 1
                txtPageCoding = txtPageCoding & TotalLines(i) & Chr(13) + Chr(10)
                PageAlreadyPrintLine = PageAlreadyPrintLine + 1
            Next
        Else
            For i = 0 To UBound(TotalLines)
                txtPageCoding = txtPageCoding & TotalLines(i) & Chr(13) + Chr(10)
                PageAlreadyPrintLine = PageAlreadyPrintLine + 1
            Next
            Dim StartFrom As Integer = i
            For i = StartFrom To Val(PageHeader_Lines) - 1
                txtPageCoding = txtPageCoding & Chr(13) + Chr(10)
                PageAlreadyPrintLine = PageAlreadyPrintLine + 1
            Next
        End If

    End Sub

    ''' <summary>
    ''' Same header build as PrintHeaderNewPage, but it keeps the current positions and style
    ''' settings, and it adds the skip height to the existing TOP_POSTION instead of starting again
    ''' from 11.
    ''' </summary>
    Private Sub PrintHeaderNewPageKPS()
        Dim i As Integer

        PageAlreadyPrintLine = 0


        myList1.Clear()
        myList2.Clear()

        ' Because TOP_POSTION is not reset here, each call moves it further down by
        ' (PageSkipTopLines + 1) * PrintStyleTextHeight.
        For i = 0 To (PageSkipTopLines)
            TOP_POSTION = TOP_POSTION + PrintStyleTextHeight
        Next

        PRINT_XXXXX_PREVIEW = True



        ' PrintHeader:
        TotalLines = Split(PageHeader_Format, vbCrLf, -1, CompareMethod.Binary)
        txtPageCoding = ""

        If (UBound(TotalLines) + 1) > Val(PageHeader_Lines) Then
            For i = 0 To Val(PageHeader_Lines) - 1
                txtPageCoding = txtPageCoding & TotalLines(i) & Chr(13) + Chr(10)
                PageAlreadyPrintLine = PageAlreadyPrintLine + 1
            Next
        Else
            For i = 0 To UBound(TotalLines)
                txtPageCoding = txtPageCoding & TotalLines(i) & Chr(13) + Chr(10)
                PageAlreadyPrintLine = PageAlreadyPrintLine + 1
            Next
            Dim StartFrom As Integer = i
            For i = StartFrom To Val(PageHeader_Lines) - 1
                txtPageCoding = txtPageCoding & Chr(13) + Chr(10)
                PageAlreadyPrintLine = PageAlreadyPrintLine + 1
            Next
        End If

    End Sub


    ''' <summary>
    ''' Repeats the whole bill-sundry template once for each tran2 row of type 2 on the voucher,
    ''' adding the lines to tmpPrintBS_Values.
    ''' </summary>
    Private Sub PrintBillSundries(Optional ByRef P_VchCode As Long = 0)

        Dim Rs As New ADODB.Recordset
        ' A client-side cursor makes RecordCount return the real row count, which the loop below
        ' relies on.
        Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        TotalLines = Nothing
        TotalLines = Split(PageBodyBSun_Format, vbCrLf, -1, CompareMethod.Binary)

        If Len(PageBodyBSun_Format) > 0 Then
            If Rs.State = 1 Then Rs.Close()

            Rs.Open(" select * from tran2 where trantype = 2 and vchcode = " & P_VchCode, CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

            Dim NetRecordCounts As Integer = 0

            NetRecordCounts = Rs.RecordCount
            ' A preview renders the template once, whatever the number of rows.
            If P_Preview Then NetRecordCounts = 1


            If NetRecordCounts > 0 Then
                For RecrodNO As Integer = 1 To NetRecordCounts
                    For i = 0 To UBound(TotalLines)
                        ' For a real voucher, each line is prefixed with a {NewCreate_SrNo,n} tag,
                        ' so row 2 gives lines that start with {NewCreate_SrNo,2}.
                        If P_VchCode > 0 Then
                            tmpPrintBS_Values = tmpPrintBS_Values & "{NewCreate_SrNo," & CStr(RecrodNO) & "}" & TotalLines(i) & Chr(13) + Chr(10)
                            PageAlreadyPrintLine = PageAlreadyPrintLine + 1
                            tmpPrintBS_Lines = tmpPrintBS_Lines + 1
                        Else
                            tmpPrintBS_Values = tmpPrintBS_Values & TotalLines(i) & Chr(13) + Chr(10)
                            PageAlreadyPrintLine = PageAlreadyPrintLine + 1
                            tmpPrintBS_Lines = tmpPrintBS_Lines + 1
                        End If

                    Next
                Next
            End If
            Rs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Adds the whole subtotal template with no truncation or padding; unlike header and footer,
    ''' PageBodySubTotal_Lines is not enforced here.
    ''' </summary>
    Private Sub PrintSubTotal()
        Dim i As Integer = 0
        TotalLines = Nothing

        TotalLines = Split(PageBodySubTotal_Format, vbCrLf, -1, CompareMethod.Binary)
        If Len(PageBodySubTotal_Format) > 0 Then
            For i = 0 To UBound(TotalLines)

                tmpPrintSubTotal_Values = tmpPrintSubTotal_Values & TotalLines(i) & Chr(13) + Chr(10)
                tmpPrintSubTotal_Lines = tmpPrintSubTotal_Lines + 1

            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds the grand-total block and then pads the page. Each marker is matched without regard
    ''' to case, and lines without a marker are copied unchanged.
    ''' </summary>
    Private Sub PrintGrandTotal(Optional ByRef P_VchCode As Long = 0)

        Dim i As Integer = 0
        TotalLines = Nothing

        TotalLines = Split(PageBodyGrandT_Format, vbCrLf, -1, CompareMethod.Binary)

        Dim Rs As New ADODB.Recordset
        Dim NewLine As String = ""
        If Len(PageBodyGrandT_Format) > 0 Then

            For i = 0 To UBound(TotalLines)
                If InStr(1, TotalLines(i), "Tax_Summary_Header", CompareMethod.Text) > 0 Then
                    NewLine = AdjustTaxSummaryInText(TotalLines(i), "Tax_Summary_Header")
                    tmpPrintGrandTotal_Values = tmpPrintGrandTotal_Values & NewLine & Chr(13) + Chr(10)
                    tmpPrintGrandTotal_Lines = tmpPrintGrandTotal_Lines + 1
                ElseIf InStr(1, TotalLines(i), "FG_Items_Receivable_With_Process", CompareMethod.Text) > 0 Then
                    NewLine = AdjustTaxSummaryInText(TotalLines(i), "FG_Items_Receivable_With_Process")
                    tmpPrintGrandTotal_Values = tmpPrintGrandTotal_Values & NewLine & Chr(13) + Chr(10)
                    tmpPrintGrandTotal_Lines = tmpPrintGrandTotal_Lines + 1
                ElseIf InStr(1, TotalLines(i), "Bill_By_Bill_ReferanceNo_Continuous", CompareMethod.Text) > 0 Then

                    If Rs.State = 1 Then Rs.Close()
                    ' Only rows with itemsrno = 1 are read; every row becomes one output line
                    ' carrying its SrNo.
                    Rs.Open("select * from masteropening   Where Vchcode = " & P_VchCode & " And itemsrno = 1", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockBatchOptimistic)

                    Dim i1 As Integer = 0

                    Do While Not Rs.EOF

                        ' The heading line is written once, before the first row only.
                        If i1 = 0 Then
                            tmpPrintGrandTotal_Values = tmpPrintGrandTotal_Values & "{BLANK_SPACE,3}{COLOR_ON,128,0,128}{FONT_ON,Courier New,8}{UNDER_LINE_TILL_TEXT_ON}{Bill_By_Bill_ReferanceNo_ContinuousHeader,150,L}{UNDER_LINE_TILL_TEXT_OFF}{FONT_OFF}{COLOR_OFF} " & Chr(13) + Chr(10)
                            tmpPrintGrandTotal_Lines = tmpPrintGrandTotal_Lines + 1
                            i1 = 1
                        End If
                        NewLine = AdjustSrNoInText2(TotalLines(i), "Bill_By_Bill_ReferanceNo_Continuous", CInt(Rs.Fields("SrNo").Value.ToString), 1)

                        tmpPrintGrandTotal_Values = tmpPrintGrandTotal_Values & NewLine & Chr(13) + Chr(10)
                        tmpPrintGrandTotal_Lines = tmpPrintGrandTotal_Lines + 1
                        Rs.MoveNext()
                    Loop
                    Rs.Close()
                    ' The closing full-width line is only added when at least one row was written;
                    ' if there are no rows, this template line produces no output.
                    If i1 = 1 Then
                        tmpPrintGrandTotal_Values = tmpPrintGrandTotal_Values & "{HORIZ_LINE_FULL} " & Chr(13) + Chr(10)
                        tmpPrintGrandTotal_Lines = tmpPrintGrandTotal_Lines + 1
                    End If

                Else
                    tmpPrintGrandTotal_Values = tmpPrintGrandTotal_Values & TotalLines(i) & Chr(13) + Chr(10)
                    tmpPrintGrandTotal_Lines = tmpPrintGrandTotal_Lines + 1
                End If

            Next
        End If

        Dim LineRemaining As Integer
        ' The padding is 38 lines minus every configured section budget.
        LineRemaining = 38 - (PageHeader_Lines + PageSubHeader_Lines + PageBody_Lines + PageBodyGrandT_Lines + PageBodySubTotal_Lines + PageBodyCarryF_Lines + PageBodyBSun_Lines + PageFooter_Lines + PageBodyBroughtD_Lines)

        If LineRemaining > 0 Then
            ' The loop is inclusive, so it adds LineRemaining + 1 blank lines. If the sections
            ' total 30, LineRemaining is 8 and 9 lines are added. These lines are counted in
            ' PageBodyGrandT_Lines rather than tmpPrintGrandTotal_Lines, so a later call computes
            ' a smaller remainder.
            For i = 0 To LineRemaining
                tmpPrintGrandTotal_Values = tmpPrintGrandTotal_Values & Chr(13) + Chr(10)
                PageBodyGrandT_Lines = PageBodyGrandT_Lines + 1
            Next
        End If

    End Sub

    ''' <summary>
    ''' Adds the brought-down template unchanged, with no line-count limit.
    ''' </summary>
    Private Sub PrintBroughtForward()
        Dim i As Integer = 0
        TotalLines = Nothing

        TotalLines = Split(PageBodyBroughtD_Format, vbCrLf, -1, CompareMethod.Binary)
        If Len(PageBodyBroughtD_Format) > 0 Then
            For i = 0 To UBound(TotalLines)
                tmpPrintBroughtDown_Values = tmpPrintBroughtDown_Values & TotalLines(i) & Chr(13) + Chr(10)
                tmpPrintBroughtDown_Lines = tmpPrintBroughtDown_Lines + 1
            Next
        End If

    End Sub

    ''' <summary>
    ''' Adds the carry-forward template unchanged. The split happens only for a non-empty format, so
    ''' an empty format leaves TotalLines as it was.
    ''' </summary>
    Private Sub PrintCarryForward()

        Dim i As Integer = 0
        Dim e As Integer = 0
        If Len(PageBodyCarryF_Format) > 0 Then
            TotalLines = Nothing

            TotalLines = Split(PageBodyCarryF_Format, vbCrLf, -1, CompareMethod.Binary)
            For e = 0 To UBound(TotalLines)
                tmpPrintCarryForward_Values = tmpPrintCarryForward_Values & TotalLines(e) & Chr(13) + Chr(10)
                tmpPrintCarryForward_Lines = tmpPrintCarryForward_Lines + 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' For up to 10 matches of P_Find, inserts ",,,,,," and the serial number before the next
    ''' closing brace. For example, "{Amt,10,R}" with Amt and 3 becomes "{Amt,10,R,,,,,,3}".
    ''' </summary>
    Private Function AdjustSrNoInText(ByVal P_Text As String, ByVal P_Find As String, ByVal P_SrNo As Integer) As String
        Dim k As Integer = 1
        For kk = 1 To 10
            k = InStr(k, P_Text, P_Find, CompareMethod.Text)
            If k = 0 Then
                Exit For
            End If
            ' k now points at that closing brace; after the splice that position holds the first
            ' inserted comma, so the next search continues past the tag just changed.
            k = InStr(k, P_Text, "}", CompareMethod.Text)
            P_Text = Strings.Left(P_Text, (Val(k) - 1)) & ",,,,,," & P_SrNo & "}" & Strings.Right(P_Text, Len(P_Text) - k)
        Next kk
        Return P_Text
    End Function


    ''' <summary>
    ''' Same splice as AdjustSrNoInText, adding ",SrNo,PartyCode" to each tag. The result is wrapped
    ''' in the indent, colour and font tags that the bill-by-bill heading uses.
    ''' </summary>
    Private Function AdjustSrNoInText2(ByVal P_Text As String, ByVal P_Find As String, ByVal P_SrNo As Integer, ByVal PartyCode As Long) As String
        Dim k As Integer = 1
        For kk = 1 To 10
            k = InStr(k, P_Text, P_Find, CompareMethod.Text)
            If k = 0 Then
                Exit For
            End If
            k = InStr(k, P_Text, "}", CompareMethod.Text)
            P_Text = Strings.Left(P_Text, (Val(k) - 1)) & ",,,,,," & P_SrNo & "," & PartyCode & "}" & Strings.Right(P_Text, Len(P_Text) - k)
        Next kk
        Return "{BLANK_SPACE,4}{COLOR_ON,128,0,128}{FONT_ON,Courier New,8}" & P_Text & "{FONT_OFF}{COLOR_OFF}"
    End Function

    ''' <summary>
    ''' Turns every serial tag into a literal text tag: "{Sr_No,5,R}" with 7 becomes "{TEXT,7,5,R}".
    ''' The return type is not declared, so it is returned as Object.
    ''' </summary>
    Private Function GetItemGrpSrNo(ByVal P_String As String, ByVal P_SrNo As Integer)
        P_String = P_String.Replace("{Sr_No,", "{TEXT," & P_SrNo & ",")
        Return P_String
    End Function
End Class
