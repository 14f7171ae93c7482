' Declares tmpDupInvItemSkip, a form-level Boolean flag that starts False.
Imports CybeVia.CheckPermissions
Imports System.Data.SqlClient
Imports System.Drawing.Printing


Partial Public Class frmInventryVch

#Region "Buttons "

#Region "Purchase Note From"

    Dim tmpDupInvItemSkip As Boolean = False

#End Region


#End Region


End Class
