' Lays out a printed report on the AxAllBox1 page by moving the shared cursor fields TOP_POSTION
' and LEFT_POSTION. Callers emit cells as brace tokens through FunctionToPrint and then call
' NextRow or P_NextRow to advance one row. When a row would pass the page bottom, those functions
' close the column lines, start a new page, redraw the border and reprint the header, so the body
' continues beneath it. Small helpers handle amount formatting, centring, style tokens, numeric
' conversion and the snapping of vertical line positions.
Imports VB = Microsoft.VisualBasic
Partial Public Class FrmPrintingPreview
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Y coordinate where NextRow's column lines start on the current page. It is reset to 50 after
    ''' each page break.
    ''' </summary>
    Dim Report_Body_Top As Integer
    ''' <summary>
    ''' When True, NextRow draws full-height column lines at the ListBox1 positions before it breaks
    ''' the page.
    ''' </summary>
    Public Print_Vertical_Line As Boolean
    ''' <summary>
    ''' Top of the current page's body. P_NextRow sets it and P_ThrowVerticalLineInReport uses it as
    ''' the start of every line it draws.
    ''' </summary>
    Public P_NewTop

    Dim Text_Print_InRow As String


    ''' <summary>
    ''' Calls the method named P_SQLQueryName on a new GALRAZO.PrintFuntions instance through late
    ''' binding, passing KP_VchCode and KP_SrNo, and returns its text. Any runtime error, including
    ''' a missing method name, returns the name followed by " Query Not Found".
    ''' </summary>
    Private Function GetDataFromSQLQuery(ByVal P_SQLQueryName As String, ByVal KP_VchCode As Long, ByVal KP_SrNo As Long) As String
        On Error GoTo Err_Rtn
        Dim strSQLQuery As String
        Dim objPrfn As GALRAZO.PrintFuntions
        Dim RtnSqlQueryText As String
        strSQLQuery = P_SQLQueryName
        objPrfn = New GALRAZO.PrintFuntions
        strSQLQuery = CallByName(objPrfn, P_SQLQueryName, CallType.Method, KP_VchCode, KP_SrNo)
        RtnSqlQueryText = strSQLQuery
        GetDataFromSQLQuery = RtnSqlQueryText
        Exit Function
Err_Rtn:
        GetDataFromSQLQuery = P_SQLQueryName & " Query Not Found"
    End Function
    ''' <summary>
    ''' Uses Deci zeros as the fraction part. Grouping follows the hi-IN culture sizes of 3 then 2,
    ''' so 1234567.5 with Deci 2 gives "12,34,567.50". Deci 0 leaves no decimal point.
    ''' </summary>
    Function InvoiceCurrencyFormat(ByVal AmtValue As Double, ByVal Deci As Integer) As String
        Dim RtnStr As String
        Dim Foramt As String = ""
        Dim dbcr As String
        Foramt = Replace(Space(Deci), " ", "0")
        If Foramt <> "" Then Foramt = "." & Foramt
        dbcr = "##,##,##,##,##,##,##,##0" & Foramt
        RtnStr = AmtValue.ToString(dbcr, System.Globalization.CultureInfo.CreateSpecificCulture("hi-IN"))

        ' Val stops at the first comma, so only results reading as zero, such as "-0.00" from a
        ' tiny negative, are replaced by a plain "0.00"-style string.
        If Val(RtnStr) = 0 Then
            RtnStr = "0" & Foramt
        End If
        Return RtnStr
    End Function

    ''' <summary>
    ''' Truncates the text to P_Length, then gives the smaller half of the padding to the left. For
    ''' example, "AB" with length 7 has 5 spaces to place: Int(2.5) = 2 go left and 3 go right,
    ''' giving "  AB   ".
    ''' </summary>
    Private Function PadCentreStr(ByVal P_TextString As String, ByVal P_Length As Integer) As String
        Dim L_PadLen As Integer


        P_TextString = VB.Left(P_TextString, P_Length)
        Dim L_TextStrLen As Integer

        L_TextStrLen = Len(P_TextString)

        L_PadLen = P_Length - L_TextStrLen

        If L_PadLen > 0 Then
            L_PadLen = VB.Int(L_PadLen / 2)
        Else
            L_PadLen = 0
        End If


        Return Space(L_PadLen) & P_TextString & Space(P_Length - L_TextStrLen - L_PadLen)
    End Function

    ''' <summary>
    ''' Matches only the exact strings "Bold", "Itelic" and "Bold Italic". Any other style returns
    ''' an empty string, so no token is emitted.
    ''' </summary>
    Private Function OnFontSyle(ByVal P_Style As String) As String
        If P_Style = "Bold" Then
            Return "{BOLD_ON}"
        ElseIf P_Style = "Itelic" Then
            Return "{ITALIC_ON}"
        ElseIf P_Style = "Bold Italic" Then
            Return "{BOLD_ON}{ITALIC_ON}"
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Mirror of OnFontSyle, and it must receive the same style string so the off tokens pair with
    ''' the on tokens.
    ''' </summary>
    Private Function OFFFontSyle(ByVal P_Style As String) As String
        If P_Style = "Bold" Then
            Return "{BOLD_OFF}"
        ElseIf P_Style = "Itelic" Then
            Return "{ITALIC_OFF}"
        ElseIf P_Style = "Bold Italic" Then
            Return "{BOLD_OFF}{ITALIC_OFF}"
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Blank input gives an empty string. Other input goes through CDbl and back to String, so
    ''' non-numeric text raises a conversion error.
    ''' </summary>
    Private Function ExtractNum(ByVal P_Val As String) As String
        If Trim(P_Val) = "" Then
            Return ""
        Else
            Return CDbl(P_Val)
        End If
    End Function

    ''' <summary>
    ''' Treats blank or whitespace as 0. Non-blank text that is not numeric still throws from CDbl.
    ''' </summary>
    Private Function Text2Dbl(ByVal P_Val As String) As Double
        If Trim(P_Val) = "" Then
            Return 0
        Else
            Return CDbl(P_Val)
        End If
    End Function

    ''' <summary>
    ''' Advances one row, 40 units by default, and clears the row text buffer. It breaks the page
    ''' when the new top is within 40 units of DEFAULT_BOTTOM, meaning a further row would not fit.
    ''' </summary>
    Private Function NextRow(Optional ByVal P_Top As Long = 40, Optional ByVal P_Left As Long = 65)

        TOP_POSTION = TOP_POSTION + P_Top
        LEFT_POSTION = P_Left
        Text_Print_InRow = ""

        If TOP_POSTION > DEFAULT_BOTTOM - 40 Then
            If Print_Vertical_Line = True Then
                Dim P_Left1 As Integer
                ' Each ListBox1 entry is a column left edge. The line is drawn 10 units left of
                ' it, matching the offset ThrowVerticalLineInReport uses for header separators.
                For TopPostion1 = 1 To ListBox1.Items.Count
                    P_Left1 = ListBox1.Items(TopPostion1 - 1) - 10
                    AxAllBox1.PenWidth = 3
                    AxAllBox1.MoveTo(P_Left1, Report_Body_Top)
                    AxAllBox1.LineTo(P_Left1, DEFAULT_BOTTOM)
                Next
            End If
            AxAllBox1.NewPage()
            ' The border is drawn with TOP_POSTION at 65. The body then restarts at 50, and
            ' Report_Body_Top follows so the next page's column lines begin there.
            TOP_POSTION = 65
            PrintBorder(0)
            TOP_POSTION = 50
            Report_Body_Top = 50
            PrintHeaderNextPAge()
            ' Applies the row advance again after the header, so the pending row lands below the
            ' reprinted heading instead of over it.
            TOP_POSTION = TOP_POSTION + P_Top
            LEFT_POSTION = P_Left
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Page-breaking row advance for the fixed process report layout. The bottom limit depends on
    ''' orientation: 2070 for landscape and 2725 for portrait.
    ''' </summary>
    Private Function P_NextRow(Optional ByVal P_Top As Long = 40, Optional ByVal P_Left As Long = 65)
        TOP_POSTION = TOP_POSTION + P_Top
        LEFT_POSTION = P_Left
        Dim DEF_BOTTOM As Long
        If AxAllBox1.Orientation = All_In_The_Box.TPrinterOrientation.poLandscape Then
            DEF_BOTTOM = 2070
        Else
            DEF_BOTTOM = 2725
        End If


        If TOP_POSTION > DEF_BOTTOM Then

            Dim TopArray(4) As String
            Dim leftPostionArray(4) As String
            Dim MylistLeft As New ListBox
            MylistLeft.Items.Clear()

            ' For each myList2 entry, the first dash-separated field is the line's left position.
            ' Its second field is compared with the leading values of myList1 entries to choose
            ' the top and the first bottom below it. The scan stops at the first myList1 entry
            ' lying beyond that second field.
            For r2 = 0 To myList2.Count - 1
                BOTTOM_POSTION = DEFAULT_BOTTOM
                For r = 0 To myList1.Count - 1
                    TopArray = Strings.Split(myList2(r2).ToString, "-")
                    leftPostionArray = Strings.Split(myList1(r).ToString, "-")

                    LEFT_POSTION = TopArray(0)

                    If Val(TOP_POSTION) > Val(leftPostionArray(0)) Then
                        TOP_POSTION = Val(myList1(r).ToString)
                    ElseIf Val(TopArray(1)) >= Val(leftPostionArray(0)) Then
                        TOP_POSTION = Val(myList1(r).ToString)
                    End If
                    If Val(TopArray(1)) < Val(leftPostionArray(0)) Then
                        BOTTOM_POSTION = Val(leftPostionArray(0))
                        Exit For
                    End If
                Next

                Dim i_a_x As Boolean = True
                ' Lefts within 1 or 2 units of an already drawn line are snapped onto it, so
                ' nearly equal columns share a single line.
                For il As Integer = 0 To MylistLeft.Items.Count - 1
                    If LEFT_POSTION - 1 = Val(MylistLeft.Items.Item(il).ToString) Or LEFT_POSTION - 2 = Val(MylistLeft.Items.Item(il).ToString) Then
                        LEFT_POSTION = Val(MylistLeft.Items.Item(il).ToString)
                        Exit For
                    ElseIf LEFT_POSTION + 1 = Val(MylistLeft.Items.Item(il).ToString) Or LEFT_POSTION + 2 = Val(MylistLeft.Items.Item(il).ToString) Then
                        LEFT_POSTION = Val(MylistLeft.Items.Item(il).ToString)
                        Exit For
                    End If
                Next

                MylistLeft.Items.Add(LEFT_POSTION)
                PR_AllVERTICLE_LINE(LEFT_POSTION, TOP_POSTION, LEFT_POSTION, BOTTOM_POSTION)
            Next
            ' Both lists are reseeded with one "50-50-50-50" entry, matching the new page's body
            ' top of 50.
            myList2.Clear()
            myList2.Add("50-50-50-50")
            myList1.Clear()
            myList1.Add("50-50-50-50")

            AxAllBox1.NewPage()
            TOP_POSTION = 65
            P_NewTop = TOP_POSTION
            PrintBorder(0)
            TOP_POSTION = 50
            P_NewTop = TOP_POSTION

            LEFT_POSTION = P_Left

            ' Reprints the fixed bold column heading. Column widths here must agree with those
            ' used for the data rows.
            FunctionToPrint(OnFontSyle("Bold"))
            FunctionToPrint("{TEXT,Process Name,15,L}")
            FunctionToPrint("{TEXT,Type,13,L}")
            FunctionToPrint("{TEXT,Item Name,20,L}")
            FunctionToPrint("{TEXT,Qty,8,R}")
            FunctionToPrint("{TEXT, ,1,L}")
            FunctionToPrint("{TEXT,Unit,8,L}")
            FunctionToPrint("{TEXT,Price,6,R}")
            FunctionToPrint("{TEXT, ,1,L}")
            FunctionToPrint("{TEXT,Work Area,10,L}")
            FunctionToPrint("{TEXT,Process MC,12,L}")
            FunctionToPrint("{TEXT,Stock MC,12,L}")
            FunctionToPrint("{TEXT,Lb Charg.,8,R}")
            FunctionToPrint("{TEXT, ,1,L}")
            FunctionToPrint("{TEXT,Param,5,C}")
            FunctionToPrint("{TEXT,W Per,7,L}")
            FunctionToPrint("{HORIZ_LINE_FULL}")
            FunctionToPrint(OFFFontSyle("Bold"))
            TOP_POSTION = TOP_POSTION + P_Top
            LEFT_POSTION = P_Left
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Prints one bold caption per checked item in GlobalLstVewPrint. SubItems(1) is the caption
    ''' and SubItems(2) the width. The alignment comes from the matching GlobalListview column,
    ''' except the first column, which is always left-aligned.
    ''' </summary>
    Private Function PrintHeaderNextPAge()
        Dim LV_ColumnsValues(GlobalLstVewPrint.Items.Count - 1) As String
        Dim ls1 As ListViewItem
        Dim i As Integer
        Dim LV_ColumnsVisible(GlobalLstVewPrint.Items.Count - 1) As Boolean
        Dim P_All As Boolean = True

        ' REPORT HEADER BEGIN HERE

        FunctionToPrint(OnFontSyle("Bold"))

        For i = 0 To GlobalLstVewPrint.Items.Count - 1

            ls1 = GlobalLstVewPrint.Items(i)

            LV_ColumnsVisible(i) = ls1.Checked


            If ls1.Checked = True Then
                LV_ColumnsValues(i) = ls1.SubItems(2).Text
                If i = 0 Then
                    FunctionToPrint("{TEXT," & ls1.SubItems(1).Text & "," & ls1.SubItems(2).Text & ",L}")
                Else

                    If GlobalListview.Columns(i).TextAlign = HorizontalAlignment.Left Then
                        FunctionToPrint("{TEXT," & ls1.SubItems(1).Text & "," & ls1.SubItems(2).Text & ",L}")
                    ElseIf GlobalListview.Columns(i).TextAlign = HorizontalAlignment.Right Then
                        FunctionToPrint("{TEXT," & ls1.SubItems(1).Text & "," & ls1.SubItems(2).Text & ",R}")
                    ElseIf GlobalListview.Columns(i).TextAlign = HorizontalAlignment.Center Then
                        FunctionToPrint("{TEXT," & ls1.SubItems(1).Text & "," & ls1.SubItems(2).Text & ",C}")
                    End If
                End If
                ' A separator follows every checked column except the one at the last item index.
                If i <= GlobalLstVewPrint.Items.Count - 2 Then
                    ThrowVerticalLineInReport()
                End If
            End If
        Next

        FunctionToPrint(OFFFontSyle("Bold"))
        FunctionToPrint("{HORIZ_LINE_FULL}")
        ' ENDING OD FIRST HEADER HEADER
    End Function

    ''' <summary>
    ''' Snaps LEFT_POSTION onto a ListBox1 position within 2 units. It then draws a separator 10
    ''' units left of it, one 40-unit row tall.
    ''' </summary>
    Private Function ThrowVerticalLineInReport()

        For i = 0 To ListBox1.Items.Count - 1
            If LEFT_POSTION - 1 = Val(ListBox1.Items.Item(i).ToString) Or LEFT_POSTION - 2 = Val(ListBox1.Items.Item(i).ToString) Then
                LEFT_POSTION = Val(ListBox1.Items.Item(i).ToString)
                Exit For
            ElseIf LEFT_POSTION + 1 = Val(ListBox1.Items.Item(i).ToString) Or LEFT_POSTION + 2 = Val(ListBox1.Items.Item(i).ToString) Then
                LEFT_POSTION = Val(ListBox1.Items.Item(i).ToString)
                Exit For
            End If
        Next
        'MAIN VERTICAL LINE
        PR_AllVERTICLE_LINE(LEFT_POSTION - 10, TOP_POSTION, LEFT_POSTION - 10, TOP_POSTION + 40)
    End Function

    ''' <summary>
    ''' Draws eight column lines at fixed multiples of LEFT_POSTION, from P_NewTop down to P_addVal
    ''' below the current row. For example, with LEFT_POSTION 65 the first line sits at x = 438.75.
    ''' </summary>
    Private Function P_ThrowVerticalLineInReport(ByVal P_addVal)

        'MAIN VERTICAL LINE
        PR_AllVERTICLE_LINE(LEFT_POSTION * 6.75, P_NewTop, LEFT_POSTION * 6.75, TOP_POSTION + P_addVal)
        'MAIN VERTICAL LINE
        PR_AllVERTICLE_LINE(LEFT_POSTION * 11.5, P_NewTop, LEFT_POSTION * 11.5, TOP_POSTION + P_addVal)
        'MAIN VERTICAL LINE
        PR_AllVERTICLE_LINE(LEFT_POSTION * 21.5, P_NewTop, LEFT_POSTION * 21.5, TOP_POSTION + P_addVal)
        'MAIN VERTICAL LINE
        PR_AllVERTICLE_LINE(LEFT_POSTION * 23.5, P_NewTop, LEFT_POSTION * 23.5, TOP_POSTION + P_addVal)
        'MAIN VERTICAL LINE
        PR_AllVERTICLE_LINE(LEFT_POSTION * 26, P_NewTop, LEFT_POSTION * 26, TOP_POSTION + P_addVal)
        'MAIN VERTICAL LINE
        PR_AllVERTICLE_LINE(LEFT_POSTION * 28.5, P_NewTop, LEFT_POSTION * 28.5, TOP_POSTION + P_addVal)
        'MAIN VERTICAL LINE
        PR_AllVERTICLE_LINE(LEFT_POSTION * 33.5, P_NewTop, LEFT_POSTION * 33.5, TOP_POSTION + P_addVal)
        'MAIN VERTICAL LINE
        PR_AllVERTICLE_LINE(LEFT_POSTION * 36.6, P_NewTop, LEFT_POSTION * 36.6, TOP_POSTION + P_addVal)
        Return ""
    End Function

    Private Sub Button4_ChangeUICues(ByVal sender As System.Object, ByVal e As System.Windows.Forms.UICuesEventArgs)

    End Sub

    Private Sub KpBackScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub KpGroup1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
