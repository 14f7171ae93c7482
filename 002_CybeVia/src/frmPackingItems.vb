' Holds the state of a packing items entry form: voucher and series identifiers, an item's master
' prices and its quantities in main, alternate and sub units with their conversion factors, and
' the fixed column indexes of the item grid. The grid constants tie each item field to one column
' of KpGridW1.Grid. RecalculateGrid uses them to total the quantity and amount columns by index
' and show the totals in the labels under the grid, formatted with the inventory decimal settings.
Imports CybeVia.GlobleFunction
Imports CybeVia.CommonEvents
Imports CybeVia.MasterStuctures
Imports System.Windows.Forms
Imports CybeVia.MasterService
Imports CybeVia.TransactionSecondaryService
Partial Public Class frmPackingItems
    Public FormID As String
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    Public tmpVchCode As Long
    Public ItemGridSrno As Integer
    Private tmpR1 As Integer
    Private tmpC1 As Integer
    Public tmpItemGrp As Long
    Public ModVchCode As Long = 0
    Public AutoVchNo As Long = 0
    Private tmpDualDate As Date
    Public tmpSeriesName As String
    Public InventryVchtype As Long
    Public tmpSeriescode As Long
    Public LotUID As String
    Public tmpMasterSalePrice1 As Double
    Public tmpMasterSalePrice2 As Double
    Public tmpMasterSalePrice3 As Double
    Public tmpMasterRemarks As String

    Public tmpMasterSalePrice As Double
    Public tmpMasterListPrice As Double
    Public tmpMasterMrp As Double
    Public ItemCode As Long
    Public tmpMasterAltQty As Double
    Public tmpMasterSubQty As Double
    Private getBal As GALRAZO.MasterService.udtStkBalanceBudle
    Dim ConfInv As MasterStuctures.udtConfigInventory
    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double
    Public tmpItemAmount As Double
    Public tmpItemGrdAmt As Double
    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double
    Public ItemOpnValue As Double
    Public MainUnit As String
    Public AltUnit As String 'For Primary Purpose
    Public SubUnit As String
    Public ItemGrpCode As Long
    Public Dated As Date
    Public AltConfactorValue As Double
    Public SubConFactorValue As Double
    Public MCCode As Double
    Public BINCode As Double
    Public tmpAltContype As String
    Public tmpSubContype As String
    Public tmpConFAU As Double
    Public tmpConFSU As Double
    Public VchMasterType As Object = True
    Public VchType As Integer
    Public VchNo As String
    Public tmpItmDiscount As Boolean
    Public tmpItmMarkup As Boolean
    Public tmpItmDiscMaster As Long
    Public tmpItmMarkupMaster As Long
    Public MCSrno As Integer
    '================ For Grid Tag Values ===============
    Private GrdTag_Name As Integer = 0
    ''' <summary>
    ''' The indexes run from 0 to 27 with no gaps, so changing one changes every read of that column
    ''' by index, including the totals in RecalculateGrid.
    ''' </summary>
    Private GrdTag_MRP As Integer = 1
    Private GrdTag_MainQty As Integer = 2
    Private GrdTag_AltQty As Integer = 3
    Private GrdTag_SubQty As Integer = 4
    Private GrdTag_MainUnit As Integer = 5
    Private GrdTag_MainPrice As Integer = 6
    Private GrdTag_AltPrice As Integer = 7
    Private GrdTag_SubPrice As Integer = 8
    Private GrdTag_ListPriceMU As Integer = 9
    Private GrdTag_ListPriceAU As Integer = 10
    Private GrdTag_ListPriceSU As Integer = 11
    Private GrdTag_Discount As Integer = 12
    Private GrdTag_Markup As Integer = 13
    Private GrdTag_GrdPrice As Integer = 14
    Private GrdTag_GrdAmount As Integer = 15
    Private GrdTag_Narration As Integer = 16
    Private GrdTag_Amount As Integer = 17
    Private GrdTag_AltUnit As Integer = 18
    Private GrdTag_SubUnit As Integer = 19
    ''' <summary>
    ''' Each row keeps its own conversion factors and their types in columns 20 to 23, beside the
    ''' alternate and sub unit names in columns 18 and 19.
    ''' </summary>
    Private GrdTag_ConFAU As Integer = 20
    Private GrdTag_ConFSU As Integer = 21
    Private GrdTag_ConFTypeAU As Integer = 22
    Private GrdTag_ConFTypeSU As Integer = 23
    Private GrdTag_BundleID As Integer = 24
    Private GrdTag_NotionalPer As Integer = 25
    Private GrdTag_NotionalAmt As Integer = 26
    Private GrdTag_Index As Integer = 27

    ''' <summary>
    ''' InitializeComponent must run first because it creates the grid and labels that
    ''' RecalculateGrid writes to.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Each quantity total is formatted with its own decimal setting from ConfInventoryVij:
        ' main with QtyDecimal, alternate with AltQtyDecimal and sub with SubUnitDecimal, so the
        ' three labels can show different precision.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
        ' Both amount totals use a fixed 2 decimal places rather than an inventory setting;
        ' lblAmount reads column 17 and lblGrdAmount reads column 15.
        lblAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amount), 2)
        lblGrdAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_GrdAmount), 2)
    End Sub
End Class
