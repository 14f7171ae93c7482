Imports GALRAZO.ConfigurationInfo
Imports GALRAZO.Voucher10
Imports GALRAZO.Customer
Imports GALRAZO.Item
Imports GALRAZO.Common
Imports GALRAZO.CommonInput
Imports GALRAZO.Vouchers

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmVchJobWorkAdjRef
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents txtDate As CybeVia.KPText
    Friend WithEvents txtNumber As CybeVia.KPTextBox
    Friend WithEvents txtParaOpen As CybeVia.KPTextBox
    Friend WithEvents txtParaPredifine As CybeVia.KPListBox
    Friend WithEvents txtName As CybeVia.KPTextBox
    Friend WithEvents RefList As System.Windows.Forms.ListBox
    Friend WithEvents txtRefList As System.Windows.Forms.TextBox
    Friend WithEvents txtReference As CybeVia.KPTextBox
    Friend WithEvents txtRefFinishGoods As System.Windows.Forms.TextBox
    Friend WithEvents FinishGoodsList As System.Windows.Forms.ListView

    Public FormID As String
    Private drag As Boolean
    Private mousex As Int32
    Private mousey As Int32

    '''' Vch Info
    Public OpenVchType As Integer
    Dim ConfigParam As udtInvParameterSetting
    Public RectypeID As Integer
    Public PickIssueReceive As Integer
    Public ProcessCode As Long

    '....... In Item Master Manuplation 
    Dim tmpRef(10000) As String
    Dim ConfigMisc3 As udtConfigMisc3
    ''' <summary>
    ''' These defaults match the five parameter grid columns. A larger count would index past
    ''' tmpParaSetting and tmpParaMaster.
    ''' </summary>
    Dim ConfigNoOfParaDefine As Integer = 5
    Dim ItemNoOfParaDefine As Integer = 5
    ''' <summary>
    ''' A VB array bound of 5 gives six slots, indexes 0 to 5, so five parameters fit at either
    ''' base.
    ''' </summary>
    Dim tmpParaSetting(5) As String
    Dim tmpParaMaster(5) As String
    Dim ConfigMisc As udtConfigMisc
    Public VchMasterType As Boolean
    Dim MsgRefInformation As String
    Dim warningvalue As Integer
    Public MIRecType As Integer
    Public Type2 As Integer
    Public RectypeAdjustID As Long '''' Flag added 20.01.2010
    Public tmpMethod As Integer

    ''''Item Variable
    Public Dated As Date
    Public Vchcode As Long
    Public Vchtype As Long
    Public VchNo As String
    Public PartyCode As Long
    Public ItemOpnValue As Double '' Added For Stock Valuation
    Public VchSalePriceOption As Integer
    '''' transcode
    Public tmpVchCode As Long
    Public ItemCode As Long
    Public ItemGridSrno As Integer
    Public AltConfactorValue As Double
    Public SubConFactorValue As Double
    Public ItemMasterCode As Long  ''Added for Batch control
    Public ItemGrpCode As Long '' Added For Revising Issue Bug Of Item Summary
    Public SupplierCode As Long ''Added for Purchase type vouchers retaining original supplier when Multi Supplier is used
    Public tmpConFAU As Double
    Public tmpConFSU As Double
    Public MCSrno As Integer
    Public MCCode As Long

    'Batch Details
    'For viewing
    Public BinSrno As Integer 'Serial Number of the bins format for this item
    Public BinCode As Long 'Bin code - for bin number available for this vouchertype

    'Price Checking 
    Public tmpMasterSalePrice As Double
    Public tmpMasterPurPrice As Double
    Public tmpMasterMrp As Double
    Public tmpMasterAltQty As Double
    Public tmpMasterSubQty As Double
    Public VchBatchType As Boolean
    Public tmpAltContype As String
    Public tmpSubContype As String

    '''' Grid Info
    Public ItemName As String
    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double
    Public MainAmount As Double
    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String

    '''' Add for Adjustment Issue in Adjustment Bug Issue
    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double
    Public tmpItemAmount As Double
    Public tmpItemGrdAmt As Double
    Public tmpItemListPrice As Double

    ''' <summary>
    ''' Grid column tags run 0 to 14 with no gaps, and GrdTag_TotalColumn is one past the last
    ''' index, giving 15 columns. A new column should keep that pattern.
    ''' </summary>
    Dim GrdTag_RefNo As Integer = 0
    ''' <summary>
    ''' The five parameter columns, 1 to 5, line up with the five parameter slots below.
    ''' </summary>
    Dim GrdTag_Param1 As Integer = 1
    Dim GrdTag_Param2 As Integer = 2
    Dim GrdTag_Param3 As Integer = 3
    Dim GrdTag_Param4 As Integer = 4
    Dim GrdTag_Param5 As Integer = 5
    Dim GrdTag_MainQty As Integer = 6
    Dim GrdTag_AltQty As Integer = 7
    Dim GrdTag_SubQty As Integer = 8
    Dim GrdTag_ItemCode As Integer = 9
    Dim GrdTag_MCCode As Integer = 10
    Dim GrdTag_Srno As Integer = 11
    Dim GrdTag_RefCode As Integer = 12
    Dim GrdTag_ItemSrno As Integer = 13
    Dim GrdTag_DueDate As Integer = 14 'for Due Date within group 09.02.2010
    Dim GrdTag_TotalColumn As Integer = 15

    Public AdjustmentConsumedItem As Boolean
    Private firstActive As Boolean

    ''' <summary>
    ''' InitializeComponent must run first, because the WithEvents controls stay Nothing until it
    ''' creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing a component throws.
        Try
            ' components is Nothing when the designer added no components, so it is checked before
            ' it is disposed.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
    End Sub
End Class
