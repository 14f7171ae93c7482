' A Windows form with a grid of item rows, totals labels under the grid, text boxes for MRP, three
' sale prices, remarks and narration, and a save button. The public fields let the code that opens
' the form pass in item, unit, conversion-factor, stock and voucher values before it is shown. The
' private GrdTag_ integers hold column indices into KpGridW1.Grid. RecalculateGrid reads five of
' those indices, sums the matching columns and writes the totals into the labels, so the indices
' must be assigned before it runs.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmConfigBundleSale
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Designer-created controls. WithEvents lets event handlers bind to them through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblOpnStk As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    ''' <summary>
    ''' The grid control whose inner Grid holds the rows that RecalculateGrid totals.
    ''' </summary>
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents lblSubQty As System.Windows.Forms.Label
    Friend WithEvents lblAltQty As System.Windows.Forms.Label
    Friend WithEvents lblMainQty As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtNumber As CybeVia.KPTextBox
    Friend WithEvents txtUnit As CybeVia.KPListBox
    Friend WithEvents ListMaster As CybeVia.KPListBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents lblStk As System.Windows.Forms.Label
    Friend WithEvents txtMRP As CybeVia.KPTextBox
    Friend WithEvents txtSalePrice1 As CybeVia.KPTextBox
    Friend WithEvents lblMrp As System.Windows.Forms.Label
    Friend WithEvents lblSalePrice1 As System.Windows.Forms.Label
    Friend WithEvents txtSalePrice2 As CybeVia.KPTextBox
    Friend WithEvents lblSalePrice2 As System.Windows.Forms.Label
    Friend WithEvents txtSalePrice3 As CybeVia.KPTextBox
    Friend WithEvents lblSalePrice3 As System.Windows.Forms.Label
    Friend WithEvents txtNarration As CybeVia.KPTextBox
    Friend WithEvents lblGrdAmount As System.Windows.Forms.Label
    Friend WithEvents txtRemarks As CybeVia.KPTextBox
    Friend WithEvents lblRemarks As System.Windows.Forms.Label

    Public FormID As String
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Public so the caller can set the voucher context directly; nothing in this class checks
    ''' these values.
    ''' </summary>
    Public tmpVchCode As Long
    Public ItemGridSrno As Integer
    Dim tmpR1 As Integer
    Dim tmpC1 As Integer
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
    ''' <summary>
    ''' A private stock-balance structure kept for the life of the form instance.
    ''' </summary>
    Private getBal As GALRAZO.MasterService.udtStkBalanceBudle
    Private ConfInv As MasterStuctures.udtConfigInventory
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
    Public VchMasterType As Object
    Public VchType As Integer
    Public VchNo As String
    Public tmpItmDiscount As Boolean
    Public tmpItmMarkup As Boolean
    Public tmpItmDiscMaster As Long
    Public tmpItmMarkupMaster As Long
    Public MCSrno As Integer
    ''' <summary>
    ''' In VB each name in a comma list that shares one As clause gets that type, so every GrdTag_
    ''' field is Integer. Unassigned, they all default to 0. In that case RecalculateGrid would sum
    ''' column 0 into all five labels.
    ''' </summary>
    Private GrdTag_Name, GrdTag_MRP As Integer
    Private GrdTag_MainQty, GrdTag_AltQty, GrdTag_SubQty As Integer
    Private GrdTag_MainUnit As Integer
    Private GrdTag_MainPrice, GrdTag_AltPrice, GrdTag_SubPrice As Integer
    Private GrdTag_ListPriceMU, GrdTag_ListPriceAU, GrdTag_ListPriceSU As Integer
    Private GrdTag_Discount, GrdTag_Markup As Integer
    Private GrdTag_GrdPrice, GrdTag_GrdAmount As Integer
    Private GrdTag_Narration, GrdTag_Amount As Integer
    Private GrdTag_AltUnit, GrdTag_SubUnit As Integer
    Private GrdTag_ConFAU, GrdTag_ConFSU, GrdTag_ConFTypeAU, GrdTag_ConFTypeSU As Integer
    Private GrdTag_BundleID, GrdTag_NotionalPer, GrdTag_NotionalAmt, GrdTag_Index As Integer
    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Each quantity total is formatted with its own decimal setting from ConfInventoryVij. For
        ' example, MainQty cells of 2.5 and 1.25 give 3.75, which is passed to KPQuantityFormat
        ' with QtyDecimal as the places.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
        ' Amount totals always use 2 decimal places, whatever the inventory configuration says.
        ' Only the quantity totals follow configurable precision.
        lblAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amount), 2)
        lblGrdAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_GrdAmount), 2)
    End Sub
End Class
