' Holds the field declarations of a partial Windows Forms class: the controls placed on the form
' and the per-instance state that the rest of the class works with. The controls are declared
' Friend WithEvents, so handlers elsewhere in the partial class can bind to them with Handles
' clauses, and other code in the same assembly can reach them. Below the controls sit
' configuration fields, public flags and identifiers that callers can set on an instance, and
' private arrays and flags for the form's own bookkeeping. No logic runs here, and every field
' starts at its type's default until other code assigns it.
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports GALRAZO.ExcelFormat
Imports GALRAZO.Method
Imports GALRAZO.TreeGridCollection
Imports GALRAZO.TextBoxCollection
Imports System.Management

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one of them detaches the
    ''' handlers from the old object and attaches them to the new one. Handlers declared with
    ''' Handles fire only for whatever object the field holds at that moment.
    ''' </summary>
    Friend WithEvents lblMultiCurr As System.Windows.Forms.Label
    Friend WithEvents txtMaxCr As CybeVia.KPTextBox
    Friend WithEvents lblMaxCrLmt As System.Windows.Forms.Label
    Friend WithEvents txtMaintainCr As CybeVia.KPTextBox
    Friend WithEvents lblMaintCrLmt As System.Windows.Forms.Label
    Friend WithEvents txtBranchOpnBal As CybeVia.KPTextBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents txtDefineBudget As CybeVia.KPTextBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents txtAllocateAmt As CybeVia.KPTextBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents lblCommAmt As System.Windows.Forms.Label
    Friend WithEvents lblComMode As System.Windows.Forms.Label
    Friend WithEvents lblDefComm As System.Windows.Forms.Label
    Friend WithEvents txtSalesman As CybeVia.KPTextBox
    Friend WithEvents lblSaleman As System.Windows.Forms.Label
    Friend WithEvents txtSpcSalesman As CybeVia.KPTextBox
    Friend WithEvents lblSpcSalesMan As System.Windows.Forms.Label
    Friend WithEvents txtDefTarget As CybeVia.KPTextBox
    Friend WithEvents txtCostCentre As CybeVia.KPTextBox
    Friend WithEvents txtDefComm As CybeVia.KPTextBox
    Friend WithEvents TabBankInfo As System.Windows.Forms.TabPage
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents lblChequePrint As System.Windows.Forms.Label
    Friend WithEvents lblOp20 As System.Windows.Forms.Label
    Friend WithEvents lblOp19 As System.Windows.Forms.Label
    Friend WithEvents lblOp18 As System.Windows.Forms.Label
    Friend WithEvents lblOp17 As System.Windows.Forms.Label
    Friend WithEvents lblOp16 As System.Windows.Forms.Label
    Friend WithEvents lblOp15 As System.Windows.Forms.Label
    Friend WithEvents lblOp14 As System.Windows.Forms.Label
    Friend WithEvents lblOp13 As System.Windows.Forms.Label
    Friend WithEvents lblOp12 As System.Windows.Forms.Label
    Friend WithEvents lblOp11 As System.Windows.Forms.Label
    Friend WithEvents lblOp10 As System.Windows.Forms.Label
    Friend WithEvents lblOp9 As System.Windows.Forms.Label
    Friend WithEvents lblOp8 As System.Windows.Forms.Label
    Friend WithEvents lblOp7 As System.Windows.Forms.Label
    Friend WithEvents lblOp6 As System.Windows.Forms.Label
    Friend WithEvents lblOp5 As System.Windows.Forms.Label
    Friend WithEvents lblOp4 As System.Windows.Forms.Label
    Friend WithEvents lblOp3 As System.Windows.Forms.Label
    Friend WithEvents lblOp2 As System.Windows.Forms.Label
    Friend WithEvents lblOp1 As System.Windows.Forms.Label
    Friend WithEvents txtRateDep1 As CybeVia.KPTextBox
    Friend WithEvents lblRateDep1 As System.Windows.Forms.Label
    Friend WithEvents lblCat1 As System.Windows.Forms.Label
    Friend WithEvents txtRateDep2 As CybeVia.KPTextBox
    Friend WithEvents lblRateDep2 As System.Windows.Forms.Label
    Friend WithEvents lblCat2 As System.Windows.Forms.Label
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents txtGSTCate As CybeVia.KPListBox
    Friend WithEvents txtCategory1 As CybeVia.KPListBox
    Friend WithEvents txtCategory2 As CybeVia.KPListBox
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Label108 As System.Windows.Forms.Label
    ''' <summary>
    ''' These three fields use the KPListDefault type rather than the KPListBox type used by the
    ''' list fields above them.
    ''' </summary>
    Friend WithEvents tempBatchSalePrice As KPListDefault
    Friend WithEvents TempSerialNoSalePrice As KPListDefault
    Friend WithEvents TempSalePrice As KPListDefault
    Friend WithEvents LblCheckListDetail As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents txtFSSAINo As KPTextBox
    Friend WithEvents CmdSpCalConfig As Button
    Friend WithEvents Label59 As Label
    Friend WithEvents txtSpCalConfig As KPTextBox
    Friend WithEvents Button18 As Button
    Friend WithEvents Label60 As Label
    Friend WithEvents txtItemCategory As KPListBox
    Friend WithEvents txtEnableItemCategory As KPTextBox
    Friend WithEvents Button19 As Button

    ''' <summary>
    ''' Dim at class level makes these configuration fields Private, and each form instance has its
    ''' own set of them.
    ''' </summary>
    Dim ConfigMisc3 As MasterStuctures.udtConfigMisc3
    Dim ConfAcct As MasterStuctures.udtConfigAccount
    Dim ConfInv As MasterStuctures.udtConfigInventory
    Dim ConfMisc As MasterStuctures.udtConfigMisc
    Dim ConfigMisc2 As MasterStuctures.udtConfigMisc2
    ''' <summary>
    ''' Callers can set these public fields on an instance. Both Booleans start False, FormID starts
    ''' as Nothing and tmpMultiCurrFromOpn starts at 0, so any code that reads them must cope with
    ''' those defaults when a caller sets nothing.
    ''' </summary>
    Public Master_F3New As Boolean
    Public Master_Duplicate As Boolean
    Public FormID As String
    Public tmpMultiCurrFromOpn As Double
    ''' <summary>
    ''' ImgAcFolder starts as Nothing and both Booleans below start False, so code that relies on
    ''' them must either assign them before first use or handle those defaults.
    ''' </summary>
    Private ImgAcFolder As String
    Private FirstTime_Keypress As Boolean
    Private FirstTime_Active As Boolean
    ''' <summary>
    ''' Long is a 64-bit type, so this field can hold values beyond the Integer range. It starts at
    ''' 0.
    ''' </summary>
    Private TempMaxAccAlias As Long
    'Array to store all textboxes name of Specific Form
    Private TB() As KPTextBox     'Specified In Form Variable Declaration
    ''' <summary>
    ''' Like TB, these arrays are Nothing until they are assigned or sized with ReDim, so indexing
    ''' them or reading Length before then throws a NullReferenceException.
    ''' </summary>
    Private LB() As Label   'Specified In Form Variable Declaration
    Private LM() As KPListBox  'Specified In Form Variable Declaration
    ''' <summary>
    ''' Starts False on each new form instance.
    ''' </summary>
    Private filePathselected As Boolean
End Class
