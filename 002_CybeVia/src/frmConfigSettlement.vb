' Designer-generated half of a partial settlement-configuration form. It declares the form's
' controls as Friend WithEvents fields and adds two public fields that callers set directly. The
' constructor runs InitializeComponent, and Dispose releases the component container before
' handing off to the base Form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmConfigSettlement
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class bind to these controls' events, and rebinds
    ''' them whenever a field is reassigned. Friend access exposes each control to other code in the
    ''' same assembly.
    ''' </summary>
    Friend WithEvents txtCaptionCard7 As KPTextBox
    Friend WithEvents txtEnableCard7 As KPTextBox
    Friend WithEvents txtCaptionCard6 As KPTextBox
    Friend WithEvents txtEnableCard8 As KPTextBox
    Friend WithEvents txtCaptionCard5 As KPTextBox
    Friend WithEvents txtCaptionCard4 As KPTextBox
    Friend WithEvents txtChngCard8 As KPTextBox
    Friend WithEvents txtChngCard7 As KPTextBox
    Friend WithEvents txtChngCard6 As KPTextBox
    Friend WithEvents txtChngCard4 As KPTextBox
    Friend WithEvents txtChngCard5 As KPTextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' This field is typed KPListBox despite its txt prefix, so text-box members cannot be assumed
    ''' on it.
    ''' </summary>
    Friend WithEvents txtSpcCashAccount As KPListBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCashCreditEnable As KPTextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtEnableNarr10 As KPTextBox
    Friend WithEvents txtEnableNarr9 As KPTextBox
    Friend WithEvents txtEnableNarr8 As KPTextBox
    Friend WithEvents txtEnableNarr7 As KPTextBox
    Friend WithEvents txtEnableNarr6 As KPTextBox
    Friend WithEvents txtEnableNarr4 As KPTextBox
    Friend WithEvents txtEnableNarr5 As KPTextBox
    Friend WithEvents txtEnableNarrCheque As KPTextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtEnableNarr3 As KPTextBox
    Friend WithEvents txtEnableNarr2 As KPTextBox
    Friend WithEvents txtEnableNarrCash As KPTextBox
    Friend WithEvents txtEnableNarr1 As KPTextBox
    Friend WithEvents txtShowCashWindow As KPTextBox
    Friend WithEvents txtShowCreditWindow As KPTextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtSettlePartyAccount As KPTextBox

    'to identify F3 pressed
    Public Master_F3New As Boolean
    Public ModMasterCode As Long

    ''' <summary>
    ''' InitializeComponent must run first so the WithEvents fields hold controls before any handler
    ''' or caller touches them.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally guarantees MyBase.Dispose still runs if disposing the container throws.
        Try
            ' components may be Nothing, and a false disposing flag means the call came from
            ' finalization, where managed objects must be left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
