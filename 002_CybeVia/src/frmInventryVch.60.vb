' Adds a CalculateMark method with an empty body to the partial form class, so calling it changes
' nothing.
Imports BL
Imports DevExpress.LookAndFeel
Imports System.Data.SqlClient
Imports BL.TransactionTypes
Imports CybeVia.ChangeLanguage
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

#Region "CalculateMark()"
    ''' <summary>
    ''' Callers may omit both ByRef arguments, which then default to 0 and False; neither is ever
    ''' modified here.
    ''' </summary>
    Private Sub CalculateMark(Optional ByRef RowNumber As Integer = 0, Optional ByRef fromCurrentRow As Boolean = False)

    End Sub
#End Region

End Class
