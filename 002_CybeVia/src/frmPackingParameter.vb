' A borderless form that gathers packing and lot details for one item line. The caller fills its
' public fields before showing it: voucher, item, party, unit names, conversion factors,
' quantities and master prices. The GrdTag fields give each grid column a fixed index.
' RecalculateGrid reads the quantity and amount columns through those indexes and writes their
' totals to the labels below the grid.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPackingParameter
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public FormID As String
    'Movements with no Titlebar
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer
    Public ListPriceAppliedOn As Integer
    ''' <summary>
    ''' Private and never set in the code shown, so it holds the structure's default values until
    ''' other code assigns it.
    ''' </summary>
    Private ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting
    Private vvalidDate As Boolean
    Dim ConfigMisc3 As MasterStuctures.udtConfigMisc3
    ''' <summary>
    ''' Parameter counts start at 5, which matches the five GrdTag_Param columns and the arrays
    ''' below.
    ''' </summary>
    Dim ConfigNoOfParaDefine As Integer = 5
    Dim ItemNoOfParaDefine As Integer = 5
    ''' <summary>
    ''' In VB the bound 5 is the upper index, so each array has six slots (0 through 5). That leaves
    ''' room for five parameters whether indexing starts at 0 or at 1.
    ''' </summary>
    Dim tmpParaSetting(5) As String
    Dim tmpParaMaster(5) As String
    Dim ConfigMisc As MasterStuctures.udtConfigMisc
    Dim tmpPrefix As String
    Dim tmpLength As Integer
    Dim tmpStartBCN As Long
    Dim tmpAlphanumeric_Type As Boolean
    Dim tmpModeBarcodeSemi As Boolean
    Public VchMasterType As Boolean
    Public Dated As Date
    Public ManufDated As Date
    Public ExpDated As Date
    Public ManufacDays As Integer
    Public Vchcode As Long
    Public Vchtype As Long
    Public VchNo As String
    Public PartyCode As Long
    Public ItemOpnValue As Double
    Public VchSalePriceOption As Integer
    Public tmpVchCode As Long
    Public ItemCode As Long
    Public ItemGridSrno As Integer
    Public LotGridSrno As Integer
    Public AltConfactorValue As Double
    Public SubConFactorValue As Double
    Public ItemMasterCode As Long
    Public ItemGrpCode As Long
    Public SupplierCode As Long
    Public tmpConFAU As Double
    Public tmpConFSU As Double
    Public MCSrno As Integer
    Public MCCode As Long
    Public BinSrno As Integer
    Public BinCode As Long
    Public tmpMasterSalePrice As Double
    Public tmpMasterPurPrice As Double
    Public tmpMasterMrp As Double
    Public tmpMasterAltQty As Double
    Public tmpMasterSubQty As Double
    Public VchBatchType As Boolean
    Public tmpAltContype As String
    Public tmpSubContype As String
    Public ItemName As String
    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double
    Public MainAmount As Double
    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String
    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double
    Public tmpItemAmount As Double
    Public tmpItemGrdAmt As Double
    Public tmpItemListPrice As Double
    Public tmpLotNumber As String
    ''' <summary>
    ''' Column indexes run from 0 to 29 with no gaps. They are plain Private fields rather than
    ''' Const, so any reassignment elsewhere would redirect every lookup that uses them, including
    ''' the totals in RecalculateGrid.
    ''' </summary>
    Private GrdTag_BCN_Manual As Integer = 0
    Private GrdTag_Batch As Integer = 1
    Private GrdTag_ManufDate As Integer = 2
    Private GrdTag_ExpDate As Integer = 3
    ''' <summary>
    ''' Param1 to Param5 take indexes 4 to 8, one column for each of the five defined parameters.
    ''' </summary>
    Private GrdTag_Param1 As Integer = 4
    Private GrdTag_Param2 As Integer = 5
    Private GrdTag_Param3 As Integer = 6
    Private GrdTag_Param4 As Integer = 7
    Private GrdTag_Param5 As Integer = 8
    Private GrdTag_Date As Integer = 9
    Private GrdTag_MRP As Integer = 10
    Private GrdTag_SalePrice1 As Integer = 11
    Private GrdTag_SalePrice2 As Integer = 12
    Private GrdTag_SalePrice3 As Integer = 13
    Private GrdTag_MainQty As Integer = 14
    Private GrdTag_AltQty As Integer = 15
    Private GrdTag_SubQty As Integer = 16
    Private GrdTag_MainPrice As Integer = 17
    Private GrdTag_AltPrice As Integer = 18
    Private GrdTag_SubPrice As Integer = 19
    Private GrdTag_ListPrice As Integer = 20
    Private GrdTag_Discount As Integer = 21
    Private GrdTag_Markup As Integer = 22
    Private GrdTag_GrdPrice As Integer = 23
    Private GrdTag_GrdAmount As Integer = 24
    Private GrdTag_SupplierName As Integer = 25
    Private GrdTag_Narration As Integer = 26
    Private GrdTag_LotNumber As Integer = 27
    ''' <summary>
    ''' Amount is index 28, not next to MainPrice at 17, so the index must be kept in step with the
    ''' grid's actual column layout.
    ''' </summary>
    Private GrdTag_Amount As Integer = 28
    Private GrdTag_BCN As Integer = 29
    Private firstActive As Boolean

    ''' <summary>
    ''' InitializeComponent builds the controls, so it must run before any member touches KpGridW1
    ''' or the total labels.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form release its resources even if disposing the
        ' components throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Each quantity total is formatted with its own unit's decimal setting from
        ' ConfInventoryVij. Main, alternate and sub quantities can therefore show different
        ' precision.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
        ' Both amount totals are fixed at 2 decimal places, unlike the quantity totals, which
        ' follow the configured decimals.
        lblAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amount), 2)
        lblGrdAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_GrdAmount), 2)
    End Sub
End Class
