' Adds to the form class a private asynchronous method whose Boolean result comes wrapped in a
' task.
Imports BL
Imports System.Data.SqlClient
Imports System.Threading.Tasks
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form
#Region "Update_TagNetAmt"
    Private Async Function Update_TagNetAmtAsync() As Task(Of Boolean)

    End Function
#End Region
End Class
