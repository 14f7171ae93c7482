' Holds the field declarations and lifetime code for a Windows form. The controls it declares
' include labels, a tab page, KPTextBox and KPListDefault inputs, buttons and two groups of radio
' buttons. The constructor builds the controls through InitializeComponent, and Dispose releases
' the components container before the base form cleans up. The form also keeps public mode flags,
' a master code, private configuration structures and a set of grid tag indexes for the rest of
' the class to use.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Interaction
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmItmGrp
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents LblCheckListDetail As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents txtSPCalConfig As KPTextBox
    Friend WithEvents txtValues As KPTextBox
    Friend WithEvents txtProfitBasis As KPListDefault
    Friend WithEvents txtPurcPriceBasis As KPListDefault
    Friend WithEvents txtRoundOff As KPListDefault
    Friend WithEvents txtcalType As KPListDefault
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents txtRoundOffNear As KPTextBox
    Friend WithEvents txtValues3 As KPTextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtValues2 As KPTextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtFormula2 As KPTextBox
    Friend WithEvents txtFormula1 As KPTextBox
    Friend WithEvents txtFormula As KPTextBox
    Friend WithEvents TxtParamterConfig As KPListDefault
    Friend WithEvents cmdParaConfig As System.Windows.Forms.Button
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtUBCBatch As KPListDefault
    Friend WithEvents RBP5 As System.Windows.Forms.RadioButton
    Friend WithEvents RBP4 As System.Windows.Forms.RadioButton
    Friend WithEvents RBP3 As System.Windows.Forms.RadioButton
    Friend WithEvents RBP2 As System.Windows.Forms.RadioButton
    Friend WithEvents RBP1 As System.Windows.Forms.RadioButton
    Friend WithEvents RBImage5 As System.Windows.Forms.RadioButton
    Friend WithEvents RBImage4 As System.Windows.Forms.RadioButton
    Friend WithEvents RBImage3 As System.Windows.Forms.RadioButton
    Friend WithEvents RBImage2 As System.Windows.Forms.RadioButton
    Friend WithEvents RBImage1 As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' These are Public, so code outside the form can read or set them. ModMasterCode starts at 0
    ''' until something assigns it.
    ''' </summary>
    Public Master_F3New As Boolean
    Public ModMasterCode As Long = 0
    Public Master_Duplicate As Boolean
    ''' <summary>
    ''' These configuration structures are declared but not filled here, so they hold default values
    ''' until other code in the class assigns them.
    ''' </summary>
    Private ConfAcct As MasterStuctures.udtConfigAccount
    Private confMisc As MasterStuctures.udtConfigMisc
    Private confMisc3 As MasterStuctures.udtConfigMisc3
    Private ConfInv As MasterStuctures.udtConfigInventory
    ''' <summary>
    ''' These give consecutive indexes 0 to 3. They are ordinary fields rather than Const, so the
    ''' language allows them to be reassigned.
    ''' </summary>
    Private GrdTag_Name As Integer = 0
    Private GrdTag_Type As Integer = 1
    Private GrdTag_Decimal As Integer = 2
    Private GrdTag_MainDatabase As Integer = 3

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field is Nothing until
    ''' it creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally ensures the base form's Dispose still runs if disposing the container throws.
        Try
            ' The container is released only on an explicit Dispose, not during finalization. The
            ' Nothing check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
