' Declares the designer part of a form: its controls, public fields that other code can read and
' set for item, unit, voucher and quantity details, and integer constants that name the columns of
' the KpGridW1 grid. The constructor builds the controls and Dispose releases them.
' RecalculateGrid reads the grid through those column constants and writes the quantity and amount
' totals into labels.
Imports ADODB
Imports System.Windows.Forms
Imports BarcodeLib
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util
Imports System.Drawing.Printing
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmItemSalesBatch
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblMainQty As System.Windows.Forms.Label
    Friend WithEvents txtDate As CybeVia.KPTextBox
    Friend WithEvents txtName As CybeVia.KPTextBox
    Friend WithEvents txtNumber As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents txtRefList As System.Windows.Forms.TextBox
    Friend WithEvents ListMethod As CybeVia.KPListDefault
    Friend WithEvents lblMasterInfo As System.Windows.Forms.Label
    Friend WithEvents batchList As System.Windows.Forms.ListView

    Public FormID As String
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Declared with bound 20, so it holds 21 entries indexed 0 to 20, one more than the twenty
    ''' Desc grid columns.
    ''' </summary>
    Dim tmpDesSetting(20) As String
    Public ListPriceAppliedOn As Integer
    Dim TB As KPTextBox()
    Public SupplierCode As Long
    Public ManufactureCode As Long
    Public ItemGrpCode As Long
    Public VchMasterType As Boolean
    Public ItemOpnValue As Double
    Public VchSalePriceOption As Integer
    Dim tmpPendingQty As Double

    Public ItemCode As Long
    Public ItemGridSrno As Integer
    Public tmpVchCode As Long
    Public PickBatchFromVchNo As Boolean
    Public ExpiryDays As Integer


    Public AltConfactorValue As Double
    Public SubConFactorValue As Double

    Public tmpMasterAltQty As Double
    Public tmpMasterSubQty As Double
    Public tmpMasterSalePrice As Double
    Public tmpMasterMrp As Double
    Public tmpMasterListPrice As Double


    Public Vchcode As Long
    Public Vchtype As Long
    Public VchNo As String
    Public Dated As Date

    Public ManufDated As Date
    Public ManufacDays As Integer

    Public ItemMasterCode As Long
    Public BinCode As Long
    ''' <summary>
    ''' The single As clause types both names, so both are Double.
    ''' </summary>
    Public tmpConFAU, tmpConFSU As Double
    Public MCSrno As Integer
    Public MCCode As Long

    Public VchBatchType As Boolean
    Public tmpAltContype As String
    Public tmpSubContype As String
    Public ItemName As String

    ''' <summary>
    ''' One As clause covers the whole list, so all four names here are Double and the three names
    ''' on the next line are String.
    ''' </summary>
    Public MainQty, AltQty, SubQty, MainAmount As Double
    Public MainUnit, AltUnit, SubUnit As String
    Public tmpItemMainQty, tmpItemAltQty, tmpItemSubQty, tmpItemAmount As Double

    ''' <summary>
    ''' These are zero-based column positions in KpGridW1.Grid, 43 in all (0 to 42). RecalculateGrid
    ''' passes them to GridColumnTotal, so changing a value changes which column gets summed.
    ''' </summary>
    Dim GrdTag_Method As Integer = 0
    Dim GrdTag_Name As Integer = 1
    Dim GrdTag_ManufDate As Integer = 2
    Dim GrdTag_ExpDate As Integer = 3
    Dim GrdTag_MRP As Integer = 4
    Dim GrdTag_MainQty As Integer = 5
    Dim GrdTag_AltQty As Integer = 6
    Dim GrdTag_SubQty As Integer = 7
    Dim GrdTag_ListPrice As Integer = 8
    Dim GrdTag_Discount As Integer = 9
    Dim GrdTag_Markup As Integer = 10
    Dim GrdTag_GrdPrice As Integer = 11
    Dim GrdTag_GrdAmount As Integer = 12
    Dim GrdTag_ManufactureName As Integer = 13
    Dim GrdTag_SupplierName As Integer = 14
    Dim GrdTag_Narr As Integer = 15
    Dim GrdTag_Desc1 As Integer = 16
    Dim GrdTag_Desc2 As Integer = 17
    Dim GrdTag_Desc3 As Integer = 18
    Dim GrdTag_Desc4 As Integer = 19
    Dim GrdTag_Desc5 As Integer = 20
    Dim GrdTag_Desc6 As Integer = 21
    Dim GrdTag_Desc7 As Integer = 22
    Dim GrdTag_Desc8 As Integer = 23
    Dim GrdTag_Desc9 As Integer = 24
    Dim GrdTag_Desc10 As Integer = 25
    Dim GrdTag_Desc11 As Integer = 26
    Dim GrdTag_Desc12 As Integer = 27
    Dim GrdTag_Desc13 As Integer = 28
    Dim GrdTag_Desc14 As Integer = 29
    Dim GrdTag_Desc15 As Integer = 30
    Dim GrdTag_Desc16 As Integer = 31
    Dim GrdTag_Desc17 As Integer = 32
    Dim GrdTag_Desc18 As Integer = 33
    Dim GrdTag_Desc19 As Integer = 34
    Dim GrdTag_Desc20 As Integer = 35
    ''' <summary>
    ''' GrdTag_Amount (36) is a different column from GrdTag_GrdAmount (12), and the amount total
    ''' under the grid sums this one.
    ''' </summary>
    Dim GrdTag_Amount As Integer = 36
    Dim GrdTag_SalePrice1 As Integer = 37
    Dim GrdTag_SalePrice2 As Integer = 38
    Dim GrdTag_SalePrice3 As Integer = 39
    Dim GrdTag_DateWise As Integer = 40
    Dim GrdTag_DrugLic1 As Integer = 41
    Dim GrdTag_DrugLic2 As Integer = 42

    ''' <summary>
    ''' Collection_MRP lists bare numbers while Collection_Batch wraps each entry in single quotes.
    ''' Both start with the same two entries.
    ''' </summary>
    Dim Collection_MRP As String = "-99999,-99999"
    Dim Collection_Batch As String = "'-99999','-99999'"

    ''' <summary>
    ''' Field initializers such as the column constants run before this body, so they are already
    ''' set when InitializeComponent builds the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Form disposal run even if disposing components throws.
        Try
            ' components is disposed only on an explicit Dispose call and only when it was
            ' created. A finalizer pass, where disposing is False, skips it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Each quantity total uses its own decimal count from ConfInventoryVij. For example, a
        ' main-quantity column holding 2.5 and 1.25 totals 3.75 before formatting.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
        ' The amount always uses two decimals, unlike the configurable quantity places.
        lblAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amount), 2)
    End Sub
End Class
