' A Windows form that gathers serial-number details for one voucher item. Callers pass the item,
' unit, price and voucher context in through its public fields. Integer constants give the grid
' column index for each detail, and RecalculateGrid sums the main, alternate and sub quantity
' columns into the total labels. Dispose releases the designer's component container before the
' base form cleans up.
Imports System.Data.OleDb
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmVchSerialNoDetails
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent creates the form's controls, so it must run before any code touches the
    ''' grid or labels.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form still disposes even if disposing the
        ' components throws.
        Try
            ' When disposing is False, the call comes from finalization, so the managed component
            ' container is left alone.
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
    ''' The public fields carry no validation, so callers must set consistent values themselves,
    ''' such as units that match their conversion factors.
    ''' </summary>
    Public FormID As String
    Dim drag As Boolean
    Dim mousex As Int32
    Dim mousey As Int32
    ''' <summary>
    ''' VB array bounds are inclusive, so this array holds 21 slots, indexed 0 through 20.
    ''' </summary>
    Dim tmpDesSetting(20) As String
    Private ConfigMisc As MasterStuctures.udtConfigMisc
    Public VchSalePriceOption As Integer
    Public SrNoAvgPrice As Double
    Public ItemGridSrno As Integer
    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double
    Public tmpItemAmount As Double

    Public tmpAltContype As String
    Public tmpSubContype As String
    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String

    Public tmpConFAU As Double
    Public tmpConFSU As Double
    Public MCSrno As Integer
    Public ItemCode As Long
    Public MCCode As Long
    Public BINCode As Long
    Public WarrantyMonth As Integer
    Public TrackWarrantyMonth As Boolean
    Public ItemAlias As String
    Public ItemGrpCode As Long
    Public AltConfactorValue As Double
    Public SubConFactorValue As Double
    Public PartyCode As Long
    Public Dated As Date
    Public ItemOpnValue As Double
    Public VchMasterType As Boolean
    Public VchType As Integer
    Public tmpVchCode As Long
    Public AutomaticSerial As Boolean
    Public SerialStructreCode As Long
    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double
    Public tmpMasterAltQty As Double
    Public tmpMasterSubQty As Double

    Public tmpMasterSalePrice As Double
    Public tmpMasterMrp As Double
    Dim StartingNumber As String = ""
    Dim NoOfSerialNumber As Double
    Dim ItmAlt As Double
    Dim ItmSub As Double
    Dim SalePrice1 As Double
    Dim SalePrice2 As Double
    Dim SalePrice3 As Double
    Public SupplierCode As Long

    Private MRP As Double

    ''' <summary>
    ''' The column indexes run from 0 to 30 with no repeats: Desc1 to Desc20 take 8 to 27, and
    ''' MainQty sits at 29, after Supplier, rather than next to AltQty and SubQty.
    ''' </summary>
    Dim GrdTag_SerialNum As Integer = 0
    Dim GrdTag_SerialDate As Integer = 1
    Dim GrdTag_AltQty As Integer = 2
    Dim GrdTag_SubQty As Integer = 3
    Dim GrdTag_MRP As Integer = 4
    Dim GrdTag_SalePrice1 As Integer = 5
    Dim GrdTag_SalePrice2 As Integer = 6
    Dim GrdTag_SalePrice3 As Integer = 7
    Dim GrdTag_Desc1 As Integer = 8
    Dim GrdTag_Desc2 As Integer = 9
    Dim GrdTag_Desc3 As Integer = 10
    Dim GrdTag_Desc4 As Integer = 11
    Dim GrdTag_Desc5 As Integer = 12
    Dim GrdTag_Desc6 As Integer = 13
    Dim GrdTag_Desc7 As Integer = 14
    Dim GrdTag_Desc8 As Integer = 15
    Dim GrdTag_Desc9 As Integer = 16
    Dim GrdTag_Desc10 As Integer = 17
    Dim GrdTag_Desc11 As Integer = 18
    Dim GrdTag_Desc12 As Integer = 19
    Dim GrdTag_Desc13 As Integer = 20
    Dim GrdTag_Desc14 As Integer = 21
    Dim GrdTag_Desc15 As Integer = 22
    Dim GrdTag_Desc16 As Integer = 23
    Dim GrdTag_Desc17 As Integer = 24
    Dim GrdTag_Desc18 As Integer = 25
    Dim GrdTag_Desc19 As Integer = 26
    Dim GrdTag_Desc20 As Integer = 27
    Dim GrdTag_Supplier As Integer = 28
    Dim GrdTag_MainQty As Integer = 29
    Dim GrdTag_AutoSrno As Integer = 30
    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Each total uses its own decimal setting. For example, column 29 is formatted with
        ' QtyDecimal, while column 2 uses AltQtyDecimal. The labels reflect the grid only as of
        ' the last call.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
    End Sub
End Class
