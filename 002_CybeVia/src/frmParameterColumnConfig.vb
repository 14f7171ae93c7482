' Partial form class whose shown part holds caller-visible settings and a fixed table of integer
' tags numbering grid positions from 0 to 96. Its constructor builds the designer's controls.
Partial Public Class frmParameterColumnConfig

    Dim k As Integer
    Private TempParamNO As Integer
    ''' <summary>
    ''' GrpCode, ParameterNo and P1 to P5 are public fields, so code outside the form can read or
    ''' assign them directly. Nothing in this part sets them.
    ''' </summary>
    Public GrpCode As Long
    Public ParameterNo As Integer
    Public P1, P2, P3, P4, P5 As String

    ''' <summary>
    ''' The tags count up from 0 with no gaps or repeats, and the field order matches the tag order.
    ''' Inserting a new column in the middle means shifting every later value by one. These are
    ''' instance fields rather than constants, and their initializers run before the constructor
    ''' body.
    ''' </summary>
    Private GrdTag_BCN_Manual As Integer = 0
    Private GrdTag_Batch As Integer = 1
    Private GrdTag_ManufDate As Integer = 2
    Private GrdTag_ExpDate As Integer = 3
    ''' <summary>
    ''' Each of the five parameters takes a block of 16 tags: a base tag followed by 15 sub-tags.
    ''' The base for parameter n is 4 + 16 × (n − 1), and sub-tag j is base + j. For example, Param3
    ''' = 4 + 32 = 36 and Param3_7 = 36 + 7 = 43.
    ''' </summary>
    Private GrdTag_Param1 As Integer = 4
    Private GrdTag_Param1_1 As Integer = 5
    Private GrdTag_Param1_2 As Integer = 6
    Private GrdTag_Param1_3 As Integer = 7
    Private GrdTag_Param1_4 As Integer = 8
    Private GrdTag_Param1_5 As Integer = 9
    Private GrdTag_Param1_6 As Integer = 10
    Private GrdTag_Param1_7 As Integer = 11
    Private GrdTag_Param1_8 As Integer = 12
    Private GrdTag_Param1_9 As Integer = 13
    Private GrdTag_Param1_10 As Integer = 14
    Private GrdTag_Param1_11 As Integer = 15
    Private GrdTag_Param1_12 As Integer = 16
    Private GrdTag_Param1_13 As Integer = 17
    Private GrdTag_Param1_14 As Integer = 18
    Private GrdTag_Param1_15 As Integer = 19
    Private GrdTag_Param2 As Integer = 20
    Private GrdTag_Param2_1 As Integer = 21
    Private GrdTag_Param2_2 As Integer = 22
    Private GrdTag_Param2_3 As Integer = 23
    Private GrdTag_Param2_4 As Integer = 24
    Private GrdTag_Param2_5 As Integer = 25
    Private GrdTag_Param2_6 As Integer = 26
    Private GrdTag_Param2_7 As Integer = 27
    Private GrdTag_Param2_8 As Integer = 28
    Private GrdTag_Param2_9 As Integer = 29
    Private GrdTag_Param2_10 As Integer = 30
    Private GrdTag_Param2_11 As Integer = 31
    Private GrdTag_Param2_12 As Integer = 32
    Private GrdTag_Param2_13 As Integer = 33
    Private GrdTag_Param2_14 As Integer = 34
    Private GrdTag_Param2_15 As Integer = 35
    Private GrdTag_Param3 As Integer = 36
    Private GrdTag_Param3_1 As Integer = 37
    Private GrdTag_Param3_2 As Integer = 38
    Private GrdTag_Param3_3 As Integer = 39
    Private GrdTag_Param3_4 As Integer = 40
    Private GrdTag_Param3_5 As Integer = 41
    Private GrdTag_Param3_6 As Integer = 42
    Private GrdTag_Param3_7 As Integer = 43
    Private GrdTag_Param3_8 As Integer = 44
    Private GrdTag_Param3_9 As Integer = 45
    Private GrdTag_Param3_10 As Integer = 46
    Private GrdTag_Param3_11 As Integer = 47
    Private GrdTag_Param3_12 As Integer = 48
    Private GrdTag_Param3_13 As Integer = 49
    Private GrdTag_Param3_14 As Integer = 50
    Private GrdTag_Param3_15 As Integer = 51
    Private GrdTag_Param4 As Integer = 52
    Private GrdTag_Param4_1 As Integer = 53
    Private GrdTag_Param4_2 As Integer = 54
    Private GrdTag_Param4_3 As Integer = 55
    Private GrdTag_Param4_4 As Integer = 56
    Private GrdTag_Param4_5 As Integer = 57
    Private GrdTag_Param4_6 As Integer = 58
    Private GrdTag_Param4_7 As Integer = 59
    Private GrdTag_Param4_8 As Integer = 60
    Private GrdTag_Param4_9 As Integer = 61
    Private GrdTag_Param4_10 As Integer = 62
    Private GrdTag_Param4_11 As Integer = 63
    Private GrdTag_Param4_12 As Integer = 64
    Private GrdTag_Param4_13 As Integer = 65
    Private GrdTag_Param4_14 As Integer = 66
    Private GrdTag_Param4_15 As Integer = 67
    Private GrdTag_Param5 As Integer = 68
    Private GrdTag_Param5_1 As Integer = 69
    Private GrdTag_Param5_2 As Integer = 70
    Private GrdTag_Param5_3 As Integer = 71
    Private GrdTag_Param5_4 As Integer = 72
    Private GrdTag_Param5_5 As Integer = 73
    Private GrdTag_Param5_6 As Integer = 74
    Private GrdTag_Param5_7 As Integer = 75
    Private GrdTag_Param5_8 As Integer = 76
    Private GrdTag_Param5_9 As Integer = 77
    Private GrdTag_Param5_10 As Integer = 78
    Private GrdTag_Param5_11 As Integer = 79
    Private GrdTag_Param5_12 As Integer = 80
    Private GrdTag_Param5_13 As Integer = 81
    Private GrdTag_Param5_14 As Integer = 82
    Private GrdTag_Param5_15 As Integer = 83
    ''' <summary>
    ''' The quantity, price, amount, supplier, narration, lot and BCN tags continue directly after
    ''' Param5_15 (83), running from 84 to 95.
    ''' </summary>
    Private GrdTag_MainQty As Integer = 84
    Private GrdTag_AltQty As Integer = 85
    Private GrdTag_SubQty As Integer = 86
    Private GrdTag_MRP As Integer = 87
    Private GrdTag_SalePrice1 As Integer = 88
    Private GrdTag_SalePrice2 As Integer = 89
    Private GrdTag_SalePrice3 As Integer = 90
    Private GrdTag_Amount As Integer = 91
    Private GrdTag_Supplier As Integer = 92
    Private GrdTag_Narration As Integer = 93
    Private GrdTag_LOTNo As Integer = 94
    Private GrdTag_BCN As Integer = 95
    ''' <summary>
    ''' P_Opn_tmpGrdIndex is set to 96, the first value after the last tag, so it stays distinct
    ''' from every tag above.
    ''' </summary>
    Private P_Opn_tmpGrdIndex As Integer = 96

    ''' <summary>
    ''' InitializeComponent creates the designer's controls, so it must run first in the
    ''' constructor. Any code that touches those controls before it would find them Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
