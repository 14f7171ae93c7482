' A Windows form for configuring item bundle lines. It keeps its controls, a set of public item,
' price, quantity, unit and voucher fields, and a table of grid column indexes. RecalculateGrid
' uses those indexes to total selected columns of KpGridW1 into the summary labels. Any code that
' changes the grid rows should call RecalculateGrid afterwards, or the totals shown under the grid
' go stale.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmItemBundleConfig
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblSalePrice3 As System.Windows.Forms.Label
    Friend WithEvents txtSalePrice2 As CybeVia.KPTextBox
    Friend WithEvents lblSalePrice2 As System.Windows.Forms.Label
    Friend WithEvents txtMRP As CybeVia.KPTextBox
    Friend WithEvents txtSalePrice1 As CybeVia.KPTextBox
    Friend WithEvents lblMrp As System.Windows.Forms.Label
    Friend WithEvents lblSalePrice1 As System.Windows.Forms.Label
    Friend WithEvents lblOpnStk As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents lblGrdAmount As System.Windows.Forms.Label
    Friend WithEvents txtNarration As CybeVia.KPTextBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents ListMaster As CybeVia.KPListBox
    Friend WithEvents txtUnit As CybeVia.KPListBox
    Friend WithEvents txtNumber As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblSubQty As System.Windows.Forms.Label
    Friend WithEvents lblAltQty As System.Windows.Forms.Label
    Friend WithEvents lblMainQty As System.Windows.Forms.Label
    Friend WithEvents KpGridW1 As CybeVia.KPGridW

    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    Public tmpVchCode As Long
    Public ItemGridSrno As Integer
    Private ConfInv As MasterStuctures.udtConfigInventory
    Private ConfMisc As MasterStuctures.udtConfigMisc
    Private ConfMisc2 As MasterStuctures.udtConfigMisc2
    Private ConfigMisc3 As MasterStuctures.udtConfigMisc3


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

    'Item
    Dim getBal As GALRAZO.MasterService.udtStkBalanceBudle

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
    Public AltUnit As String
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

    'Master
    Public VchMasterType As Object = True
    Public VchType As Integer
    Public VchNo As String
    Public tmpItmDiscount As Boolean
    Public tmpItmMarkup As Boolean
    Public tmpItmDiscMaster As Long
    Public tmpItmMarkupMaster As Long
    Public MCSrno As Integer

    ''' <summary>
    ''' These zero-based indexes pick the columns of KpGridW1.Grid, from 0 through 27. They are
    ''' ordinary fields, not constants, so changing one at run time changes which column
    ''' RecalculateGrid sums.
    ''' </summary>
    Dim GrdTag_Name As Integer = 0
    Dim GrdTag_MRP As Integer = 1
    Dim GrdTag_MainQty As Integer = 2
    Dim GrdTag_AltQty As Integer = 3
    Dim GrdTag_SubQty As Integer = 4
    Dim GrdTag_MainUnit As Integer = 5
    Dim GrdTag_MainPrice As Integer = 6
    Dim GrdTag_AltPrice As Integer = 7
    Dim GrdTag_SubPrice As Integer = 8
    Dim GrdTag_ListPriceMU As Integer = 9
    Dim GrdTag_ListPriceAU As Integer = 10
    Dim GrdTag_ListPriceSU As Integer = 11
    Dim GrdTag_Discount As Integer = 12
    Dim GrdTag_Markup As Integer = 13
    Dim GrdTag_GrdPrice As Integer = 14
    Dim GrdTag_GrdAmount As Integer = 15
    Dim GrdTag_Narration As Integer = 16
    Dim GrdTag_Amount As Integer = 17
    Dim GrdTag_AltUnit As Integer = 18
    Dim GrdTag_SubUnit As Integer = 19
    Dim GrdTag_ConFAU As Integer = 20
    Dim GrdTag_ConFSU As Integer = 21
    Dim GrdTag_ConFTypeAU As Integer = 22
    Dim GrdTag_ConFTypeSU As Integer = 23
    Dim GrdTag_BundleID As Integer = 24
    Dim GrdTag_NotionalPer As Integer = 25
    Dim GrdTag_NotionalAmt As Integer = 26
    Dim GrdTag_Index As Integer = 27

    ''' <summary>
    ''' The controls declared above are created by InitializeComponent, so they are Nothing until
    ''' this constructor has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Each quantity total is formatted with its own decimal setting from ConfInventoryVij.
        ' QtyDecimal applies to the main unit, AltQtyDecimal to the alternate unit and
        ' SubUnitDecimal to the sub unit.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
        ' Both money totals use a fixed two decimals rather than a configured setting. For
        ' example, rows whose amount column holds 10.5 and 4.25 would be passed to
        ' KPCurrencyFormat as a total of 14.75.
        lblAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amount), 2)
        lblGrdAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_GrdAmount), 2)
    End Sub
End Class
