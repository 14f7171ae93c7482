' Part of a form class holding layout integers, selection-state fields and a constructor that
' builds the designer controls.
Partial Public Class frmConfigInvRegFormat
    Public PrintingTypeInvAccount As Integer
    Dim TOP_POSTION As Integer = 110
    Dim LEFT_POSTION As Integer = 11
    Dim BOTTOM_POSTION As Integer = 512
    Dim FONT_SPACE As Integer = 6

    Dim DEFAULT_LEFT As Integer = 10
    Dim DEFAULT_RIGHT As Integer = 782
    Dim DEFAULT_BOTTOM As Integer = 512

    Dim PrvListDefault_Select As String = ""
    Dim PrvTreeCategory_Select As String = ""

    Public ModMasterCode As Long
    Dim SelectTreeID As Integer
    Dim FirstTypeActive As Boolean

    ''' <summary>
    ''' Calls InitializeComponent so designer-created controls exist before other code uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
