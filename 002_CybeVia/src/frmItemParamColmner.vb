' Partial form class that holds the control fields, working state and public fields for entering
' item parameter rows in a grid. A set of integer fields fixes the column index of every grid
' column: four leading columns, five parameter blocks of sixteen columns each, and then the
' quantity, price, amount and descriptive columns. RecalculateGrid reads the quantity and amount
' columns through those indices and writes their formatted totals into four labels. Moving a
' column therefore means changing its index field, because every reader of the grid goes through
' these fields.
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Data.SqlClient
Imports System.Object
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmItemParamColmner
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first so that every designer control field is created before
    ''' any other code of the form touches it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is still disposed even if releasing the
        ' component container throws.
        Try
            ' When disposing is False the call comes from finalization, so the managed component
            ' container is released only on an explicit Dispose and only if it was ever created.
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
    ''' WithEvents lets procedures of this partial class attach handlers to these controls with
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents txtName As CybeVia.KPTextBox
    Friend WithEvents txtLotNarration As CybeVia.KPTextBox
    Friend WithEvents txtDate2 As CybeVia.KPTextBox
    Friend WithEvents ListSupplier As CybeVia.KPListBox
    Friend WithEvents txtParaOpen As CybeVia.KPTextBox
    Friend WithEvents txtParaPredifine As CybeVia.KPListBox
    Friend WithEvents txtNumber As CybeVia.KPTextBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents lblSubQty As System.Windows.Forms.Label
    Friend WithEvents lblAltQty As System.Windows.Forms.Label
    Friend WithEvents lblMainQty As System.Windows.Forms.Label

    '// Module level variables Declaration Start
    Dim k As Int32
    Dim TempParamNO As Int32

    Dim drag As Boolean
    Dim mousex As Int32
    Dim mousey As Int32
    Dim currentrowtaotal As Double

    Dim vvalidDate As Boolean
    '//Signal to catch the data range error as the user types... if range is violated,
    '//print a message on leave..

    '//Config Managments 
    Dim ConfigMisc3 As MasterStuctures.udtConfigMisc3

    ''' <summary>
    ''' VB array bounds are inclusive, so each of these arrays has six elements, indices 0 to 5, one
    ''' more than the five parameters counted below.
    ''' </summary>
    Dim tmpParaSetting(5) As String
    Dim tmpParaMaster(5) As String

    ''' <summary>
    ''' Both counts start at 5, which matches the five parameter column blocks laid out in the grid
    ''' index fields.
    ''' </summary>
    Dim ConfigNoOfParaDefine As Int32 = 5
    Dim ItemNoOfParaDefine As Int32 = 5
    Dim ConfigMisc As MasterStuctures.udtConfigMisc
    Dim ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting

    '//End here

    '//BCN PARAMETERS
    Dim tmpPrefix As String
    Dim tmpLength As Integer
    Dim tmpStartBCN As Long
    Dim tmpAlphanumeric_Type As Boolean
    Dim tmpModeBarcodeSemi As Boolean

    '// Grid Column Signalling ....
    Dim GrdTag_BCN_Manual As Int32 = 0
    ''' <summary>
    ''' The first four grid columns, indices 0 to 3, hold the manual barcode, batch, manufacturing
    ''' date and expiry date.
    ''' </summary>
    Dim GrdTag_Batch As Int32 = 1
    Dim GrdTag_ManufDate As Int32 = 2
    Dim GrdTag_ExpDate As Int32 = 3
    ''' <summary>
    ''' Each parameter block is sixteen columns wide, a base column followed by fifteen sub-columns,
    ''' so block N starts at 4 + 16 × (N − 1); block 1 covers columns 4 to 19.
    ''' </summary>
    Dim GrdTag_Param1 As Int32 = 4

    Dim GrdTag_Param1_1 As Int32 = 5
    Dim GrdTag_Param1_2 As Int32 = 6
    Dim GrdTag_Param1_3 As Int32 = 7
    Dim GrdTag_Param1_4 As Int32 = 8
    Dim GrdTag_Param1_5 As Int32 = 9
    Dim GrdTag_Param1_6 As Int32 = 10
    Dim GrdTag_Param1_7 As Int32 = 11
    Dim GrdTag_Param1_8 As Int32 = 12
    Dim GrdTag_Param1_9 As Int32 = 13
    Dim GrdTag_Param1_10 As Int32 = 14
    Dim GrdTag_Param1_11 As Int32 = 15
    Dim GrdTag_Param1_12 As Int32 = 16
    Dim GrdTag_Param1_13 As Int32 = 17
    Dim GrdTag_Param1_14 As Int32 = 18
    Dim GrdTag_Param1_15 As Int32 = 19

    ''' <summary>
    ''' Block 2 starts at 4 + 16 = 20 and ends at 35.
    ''' </summary>
    Dim GrdTag_Param2 As Int32 = 20
    Dim GrdTag_Param2_1 As Int32 = 21
    Dim GrdTag_Param2_2 As Int32 = 22
    Dim GrdTag_Param2_3 As Int32 = 23
    Dim GrdTag_Param2_4 As Int32 = 24
    Dim GrdTag_Param2_5 As Int32 = 25
    Dim GrdTag_Param2_6 As Int32 = 26
    Dim GrdTag_Param2_7 As Int32 = 27
    Dim GrdTag_Param2_8 As Int32 = 28
    Dim GrdTag_Param2_9 As Int32 = 29
    Dim GrdTag_Param2_10 As Int32 = 30
    Dim GrdTag_Param2_11 As Int32 = 31
    Dim GrdTag_Param2_12 As Int32 = 32
    Dim GrdTag_Param2_13 As Int32 = 33
    Dim GrdTag_Param2_14 As Int32 = 34
    Dim GrdTag_Param2_15 As Int32 = 35

    Dim GrdTag_Param3 As Int32 = 36
    Dim GrdTag_Param3_1 As Int32 = 37
    Dim GrdTag_Param3_2 As Int32 = 38
    Dim GrdTag_Param3_3 As Int32 = 39
    Dim GrdTag_Param3_4 As Int32 = 40
    Dim GrdTag_Param3_5 As Int32 = 41
    Dim GrdTag_Param3_6 As Int32 = 42
    Dim GrdTag_Param3_7 As Int32 = 43
    Dim GrdTag_Param3_8 As Int32 = 44
    Dim GrdTag_Param3_9 As Int32 = 45
    Dim GrdTag_Param3_10 As Int32 = 46
    Dim GrdTag_Param3_11 As Int32 = 47
    Dim GrdTag_Param3_12 As Int32 = 48
    Dim GrdTag_Param3_13 As Int32 = 49
    Dim GrdTag_Param3_14 As Int32 = 50
    Dim GrdTag_Param3_15 As Int32 = 51

    Dim GrdTag_Param4 As Int32 = 52
    Dim GrdTag_Param4_1 As Int32 = 53
    Dim GrdTag_Param4_2 As Int32 = 54
    Dim GrdTag_Param4_3 As Int32 = 55
    Dim GrdTag_Param4_4 As Int32 = 56
    Dim GrdTag_Param4_5 As Int32 = 57
    Dim GrdTag_Param4_6 As Int32 = 58
    Dim GrdTag_Param4_7 As Int32 = 59
    Dim GrdTag_Param4_8 As Int32 = 60
    Dim GrdTag_Param4_9 As Int32 = 61
    Dim GrdTag_Param4_10 As Int32 = 62
    Dim GrdTag_Param4_11 As Int32 = 63
    Dim GrdTag_Param4_12 As Int32 = 64
    Dim GrdTag_Param4_13 As Int32 = 65
    Dim GrdTag_Param4_14 As Int32 = 66
    Dim GrdTag_Param4_15 As Int32 = 67


    ''' <summary>
    ''' Block 5 starts at 4 + 16 × 4 = 68 and ends at 83, the last parameter column.
    ''' </summary>
    Dim GrdTag_Param5 As Int32 = 68
    Dim GrdTag_Param5_1 As Int32 = 69
    Dim GrdTag_Param5_2 As Int32 = 70
    Dim GrdTag_Param5_3 As Int32 = 71
    Dim GrdTag_Param5_4 As Int32 = 72
    Dim GrdTag_Param5_5 As Int32 = 73
    Dim GrdTag_Param5_6 As Int32 = 74
    Dim GrdTag_Param5_7 As Int32 = 75
    Dim GrdTag_Param5_8 As Int32 = 76
    Dim GrdTag_Param5_9 As Int32 = 77
    Dim GrdTag_Param5_10 As Int32 = 78
    Dim GrdTag_Param5_11 As Int32 = 79
    Dim GrdTag_Param5_12 As Int32 = 80
    Dim GrdTag_Param5_13 As Int32 = 81
    Dim GrdTag_Param5_14 As Int32 = 82
    Dim GrdTag_Param5_15 As Int32 = 83


    ''' <summary>
    ''' The quantity and price columns follow the parameter blocks at 84 to 91, and RecalculateGrid
    ''' reads 84, 85, 86 and 91 from this run.
    ''' </summary>
    Dim GrdTag_MainQty As Int32 = 84
    Dim GrdTag_AltQty As Int32 = 85
    Dim GrdTag_SubQty As Int32 = 86
    Dim GrdTag_MRP As Int32 = 87
    Dim GrdTag_SalePrice1 As Int32 = 88
    Dim GrdTag_SalePrice2 As Int32 = 89
    Dim GrdTag_SalePrice3 As Int32 = 90
    Dim GrdTag_Amount As Int32 = 91

    ''' <summary>
    ''' The descriptive columns take indices 92 to 97, and the next field continues the numbering at
    ''' 98.
    ''' </summary>
    Dim GrdTag_SupplierName As Int32 = 92
    Dim GrdTag_Narration As Int32 = 93
    Dim GrdTag_LotNumber As Int32 = 94
    Dim GrdTag_TrackingNo As Int32 = 95
    Dim GrdTag_BCN As Int32 = 96
    Dim GrdTag_HSNNO As Int32 = 97
    ''' <summary>
    ''' These are ordinary fields rather than constants, so any code that reassigns one changes
    ''' which column every later reader of it uses.
    ''' </summary>
    Dim P_Opn_tmpGrdIndex As Int32 = 98


    Dim GrdColumnerParam As Int32

    '//No Other Module level variables can be added here !!!
    '//USE GLOBAL DECLARATIONS WITH NO CARE FOR EFFECTS

    Public Opnqty As Double
    Public VchMasterType As Boolean
    Public Dated As Date
    Public ManufDated As Date
    Public ExpDated As Date
    Public ManufacDays As Integer
    Public Vchcode As Int64
    Public Vchtype As Int64
    Public VchNo As String
    Public ItemMasterCode As Int64
    Public ItemGrpCode As Int64
    Public SupplierCode As Int64
    Public tmpConFAU As Double
    Public tmpConFSU As Double
    Public MCSrno As Int32
    Public MCCode As Int64
    Public BinSrno As Int32
    Public BinCode As Int64
    Public tmpMasterSalePrice As Double
    Public tmpMasterMrp As Double
    Public tmpMasterAltQty As Double
    Public tmpMasterSubQty As Double
    Public VchBatchType As Boolean
    Public tmpAltContype As String
    Public tmpSubContype As String

    '//Signaling.... what is our masterType
    '//Purchase / PurchaseReturn = TRUE / FALSE...
    '//Sales / SalesReturn = TRUE / FALSE... 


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

    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Each label gets the total of one column, passed to GridColumnTotal by its index field;
        ' for example, the main quantity label sums column 84 and formats it with the configured
        ' quantity decimals.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        ' The alternate quantity total comes from column 85 and is formatted with its own decimal
        ' setting, so it can show a different precision from the main quantity.
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        ' The sub-unit quantity total comes from column 86 and uses the sub-unit decimal setting.
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
        ' The amount total from column 91 is formatted with a fixed 2 decimals rather than a
        ' configured setting.
        lblAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amount), 2)
    End Sub
End Class
