' Partial form class that holds the state for entering serial-numbered stock details for one item:
' its child controls, the item, party and voucher values that callers set through public fields,
' and the column positions used to read its grid. Grid columns are reached only through the
' GrdTag_ indexes, so RecalculateGrid and any code that reads rows depend on those numbers
' matching the grid's real column order. RecalculateGrid reads the main, alternate and sub
' quantity columns and the amount column and writes formatted totals into the four summary labels,
' so it has to run again after rows change for the labels to stay current.
Imports BL = DatabaseLayer.clsDBUtils
Imports MasterStuctures.clsMStock
Imports MPVB = DatabaseLayer.clsMPVB

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmConfigSerialNoDetails
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form's Dispose still runs even if disposing the
        ' component container throws.
        Try
            ' Components are released only on an explicit Dispose call, not from the finalizer,
            ' and the Nothing check covers a form whose designer created no container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdGenNumber As System.Windows.Forms.Button
    Friend WithEvents txtNumber As CybeVia.KPTextBox
    Friend WithEvents txtSrNo As CybeVia.KPTextBox
    Friend WithEvents txtDesc As CybeVia.KPTextBox
    Friend WithEvents ListSupplier As CybeVia.KPListBox
    Friend WithEvents txtDate As CybeVia.KPTextBox
    Friend WithEvents txtDescList As CybeVia.KPListBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents lblSubQty As System.Windows.Forms.Label
    Friend WithEvents lblAltQty As System.Windows.Forms.Label
    Friend WithEvents lblMainQty As System.Windows.Forms.Label
    Friend WithEvents ProgBar As System.Windows.Forms.ProgressBar
    Friend WithEvents ItemImage As System.Windows.Forms.PictureBox
    Friend WithEvents Label17 As System.Windows.Forms.Label

    Dim ConfigMisc As MasterStuctures.udtConfigMisc

    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    ''' <summary>
    ''' VB array bounds give the upper index, so this array has 21 slots, 0 through 20.
    ''' </summary>
    Dim tmpDesSetting(20) As String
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
    Public ItemAlias As String
    Public ItemGrpCode As Long
    Public AltConfactorValue As Double
    Public SubConFactorValue As Double

    Public PartyCode As Long
    Public Dated As Date

    Public ItemOpnValue As Double
    Public ItemOpnAmount As Double
    Public VchMasterType As Boolean
    Public VchType As Integer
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
    Dim MRP As Double
    ''' <summary>
    ''' These are fixed grid column positions, 32 in all (0 to 31). Description column N sits at
    ''' index N + 7, so Desc1 is 8 and Desc20 is 27. Changing one index without moving the matching
    ''' grid column makes reads and totals use the wrong column.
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
    Dim GrdTag_AutoSrNo As Integer = 30
    Dim GrdTag_Amount As Integer = 31
    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Each quantity total is formatted with its own decimal setting: the main quantity uses
        ' QtyDecimal, the alternate quantity AltQtyDecimal and the sub quantity SubUnitDecimal.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
        ' The amount total uses a fixed 2 decimal places rather than a configured setting.
        lblAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amount), 2)
    End Sub
End Class
