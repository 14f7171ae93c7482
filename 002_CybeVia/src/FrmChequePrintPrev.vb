' Previews or prints cheques from a stored design. The form's Load hands off to the configure
' handler, which reads the format record for the document name, turns its label size and offsets
' into pixels, then prints PrintDocument1 or shows it in a preview. The page handler lays the
' design out for each cheque, starting from the first one still pending. It draws plain text,
' values returned by a method called by name, or images, and starts a new page after each cheque.
' Shared fields carry the layout string, label geometry and page position between the handlers.
' P_TotalCount and udtBarCodeToPrint entries 1 through P_TotalCount must be filled before the form
' loads.
Imports ADODB
Imports BarcodeLib
Imports GALRAZO

Public Class FrmChequePrintPrev

    Public P_VchCode
    Public P_DocName

    ''' <summary>
    ''' Number of cheques to print; the page handler reads udtBarCodeToPrint from index 1 up to this
    ''' value.
    ''' </summary>
    Public P_TotalCount As Long
    Public MXRw As Long

    ''' <summary>
    ''' Zero-based page counter; Label4 shows it plus one, and it is reset to 0 when a job finishes.
    ''' </summary>
    Private P_CurrentPage As Integer
    Private P_TotalPage As Integer
    Private P_MaxExcelCount As Integer
    Private P_Excelarray(,) As Object

    ''' <summary>
    ''' Layout of the design: rows separated by "&lt;#Row$&gt;", each row's fields separated by
    ''' "&lt;#Col$&gt;".
    ''' </summary>
    Private P_BarString As String

    ''' <summary>
    ''' Label grid and geometry in pixels, set by the configure handler and read by the page
    ''' handler; P_StartRow is the cheque index the next page begins with.
    ''' </summary>
    Private P_PerRow
    Private P_BarCol
    Private P_PerCol
    Private P_LblHeight
    Private P_LblWidth
    Private P_LblFixedTop
    Private P_LblFixedLeft
    Private P_FixedHorizontal
    Private P_FixedVertical
    Private P_StartRow
    Private P_OneMM


    ''' <summary>
    ''' Despite its name, runs no SQL: it calls the PrintFuntions method whose name is stored in the
    ''' design, passing voucher code and serial number, and returns its result as text. Any error
    ''' gives "&lt;name&gt; Query Not Found", which is then printed on the cheque.
    ''' </summary>
    Private Function GetDataFromSQLQuery(ByVal P_SQLQueryName As String, ByVal KP_VchCode As Long, ByVal KP_SrNo As Long, ByVal KP_Payee As String, ByVal KP_Amount As String) As String

        On Error GoTo ErrGetData1

        Dim mRetStr As String
        Dim mSqlStr As String
        Dim PF As PrintFuntions

        mRetStr = ""

        mSqlStr = P_SQLQueryName
        ' The payee and amount the cheque printer lists for this cheque.
        PF = New PrintFuntions With {.ListedPayee = KP_Payee, .ListedAmount = KP_Amount}

        ' CallByName binds at run time, so a misspelt method name in the design shows up only
        ' through the error handler.
        mSqlStr = CallByName(PF, mSqlStr, CallType.Method, KP_VchCode, KP_SrNo)


        mRetStr = mSqlStr

        GetDataFromSQLQuery = mRetStr

        Exit Function

ErrGetData1:
        GetDataFromSQLQuery = P_SQLQueryName & " Query Not Found"
    End Function

    Private Sub CmdConfigure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdConfigure.Click
        Dim gp As System.Drawing.Graphics

        Dim mRec As New ADODB.Recordset
        Dim mCmd As New ADODB.Command
        Dim mCode As String
        Dim MPrint As String
        Dim MQty As Integer
        Dim TotalPages As Long

        MPrint = ""

        mCode = CStr(MasterName2Code(P_DocName, 1106))
        mCmd.ActiveConnection = CompInfo.KP_Conn
        mCmd.CommandText = "Select * from atBarcodeDesign Where FCode=?"
        ' The size is at least 1, so an empty code still builds a valid parameter.
        mCmd.Parameters.Append(mCmd.CreateParameter("FCode", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(mCode)), mCode))

        mRec.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        mRec.Open(mCmd, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockBatchOptimistic)
        ' With no design for this document, nothing is printed, the button stays enabled and
        ' DialogResult is left unset.
        If mRec.RecordCount = 0 Then
            Exit Sub
        Else
            MQty = CInt(mRec.Fields("D2").Value)
            ' A D2 of 1 sends output to the printer named in c3; otherwise the document's default
            ' printer is kept.
            If Val(MQty) = 1 Then
                MPrint = mRec.Fields("c3").Value
            End If

            P_BarString = mRec.Fields("M1").Value

            ' Disabled so the job cannot be started again while it runs.
            CmdConfigure.Enabled = False

            P_LblFixedTop = 0
            P_LblFixedLeft = 0
            P_PerRow = 1
            P_PerCol = 1
            ' Pages are the count divided by labels per page, rounded up: 5 cheques at 1×1 give 5
            ' pages, and 5 at 2 per page give 2.5, truncated to 2 and raised to 3 below.
            TotalPages = Int(Val(P_TotalCount / Val(P_PerRow * P_PerCol)))

            If Val(P_TotalCount / Val(P_PerRow * P_PerCol)) Mod 1 > 0 Then
                TotalPages = TotalPages + 1
            End If

            P_CurrentPage = 0
            ' Each job starts at the first cheque.
            P_StartRow = 1
            P_TotalPage = TotalPages

            gp = Me.CreateGraphics()

            ' Sizes are in inches or millimetres. Millimetres are converted at 0.0393701 inches
            ' each, then scaled by the screen DPI: a 100 mm width at 96 DPI gives about 377.95
            ' pixels. Heights use DpiX as well.
            If mRec.Fields("C1").Value = "Inches" Then
                P_LblHeight = gp.DpiX * mRec.Fields("D5").Value
                P_LblWidth = gp.DpiX * mRec.Fields("D6").Value
                P_LblFixedTop = gp.DpiX * mRec.Fields("D3").Value
                P_LblFixedLeft = mRec.Fields("D4").Value * gp.DpiX
                P_FixedVertical = 0
                P_FixedHorizontal = 0
            Else
                P_LblHeight = mRec.Fields("D5").Value * 0.0393701 * gp.DpiX
                P_LblWidth = mRec.Fields("D6").Value * 0.0393701 * gp.DpiX
                P_LblFixedTop = gp.DpiX * mRec.Fields("D3").Value * 0.0393701
                P_LblFixedLeft = mRec.Fields("D4").Value * 0.0393701 * gp.DpiX
                P_FixedVertical = 0
                P_FixedHorizontal = 0
            End If

            ' One millimetre in pixels, added as the gap between labels in both directions.
            P_OneMM = 0.0393701 * gp.DpiX
            gp.Dispose()


            Dim pv As New PrintPreviewDialog

            pv.Document = PrintDocument1
            pv.WindowState = FormWindowState.Maximized
            ' C2 selects landscape; any other value gives portrait.
            If mRec.Fields("C2").Value = "Landscape" Then
                pv.Document.DefaultPageSettings.Landscape = True
            Else
                pv.Document.DefaultPageSettings.Landscape = False
            End If

            If Len(MPrint) > 0 Then
                pv.Document.PrinterSettings.PrinterName = MPrint
            End If

            ' With the format's printer set, the cheques go to it (a preview's own print button does nothing under Mono);
            ' otherwise, and from the Preview button, they are previewed.
            If Len(MPrint) > 0 And sender IsNot CmdConfigure Then PrintDocument1.Print() Else pv.ShowDialog(Me)

            ' Ends this dialog once the cheques are printed or the preview is closed (its caller disposes it; a Close while it
            ' loads is lost under Mono).
            DialogResult = DialogResult.OK

        End If

    End Sub
    ' This Function is Not used For Pressision Barcode Printig Purpose
    Private Function GetFiedvalue(ByVal DataFieldVal As String, ByVal ItemSrNo As Long) As String
        Dim MRetVal As String
        Dim RFd As String

        MRetVal = ""


        RFd = DataFieldVal


        ' The result is the empty string set above, whatever the arguments.
        GetFiedvalue = MRetVal

    End Function

    ''' <summary>
    ''' Dispose follows Close so the form's resources are released at once.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close() : Me.Dispose()
    End Sub

    ''' <summary>
    ''' Called by PrintDocument1 once per page. Each call resumes at P_StartRow and draws cheques
    ''' until the grid fills, then asks for another page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' A page past the computed total is left blank.
        If Val(P_CurrentPage) > P_TotalPage Then
            Exit Sub
        End If


        Dim mFt As System.Drawing.Font

        Label4.Text = (P_CurrentPage + 1) & "  of  " & P_TotalCount

        ''=====Barcode
        Dim varItemWidth As Double
        Dim tv As Object
        Dim LV
        Dim pc
        Dim K_BarCode
        Dim K_StrArray
        Dim K_SrNo
        Dim F_1
        Dim sb As SolidBrush
        Dim sb1 As SolidBrush
        Dim f1 As System.Drawing.Font


        varItemWidth = 0
        tv = 0 'Used For Lable Fixed Top
        LV = 0 'Used For Lable Fixed Left
        P_BarCol = 1
        pc = 1 'Used For Lable Next Line Reset

        ' The position restarts from the fixed offsets on every page.
        tv = P_LblFixedTop
        LV = P_LblFixedLeft

        ' Element 0 is the text before the first row marker, so the loop below starts at 1.
        K_BarCode = Split(P_BarString, "<#Row$>", -1)

        For F_1 = P_StartRow To P_TotalCount Step 1
            Label5.Text = "Page " & F_1 & " of " & P_TotalCount

            For K_SrNo = 1 To UBound(K_BarCode) Step 1
                K_StrArray = Split(K_BarCode(K_SrNo), "<#Col$>", -1)

                ' The design's coordinates (8 = left, 7 = top) are shifted by the current label
                ' position. This turns those strings into numbers for the drawing calls.
                K_StrArray(8) = (Val(K_StrArray(8)) + LV)
                K_StrArray(7) = Val(K_StrArray(7)) + tv

                Dim dataval As String
                dataval = ""

                If K_StrArray(3).ToString.Length > 0 Then
                    Dim tmpval As String
                    tmpval = K_StrArray(3).ToString
                    ' The cheque's master code and row feed the named method, while its payee and
                    ' amount become the lister's values.
                    dataval = GetDataFromSQLQuery(tmpval, udtBarCodeToPrint(F_1).MasterCode, udtBarCodeToPrint(F_1).ItemRow, udtBarCodeToPrint(F_1).ItemName, udtBarCodeToPrint(F_1).Amount)
                End If
                ' Plain text fields print the fixed text at index 4 in place of any method result.
                If K_StrArray(2) = "Plain Text" Then
                    dataval = K_StrArray(4)
                End If

                If K_StrArray(2) = "Plain Text" Or K_StrArray(2) = "Data Field" Then
                    Dim rt As Rectangle
                    ' Index 10 gives the width and index 9 the height.
                    rt = New Rectangle(K_StrArray(8), K_StrArray(7), K_StrArray(10), K_StrArray(9))
                    Dim sf1 As StringFormat
                    ' Unclipped: a printer's page under Mono clips the text to its box in the wrong units and prints none of it.
                    sf1 = New StringFormat(StringFormatFlags.NoClip)
                    sf1.LineAlignment = StringAlignment.Near

                    ' Only the horizontal alignment takes effect, because LineAlignment is set
                    ' back to Near before drawing.
                    If K_StrArray(11) = "Left" Then
                        sf1.Alignment = StringAlignment.Near
                    ElseIf K_StrArray(11) = "Centre" Then
                        sf1.LineAlignment = StringAlignment.Center
                        sf1.Alignment = StringAlignment.Center
                    ElseIf K_StrArray(11) = "Right" Then
                        sf1.Alignment = StringAlignment.Far
                    End If

                    sb1 = New SolidBrush(System.Drawing.Color.Black)

                    Dim tf As String
                    tf = K_StrArray(12).ToString
                    f1 = New System.Drawing.Font(tf, CSng(K_StrArray(16)), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)

                    ' Index 15 names the style, which is applied on top of a regular font in the
                    ' index 12 face at the index 16 point size.
                    Select Case K_StrArray(15).ToString
                        Case "Regular"
                            mFt = New System.Drawing.Font(K_StrArray(12).ToString, CSng(K_StrArray(16)), f1.Style Or System.Drawing.FontStyle.Regular)
                        Case "Italic"
                            mFt = New System.Drawing.Font(K_StrArray(12).ToString, CSng(K_StrArray(16)), (f1.Style Or System.Drawing.FontStyle.Italic))
                        Case "Bold"
                            mFt = New System.Drawing.Font(K_StrArray(12).ToString, CSng(K_StrArray(16)), (f1.Style Or System.Drawing.FontStyle.Bold))
                        Case "Bold Italic"
                            mFt = New System.Drawing.Font(K_StrArray(12).ToString, CSng(K_StrArray(16)), (f1.Style Or System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic))
                    End Select

                    ' Index 14 flags underline and index 13 flags strikeout; with neither set,
                    ' underline is removed.
                    If K_StrArray(14) = "Y" And K_StrArray(13) = "N" Then
                        mFt = New System.Drawing.Font(K_StrArray(12).ToString, CSng(K_StrArray(16)), (mFt.Style Or System.Drawing.FontStyle.Underline))
                    ElseIf K_StrArray(14) = "N" And K_StrArray(13) = "Y" Then     'StrikeOut
                        mFt = New System.Drawing.Font(K_StrArray(12).ToString, CSng(K_StrArray(16)), (mFt.Style Or System.Drawing.FontStyle.Strikeout))
                    ElseIf K_StrArray(14) = "Y" And K_StrArray(13) = "Y" Then     'UnderLine & StrikeOut
                        mFt = New System.Drawing.Font(K_StrArray(12).ToString, CSng(K_StrArray(16)), (mFt.Style Or System.Drawing.FontStyle.Underline Or System.Drawing.FontStyle.Strikeout))
                    ElseIf K_StrArray(14) = "N" And K_StrArray(13) = "N" Then
                        mFt = New System.Drawing.Font(K_StrArray(12).ToString, CSng(K_StrArray(16)), (mFt.Style And Not System.Drawing.FontStyle.Underline))
                    End If

                    sf1.LineAlignment = StringAlignment.Near

                    sb = New SolidBrush(System.Drawing.Color.White)
                    ' The box is painted white first, so text covers whatever lies beneath it on
                    ' the page.
                    e.Graphics.FillRectangle(sb, rt)

                    If K_StrArray(2) = "Plain Text" Then
                        e.Graphics.DrawString(dataval, mFt, sb1, PrintTextBox(e.Graphics, rt, PrintDocument1.PrintController.IsPreview), sf1)
                    Else
                        ' Data fields are prefixed with the caption at index 5.
                        e.Graphics.DrawString(K_StrArray(5) & dataval, mFt, sb1, PrintTextBox(e.Graphics, rt, PrintDocument1.PrintController.IsPreview), sf1)
                    End If
                ElseIf K_StrArray(2) = "Image" Then
                    Dim bm As System.Drawing.Bitmap
                    ' The image at the path in index 6 is scaled to the field's width and height
                    ' and drawn at its shifted position.
                    bm = New System.Drawing.Bitmap(K_StrArray(6).ToString)
                    Dim bitMapToDisplay As System.Drawing.Bitmap
                    bitMapToDisplay = New Bitmap(bm, K_StrArray(10), K_StrArray(9))
                    e.Graphics.DrawImage(bitMapToDisplay, K_StrArray(8), K_StrArray(7))
                End If

            Next K_SrNo

            ' With one label per row and column, each cheque pushes the column past 1 and the row
            ' past 1, so every cheque but the last ends its page here.
            P_BarCol = P_BarCol + 1

            LV = LV + Val(P_LblWidth) + Val(P_FixedHorizontal) + Val(P_OneMM)

            If P_BarCol > P_PerCol Then
                LV = P_LblFixedLeft
                P_BarCol = 1
                tv = tv + Val(P_LblHeight) + Val(P_FixedVertical) + Val(P_OneMM)
                pc = pc + 1

                ' The last cheque does not request another page, so the loop ends and the job
                ' completes.
                If pc > P_PerRow And F_1 <> P_TotalCount Then
                    tv = P_LblFixedTop
                    pc = 1
                    P_BarCol = 1
                    LV = 0
                    tv = 0
                    P_CurrentPage = P_CurrentPage + 1
                    P_StartRow = F_1 + 1
                    e.HasMorePages = True
                    Exit Sub
                End If

            End If


        Next F_1

        ' The job is done: the next one on this document (the preview's Print) starts again at the first cheque.
        e.HasMorePages = False
        P_CurrentPage = 0 : P_StartRow = 1

    End Sub

    ''' <summary>
    ''' The timer fires at most once, because its first tick switches it off.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' The form fills the screen width, and the close label sits 25 pixels from its right edge.
    ''' </summary>
    Private Sub FrmChequePrintPrev_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PictureBox2.Width = My.Computer.Screen.Bounds.Size.Width
        lblClose.Left = PictureBox2.Width - 25

        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22

        Label4.Text = "1  of  " & P_TotalCount
        Label5.Text = ""

        ' Called from Load with the form as sender. When the design names a printer, the cheques
        ' are therefore printed straight away; the Preview button always opens the preview.
        CmdConfigure_Click(sender, e)

    End Sub
End Class
