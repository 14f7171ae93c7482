' Public fields carry loose quantities, conversion factors and unit names, with no logic of their
' own.
Partial Public Class frmAltSubLoseQty

    Public Qty_Loose As Double
    Public Alt_Loose As Double
    Public Sub_Loose As Double
    Public CalculateMain_Loose As Double
    Public CalculateAlt_Loose As Double
    Public CalculateSub_Loose As Double
    ''' <summary>
    ''' Doubles start at zero and Strings at Nothing until assigned.
    ''' </summary>
    Public Alt_ConFact As Double
    Public Sub_ConFact As Double
    Public Main_Unit As String
    Public Alt_Unit As String
    Public Sub_Unit As String
End Class
