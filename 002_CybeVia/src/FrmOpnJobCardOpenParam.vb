' A form that holds public fields for a voucher, an item and its main, alternate and sub
' quantities, together with private column positions for the grid in KpGridW1. RecalculateGrid
' reads whole columns of that grid and writes their totals into the labels beneath it. The
' WithEvents fields name the controls, and Dispose releases the designer container before the base
' form is disposed.
Imports BaseClass
Imports GALRAZO.ConfigurationInfo
Imports GALRAZO.PublicRoutines
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmOpnJobCardOpenParam
    Inherits System.Windows.Forms.Form

    Public FormID As String
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer

    Private ConfigParam As udtInvParameterSetting

    Public ListPriceAppliedOn As Integer

    ''' <summary>
    ''' These are public, so any code holding a reference to the form can set or read them. Nothing
    ''' here links them to one another or to the grid.
    ''' </summary>
    Public ModeType As Long
    Public RecType As Long
    Public VchMasterType As Boolean
    Public Dated As Date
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

    ''' <summary>
    ''' The zero-based column positions in KpGridW1.Grid run from 0 to 23. RecalculateGrid passes
    ''' them to GridColumnTotal as indices, so GrdTag_MainQty = 10 selects the eleventh column. They
    ''' are variables rather than constants, so any reassignment changes which column is totalled.
    ''' </summary>
    Private GrdTag_Param1 As Integer = 0
    Private GrdTag_Param2 As Integer = 1
    Private GrdTag_Param3 As Integer = 2
    Private GrdTag_Param4 As Integer = 3
    Private GrdTag_Param5 As Integer = 4


    Private GrdTag_Date As Integer = 5

    Private GrdTag_MRP As Integer = 6
    Private GrdTag_SalePrice1 As Integer = 7
    Private GrdTag_SalePrice2 As Integer = 8
    Private GrdTag_SalePrice3 As Integer = 9

    Private GrdTag_MainQty As Integer = 10
    Private GrdTag_AltQty As Integer = 11
    Private GrdTag_SubQty As Integer = 12

    Private GrdTag_MainPrice As Integer = 13
    Private GrdTag_AltPrice As Integer = 14
    Private GrdTag_SubPrice As Integer = 15

    Private GrdTag_GrdPrice As Integer = 16
    Private GrdTag_GrdAmount As Integer = 17
    Private GrdTag_SupplierName As Integer = 18
    Private GrdTag_Narration As Integer = 19
    Private GrdTag_LotNumber As Integer = 20
    Private GrdTag_TrackingNo As Integer = 21
    Private GrdTag_Amount As Integer = 22
    Private GrdTag_HSNNo As Integer = 23

    ''' <summary>
    ''' Holds 24, one past the highest tag (GrdTag_HSNNo = 23), which equals the number of tagged
    ''' columns 0 through 23.
    ''' </summary>
    Private colomIndex As Integer = 24
    Private firstActive As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the component container
        ' throws.
        Try
            ' The container is released only on an explicit Dispose call, when disposing is True.
            ' It is skipped when no designer components were created and components is Nothing.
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
    ''' KpGridW1 is the grid whose columns the GrdTag positions address. The lbl quantity and amount
    ''' labels are the ones RecalculateGrid overwrites.
    ''' </summary>
    Friend WithEvents KpText2 As CybeVia.KPText
    Friend WithEvents txtDate As CybeVia.KPText
    Friend WithEvents txtName As CybeVia.KPTextBox
    Friend WithEvents lblGrdAmt As System.Windows.Forms.Label
    Friend WithEvents txtLotNarration As CybeVia.KPTextBox
    Friend WithEvents txtDate2 As CybeVia.KPTextBox
    Friend WithEvents ListSupplier As CybeVia.KPListBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents lblSubQty As System.Windows.Forms.Label
    Friend WithEvents lblAltQty As System.Windows.Forms.Label
    Friend WithEvents lblMainQty As System.Windows.Forms.Label
    Friend WithEvents lblOpnStk As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents txtParaOpen As CybeVia.KPTextBox
    Friend WithEvents txtParaPredifine As CybeVia.KPListBox
    Friend WithEvents txtNumber As CybeVia.KPTextBox
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle2 As System.Windows.Forms.Label
    Friend WithEvents lblClose2 As System.Windows.Forms.Label
    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Each total is taken over the whole column, so running this after any row change brings
        ' every label back in step. Each quantity uses its own decimal count from
        ' ConfInventoryVij. For example, main quantities of 2.5 and 1.5 total 4, shown with
        ' QtyDecimal places.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
        ' Amount (column 22) and GrdAmount (column 17) are separate columns, each summed on its
        ' own. Both are formatted as currency with a fixed 2 decimals rather than a configured
        ' count.
        lblAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amount), 2)
        lblGrdAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_GrdAmount), 2)
    End Sub
End Class
