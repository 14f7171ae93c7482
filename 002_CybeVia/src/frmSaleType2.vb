' Defines the designer half of a sale-type form that has tabs, list and text inputs, and a grid.
' The constructor builds the controls, and Dispose releases the component container before handing
' off to the base form. Beyond the controls, the class keeps public flags and a master code for
' callers to set, a configuration structure, and fixed integer indexes naming the grid's thirteen
' columns.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSaleType2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All construction work is delegated to InitializeComponent; extra setup would belong after
    ''' this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form's Dispose still runs even if disposing the
        ' container throws.
        Try
            ' The container is released only on explicit disposal, when disposing is True, and the
            ' Nothing check covers a form whose container was never created.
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
    ''' Friend WithEvents lets handlers declared with Handles attach to these controls and move with
    ''' the field if it is reassigned.
    ''' </summary>
    Friend WithEvents txtTaxSGST As CybeVia.KPListBox
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtInvDescr As CybeVia.KPTextBox
    Friend WithEvents TabDocument As System.Windows.Forms.TabPage
    Friend WithEvents txtInvHeading As CybeVia.KPTextBox
    Friend WithEvents txtAccInfo As CybeVia.KPListDefault
    Friend WithEvents txtTaxIGST As CybeVia.KPListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabAccounting As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSalesAcc As CybeVia.KPListBox
    Friend WithEvents txtSaleTypeName As CybeVia.KPTextBox
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents txtNumber As CybeVia.KPTextBox
    Friend WithEvents LblCheckListDetail As System.Windows.Forms.Label
    Friend WithEvents txtTaxAcess As CybeVia.KPListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTaxcess As CybeVia.KPListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTaxInvoice As CybeVia.KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCapitalPurchase As CybeVia.KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label

    Public Master_Duplicate As Boolean
    Dim ConfInv As MasterStuctures.udtConfigInventory
    ''' <summary>
    ''' Each enum member takes its value from a shared constant, so MasterNo values compare equal to
    ''' those constants after conversion.
    ''' </summary>
    Private Enum MasterNo : Account = ConstMasterAcc : SaleType = ConstMasterSale_Type : PurchaseType = ConstMasterPurc_Type : End Enum

#Region "Variable"
    Public tmpSTPTType_Load As String
    Public Master_F3New As Boolean
    Public ModMasterCode As Integer = 0
    Dim tmpModifyListName As String

    ''' <summary>
    ''' Columns 0 to 6 hold the tax type, the five rates and a type column, and 7 to 12 hold the
    ''' sale account and the five tax accounts.
    ''' </summary>
    Dim GrdTag_Taxtype As Integer = 0
    Dim GrdTag_CGST As Integer = 1
    Dim GrdTag_SGST As Integer = 2
    Dim GrdTag_IGST As Integer = 3
    Dim GrdTag_Cess As Integer = 4
    Dim GrdTag_ACess As Integer = 5
    Dim GrdTag_Type As Integer = 6
    Dim GrdTag_SaleAccount As Integer = 7
    Dim GrdTag_CGSTAccount As Integer = 8
    Dim GrdTag_SGSTAccount As Integer = 9
    Dim GrdTag_IGSTAccount As Integer = 10
    Dim GrdTag_CessAccount As Integer = 11
    Dim GrdTag_AcessAccount As Integer = 12
    ''' <summary>
    ''' This starts at 13, one more than the highest column tag above.
    ''' </summary>
    Dim tmpGrdIndex As Integer = 13
#End Region

End Class
