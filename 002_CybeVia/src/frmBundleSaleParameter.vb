' Declares part of a Windows Forms form: the controls it wires with WithEvents, the state fields
' it keeps, and a set of integer fields that record which grid column holds each value.
' RecalculateGrid reads the grid held by KpGridW1 and sums the quantity and amount columns it
' finds through those column fields. It writes the formatted totals into five labels. Quantities
' use the decimal places configured for their own unit, while both amount totals use a fixed two
' places. The column fields must match the grid's real layout before RecalculateGrid runs, because
' it finds columns only through them.
Imports BarcodeLib.Barcode
Imports GALRAZO
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBundleSaleParameter
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods declared with Handles on these fields attach to the controls'
    ''' events, and Friend lets other code in the same assembly reach the controls directly.
    ''' </summary>
    Friend WithEvents txtLotNarration As KPTextBox
    Friend WithEvents txtDate As KPTextBox
    Friend WithEvents ListSupplier As KPListBox
    Friend WithEvents lblOpnStk As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents txtParaOpen As KPTextBox
    Friend WithEvents txtParaPredifine As KPListBox
    Friend WithEvents txtNumber As KPTextBox
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblGrdAmt As System.Windows.Forms.Label
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents lblSubQty As System.Windows.Forms.Label
    Friend WithEvents lblAltQty As System.Windows.Forms.Label
    Friend WithEvents lblMainQty As System.Windows.Forms.Label
    Friend WithEvents RefList As System.Windows.Forms.ListBox
    Friend WithEvents txtRefList As System.Windows.Forms.TextBox
    Friend WithEvents RefListBCN As System.Windows.Forms.ListBox
    Friend WithEvents txtRefListBCN As System.Windows.Forms.TextBox
    Friend WithEvents ItemImage As System.Windows.Forms.PictureBox
    Friend WithEvents RefListBatch As System.Windows.Forms.ListBox
    Friend WithEvents txtRefListBatch As System.Windows.Forms.TextBox
    Friend WithEvents cmdDropDown As System.Windows.Forms.Button

#Region "Declarations"
    'Common Dimension
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer

    Private tmpPendingQty As Double
    Private ConfigMisc3 As MasterStuctures.udtConfigMisc3

    Private ConfigParam As ConfigurationInfo.udtInvParameterSetting
    Public ListPriceAppliedOn As Integer

    Private ConfigNoOfParaDefine As Integer
    Private ItemNoOfParaDefine As Integer

    ''' <summary>
    ''' These are dynamic arrays declared without a size, so they stay Nothing until something
    ''' assigns or ReDims them, and indexing them before that throws.
    ''' </summary>
    Private tmpParaSetting() As String
    Private tmpParaMaster() As String

    Private ConfigMisc As MasterStuctures.udtConfigMisc


    Private tmpPrefix As String
    Private tmpLength As Integer
    Private tmpStartBCN As Long
    Private tmpAlphanumeric_Type As Boolean
    Private tmpModeBarcodeSemi As Boolean

    ''' <summary>
    ''' The public fields from here down can be read and set by any code holding the form instance,
    ''' so callers can pass values in or read results back through them without a method call.
    ''' </summary>
    Public VchMasterType As Boolean
    Public Dated As Date
    Public Vchcode As Long
    Public Vchtype As Long
    Public VchNo As String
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
    Public PartyCode As Long
    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String
    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double
    Public tmpItemAmount As Double
    Public tmpItemGrdAmt As Double
    Public tmpItemListPrice As Double

    'Defining Grid Position Tag
    Private GrdTag_BCN_Manual As Integer
    ''' <summary>
    ''' Each GrdTag field holds a column position in KpGridW1.Grid. Integer fields start at 0, so
    ''' any that are never assigned all point at the first column.
    ''' </summary>
    Private GrdTag_Batch As Integer
    Private GrdTag_ManufDate As Integer
    Private GrdTag_ExpDate As Integer

    Private GrdTag_Param1 As Integer
    Private GrdTag_Param2 As Integer
    Private GrdTag_Param3 As Integer
    Private GrdTag_Param4 As Integer
    Private GrdTag_Param5 As Integer

    Private GrdTag_Date As Integer
    Private GrdTag_MRP As Integer
    Private GrdTag_SalePrice1 As Integer
    Private GrdTag_SalePrice2 As Integer
    Private GrdTag_SalePrice3 As Integer
    Private GrdTag_MainQty As Integer
    Private GrdTag_AltQty As Integer
    Private GrdTag_SubQty As Integer
    Private GrdTag_MainPrice As Integer
    Private GrdTag_AltPrice As Integer
    Private GrdTag_SubPrice As Integer
    Private GrdTag_ListPrice As Integer
    Private GrdTag_Discount As Integer
    Private GrdTag_Markup As Integer

    Private GrdTag_GrdPrice As Integer
    Private GrdTag_GrdAmount As Integer
    Private GrdTag_SupplierName As Integer

    Private GrdTag_Narration As Integer
    Private GrdTag_LotNumber As Integer

    Private GrdTag_Amount As Integer
    Private GrdTag_BCN As Integer

#End Region

    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' GridColumnTotal is called with the column named by the matching GrdTag field.
        ' KPQuantityFormat then sets the shown decimals from ConfInventoryVij. Main, alternate and
        ' sub totals each take their own setting, so two quantity labels can show different
        ' numbers of decimals.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
        ' Both the plain amount and the GrdAmount total pass a fixed 2 rather than a configured
        ' setting, unlike the quantity totals above.
        lblAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amount), 2)
        lblGrdAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_GrdAmount), 2)
    End Sub
End Class
