Partial Public Class FrmPrintInvBarcode

    ''' <summary>
    ''' Reads the label format P_DocName (atBarcodeDesign, as FrmPrintFromExcel reads it), works out
    ''' the sheet in pixels and prints (P_Type 1) or previews the P_TotalCount queued labels; its Preview button previews.
    ''' </summary>
    Private Sub CmdConfigure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Rs As ADODB.Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn("Select * from atBarcodeDesign Where FCode=" & MasterName2Code(P_DocName, 1101), 1)
        If Rs.EOF Then Exit Sub
        P_BarString = Rs.Fields("M1").Value & ""
        If P_BarString = "" Then Exit Sub
        Dim PrinterName As String = If(Val(Rs.Fields("D2").Value & "") = 1, Rs.Fields("C3").Value & "", "")
        P_PerCol = Math.Max(1, Val(Rs.Fields("D3").Value & ""))
        P_PerRow = Math.Max(1, Val(Rs.Fields("D4").Value & ""))
        ' Pages round up: 25 labels at 4 x 3 a page make 3 pages.
        P_TotalPage = -Int(-Val(P_TotalCount) / (P_PerRow * P_PerCol))
        Dim ToPixel As Double
        Using G As Graphics = Me.CreateGraphics()
            ToPixel = G.DpiX * If(Rs.Fields("C2").Value & "" = "Inches", 1, 0.0393701)
            P_OneMM = 0.0393701 * G.DpiX
        End Using
        P_LblFixedTop = Val(Rs.Fields("D5").Value & "") * ToPixel
        P_LblFixedLeft = Val(Rs.Fields("D6").Value & "") * ToPixel
        P_LblHeight = Val(Rs.Fields("D7").Value & "") * ToPixel
        P_LblWidth = Val(Rs.Fields("D8").Value & "") * ToPixel
        P_FixedHorizontal = Val(Rs.Fields("D9").Value & "") * ToPixel
        P_FixedVertical = Val(Rs.Fields("D10").Value & "") * ToPixel
        P_CurrentPage = 0
        P_StartRow = 1
        If PrinterName <> "" Then PrintDocument1.PrinterSettings.PrinterName = PrinterName
        CmdConfigure.Enabled = False
        If Val(P_Type) = 1 And sender IsNot CmdConfigure Then
            ' An error from a label (a barcode too long for its width) is told here, not left to escape the form's Load.
            Try
                PrintDocument1.Print()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Else
            Dim Pv As New PrintPreviewDialog
            Dim Ctl As System.Drawing.Printing.PrintController = PrintDocument1.PrintController
            Pv.Document = PrintDocument1
            Pv.WindowState = FormWindowState.Maximized
            Pv.ShowDialog(Me)
            ' Under Mono the preview leaves its own controller on the document, and a later Print of this form would only preview.
            PrintDocument1.PrintController = Ctl
        End If
        CmdConfigure.Enabled = True
    End Sub

    ''' <summary>
    ''' The value of data field P_SQLQueryName for one label, from the GALRAZO.PrintFuntions member of
    ''' that name: called with the parameter row and barcode too when it takes them, else with the
    ''' master code and item row alone. An unknown field prints "&lt;name&gt; Query Not Found".
    ''' </summary>
    Private Function GetDataFromSQLQuery(ByVal P_SQLQueryName As String, ByVal KP_VchCode As Long, ByVal KP_SrNo As Long, ByVal KP_ParamRow As Long, ByVal KP_BarCode As String) As String
        Dim Prfn As New GALRAZO.PrintFuntions
        Try
            Return CallByName(Prfn, P_SQLQueryName, CallType.Method, KP_VchCode, KP_SrNo, KP_ParamRow, KP_BarCode) & ""
        Catch
        End Try
        Try
            Return CallByName(Prfn, P_SQLQueryName, CallType.Method, KP_VchCode, KP_SrNo) & ""
        Catch
            Return P_SQLQueryName & " Query Not Found"
        End Try
    End Function

    ''' <summary>
    ''' Applies a label's formula to its value: the formula is an arithmetic expression in which
    ''' "Value" stands for the label's number (for example "Value*1.18"). Text that is not a number,
    ''' or a formula that cannot be worked out, leaves the value as it is.
    ''' </summary>
    Private Function GetFormulavalue(ByVal P_Value As String, ByVal P_Formula As String) As String
        If Not IsNumeric(P_Value) Or Trim(P_Formula) = "" Then Return P_Value
        Try
            Dim Expr As String = Replace(P_Formula, "Value", "(" & CDbl(P_Value).ToString(Globalization.CultureInfo.InvariantCulture) & ")", , , CompareMethod.Text)
            Return CStr(CDbl(New DataTable().Compute(Expr, "")))
        Catch
            Return P_Value
        End Try
    End Function

    ''' <summary>
    ''' The composite barcode text of label P_Row: each row of composite structure P_CompCode
    ''' (atComposite, in row order) gives a data field (C1) whose value is fitted to its width (D1,
    ''' 0 keeps it whole) with its alignment (C2: Left, Right or Centre) and its padding character
    ''' (C3, a space when empty); the pieces are joined.
    ''' </summary>
    Private Function CompositeBarCodeStr(ByVal P_Row As Long, ByVal P_CompCode As Object, ByVal P_MasterCode As Long, ByVal P_ItemRow As Long, ByVal P_ParamRow As Long) As String
        Dim Rs As ADODB.Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn("Select * From atComposite Where FCode=" & Val(P_CompCode & ""), 1)
        Dim Result As String = ""
        While Not Rs.EOF
            Dim Fld As String = Rs.Fields("C1").Value & ""
            If Fld <> "" Then
                Dim Piece As String = GetDataFromSQLQuery(Fld, P_MasterCode, P_ItemRow, P_ParamRow, udtBarCodeToPrint(P_Row).BarCode)
                Piece = FitCompositePiece(Piece, Val(Rs.Fields("D1").Value & ""), Rs.Fields("C2").Value & "", Rs.Fields("C3").Value & "")
                Result = Result & Piece
            End If
            Rs.MoveNext()
        End While
        Return Result
    End Function

    ''' <summary>
    ''' Codes a numeric value with barcode coding structure P_Key (master type 1103): digits 1-9,
    ''' 0 and the point become the characters set for them (the structure master's T1-T9, T10,
    ''' T11), between its prefix (T12) and suffix (T13). Non-numeric text comes back unchanged.
    ''' </summary>
    Private Function DeCodedBarCodeString(ByVal P_Key As Long, ByVal P_Value As String) As String
        If Not IsNumeric(P_Value) Then Return P_Value
        Dim Rs As ADODB.Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn("Select * From Master1 Where MasterType=1103 And Code=" & P_Key, 1)
        If Rs.EOF Then Return P_Value
        Dim Result As String = ""
        For Each Ch As Char In P_Value
            Dim Slot As Integer = If(Ch = "."c, 11, If(Ch = "0"c, 10, If(Char.IsDigit(Ch), AscW(Ch) - 48, 0)))
            Result = Result & If(Slot > 0 AndAlso (Rs.Fields("T" & Slot).Value & "") <> "", Rs.Fields("T" & Slot).Value & "", Ch)
        Next
        Return Rs.Fields("T12").Value & Result & Rs.Fields("T13").Value
    End Function
End Class
