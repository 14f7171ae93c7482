' Extends the frmInventryVch_ReStr form with a handler for the Load event of ListMastersConsumed,
' which takes no action.
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Data.OleDb
Imports System.Object
Imports BITS
Imports System.Drawing.Printing
Imports System.Math


Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs whenever ListMastersConsumed raises Load; because the body is empty, loading goes on
    ''' with no extra setup from here.
    ''' </summary>
    Private Sub ListMasterConsumed_Load_1(sender As System.Object, e As System.EventArgs) Handles ListMastersConsumed.Load

    End Sub
End Class
