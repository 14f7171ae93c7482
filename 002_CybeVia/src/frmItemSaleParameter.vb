' Defines a partial Windows form that holds item-level sale parameter data: the controls it
' declares WithEvents, many public fields for the item, voucher, units, prices and quantities, and
' private configuration and grid settings. Integer tag fields name grid columns, and
' RecalculateGrid sums chosen columns of KpGridW1 through GridColumnTotal and writes formatted
' totals into the summary labels. The public fields are plain fields with no checks, so they hold
' whatever other code assigns. Several private strings hold comma-separated lists seeded with
' placeholder entries.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmItemSaleParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The control fields below have no initializers and stay Nothing until InitializeComponent
    ''' assigns them, so it must run before anything touches a control.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' The container is disposed only on an explicit Dispose call (disposing True), and
            ' only if one was created, since components may be Nothing.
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
    ''' WithEvents lets methods attach to these controls' events through Handles clauses; the KP
    ''' types are custom controls used alongside the standard ones.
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
    Friend WithEvents txtRefList As System.Windows.Forms.TextBox
    Friend WithEvents txtRefListBCN As System.Windows.Forms.TextBox
    Friend WithEvents ItemImage As System.Windows.Forms.PictureBox
    Friend WithEvents txtRefListBatch As System.Windows.Forms.TextBox
    Friend WithEvents cmdDropDown As System.Windows.Forms.Button
    Friend WithEvents lblStk As System.Windows.Forms.Label
    Friend WithEvents txtRefListLotNo As System.Windows.Forms.TextBox
    Friend WithEvents lblMasterInfo As System.Windows.Forms.Label
    Friend WithEvents LotNoList As System.Windows.Forms.ListView
    Friend WithEvents ParameterList As System.Windows.Forms.ListView
    Friend WithEvents batchList As System.Windows.Forms.ListView
    Friend WithEvents BCNList As System.Windows.Forms.ListView
    Friend WithEvents Button1 As System.Windows.Forms.Button

    'For Moving window by clicking anywhere on windows
    Public FormID As String
    ''' <summary>
    ''' drag, mousex and mousey are plain fields with defaults False, 0 and 0 until assigned.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    Dim tmpPendingQty As Double

    Public JobWorkParameter As Boolean

    Private firstActive As Boolean

    Public AgainstType As String
    Public AgainstType_Amt As Double
    Public ProcessCode As Long
    Public WorkingArea As Long
    Public ModeType As Long
    Public RecType As Long

    Private ConfigMisc3 As MasterStuctures.udtConfigMisc3
    Private ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting

    Public ListPriceAppliedOn As Integer

    ''' <summary>
    ''' Five parameter slots, matching the five grid tags Param1 to Param5 (values 5 to 9).
    ''' </summary>
    Private ConfigNoOfParaDefine As Integer = 5
    Private ItemNoOfParaDefine As Integer = 5
    ''' <summary>
    ''' A VB array bound of 5 gives indices 0 through 5, so each of these string arrays has six
    ''' elements, one more than the five parameter slots.
    ''' </summary>
    Private tmpParaSetting(5), tmpParaMaster(5) As String
    Private ConfigMisc As MasterStuctures.udtConfigMisc
    Private tmpPrefix As String
    Private tmpLength As Integer
    Private tmpStartBCN As Long
    Private tmpAlphanumeric_Type As Boolean
    Private tmpModeBarcodeSemi As Boolean

    Public VchMasterType As Boolean
    Private PNoImage As Integer = 0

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

    Public TargetMCCode As Double
    Public TargetBinCode As Double

    Public VchBatchType As Boolean
    Public tmpAltContype As String
    Public tmpSubContype As String

    Public ItemName As String
    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double
    Public MainAmount As Double
    Public PartyCode As Long
    Public MainUnit, AltUnit, SubUnit As String

    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double
    Public tmpItemAmount As Double
    Public tmpItemGrdAmt As Double
    Public tmpItemListPrice As Double
    Public tmpItemPurPrice As Double

    Private ListPrice As Double

    'KP Grid Designing Setting
    Private GrdTag_BCN_Manual As Integer = 0
    ''' <summary>
    ''' Tags run from 0 to 31 with no gaps or repeats, one per grid column; the manual BCN column
    ''' (0) and the BCN column (29) are separate tags.
    ''' </summary>
    Private GrdTag_Batch As Integer = 1
    Private GrdTag_ManufDate As Integer = 2
    Private GrdTag_ExpDate As Integer = 3
    Private GrdTag_LotNumber As Integer = 4
    Private GrdTag_Param1 As Integer = 5
    Private GrdTag_Param2 As Integer = 6
    Private GrdTag_Param3 As Integer = 7
    Private GrdTag_Param4 As Integer = 8
    Private GrdTag_Param5 As Integer = 9

    Private GrdTag_Date As Integer = 10
    Private GrdTag_MRP As Integer = 11
    Private GrdTag_SalePrice1 As Integer = 12
    Private GrdTag_SalePrice2 As Integer = 13
    Private GrdTag_SalePrice3 As Integer = 14

    ''' <summary>
    ''' RecalculateGrid totals the MainQty (15), AltQty (16), SubQty (17), GrdAmount (25) and Amount
    ''' (28) columns, so changing these values changes which columns are summed.
    ''' </summary>
    Private GrdTag_MainQty As Integer = 15
    Private GrdTag_AltQty As Integer = 16
    Private GrdTag_SubQty As Integer = 17
    Private GrdTag_MainPrice As Integer = 18
    Private GrdTag_AltPrice As Integer = 19
    Private GrdTag_SubPrice As Integer = 20
    Private GrdTag_ListPrice As Integer = 21
    Private GrdTag_Discount As Integer = 22
    Private GrdTag_Markup As Integer = 23
    Private GrdTag_GrdPrice As Integer = 24
    Private GrdTag_GrdAmount As Integer = 25
    Private GrdTag_SupplierName As Integer = 26
    Private GrdTag_Narration As Integer = 27
    Private GrdTag_Amount As Integer = 28
    Private GrdTag_BCN As Integer = 29
    Private GrdTag_TrackingNo As Integer = 30
    Private GrdTag_HSNNo As Integer = 31

    ''' <summary>
    ''' Each list starts with two placeholder entries of -99999, so it is never empty; the
    ''' reference, BCN and batch lists wrap each entry in single quotes.
    ''' </summary>
    Private Collection_Reference1 As String = "'-99999','-99999'"
    Private Collection_Reference2 As String = "'-99999','-99999'"
    Private Collection_Reference3 As String = "'-99999','-99999'"
    Private Collection_Reference4 As String = "'-99999','-99999'"
    Private Collection_Reference5 As String = "'-99999','-99999'"
    Private Collection_BCN As String = "'-99999','-99999'"
    ''' <summary>
    ''' Unlike the other lists, MRP entries carry no quotes, so entries added here should stay
    ''' unquoted to keep the list's format consistent.
    ''' </summary>
    Private Collection_MRP As String = "-99999,-99999"
    Private Collection_Batch As String = "'-99999','-99999'"

    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Each label shows the total of one column; quantity totals use the decimal places set for
        ' the main, alternate or sub unit, so 12.5 with QtyDecimal 3 appears with three decimals.
        ' The labels match the grid only as of the last call.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
        ' Amount totals are always formatted with two decimals, unlike the quantity totals, which
        ' take their decimals from configuration.
        lblAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amount), 2)
        lblGrdAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_GrdAmount), 2)
    End Sub
End Class
