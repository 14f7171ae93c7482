''' <summary>
''' Declares a class holding three public fields that callers can set, plus eleven private strings
''' and a flag, with no methods in this file.
''' </summary>
Public Class FrmEway
    Public GenerateInBulk As Boolean
    Public VchCode As String
    Public JSON As String

#Region "private variable"
    Dim url As String
    Dim UserID As String
    Dim UserPassword As String
    Dim GSTIN As String
    Dim EWBUserName As String
    Dim EWBPwd As String
    Dim AuthToken As String
    Dim EWayNo As String
    Dim EWayDate As String
    Dim P_URLAddress As String
    Dim SandBox As Boolean
#End Region

End Class
