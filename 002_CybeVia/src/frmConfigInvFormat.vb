' Designer-maintained half of a Windows Form: the constructor calls InitializeComponent, and
' Dispose releases the components container before the base form cleans up. The class also
' declares the form's controls and per-instance integer, string and flag fields, plus two public
' fields that callers can read or set on the form instance.
Imports VB = Microsoft.VisualBasic
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmConfigInvFormat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The WithEvents control fields declared below stay Nothing until something assigns them, so
    ''' none can be used before that happens.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the container throws.
        Try
            ' When disposing is False the call comes from finalization, where managed objects must
            ' not be touched; components can also be Nothing if no container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are WithEvents, assigning a new control to a field detaches Handles-clause
    ''' handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents ListDefault As System.Windows.Forms.ListBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents txtBasisGrp As KPListDefault
    Friend WithEvents txtActionEachGrp As KPListDefault
    Friend WithEvents txtResetItmGrpHead As KPListDefault
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtResetItmGrpTotal As KPListDefault
    Friend WithEvents txtResetEachGrp As KPTextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lblCol As System.Windows.Forms.Label
    Friend WithEvents lblTotalLine As System.Windows.Forms.Label
    Friend WithEvents txtLineSubHeader As KPTextBox
    Friend WithEvents lblLineSubHeader As System.Windows.Forms.Label
    Friend WithEvents txtSubHMultiPage As KPTextBox
    Friend WithEvents lblSkipHeader As System.Windows.Forms.Label
    Friend WithEvents txtEnableSubHeader As KPTextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents txtAutoMatic As System.Windows.Forms.TextBox
    Friend WithEvents BtnDefHdr As System.Windows.Forms.Button
    Friend WithEvents BtnSubHDr As System.Windows.Forms.Button
    Friend WithEvents BtnItems As System.Windows.Forms.Button
    Friend WithEvents BtnSubTotal As System.Windows.Forms.Button
    Friend WithEvents BtnBS As System.Windows.Forms.Button
    Friend WithEvents BtnGrandTotal As System.Windows.Forms.Button
    Friend WithEvents BtnCarry As System.Windows.Forms.Button
    Friend WithEvents BtnBrought As System.Windows.Forms.Button
    Friend WithEvents BtnFooter As System.Windows.Forms.Button
    Friend WithEvents BtnPrinterCnfg As System.Windows.Forms.Button

    ''' <summary>
    ''' Public, so other code can assign it directly on the form instance.
    ''' </summary>
    Public PrintingTypeInvAccount As Integer

    ''' <summary>
    ''' Declared with Dim rather than Const, so each form instance holds its own copy that its code
    ''' can reassign.
    ''' </summary>
    Dim TOP_POSTION As Integer = 110
    Dim LEFT_POSTION As Integer = 11
    Dim BOTTOM_POSTION As Integer = 512
    Dim FONT_SPACE As Integer = 6

    Dim DEFAULT_LEFT As Integer = 10
    Dim DEFAULT_RIGHT As Integer = 782
    Dim DEFAULT_BOTTOM As Integer = 512

    Dim PrvListDefault_Select As String = ""
    Dim PrvTreeCategory_Select As String = ""

    Public ModMasterCode As Long
    Dim SelectTreeID As Integer
    Dim tmpVchType As Integer = 0
    ''' <summary>
    ''' No initializer, so this starts False, the Boolean default.
    ''' </summary>
    Dim FirstTypeActive As Boolean

    Dim InvPrinterConfiguration As String = ""

End Class
