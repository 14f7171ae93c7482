Imports BarcodeLib
Imports System.Drawing.Printing

Partial Public Class frmPackingItems
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid Master Events Start Here
    ''' </summary>
    Private Sub ListMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMaster.Load

    End Sub


End Class
