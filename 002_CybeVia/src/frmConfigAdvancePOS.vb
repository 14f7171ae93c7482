' Declares the controls and state fields of a Windows Forms form, creates its controls through
' InitializeComponent when it is constructed, and releases its component container when disposed.
' Its public fields can be set or read by other code around showing the form, while the five
' private configuration structures are reachable only from within this class.
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmConfigAdvancePOS
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses in this class can attach to these controls'
    ''' events, and a handler stays bound when the field is given a new instance.
    ''' </summary>
    Friend WithEvents txtNarrFld2 As KPListDefault
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtNarrYesNo2 As KPTextBox
    Friend WithEvents cmdSetGrid As System.Windows.Forms.Button
    Friend WithEvents txtSaleManFld3 As KPListDefault
    Friend WithEvents txtSaleManDef3 As KPListBox
    Friend WithEvents lblSaleman3 As System.Windows.Forms.Label
    Friend WithEvents txtSaleManFld2 As KPListDefault
    Friend WithEvents txtSaleManDef2 As KPListBox
    Friend WithEvents lblSaleman2 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtDefaultQty As KPTextBox
    Friend WithEvents txtDisableBillSundry As KPTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtTranFldType As KPListDefault
    Friend WithEvents txtVchModeFldType As KPListDefault
    Friend WithEvents txtProcessFld As KPListDefault
    Friend WithEvents txtProcessDef As KPListBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtMC2Fld As KPListDefault
    Friend WithEvents txtMC2Def As KPListBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TxtQtyFldType As KPListDefault
    Friend WithEvents Label21 As System.Windows.Forms.Label

    Public TempParentText As String
    Public ModSeriesCode As Long
    Public tmpDiscount As Boolean
    Public tmpMarkup As Boolean
    Public tmpSpcItemDis As Long
    Public tmpSpcItemMark As Long
    Public tmpItemDesc As Boolean
    Public tmpNotionalFld As Boolean
    Public tmpInputMRP As Boolean
    Public tmpAddFld As Boolean
    Public tmpShowItmGrp As Boolean
    ''' <summary>
    ''' These fields are private, so only code in this class reads or writes these configuration
    ''' structures.
    ''' </summary>
    Private ConfigMisc3 As MasterStuctures.udtConfigMisc3
    Private ConfAcct As MasterStuctures.udtConfigAccount
    Private ConfInv As MasterStuctures.udtConfigInventory
    Private ConfMisc As MasterStuctures.udtConfigMisc
    Private ConfigMisc2 As MasterStuctures.udtConfigMisc2

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form is still disposed even if disposing the
        ' components throws.
        Try
            ' The components are disposed only on an explicit Dispose call, where disposing is
            ' True, and when a container exists; during finalization the managed objects are left
            ' alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
