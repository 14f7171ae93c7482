''' <summary>
''' Holds a form's state: a drag flag and mouse coordinates, five label arrays, public voucher,
''' party, account and amount fields, and private pending amounts and GrdTag integers.
''' </summary>
Public Class frmSelnoviaGSTSaleAdj

    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    ''' <summary>
    ''' These arrays are declared without a size, so each stays Nothing until code creates it.
    ''' </summary>
    Dim TRate() As Label
    Dim TAmt() As Label
    Dim IGST() As Label
    Dim SGST() As Label
    Dim TaxRateCalculate() As Label

    Public FormID As String
    Public ModVchCode As Long
    Public PartyCode As Long
    Public AccountName As String
    Public AccountCentral As Boolean
    Public tmpAmount As Double
    Public tmpVchNo As String
    Public StateCode As Long
    Public OnAccountAmount As Double
    Public tmpAccountAmt As Double
    Private tmpPendingAmt As Double
    Private AccountAmount As Double
    Private GrdTag_Ref As Integer
    Private GrdTag_Amount As Integer
    Private GrdTag_TaxRate As Integer
    Private GrdTag_IGSTPer As Integer
    Private GrdTag_CGSTPer As Integer
    Private GrdTag_SGSTPer As Integer
    Private tmpGrdIndex As Integer
End Class
