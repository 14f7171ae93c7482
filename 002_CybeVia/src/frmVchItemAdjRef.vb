' Holds the working state of a reference-adjustment form for one voucher item: the grid of
' adjusted rows, the entry controls around it, and public fields for the voucher, party, item,
' units, conversion factors, prices and quantities. Grid columns are addressed by the GrdTag_*
' indexes rather than by name, so a column's meaning rests on its position. RecalculateGrid sums
' three of those columns into the total labels and keeps the main total in tmpItemMainQty. Dispose
' releases the components container before the base form disposes itself.
Imports System.math
Imports galrazo.CommonModule
Imports GALRAZO.ConfigurationInfo
Imports System.Data.SqlClient
Imports galrazo.MasterStuctures
Imports galrazo.DBCommon
Imports galrazo.VchTransactions
Imports galrazo.ReportVchTransactions

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmVchItemAdjRef
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Rows of the adjustment; RecalculateGrid reads its Grid by the GrdTag_* column indexes.
    ''' </summary>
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
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    Public OpenVchType As Integer
    ' Record types of the adjusted references (RectypeID) under the names the save checks use: ModeTypeRectype's IDs where one is of that kind; the rest, which no ID gives, are numbered from 101.
    Private Enum enuRecordType : SellingOrder = RecTypeID_SaleOrd_FixMode : GodownTransfer = RecTypeID_StkTransfer_FixMode : PurchaseOrder = RecTypeID_PurOrd_FixMode : Sales = RecTypeID_Sales_FixMode : DeliveryNote = RecTypeID_Del_SaleChallan : Purchase = RecTypeID_Pur_FixMode : Production = RecTypeID_Production_FixMode : StockAdjustment = RecTypeID_StkJournal_FixMode : ProcessOrder = RecTypeID_Indent_ProductionOrder : Invoice = 101 : BillOfMaterial = 102 : ProcessVoucher = 103 : PurchaseRateRevision = 104 : End Enum
    Dim ConfigParam As udtInvParameterSetting
    Public RectypeID As Integer
    Public PickIssueReceive As Integer
    Public ProcessCode As Long
    ''' <summary>
    ''' VB bounds are inclusive, so this holds indexes 0 to 10000, which is 10001 slots.
    ''' </summary>
    Dim tmpRef(10000) As String
    Private ConfigMisc3 As udtConfigMisc3
    ''' <summary>
    ''' Both parameter counts start at 5, matching the five GrdTag_Param columns 1 to 5.
    ''' </summary>
    Dim ConfigNoOfParaDefine As Integer = 5
    Dim ItemNoOfParaDefine As Integer = 5
    ''' <summary>
    ''' Declared with upper bound 5, each array has six slots, 0 to 5, one more than the default
    ''' parameter count.
    ''' </summary>
    Dim tmpParaSetting(5), tmpParaMaster(5) As String
    Private ConfigMisc As udtConfigMisc

    Public VchMasterType As Boolean  'For Purchase - False and Reference - True
    Private MsgRefInformation As String
    Private warningvalue As Int32

    'Refernce For IssueReceiveList
    Public MIRecType As Integer
    Public Type2 As Integer
    Public RectypeAdjustID As Long
    Public tmpMethod As Integer
    Public Dated As Date
    Public Vchcode As Long
    Public Vchtype As Long
    Public VchNo As String
    Public PartyCode As Long
    Public ItemOpnValue As Double
    Public VchSalePriceOption As Integer ' 1 for Sales As per Master,2 Sales As per entry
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


    '---------------- For AddItem.VB
    Private GrdTag_RefNo As Integer = 0
    Private GrdTag_Param1 As Integer = 1
    Private GrdTag_Param2 As Integer = 2
    Private GrdTag_Param3 As Integer = 3
    Private GrdTag_Param4 As Integer = 4
    Private GrdTag_Param5 As Integer = 5
    Private GrdTag_MainQty As Integer = 6
    Private GrdTag_AltQty As Integer = 7
    Private GrdTag_SubQty As Integer = 8
    Private GrdTag_Date As Integer = 9
    Private GrdTag_ItemCode As Integer = 10
    Private GrdTag_MCCode As Integer = 11
    Private GrdTag_BinCode As Integer = 12
    Private GrdTag_Srno As Integer = 13
    Private GrdTag_Price As Integer = 14
    Private GrdTag_Amount As Integer = 15
    Private GrdTag_RefCode As Integer = 16
    Private GrdTag_ItemSrno As Integer = 17
    Private GrdTag_V1 As Integer = 18
    Private GrdTag_V2 As Integer = 19
    Private GrdTag_V3 As Integer = 20
    Private GrdTag_V4 As Integer = 21
    Private GrdTag_V5 As Integer = 22
    Private GrdTag_V6 As Integer = 23
    Private GrdTag_T1 As Integer = 24
    Private GrdTag_T2 As Integer = 25
    Private GrdTag_T3 As Integer = 26
    Private GrdTag_T4 As Integer = 27
    Private GrdTag_T5 As Integer = 28
    ''' <summary>
    ''' One past the last index, T5 at 28, so it equals the number of columns, 0 through 28 being 29
    ''' columns.
    ''' </summary>
    Private GrdTag_TotalColumn As Integer = 29

    Public AdjustmentConsumedItem As Boolean


    Dim firstActive As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing components
        ' throws.
        Try
            ' When disposing is False (finalizer path), managed components are left alone and only
            ' the base class runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    ' Totals of the grid columns shown under the grid; the main quantity total is the quantity the save checks.
    Private Sub RecalculateGrid()
        ' Only the main total is stored in a field; the alt and sub totals go straight to their
        ' labels. For example, rows with main quantities 2.5 and 1.25 give tmpItemMainQty = 3.75.
        tmpItemMainQty = GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty)
        ' Each total is formatted by KPQuantityFormat with the decimal count ConfInventoryVij sets
        ' for that unit, so main, alt and sub can show different precision.
        lblMainQty.Text = KPQuantityFormat(tmpItemMainQty, ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
    End Sub
End Class
