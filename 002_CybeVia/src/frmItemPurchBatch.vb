' Declares the controls and state of a form with a grid, whose columns cover quantities in three
' units, prices, dates, narration and twenty description fields, and whose labels under the grid
' show column totals. The many public fields let code outside the form read and set item, voucher,
' unit, conversion and quantity values. The index fields in the region map each grid field to its
' column position. RecalculateGrid reads the grid through those indices and writes formatted
' totals into the four labels, which keep their last values until it runs again.
Imports System.Globalization.CultureInfo
Imports System.Drawing
Imports System.Drawing.Drawing2D

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmItemPurchBatch
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These four labels are written only by RecalculateGrid, each with the total of one grid
    ''' column.
    ''' </summary>
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents lblSubQty As System.Windows.Forms.Label
    Friend WithEvents lblAltQty As System.Windows.Forms.Label
    Friend WithEvents lblMainQty As System.Windows.Forms.Label
    Friend WithEvents txtDate As CybeVia.KPTextBox
    Friend WithEvents txtName As CybeVia.KPTextBox
    Friend WithEvents txtNumber As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents RefList As System.Windows.Forms.ListBox
    Friend WithEvents txtRefList As System.Windows.Forms.TextBox
    Friend WithEvents ListMethod As CybeVia.KPListDefault
    Friend WithEvents lblLastMRP As System.Windows.Forms.Label
    Friend WithEvents txtDateB As CybeVia.KPText

    Public FormID As String
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' A VB array bound is the upper index, so this holds 21 strings, indices 0 through 20.
    ''' </summary>
    Dim tmpDesSetting(20) As String
    ''' <summary>
    ''' Declared without bounds, so TB is Nothing until it is assigned or given a size with ReDim.
    ''' </summary>
    Dim TB() As KPTextBox
    Dim FirstTimeActive As Boolean
    Public ListPriceAppliedOn As Integer
    Public ItemGridSrno As Integer
    Public tmpVchCode As Long
    Public ItemCode As Long
    Public PickBatchFromVchNo As Boolean
    Dim AutomaticSerial As Boolean
    Dim structureName_Code As Long
    Dim StartingNumber As String
    Public AltConfactorValue As Double
    Public SubConFactorValue As Double
    Public ItemOpnValue As Double
    Public VchSalePriceOption As Integer
    Public ItemAlias As String
    Public VchMasterType As Boolean
    Public ItemGrpCode As Long
    Public SupplierCode As Long
    Public ManufactureCode As Long
    Public tmpMasterAltQty As Double
    Public tmpMasterSubQty As Double
    Public tmpMasterSalePrice As Double
    Public tmpMasterListPrice As Double
    Public PurPriceAppON As Integer
    Public tmpMasterMrp As Double
    Public Vchcode As Long
    Public Vchtype As Long
    Public VchNo As String
    ''' <summary>
    ''' Dated and ManufDated start as Date's default, midnight on 1 January of year 1, until
    ''' assigned.
    ''' </summary>
    Public Dated As Date
    Public ManufDated As Date
    Public ExpiryDays As Integer
    Public ItemMasterCode As Long
    Public BinCode As Long
    Public tmpConFAU As Double
    Public tmpConFSU As Double
    Public MCSrno As Integer
    Public MCCode As Long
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

#Region "kpgrid1dims"
    'Grid column index of each field
    Dim GrdTag_Method As Integer = 0
    Dim GrdTag_Name As Integer = 1
    Dim GrdTag_ManufDate As Integer = 2
    Dim GrdTag_ExpDate As Integer = 3
    Dim GrdTag_MRP As Integer = 4
    Dim GrdTag_SalePrice1 As Integer = 5
    Dim GrdTag_SalePrice2 As Integer = 6
    Dim GrdTag_SalePrice3 As Integer = 7
    Dim GrdTag_MainQty As Integer = 8
    Dim GrdTag_AltQty As Integer = 9
    Dim GrdTag_SubQty As Integer = 10
    Dim GrdTag_ListPrice As Integer = 11
    Dim GrdTag_Discount As Integer = 12
    Dim GrdTag_Markup As Integer = 13
    Dim GrdTag_GrdPrice As Integer = 14
    Dim GrdTag_GrdAmount As Integer = 15
    Dim GrdTag_ManufactureName As Integer = 16
    Dim GrdTag_SupplierName As Integer = 17
    Dim GrdTag_Narr As Integer = 18
    Dim GrdTag_Desc1 As Integer = 19
    Dim GrdTag_Desc2 As Integer = 20
    Dim GrdTag_Desc3 As Integer = 21
    Dim GrdTag_Desc4 As Integer = 22
    Dim GrdTag_Desc5 As Integer = 23
    Dim GrdTag_Desc6 As Integer = 24
    Dim GrdTag_Desc7 As Integer = 25
    Dim GrdTag_Desc8 As Integer = 26
    Dim GrdTag_Desc9 As Integer = 27
    Dim GrdTag_Desc10 As Integer = 28
    Dim GrdTag_Desc11 As Integer = 29
    Dim GrdTag_Desc12 As Integer = 30
    Dim GrdTag_Desc13 As Integer = 31
    Dim GrdTag_Desc14 As Integer = 32
    Dim GrdTag_Desc15 As Integer = 33
    Dim GrdTag_Desc16 As Integer = 34
    Dim GrdTag_Desc17 As Integer = 35
    Dim GrdTag_Desc18 As Integer = 36
    Dim GrdTag_Desc19 As Integer = 37
    Dim GrdTag_Desc20 As Integer = 38
    ''' <summary>
    ''' Amount sits at 39, apart from GrdAmount at 15. RecalculateGrid totals this column, not
    ''' GrdAmount.
    ''' </summary>
    Dim GrdTag_Amount As Integer = 39
    Dim GrdTag_DateWise As Integer = 40
    Dim GrdTag_DrugLic1 As Integer = 41
    Dim GrdTag_DrugLic2 As Integer = 42
    Dim GrdTag_AutoNumber As Integer = 43
    ''' <summary>
    ''' The values run from 0 to 44 with no gaps or repeats, so there are 45 distinct positions.
    ''' When renumbering one, make sure no other field takes its number.
    ''' </summary>
    Dim GrdTag_ColmIndex As Integer = 44
#End Region

    ''' <summary>
    ''' Field initializers such as the column indices run before this body, but the WithEvents
    ''' controls stay Nothing until InitializeComponent returns.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the component container
        ' throws.
        Try
            ' components may be Nothing, and it is disposed only on an explicit Dispose, not from
            ' finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Each quantity label uses its own decimal setting. For example, column values 2.5 and
        ' 1.25 give a main quantity total of 3.75, shown with QtyDecimal places.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
        ' Unlike the quantity labels, the amount total always uses a fixed two decimal places, not
        ' a configured setting.
        lblAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amount), 2)
    End Sub
End Class
