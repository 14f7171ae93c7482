''' <summary>
''' Holds only state: public GenerateInBulk, VchCode and JSON that callers can set, plus private
''' string and Boolean fields.
''' </summary>
Public Class FrmEinvoice
	Public GenerateInBulk As Boolean
	Public VchCode As String
	Public JSON As String
	Dim url As String
	Dim UserID As String
	Dim UserPassword As String
	Dim GSTIN As String
	Dim EWBUserName As String
	Dim EWBPwd As String
	Dim AuthToken As String
	Dim EWayNo As String
	Dim EWayDate As String
	Dim IRN As String
	Dim SandBox As Boolean
	Dim P_URLAddress As String
	Dim EWayRequired As Boolean
End Class
