' Lays out the column positions of an item purchase parameter grid (KpGridW1.Grid) and keeps each
' row's quantities, prices and amounts consistent after a cell is edited. The GrdTag_ fields are
' the cell indexes that both methods read and write. GridCellEditCalculate reads the public unit
' names, conversion factors and their type strings, plus MainQty, tmpItemAmount and
' ListPriceAppliedOn. None of these are assigned here, so they must hold the item's values before
' any row is edited. After a row is updated, RecalculateGrid sums the quantity and amount columns
' into the footer labels.
Imports CybeVia.Form_VB_DB
Imports CybeVia.Functions
Imports CybeVia.SystemConstants
Imports CybeVia.MasterStuctures
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Drawing.Image
Imports System.Drawing.Bitmap
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmItemPurchaseParameter2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container of designer components, released in Dispose only when disposing is True.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Public FormID As String
    Private drag As Boolean
    Private mousex As Int32
    Private mousey As Int32

    ''' <summary>
    ''' Chooses which quantity the grid price multiplies in GridCellEditCalculate: 0 uses main, 1
    ''' alt and 2 sub. With any other value, GrdAmount stays at price times main quantity, and
    ''' Amount changes only on a main-quantity edit.
    ''' </summary>
    Public ListPriceAppliedOn As Integer
    Public JobWorkParameter As Boolean

    Private ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting

    Public ProcessCode As Long
    Public WorkingArea As Long
    Public ModeType As Long
    Public Wastage As Double

    Private vvalidDate As Boolean
    Private ConfigMisc3 As udtConfigMisc3
    ''' <summary>
    ''' The default of five matches the five parameter column blocks, Param1 to Param5.
    ''' </summary>
    Private ConfigNoOfParaDefine As Integer = 5
    Private ItemNoOfParaDefine As Integer = 5

    ''' <summary>
    ''' Declared with upper bound 5, so each array has six slots, indexes 0 through 5.
    ''' </summary>
    Private tmpParaSetting(5) As String
    Private tmpParaMaster(5) As String

    Private ConfigMisc As udtConfigMisc

    Public RecType As Long

    Private ListPrice As Double

    Public VchMasterType As Boolean
    Public Dated As Date
    Public ManufDated As Date
    Public ExpDated As Date
    Public ManufacDays As Integer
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
    ''' <summary>
    ''' Conversion factors used on quantity edits: tmpConFAU links main and alt quantities, and
    ''' tmpConFSU links the sub quantity to main or alt depending on tmpSubContype.
    ''' </summary>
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


    ''' <summary>
    ''' Compared with unit names joined by a slash, such as AltUnit/MainUnit; which pattern matches
    ''' decides whether the factor multiplies or divides.
    ''' </summary>
    Public tmpAltContype As String
    Public tmpSubContype As String

    Public ItemName As String
    ''' <summary>
    ''' Original main quantity of the item; divided into tmpItemAmount it gives the per-unit amount
    ''' that a main-quantity edit scales.
    ''' </summary>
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
    Private tmpPrefix As String
    Private tmpLength As Integer
    Private tmpStartBCN As Long
    Private tmpAlphanumeric_Type As Boolean
    Private tmpModeBarcodeSemi As Boolean
    ''' <summary>
    ''' Column indexes into KpGridW1.Grid rows, used directly as cell positions by both methods, so
    ''' any change to the grid's column order must be mirrored in these numbers.
    ''' </summary>
    Private GrdTag_BCN_Manual As Integer = 0
    Private GrdTag_Batch As Integer = 1
    Private GrdTag_ManufDate As Integer = 2
    Private GrdTag_ExpDate As Integer = 3
    ''' <summary>
    ''' Each parameter owns sixteen consecutive columns, the base ParamN plus _1 to _15, so ParamN
    ''' starts at 4 + (N - 1) * 16; for example Param3 is 4 + 32 = 36.
    ''' </summary>
    Private GrdTag_Param1 As Integer = 4
    Private GrdTag_Param1_1 As Integer = 5
    Private GrdTag_Param1_2 As Integer = 6
    Private GrdTag_Param1_3 As Integer = 7
    Private GrdTag_Param1_4 As Integer = 8
    Private GrdTag_Param1_5 As Integer = 9
    Private GrdTag_Param1_6 As Integer = 10
    Private GrdTag_Param1_7 As Integer = 11
    Private GrdTag_Param1_8 As Integer = 12
    Private GrdTag_Param1_9 As Integer = 13
    Private GrdTag_Param1_10 As Integer = 14
    Private GrdTag_Param1_11 As Integer = 15
    Private GrdTag_Param1_12 As Integer = 16
    Private GrdTag_Param1_13 As Integer = 17
    Private GrdTag_Param1_14 As Integer = 18
    Private GrdTag_Param1_15 As Integer = 19
    Private GrdTag_Param2 As Integer = 20
    Private GrdTag_Param2_1 As Integer = 21
    Private GrdTag_Param2_2 As Integer = 22
    Private GrdTag_Param2_3 As Integer = 23
    Private GrdTag_Param2_4 As Integer = 24
    Private GrdTag_Param2_5 As Integer = 25
    Private GrdTag_Param2_6 As Integer = 26
    Private GrdTag_Param2_7 As Integer = 27
    Private GrdTag_Param2_8 As Integer = 28
    Private GrdTag_Param2_9 As Integer = 29
    Private GrdTag_Param2_10 As Integer = 30
    Private GrdTag_Param2_11 As Integer = 31
    Private GrdTag_Param2_12 As Integer = 32
    Private GrdTag_Param2_13 As Integer = 33
    Private GrdTag_Param2_14 As Integer = 34
    Private GrdTag_Param2_15 As Integer = 35
    Private GrdTag_Param3 As Integer = 36
    Private GrdTag_Param3_1 As Integer = 37
    Private GrdTag_Param3_2 As Integer = 38
    Private GrdTag_Param3_3 As Integer = 39
    Private GrdTag_Param3_4 As Integer = 40
    Private GrdTag_Param3_5 As Integer = 41
    Private GrdTag_Param3_6 As Integer = 42
    Private GrdTag_Param3_7 As Integer = 43
    Private GrdTag_Param3_8 As Integer = 44
    Private GrdTag_Param3_9 As Integer = 45
    Private GrdTag_Param3_10 As Integer = 46
    Private GrdTag_Param3_11 As Integer = 47
    Private GrdTag_Param3_12 As Integer = 48
    Private GrdTag_Param3_13 As Integer = 49
    Private GrdTag_Param3_14 As Integer = 50
    Private GrdTag_Param3_15 As Integer = 51
    Private GrdTag_Param4 As Integer = 52
    Private GrdTag_Param4_1 As Integer = 53
    Private GrdTag_Param4_2 As Integer = 54
    Private GrdTag_Param4_3 As Integer = 55
    Private GrdTag_Param4_4 As Integer = 56
    Private GrdTag_Param4_5 As Integer = 57
    Private GrdTag_Param4_6 As Integer = 58
    Private GrdTag_Param4_7 As Integer = 59
    Private GrdTag_Param4_8 As Integer = 60
    Private GrdTag_Param4_9 As Integer = 61
    Private GrdTag_Param4_10 As Integer = 62
    Private GrdTag_Param4_11 As Integer = 63
    Private GrdTag_Param4_12 As Integer = 64
    Private GrdTag_Param4_13 As Integer = 65
    Private GrdTag_Param4_14 As Integer = 66
    Private GrdTag_Param4_15 As Integer = 67
    Private GrdTag_Param5 As Integer = 68
    Private GrdTag_Param5_1 As Integer = 69
    Private GrdTag_Param5_2 As Integer = 70
    Private GrdTag_Param5_3 As Integer = 71
    Private GrdTag_Param5_4 As Integer = 72
    Private GrdTag_Param5_5 As Integer = 73
    Private GrdTag_Param5_6 As Integer = 74
    Private GrdTag_Param5_7 As Integer = 75
    Private GrdTag_Param5_8 As Integer = 76
    Private GrdTag_Param5_9 As Integer = 77
    Private GrdTag_Param5_10 As Integer = 78
    Private GrdTag_Param5_11 As Integer = 79
    Private GrdTag_Param5_12 As Integer = 80
    Private GrdTag_Param5_13 As Integer = 81
    Private GrdTag_Param5_14 As Integer = 82
    Private GrdTag_Param5_15 As Integer = 83
    ''' <summary>
    ''' Date, price, quantity and amount columns follow the last parameter block, starting right
    ''' after Param5_15 at 83.
    ''' </summary>
    Private GrdTag_Date As Integer = 84
    Private GrdTag_MRP As Integer = 85
    Private GrdTag_SalePrice1 As Integer = 86
    Private GrdTag_SalePrice2 As Integer = 87
    Private GrdTag_SalePrice3 As Integer = 88
    Private GrdTag_MainQty As Integer = 89
    Private GrdTag_AltQty As Integer = 90
    Private GrdTag_SubQty As Integer = 91
    Private GrdTag_MainPrice As Integer = 92
    Private GrdTag_AltPrice As Integer = 93
    Private GrdTag_SubPrice As Integer = 94
    Private GrdTag_ListPrice As Integer = 95
    Private GrdTag_Discount As Integer = 96
    Private GrdTag_Markup As Integer = 97
    Private GrdTag_GrdPrice As Integer = 98
    Private GrdTag_GrdAmount As Integer = 99
    Private GrdTag_SupplierName As Integer = 100
    Private GrdTag_Narration As Integer = 101
    Private GrdTag_LotNumber As Integer = 102
    Private GrdTag_TrackingNo As Integer = 103
    Private GrdTag_Amount As Integer = 104
    Private GrdTag_BCN As Integer = 105
    Private GrdTag_HSNNo As Integer = 106
    ''' <summary>
    ''' Nine FieldEmpty columns, 107 to 115, which neither RecalculateGrid nor GridCellEditCalculate
    ''' reads or writes.
    ''' </summary>
    Private GrdTag_FieldEmpty1 As Integer = 107
    Private GrdTag_FieldEmpty2 As Integer = 108
    Private GrdTag_FieldEmpty3 As Integer = 109
    Private GrdTag_FieldEmpty4 As Integer = 110
    Private GrdTag_FieldEmpty5 As Integer = 111
    Private GrdTag_FieldEmpty6 As Integer = 112
    Private GrdTag_FieldEmpty7 As Integer = 113
    Private GrdTag_FieldEmpty8 As Integer = 114
    Private GrdTag_FieldEmpty9 As Integer = 115
    ''' <summary>
    ''' Fifteen numbered alt-quantity columns, 116 to 130, then fifteen sub-quantity columns, 131 to
    ''' 145; the edit calculation and the totals use only the single AltQty and SubQty columns.
    ''' </summary>
    Private GrdTag_AltQty1 As Integer = 116
    Private GrdTag_AltQty2 As Integer = 117
    Private GrdTag_AltQty3 As Integer = 118
    Private GrdTag_AltQty4 As Integer = 119
    Private GrdTag_AltQty5 As Integer = 120
    Private GrdTag_AltQty6 As Integer = 121
    Private GrdTag_AltQty7 As Integer = 122
    Private GrdTag_AltQty8 As Integer = 123
    Private GrdTag_AltQty9 As Integer = 124
    Private GrdTag_AltQty10 As Integer = 125
    Private GrdTag_AltQty11 As Integer = 126
    Private GrdTag_AltQty12 As Integer = 127
    Private GrdTag_AltQty13 As Integer = 128
    Private GrdTag_AltQty14 As Integer = 129
    Private GrdTag_AltQty15 As Integer = 130
    Private GrdTag_SubQty1 As Integer = 131
    Private GrdTag_SubQty2 As Integer = 132
    Private GrdTag_SubQty3 As Integer = 133
    Private GrdTag_SubQty4 As Integer = 134
    Private GrdTag_SubQty5 As Integer = 135
    Private GrdTag_SubQty6 As Integer = 136
    Private GrdTag_SubQty7 As Integer = 137
    Private GrdTag_SubQty8 As Integer = 138
    Private GrdTag_SubQty9 As Integer = 139
    Private GrdTag_SubQty10 As Integer = 140
    Private GrdTag_SubQty11 As Integer = 141
    Private GrdTag_SubQty12 As Integer = 142
    Private GrdTag_SubQty13 As Integer = 143
    Private GrdTag_SubQty14 As Integer = 144
    Private GrdTag_SubQty15 As Integer = 145
    ''' <summary>
    ''' One past the last index, 145, so it equals the column count, 146.
    ''' </summary>
    Private GrdTag_Count As Integer = 146
    Private GrdColumnerParam As Integer = 0
    Private Columner_Param_Position As Integer = 0
    Private firstActive As Boolean

    ''' <summary>
    ''' InitializeComponent creates KpGridW1 and the total labels that both methods use, so it has
    ''' to run before either is called.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Designer disposal pattern: the container is released only on an explicit dispose, and the
    ''' Finally block runs the base form's cleanup even if that release throws.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Each label shows a column total, with quantities formatted to the configured decimals
        ' for their unit and money fixed at two places.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
        lblAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amount), 2)
        lblGrdAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_GrdAmount), 2)
    End Sub
    ' The dependent cells of row RowIndex after ColNumber was edited, as in frmItemPurchaseParameter:
    ' alt/sub quantities from the main one by the conversion types, prices and amounts by the list
    ' price's unit, discount and markup.
    Private Sub GridCellEditCalculate(ByRef ColNumber As Integer, ByVal RowIndex As Integer)
        ' Every write below updates this live row in place, and later blocks read values that
        ' earlier blocks have just written, so the order of the blocks matters.
        Dim R As DataGridViewRow = KpGridW1.Grid.Rows(RowIndex)
        If ColNumber = GrdTag_MainQty Then
            ' When the alt conversion type reads AltUnit/MainUnit, the factor is alt per main and
            ' multiplies; otherwise the main quantity is divided by it. With tmpConFAU = 12 and
            ' main 3, alt becomes 36 in the first case and 0.25 in the second.
            If tmpAltContype = AltUnit & "/" & MainUnit Then
                ' The cell holds formatted text written earlier, and the multiplication relies on
                ' Visual Basic's late-bound conversion of that text to a number.
                R.Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(tmpConFAU * R.Cells(GrdTag_MainQty).Value), ConfInventoryVij.AltQtyDecimal)
            Else
                R.Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(R.Cells(GrdTag_MainQty).Value / tmpConFAU), ConfInventoryVij.AltQtyDecimal)
            End If

            ' The starting amount scales the item's original amount to the new main quantity:
            ' tmpItemAmount 500 over MainQty 10 is 50 per unit, so main 4 gives 200. The
            ' ListPriceAppliedOn branches below replace it when the option is 0, 1 or 2.
            R.Cells(GrdTag_Amount).Value = KPCurrencyFormat(tmpItemAmount / MainQty * R.Cells(GrdTag_MainQty).Value, 2)

            ' At this point option 2 multiplies by the sub quantity from before the edit, because
            ' SubQty is refreshed only afterwards. The second main-quantity block further down
            ' repeats the amounts once SubQty is current.
            If ListPriceAppliedOn = 0 Then
                R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(R.Cells(GrdTag_MainQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
                R.Cells(GrdTag_Amount).Value = KPCurrencyFormat(R.Cells(GrdTag_MainQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
            ElseIf ListPriceAppliedOn = 1 Then
                R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(R.Cells(GrdTag_AltQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
                R.Cells(GrdTag_Amount).Value = KPCurrencyFormat(R.Cells(GrdTag_AltQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
            ElseIf ListPriceAppliedOn = 2 Then
                R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(R.Cells(GrdTag_SubQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
                R.Cells(GrdTag_Amount).Value = KPCurrencyFormat(R.Cells(GrdTag_SubQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
            End If

            ' The sub quantity follows one of four conversion patterns: SubUnit/MainUnit
            ' multiplies main, AltUnit/SubUnit divides alt, MainUnit/SubUnit divides main, and
            ' anything else multiplies alt. With tmpConFSU = 6, main 2 and alt 24, these give 12,
            ' 4, about 0.33 and 144.
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                R.Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(tmpConFSU * R.Cells(GrdTag_MainQty).Value), ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                R.Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(R.Cells(GrdTag_AltQty).Value / tmpConFSU), ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                R.Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(R.Cells(GrdTag_MainQty).Value / tmpConFSU), ConfInventoryVij.SubUnitDecimal)
            Else
                R.Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(tmpConFSU * R.Cells(GrdTag_AltQty).Value), ConfInventoryVij.SubUnitDecimal)
            End If
        End If

        ' An alt-quantity edit refreshes only the sub quantity; the main quantity and the amount
        ' cells keep their values.
        If ColNumber = GrdTag_AltQty Then
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                R.Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(tmpConFSU * R.Cells(GrdTag_MainQty).Value), ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                R.Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(R.Cells(GrdTag_AltQty).Value / tmpConFSU), ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                R.Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(R.Cells(GrdTag_MainQty).Value / tmpConFSU), ConfInventoryVij.SubUnitDecimal)
            Else
                R.Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(tmpConFSU * R.Cells(GrdTag_AltQty).Value), ConfInventoryVij.SubUnitDecimal)
            End If
        End If

        ' This block runs after SubQty has been recomputed above, so every option prices the row
        ' with current quantities. The unconditional first line leaves GrdAmount as price times
        ' main quantity when ListPriceAppliedOn is outside 0 to 2.
        If ColNumber = GrdTag_MainQty Then
            R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(R.Cells(GrdTag_GrdPrice).Value * R.Cells(GrdTag_MainQty).Value, 2)
            If ListPriceAppliedOn = 0 Then
                R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(R.Cells(GrdTag_MainQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
                R.Cells(GrdTag_Amount).Value = KPCurrencyFormat(R.Cells(GrdTag_MainQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
            ElseIf ListPriceAppliedOn = 1 Then
                R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(R.Cells(GrdTag_AltQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
                R.Cells(GrdTag_Amount).Value = KPCurrencyFormat(R.Cells(GrdTag_AltQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
            ElseIf ListPriceAppliedOn = 2 Then
                R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(R.Cells(GrdTag_SubQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
                R.Cells(GrdTag_Amount).Value = KPCurrencyFormat(R.Cells(GrdTag_SubQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
            End If
        End If

        ' A grid price edit keeps the typed price and only recomputes the two amount cells from
        ' it.
        If ColNumber = GrdTag_GrdPrice Then
            R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(R.Cells(GrdTag_GrdPrice).Value * R.Cells(GrdTag_MainQty).Value, 2)
            If ListPriceAppliedOn = 0 Then
                R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(R.Cells(GrdTag_MainQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
                R.Cells(GrdTag_Amount).Value = KPCurrencyFormat(R.Cells(GrdTag_MainQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
            ElseIf ListPriceAppliedOn = 1 Then
                R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(R.Cells(GrdTag_AltQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
                R.Cells(GrdTag_Amount).Value = KPCurrencyFormat(R.Cells(GrdTag_AltQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
            ElseIf ListPriceAppliedOn = 2 Then
                R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(R.Cells(GrdTag_SubQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
                R.Cells(GrdTag_Amount).Value = KPCurrencyFormat(R.Cells(GrdTag_SubQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
            End If
        End If

        ' Editing the list price rebuilds the grid price: discount first, then markup on the
        ' discounted price. List 200 with discount 10 gives 200 - 20 = 180, and markup 5 then
        ' gives 180 + 9 = 189. Val reads a blank or non-numeric cell as 0, and any percentage that
        ' is not above zero skips its step.
        If ColNumber = GrdTag_ListPrice Then
            R.Cells(GrdTag_GrdPrice).Value = R.Cells(GrdTag_ListPrice).Value
            If Val(R.Cells(GrdTag_Discount).Value) > 0 Then
                R.Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(R.Cells(GrdTag_ListPrice).Value - CDbl(R.Cells(GrdTag_ListPrice).Value * (R.Cells(GrdTag_Discount).Value / 100)), 2)
            End If
            If Val(R.Cells(GrdTag_Markup).Value) > 0 Then
                R.Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(R.Cells(GrdTag_GrdPrice).Value + CDbl(R.Cells(GrdTag_GrdPrice).Value * (R.Cells(GrdTag_Markup).Value / 100)), 2)
            End If
            ' With ListPriceAppliedOn = 1 and alt quantity 3, the price of 189 sets both Amount
            ' and GrdAmount to 567.
            R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(R.Cells(GrdTag_GrdPrice).Value * R.Cells(GrdTag_MainQty).Value, 2)

            If ListPriceAppliedOn = 0 Then
                R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(R.Cells(GrdTag_MainQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
                R.Cells(GrdTag_Amount).Value = KPCurrencyFormat(R.Cells(GrdTag_MainQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
            ElseIf ListPriceAppliedOn = 1 Then
                R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(R.Cells(GrdTag_AltQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
                R.Cells(GrdTag_Amount).Value = KPCurrencyFormat(R.Cells(GrdTag_AltQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
            ElseIf ListPriceAppliedOn = 2 Then
                R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(R.Cells(GrdTag_SubQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
                R.Cells(GrdTag_Amount).Value = KPCurrencyFormat(R.Cells(GrdTag_SubQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
            End If
        End If

        ' Discount edits restart from the list price, so earlier discounts never compound:
        ' changing the discount from 10 to 20 on list 200 gives 160 before markup, not 180 less 20
        ' percent (144).
        If ColNumber = GrdTag_Discount Then
            R.Cells(GrdTag_GrdPrice).Value = R.Cells(GrdTag_ListPrice).Value
            If Val(R.Cells(GrdTag_Discount).Value) > 0 Then
                R.Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(R.Cells(GrdTag_ListPrice).Value - CDbl(R.Cells(GrdTag_ListPrice).Value * (R.Cells(GrdTag_Discount).Value / 100)), 2)
            ElseIf Val(R.Cells(GrdTag_Discount).Value) = 0 Then
                R.Cells(GrdTag_GrdPrice).Value = R.Cells(GrdTag_ListPrice).Value
            End If
            If Val(R.Cells(GrdTag_Markup).Value) > 0 Then
                R.Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(R.Cells(GrdTag_GrdPrice).Value + CDbl(R.Cells(GrdTag_GrdPrice).Value * (R.Cells(GrdTag_Markup).Value / 100)), 2)
            ElseIf Val(R.Cells(GrdTag_Markup).Value) = 0 Then
                R.Cells(GrdTag_GrdPrice).Value = R.Cells(GrdTag_GrdPrice).Value
            End If
            R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(R.Cells(GrdTag_GrdPrice).Value * R.Cells(GrdTag_MainQty).Value, 2)
            If ListPriceAppliedOn = 0 Then
                R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(R.Cells(GrdTag_MainQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
                R.Cells(GrdTag_Amount).Value = KPCurrencyFormat(R.Cells(GrdTag_MainQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
            ElseIf ListPriceAppliedOn = 1 Then
                R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(R.Cells(GrdTag_AltQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
                R.Cells(GrdTag_Amount).Value = KPCurrencyFormat(R.Cells(GrdTag_AltQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
            ElseIf ListPriceAppliedOn = 2 Then
                R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(R.Cells(GrdTag_SubQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
                R.Cells(GrdTag_Amount).Value = KPCurrencyFormat(R.Cells(GrdTag_SubQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
            End If
        End If

        ' Markup edits rebuild the price the same way, applying the current discount to the list
        ' price and the markup to that result, then recompute the amounts for the selected
        ' quantity.
        If ColNumber = GrdTag_Markup Then
            R.Cells(GrdTag_GrdPrice).Value = R.Cells(GrdTag_ListPrice).Value
            If Val(R.Cells(GrdTag_Discount).Value) > 0 Then
                R.Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(R.Cells(GrdTag_ListPrice).Value - CDbl(R.Cells(GrdTag_ListPrice).Value * (R.Cells(GrdTag_Discount).Value / 100)), 2)
            ElseIf Val(R.Cells(GrdTag_Discount).Value) = 0 Then
                R.Cells(GrdTag_GrdPrice).Value = R.Cells(GrdTag_ListPrice).Value
            End If
            If Val(R.Cells(GrdTag_Markup).Value) > 0 Then
                R.Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(R.Cells(GrdTag_GrdPrice).Value + CDbl(R.Cells(GrdTag_GrdPrice).Value * (R.Cells(GrdTag_Markup).Value / 100)), 2)
            ElseIf Val(R.Cells(GrdTag_Markup).Value) = 0 Then
                R.Cells(GrdTag_GrdPrice).Value = R.Cells(GrdTag_GrdPrice).Value
            End If
            R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(R.Cells(GrdTag_GrdPrice).Value * R.Cells(GrdTag_MainQty).Value, 2)
            If ListPriceAppliedOn = 0 Then
                R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(R.Cells(GrdTag_MainQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
                R.Cells(GrdTag_Amount).Value = KPCurrencyFormat(R.Cells(GrdTag_MainQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
            ElseIf ListPriceAppliedOn = 1 Then
                R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(R.Cells(GrdTag_AltQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
                R.Cells(GrdTag_Amount).Value = KPCurrencyFormat(R.Cells(GrdTag_AltQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
            ElseIf ListPriceAppliedOn = 2 Then
                R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(R.Cells(GrdTag_SubQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
                R.Cells(GrdTag_Amount).Value = KPCurrencyFormat(R.Cells(GrdTag_SubQty).Value * R.Cells(GrdTag_GrdPrice).Value, 2)
            End If
        End If

        ' Editing the grid amount works back to the price from the main quantity alone, whatever
        ' ListPriceAppliedOn selects: amount 945 over main 5 gives 189. The Amount cell is left as
        ' it was.
        If ColNumber = GrdTag_GrdAmount Then
            R.Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(R.Cells(GrdTag_GrdAmount).Value / R.Cells(GrdTag_MainQty).Value, 2)
        End If


    End Sub
End Class
