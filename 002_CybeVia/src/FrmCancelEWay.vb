' Holds only field declarations for this partial form class, which keeps connection, credential,
' token and e-way values per instance.
Imports System.Data.OleDb
Partial Public Class FrmCancelEWay
    ''' <summary>
    ''' Shared, so every instance of the form reads and writes this single value.
    ''' </summary>
    Public Shared P_IsEntryCancelled As Integer
    Public P_VchCode As Long
    Public JSON As String

    Dim url As String
    Dim UserID, UserPassword, GSTIN As String
    Dim EWBUserName As String
    Dim EWBPwd As String
    Dim AuthToken As String

    Dim EWayNo, EWayDate As String

    Dim P_URLAddress As String

End Class
