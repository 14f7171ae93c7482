Partial Public Class frmStandardPrintDesign
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim tmpString As String = ""
    Dim DlrSubTotal As String = ""
    Dim DlrBSSubTotal As String = ""
    Dim DlrBillSundry As String = ""
    Dim DlrFtrString As String = ""
    Dim DlrCarryOver As String = ""
    Dim DlrBroughtDown As String = ""
    Dim DlrGrandTotal As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing when the designer adds no components, and is skipped when
            ' called from the finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Kept in Finally so the base form still releases its resources even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' Printed line width in characters: the item columns, the tax columns and both together.
    Private Sub CalculateWidth()
        Dim TaxW As Double = PrintColumnsWidth(Me, True)
        Dim ItemW As Double = PrintColumnsWidth(Me, False)
        lblItemWidth.Text = ItemW
        lblTaxWidth.Text = TaxW
        lblTotalWidth.Text = ItemW + TaxW
    End Sub
End Class
