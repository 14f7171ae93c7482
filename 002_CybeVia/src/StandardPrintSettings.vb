' Font and copy-caption settings of the standard print design (StandardPrintSetting), held in memory
' by the design screens once saved.
Public Module StandardPrintSettings
    Public Structure StdPrintFontInfo
        Public FontName As String
        Public FontSize As Double
        Public FontStyle As String
        Public FontUnderLine As Boolean
    End Structure
    Public Structure StdPrintCopyTypeInfo
        Public FirstCopy As String, SecondCopy As String, ThirdCopy As String, FourthCopy As String, FifthCopy As String
    End Structure
    Public Structure StdPrintConfigInfo
        Public FontConfigHeader1 As StdPrintFontInfo, FontConfigHeader2 As StdPrintFontInfo, FontConfigHeader3 As StdPrintFontInfo, FontConfigHeader4 As StdPrintFontInfo
        Public FontConfigHeader5 As StdPrintFontInfo, FontConfigHeader6 As StdPrintFontInfo, FontConfigHeader7 As StdPrintFontInfo, FontConfigHeader8 As StdPrintFontInfo
        Public FontConfigHeader9 As StdPrintFontInfo, FontConfigHeader10 As StdPrintFontInfo, FontConfigHeader11 As StdPrintFontInfo, FontConfigHeader12 As StdPrintFontInfo
        Public FontConfigHeader13 As StdPrintFontInfo, FontConfigHeader14 As StdPrintFontInfo, FontConfigHeader15 As StdPrintFontInfo, FontConfigHeader16 As StdPrintFontInfo
        Public FontConfigHeader17 As StdPrintFontInfo, FontConfigHeader18 As StdPrintFontInfo, FontConfigHeader19 As StdPrintFontInfo, FontConfigHeader20 As StdPrintFontInfo
        Public FontConfigHeader21 As StdPrintFontInfo, FontConfigHeader22 As StdPrintFontInfo
        Public PrintInvoiceCopyType As StdPrintCopyTypeInfo
    End Structure
    Public StandardPrintConfig As StdPrintConfigInfo
End Module
