' Holds the state of a Windows form built around an item grid. It has public fields for voucher,
' party, item, unit conversion, quantity and price values, and private configuration, parameter
' and barcode settings. A set of integer constants gives each grid field its column index.
' RecalculateGrid reads those columns to refresh the totals labels under the grid.
' InitializeComponent has to run in the constructor before RecalculateGrid, because the labels and
' grid it uses are set up there.
Imports GALRAZO.ConfigurationInfo
Imports Galrazo.GlobalFunctionInfo
Imports Galrazo.EditInfo

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmItemPurchaseParameter
    Inherits System.Windows.Forms.Form
    Private Enum enumObjectType : MasterItem = 0 : End Enum 'item master opening stock (no voucher type)

    ''' <summary>
    ''' Calls InitializeComponent first so that every control exists before any other member touches
    ''' it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is still disposed even if disposing the
        ' component container throws.
        Try
            ' The components container is disposed only when disposing is True, which means an
            ' explicit Dispose call rather than finalization, and only if it was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public FormID As String
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer

    Private ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting
    Private ConfigMisc3 As MasterStuctures.udtConfigMisc3
    Private ConfigMisc As MasterStuctures.udtConfigMisc
    'Declaration<---VchMasterTable>
    Public ListPriceAppliedOn As Integer
    Public JobWorkParameter As Boolean
    Public ProcessCode As Long
    Public WorkingArea As Long
    Public ModeType As Long
    Public RecType As Long
    Public Wastage As Double
    Private vvalidDate As Boolean
    ''' <summary>
    ''' Both parameter counts start at 5. The two arrays below are declared with an upper bound of
    ''' 5, so in Visual Basic each one has six slots, indices 0 through 5.
    ''' </summary>
    Private ConfigNoOfParaDefine As Integer = 5
    Private ItemNoOfParaDefine As Integer = 5
    Private tmpParaSetting(5) As String
    Private tmpParaMaster(5) As String
    Private tmpPrefix As String
    Private tmpLength As Integer
    Private tmpStartBCN As Long
    Private ListPrice As Double
    Private tmpAlphanumeric_Type As Integer
    Private tmpModeBarcodeSemi As Boolean
    'Declaration<---VchItemMasterTable>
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

    '.....................ITEM DISPLAY.................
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
    Private AutoNumber As Long
    Private PNoImage As Integer = 0
    Private PartyAlias As String = ""
    Private ItemAlias As String = ""
    Private EnableSPCalConfig As Boolean
    Private ProfitBasis As Double
    Private CalcuationType As Double
    Private Values As Double
    Private Values1 As Double
    Private Values2 As Double
    Private PurchasePriceBasis As Double


    'Configuration
    Private GrdTag_BCN_Manual As Integer = 0
    Private GrdTag_Batch_Manual As Integer = 1
    Private GrdTag_ManufDate As Integer = 2
    Private GrdTag_ExpDate As Integer = 3
    Private GrdTag_Param1 As Integer = 4
    Private GrdTag_Param2 As Integer = 5
    Private GrdTag_Param3 As Integer = 6
    Private GrdTag_Param4 As Integer = 7
    Private GrdTag_Param5 As Integer = 8
    Private GrdTag_Date As Integer = 9 'Exists Purchase Date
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
    Private GrdTag_TrackingNo As Integer = 28
    Private GrdTag_Amount As Integer = 29
    Private GrdTag_BCN As Integer = 30
    Private GrdTag_Batch As Integer = 31
    Private GrdTag_BCNBatch_AutoNo As Integer = 32
    Private GrdTag_HSNNo As Integer = 33
    ''' <summary>
    ''' This holds 34, one past the last tag (GrdTag_HSNNo = 33), which equals the number of tagged
    ''' columns.
    ''' </summary>
    Private colomIndex As Integer = 34

    Dim firstActive As Boolean

    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Each quantity total uses its own configured decimal setting (QtyDecimal, AltQtyDecimal,
        ' SubUnitDecimal). For example, the total for column 14 is shown with QtyDecimal places.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
        ' Column 29 (Amount) and column 24 (GrdAmount) are totalled separately into two labels.
        ' Both are formatted to a fixed 2 decimal places rather than a configured value.
        lblAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amount), 2)
        lblGrdAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_GrdAmount), 2)
    End Sub
End Class
