' Designer-generated partial form that builds its controls in the constructor, releases its
' component container on disposal, and exposes public fields that no code shown here reads or
' writes.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmVchSettlement
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These public fields have no logic here, so any relation between the amounts is kept by the
    ''' code that sets them.
    ''' </summary>
    Public tmpVchAmt As Double
    Public tmpAdjAmt As Double
    Public tmpBalance As Double

    Public VchSeriCode As Long
    Public ModVchCode As Long
    Public PartyCode As Long
    Public TenderInfo As Boolean
    Public Party_Focus As Boolean
    Public FirstActive As Boolean

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is still disposed even when disposing components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
