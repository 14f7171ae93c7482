' Holds state for a work-order reference form: public fields carry voucher, item, unit-conversion,
' machine, bin and quantity values, and the reference grid is addressed through a fixed set of
' column index constants. RecalculateGrid totals the main, alternate and sub quantity columns of
' that grid, formats each with the decimal places configured for its unit, and shows them in the
' three quantity labels. It also keeps the main total in tmpItemMainQty. Dispose releases the
' designer component container before the base form.
Imports System.Data.SqlClient

Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmWorkOrderRef
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The three quantity labels show the formatted column totals that RecalculateGrid writes after
    ''' summing the grid.
    ''' </summary>
    Public WithEvents lblSubQty As System.Windows.Forms.Label
    Public WithEvents lblAltQty As System.Windows.Forms.Label
    Public WithEvents lblMainQty As System.Windows.Forms.Label
    ''' <summary>
    ''' Columns of this grid's Grid are read by the GrdTag index constants, so these indices must
    ''' match its column layout.
    ''' </summary>
    Public WithEvents KpGridW1 As CybeVia.KPGridW
    Public WithEvents txtReference As CybeVia.KPTextBox
    Public WithEvents txtParaOpen As CybeVia.KPTextBox
    Public WithEvents txtParaPredifine As CybeVia.KPListBox
    Public WithEvents RefList As System.Windows.Forms.ListBox
    Public WithEvents txtRefList As System.Windows.Forms.TextBox
    Public WithEvents txtDate As CybeVia.KPText
    Public WithEvents BtnRegenrateRef As System.Windows.Forms.Button
    Public WithEvents txtTrackingNo As CybeVia.KPTextBox
    Public WithEvents lblCantModify As System.Windows.Forms.Label

    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    '---------------------------------------------------------------------------------------------------------
    Private ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting
    ''' <summary>
    ''' A VB upper bound of 10000 gives 10001 slots, indices 0 through 10000.
    ''' </summary>
    Private tmpRef(10000) As String


    Private ConfigNoOfParaDefine As Integer = 5
    Private ItemNoOfParaDefine As Integer = 5

    ''' <summary>
    ''' Upper bound 5 gives six slots, indices 0 to 5, one more than the five parameters counted by
    ''' ConfigNoOfParaDefine.
    ''' </summary>
    Dim tmpParaSetting(5) As String
    Dim tmpParaMaster(5) As String

    Private ConfigMisc As MasterStuctures.udtConfigMisc
    '--------------------------------------------
    Public VchMasterType As Boolean
    Public RecTypeID As Integer
    Public FormID As String
    Public RectypeAdjustID As Integer
    Public VchDate As String
    Public TmpMasterCode As Long


    Private MsgRefInformation As String
    Public MIRecType As Integer
    Public tmpMethod As Integer
    Public HideScreen As Boolean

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
    Public WastageType As Long

    Public ItemGrpCode As Long
    Public SupplierCode As Long

    Public tmpConFAU As Double
    Public tmpConFSU As Double

    Public MCSrno As Integer
    Public MCCode As Long
    Public StkMCode As Long

    Public BinSrno As Integer
    Public BinCode As Long

    Public tmpMasterSalePrice As Double
    Public tmpMasterPurPrice As Double
    Public tmpMasterMrp As Double
    Public tmpMasterAltQty As Double
    Public tmpMasterSubQty As Double


    Public VchBatchType As Boolean

    Public tmpAltContype As Integer
    Public tmpSubContype As Integer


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
    Public ProcessCode As Long

    Public WorkingArea As Long
    Public ModeType As Long
    Public GenerateInputRef As Boolean

    ''' <summary>
    ''' Upper bound 999 gives 1000 slots, indices 0 through 999.
    ''' </summary>
    Public UsedItemSrNo(999) As String

    ''' <summary>
    ''' Column indices run from 0 to 24 with no gaps or repeats, and GrdTag_TotalColumn holds 25,
    ''' the count of them. Moving one column means renumbering the rest and keeping that count equal
    ''' to the last index plus one.
    ''' </summary>
    Private GrdTag_RefNo As Integer = 0
    Private GrdTag_ItemSrno As Integer = 1
    ''' <summary>
    ''' The five parameter columns sit next to each other at indices 2 through 6, one for each
    ''' defined parameter.
    ''' </summary>
    Private GrdTag_Param1 As Integer = 2
    Private GrdTag_Param2 As Integer = 3
    Private GrdTag_Param3 As Integer = 4
    Private GrdTag_Param4 As Integer = 5
    Private GrdTag_Param5 As Integer = 6

    Private GrdTag_MainQty As Integer = 7
    Private GrdTag_AltQty As Integer = 8
    Private GrdTag_SubQty As Integer = 9
    Private GrdTag_Wastage As Integer = 10
    Private GrdTag_Worker As Integer = 11
    Private GrdTag_Machine As Integer = 12
    Private GrdTag_TrackingNo As Integer = 13
    Private GrdTag_ParaSrno As Integer = 14
    Private GrdTag_Itemcode As Integer = 15
    Private GrdTag_MCCode As Integer = 16
    Private GrdTag_BinCode As Integer = 17
    Private GrdTag_Date As Integer = 18
    Private GrdTag_RefCode As Integer = 19
    Private GrdTag_StkMC As Integer = 20
    Private GrdTag_LabourCharges As Integer = 21
    Private GrdTag_Input_RefCode As Integer = 22
    Private GrdTag_LotNo As Integer = 23
    Private GrdTag_RefUsed As Integer = 24
    Private GrdTag_TotalColumn As Integer = 25

    '-------------------------------

    Private firstActive As Boolean
    Private formshown As Boolean = False

    ''' <summary>
    ''' Any setup added here belongs after InitializeComponent, so the designer's controls exist
    ''' before they are touched.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form's Dispose still runs even if disposing the
        ' component container throws.
        Try
            ' The container is disposed only on an explicit Dispose call and only when it was
            ' created, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Only the main-quantity total is stored in a field, where other members can read it. The
        ' alternate and sub totals are just displayed.
        tmpItemMainQty = GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty)
        lblMainQty.Text = KPQuantityFormat(tmpItemMainQty, ConfInventoryVij.QtyDecimal)
        ' Each label uses its own decimal setting, so the same sum can show a different number of
        ' places in each unit.
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
    End Sub
End Class
