' Windows Forms partial class that releases its designer component container on disposal, creates
' a GALRAZO.InventryVchRegenrate instance and exposes public voucher, amount, party and focus
' fields.
Imports System.Data.OleDb
Imports System.Resources

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSettlementUpdate2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally runs base disposal even if disposing the component container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Dim Regenrate As New GALRAZO.InventryVchRegenrate
    Public tmpVchAmt, tmpAdjAmt, tmpBalance As Double
    Public VchSeriCode, ModVchCode, PartyCode As Long, TenderInfo As Boolean, InventryVchtype As Long
    Public Party_Focus, FirstActive As Boolean

    ''' <summary>
    ''' InitializeComponent builds the designer controls, so it runs before the form is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
