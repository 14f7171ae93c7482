' Holds form state only: a drag flag, mouse coordinates, a Double amount, integers named by grid
' tag, a grid index and a public Long code.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports System.Drawing.Text
Public Class frmTDSRefAdj
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    Private tmpExpAmt As Double

    ''' <summary>
    ''' Unassigned Integer fields start at zero.
    ''' </summary>
    Private GrdTag_Refno As Integer
    Private GrdTag_ExpAmt As Integer
    Private GrdTag_TDSDate As Integer
    Private GrdTag_TDSAmt As Integer
    Private GrdTag_SurAmt As Integer
    Private GrdTag_TotalTax As Integer
    Private tmpGrdIndex As Integer
    ''' <summary>
    ''' Being Public, it can be set from outside the form instance.
    ''' </summary>
    Public ModifyVchCode As Long

End Class
