Imports System.Data.SqlClient
Imports System.Windows.Forms
''' <summary>
''' Designer partial builds the borderless layout; KeyPreview lets the form see Esc/F2 first.
''' </summary>
Public Class frmClearDate
    Public tmpvchcode As Int64
    Public tmpmastercode As Int64

    Public tmpsrno As Integer
    Public tempString As String
    Dim tmpvalue As Integer

End Class
