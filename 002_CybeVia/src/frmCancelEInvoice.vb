''' <summary>
''' Holds state for cancelling an e-invoice: a shared cancelled flag, the voucher code, JSON text,
''' credentials, token and IRN.
''' </summary>
Public Class FrmCancelEInvoice
    Public Shared P_IsEntryCancelled As Integer
    Public P_VchCode As Long
    Public JSON As String
    Dim url As String
    Dim UserID As String
    Dim UserPassword As String
    Dim GSTIN As String
    Dim EINVUserName As String
    Dim EINVPwd As String
    Dim AuthToken As String
    Dim IRN As String
    Dim EWayDate As String
    Dim P_URLAddress As String

End Class
