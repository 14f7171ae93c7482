' Declares state only: a public list of field names, public RepID and FltrFormula strings, a
' private change flag and private integer indices, none assigned here.
Option Explicit On
Imports System.Data.OleDb
Public Class FrmMultiFilter
    #Region "Variable Decalaration"

    Public FieldArray As List(Of String)
    Dim P_Changed As Boolean

    ''' <summary>
    ''' Integer fields default to 0, so all six GrdTag_ indices hold the same value until code
    ''' assigns them.
    ''' </summary>
    Dim GrdTag_Field As Integer
    Dim GrdTag_Operator As Integer
    Dim GrdTag_Value1 As Integer
    Dim GrdTag_Value2 As Integer
    Dim GrdTag_FilterType As Integer
    Dim GrdTag_MatchCase As Integer
    Dim tmpGrdIndex As Integer
    Public RepID As String
    Public FltrFormula As String
#End Region

End Class
