' Partial form class whose constructor builds the designer-generated controls, whose Dispose
' override releases the component container, and which keeps several string fields that start
' empty.
Partial Public Class frmStandardPrintDesign2
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim tmpString As String = ""
    ''' <summary>
    ''' These fields start as empty strings rather than Nothing, so calling string members on them
    ''' cannot throw a null reference error.
    ''' </summary>
    Dim DlrSubTotal As String = ""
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
        ' The Finally block makes sure the base form is still disposed even if disposing the
        ' components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
