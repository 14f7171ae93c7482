Option Strict Off
Option Explicit On

Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim tmpListPressCount As Integer = 1


    Public ModMasterCode As Long = 0


    Dim UserApproval As Boolean = False

    ''' <summary>
    ''' VB array bounds are inclusive, so (100) gives 101 slots, indexed 0 to 100.
    ''' </summary>
    Dim AccChequeDepositeOpn(100) As udtMasterChequeDetails
    Dim AccChequeIssuedOpn(100) As udtMasterChequeDetails

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Kept in Finally so the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
