' Partial Windows Forms form that holds one item's context in public fields for callers to set or
' read: quantities in main, alternate and sub units, conversion factors, dates, party and supplier
' codes, and list price. Private integer fields fix the column index of each grid column, and
' RecalculateGrid uses three of them to total the quantity columns of KpGridW1 into labels. The
' designer-generated half supplies InitializeComponent and the controls. The constructor must run
' InitializeComponent before any control is touched. Dispose releases the component container
' before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmFGParameterDetails2
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public FormID As String
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer
    ''' <summary>
    ''' Both parameter counts start at 5, matching the five parameter column blocks below.
    ''' </summary>
    Dim ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting
    Dim ConfigNoOfParaDefine As Integer = 5
    Dim ItemNoOfParaDefine As Integer = 5

    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double
    Public ItemGrpCode As Long
    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String

    Public tmpAltContype As String
    Public tmpSubContype As String
    Public tmpConFAU As Double
    Public tmpConFSU As Double

    Public ItemGridSrno As Integer
    Public ItemCode As Long
    Public Dated As Date
    Public ManufDated As Date
    Public ExpDated As Date
    Public AltConfactorValue As Double
    Public SubConFactorValue As Double
    Public MCCode As Long
    Public VchMasterType As Boolean
    Public Vchtype As Long
    Public SupplierCode As Long
    Public PartyCode As Long
    Public tmpItemListPrice As Double
    Public ListPriceAppliedOn As Integer
    Public ManufacDays As Integer
    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double

    ''' <summary>
    ''' Column 0 is the lot number. Then come five parameter blocks of 16 columns each: a head
    ''' column followed by 15 sub-columns.
    ''' </summary>
    Dim GrdTag_LotNumber As Integer = 0
    Dim GrdTag_Param1 As Integer = 1
    Dim GrdTag_Param1_1 As Integer = 2
    Dim GrdTag_Param1_2 As Integer = 3
    Dim GrdTag_Param1_3 As Integer = 4
    Dim GrdTag_Param1_4 As Integer = 5
    Dim GrdTag_Param1_5 As Integer = 6
    Dim GrdTag_Param1_6 As Integer = 7
    Dim GrdTag_Param1_7 As Integer = 8
    Dim GrdTag_Param1_8 As Integer = 9
    Dim GrdTag_Param1_9 As Integer = 10
    Dim GrdTag_Param1_10 As Integer = 11
    Dim GrdTag_Param1_11 As Integer = 12
    Dim GrdTag_Param1_12 As Integer = 13
    Dim GrdTag_Param1_13 As Integer = 14
    Dim GrdTag_Param1_14 As Integer = 15
    Dim GrdTag_Param1_15 As Integer = 16

    ''' <summary>
    ''' Each block head is at 1 + 16 × (block − 1), so heads are at 1, 17, 33, 49 and 65, and
    ''' sub-column k of a block is at head + k. For example, Param3_4 is 33 + 4 = 37. Renumbering
    ''' one column means shifting every later index.
    ''' </summary>
    Dim GrdTag_Param2 As Integer = 17
    Dim GrdTag_Param2_1 As Integer = 18
    Dim GrdTag_Param2_2 As Integer = 19
    Dim GrdTag_Param2_3 As Integer = 20
    Dim GrdTag_Param2_4 As Integer = 21
    Dim GrdTag_Param2_5 As Integer = 22
    Dim GrdTag_Param2_6 As Integer = 23
    Dim GrdTag_Param2_7 As Integer = 24
    Dim GrdTag_Param2_8 As Integer = 25
    Dim GrdTag_Param2_9 As Integer = 26
    Dim GrdTag_Param2_10 As Integer = 27
    Dim GrdTag_Param2_11 As Integer = 28
    Dim GrdTag_Param2_12 As Integer = 29
    Dim GrdTag_Param2_13 As Integer = 30
    Dim GrdTag_Param2_14 As Integer = 31
    Dim GrdTag_Param2_15 As Integer = 32

    Dim GrdTag_Param3 As Integer = 33
    Dim GrdTag_Param3_1 As Integer = 34
    Dim GrdTag_Param3_2 As Integer = 35
    Dim GrdTag_Param3_3 As Integer = 36
    Dim GrdTag_Param3_4 As Integer = 37
    Dim GrdTag_Param3_5 As Integer = 38
    Dim GrdTag_Param3_6 As Integer = 39
    Dim GrdTag_Param3_7 As Integer = 40
    Dim GrdTag_Param3_8 As Integer = 41
    Dim GrdTag_Param3_9 As Integer = 42
    Dim GrdTag_Param3_10 As Integer = 43
    Dim GrdTag_Param3_11 As Integer = 44
    Dim GrdTag_Param3_12 As Integer = 45
    Dim GrdTag_Param3_13 As Integer = 46
    Dim GrdTag_Param3_14 As Integer = 47
    Dim GrdTag_Param3_15 As Integer = 48

    Dim GrdTag_Param4 As Integer = 49
    Dim GrdTag_Param4_1 As Integer = 50
    Dim GrdTag_Param4_2 As Integer = 51
    Dim GrdTag_Param4_3 As Integer = 52
    Dim GrdTag_Param4_4 As Integer = 53
    Dim GrdTag_Param4_5 As Integer = 54
    Dim GrdTag_Param4_6 As Integer = 55
    Dim GrdTag_Param4_7 As Integer = 56
    Dim GrdTag_Param4_8 As Integer = 57
    Dim GrdTag_Param4_9 As Integer = 58
    Dim GrdTag_Param4_10 As Integer = 59
    Dim GrdTag_Param4_11 As Integer = 60
    Dim GrdTag_Param4_12 As Integer = 61
    Dim GrdTag_Param4_13 As Integer = 62
    Dim GrdTag_Param4_14 As Integer = 63
    Dim GrdTag_Param4_15 As Integer = 64

    Dim GrdTag_Param5 As Integer = 65
    Dim GrdTag_Param5_1 As Integer = 66
    Dim GrdTag_Param5_2 As Integer = 67
    Dim GrdTag_Param5_3 As Integer = 68
    Dim GrdTag_Param5_4 As Integer = 69
    Dim GrdTag_Param5_5 As Integer = 70
    Dim GrdTag_Param5_6 As Integer = 71
    Dim GrdTag_Param5_7 As Integer = 72
    Dim GrdTag_Param5_8 As Integer = 73
    Dim GrdTag_Param5_9 As Integer = 74
    Dim GrdTag_Param5_10 As Integer = 75
    Dim GrdTag_Param5_11 As Integer = 76
    Dim GrdTag_Param5_12 As Integer = 77
    Dim GrdTag_Param5_13 As Integer = 78
    Dim GrdTag_Param5_14 As Integer = 79
    Dim GrdTag_Param5_15 As Integer = 80

    ''' <summary>
    ''' After the last parameter column (80) come the three quantity columns that RecalculateGrid
    ''' totals. Then MRP, three sale prices and the tracking ID take 84 to 88.
    ''' </summary>
    Dim GrdTag_MainQty As Integer = 81
    Dim GrdTag_AltQty As Integer = 82
    Dim GrdTag_SubQty As Integer = 83
    Dim GrdTag_MRP As Integer = 84
    Dim GrdTag_SalePrice1 As Integer = 85
    Dim GrdTag_SalePrice2 As Integer = 86
    Dim GrdTag_SalePrice3 As Integer = 87
    Dim GrdTag_TrackingID As Integer = 88
    ''' <summary>
    ''' Set to 89, which is one past the highest column index and so equal to the count of indexes 0
    ''' through 88.
    ''' </summary>
    Dim GrdColmIndex As Integer = 89
    Dim firstActive As Boolean

    Dim GrdColumnerParam As Integer = 0

    ''' <summary>
    ''' InitializeComponent must come first, because it creates the controls that every other member
    ''' reads, such as KpGridW1 and the quantity labels.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base form's disposal even when disposing the component
        ' container throws.
        Try
            ' The container is disposed only on an explicit Dispose call, not during finalization,
            ' and only if the designer created one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Each label gets GridColumnTotal for its column index (81, 82 or 83). The value is
        ' formatted with the decimal setting for that unit from ConfInventoryVij, so the three
        ' totals can show different precision.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
    End Sub
End Class
