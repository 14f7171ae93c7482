''' <summary>
''' Shared global state and helpers for the program's forms. A table of barcode label settings
''' (P_BarLabels, used at indexes 1 to 100) is cleared by InitialClasBrcde and searched by
''' GetLastLabel. GetVerticalAlignText and GetSplitDate reshape strings. MasterName2Code and
''' MasterCode2Name map between names and codes in the Master1 table through C_EQ.RunSqlQueryReturn.
''' </summary>
Module Module_Variables
    Public mOutlineDrawn As Boolean = False


    ''' <summary>
    ''' One label's layout, font and barcode settings; most fields are typed Object, so readers must
    ''' convert them.
    ''' </summary>
    Public Structure KP_BarCodeBales
        Public LabelNo As String
        Public Labeltype As Object
        Public ExcelColumn As Object
        Public Value As Object
        Public Caption As Object
        Public ImagePath As String
        Public BarWidth As Object
        Public BarCaption As Object
        Public BarCaptionOnly As Object
        Public ApplyRotation As Object
        Public Angel As Object
        Public Top As Object
        Public Left As Object
        Public Height As Object
        Public Width As Object
        Public PlaceMentofText As Object
        Public AlignMent As Object
        Public BackColor As Drawing.Color
        Public ForeColor As Drawing.Color
        Public FontName As String
        Public StrikeOut As Object
        Public UnderLine As Object
        Public FontStyle As Object
        Public FontSize As Object
        Public MaxChar As Object
        Public MaxDeci As Object
        Public BarCodeFont As Object
        Public BarCodeType As Object
        Public PaddingChar As String
        Public BarCodeComposite As Object
        Public EnableBarcodeCoding As String
        Public BarcodeCodingStructure As String
        Public ApplyFormula As String
        Public FormulaMethod As String
    End Structure
    Public BarCodeIntt As Integer
    Public Sub InitialClasBrcde()
        ' Index 0 is never reset here, matching GetLastLabel, which never looks below index 1.
        For i = 1 To 100
            P_BarLabels(i) = Nothing
        Next
    End Sub
    Public P_BarLabels(100) As KP_BarCodeBales
    Public m_Down As Boolean
    Public P_FormSave As Boolean
    Public Function GetLastLabel(ByVal P_NewNo) As Integer
        Dim I As Integer
        I = P_NewNo - 1
        While I >= 1
            If Len(P_BarLabels(I).LabelNo) > 0 Then Exit While
            I = I - 1
        End While
        GetLastLabel = I + 1
    End Function
    Public Function GetVerticalAlignText(ByVal P_Te As String, ByVal P_Method As String) As String
        Dim I As Integer
        Dim k As Integer
        Dim L1 As Integer
        GetVerticalAlignText = ""
        ' Vertical mode drops existing line breaks and puts each character on its own line, so
        ' "AB" becomes "A" & vbCrLf & "B"; any other method returns the text unchanged, and empty
        ' text gives "".
        If P_Method = "Vertical" Then P_Te = Replace(P_Te, vbCrLf, "")
        L1 = Len(P_Te)
        If P_Method <> "Vertical" Then GetVerticalAlignText = P_Te : Exit Function
        For I = 1 To L1
            If I = 1 Then GetVerticalAlignText = Left(P_Te, 1) : GoTo LoopEnd
            GetVerticalAlignText = GetVerticalAlignText & vbCrLf & Right(Left(P_Te, I), 1)
LoopEnd:
        Next
    End Function
    Public P_CompositeSelectedFormat As String
    Public P_BarCdeCodingStruct As String




    ''' <summary>
    ''' Splits on "-" into a 1-based array, so "12-05-2020" gives A(1) = "12", A(2) = "05", A(3) =
    ''' "2020". A(0) and unused slots stay Nothing, and a doubled dash leaves an empty slot. At most
    ''' 50 fields fit.
    ''' </summary>
    Public Function GetSplitDate(ByVal MInLine As String) As String()
        Dim I As Integer
        Dim str As Boolean
        Dim P_Index As Integer
        Dim A(50) As String
        I = 1
        str = False
        P_Index = 1
        While I <= Len(MInLine)
            If Mid(MInLine, I, 1) = "-" Then
                P_Index = P_Index + 1
            Else
                A(P_Index) = A(P_Index) & Mid(MInLine, I, 1)
            End If
            I = I + 1
        End While
        GetSplitDate = A
    End Function
    Public ChequePrintName As String
    Public Function MasterName2Code(ByVal P_MastName, ByVal P_MastType) As Long
        Dim mrecord As ADODB.Recordset
        Dim MQry As String
        ' Single quotes are doubled so the name stays inside the SQL string literal; the type goes
        ' through Val, so non-numeric input becomes 0.
        P_MastName = Replace(P_MastName, "'", "''")
        mrecord = New ADODB.Recordset
        mrecord.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        MQry = "Select Code From Master1 where Name='" & P_MastName & "'  and MasterType=" & Val(P_MastType)
        mrecord = C_EQ.RunSqlQueryReturn(MQry, 1)
        ' No match gives 0; with several matches the first row's code is returned.
        If mrecord.RecordCount = 0 Then MasterName2Code = 0 : Exit Function
        MasterName2Code = mrecord.Fields("Code").Value
    End Function

    Public Function MasterCode2Name(ByVal P_MastCode) As String
        Dim mrecord As ADODB.Recordset
        Dim MQry As String
        mrecord = New ADODB.Recordset
        mrecord.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        MQry = "Select Name From Master1 where Code=" & Val(P_MastCode)
        mrecord = C_EQ.RunSqlQueryReturn(MQry, 1)
        ' An unknown code gives an empty string.
        If mrecord.RecordCount = 0 Then MasterCode2Name = "" : Exit Function
        MasterCode2Name = mrecord.Fields("Name").Value
    End Function
End Module
