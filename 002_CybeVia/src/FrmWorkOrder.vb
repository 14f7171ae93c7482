' Holds the work order form's controls and the state its code shares. Rows of KpGridW1 are
' addressed through the GrdTag_ column indexes, and header edits are identified by the
' Header..._ChangeIndex numbers. Unit names and voucher values sit in public fields, so code
' outside the form can read or set them. RecalculateGrid reads the quantity column through
' GrdTag_Qty and writes a formatted total to lblQty, so that index must match the grid's real
' layout. Dispose releases the components container and then hands over to the base form.
Imports VB = Microsoft.VisualBasic
Imports GALRAZO
Imports CybeVia.clsGatePass


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmWorkOrder
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents, so event handlers can attach to it with Handles clauses
    ''' rather than AddHandler.
    ''' </summary>
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents txtVchNo As CybeVia.KPTextBox
    Friend WithEvents lblVchno As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblCancel As System.Windows.Forms.Label
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents txtNarration1 As CybeVia.KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents txtGridProcess As CybeVia.KPListBox
    Friend WithEvents ListYesNo As CybeVia.KPListDefault
    Friend WithEvents txtGridBin As CybeVia.KPListBox
    Friend WithEvents txtGridUnit As CybeVia.KPListDefault
    Friend WithEvents txtGridArea As CybeVia.KPListDefault
    Friend WithEvents ListMaster As CybeVia.KPListBox
    Friend WithEvents txtGridQty As CybeVia.KPTextBox
    Friend WithEvents txtGridMC As CybeVia.KPListBox
    Friend WithEvents txtGridMode As CybeVia.KPListDefault
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtProcessBom As CybeVia.KPListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtType As CybeVia.KPListDefault
    Friend WithEvents lblStk As System.Windows.Forms.Label
    Friend WithEvents txtBomQty As CybeVia.KPTextBox
    Friend WithEvents lblBomQty As System.Windows.Forms.Label
    Friend WithEvents lblBomUnit As System.Windows.Forms.Label
    Friend WithEvents txtBomUnit As CybeVia.KPTextBox
    Friend WithEvents lblAllQty As System.Windows.Forms.Label
    Friend WithEvents lblQty As System.Windows.Forms.Label
    Friend WithEvents lblRemark2 As System.Windows.Forms.Label
    Friend WithEvents txtNarration2 As CybeVia.KPTextBox
    Friend WithEvents lblItemProduce As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents lblSavingRef As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtParty As CybeVia.KPListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtWType As CybeVia.KPListDefault
    Friend WithEvents txtItemProduced As System.Windows.Forms.TextBox
    Friend WithEvents txtMode As CybeVia.KPListDefault
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents BtnRepairData As System.Windows.Forms.Button
    Friend WithEvents txtDateNepali As CybeVia.KPDate
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents txtLotNo As CybeVia.KPText

    Public tmpConFAU As Double  '6-jul-2013
    Public tmpConFSU As Double  '6-jul-2013

    Public tmpAltContype As String '6-jul-2013
    Public tmpSubContype As String '6-jul-2013
    ''' <summary>
    ''' MainUnit, AltUnit and SubUnit hold unit names as plain strings. They are separate from the
    ''' per-row unit columns GrdTag_MainUnit, GrdTag_AltUnit and GrdTag_SubUnit.
    ''' </summary>
    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String

    Private FormID As String
    ''' <summary>
    ''' Every member has an explicit value, so reordering the members does not change the numbers
    ''' they stand for.
    ''' </summary>
    Private Enum RecType : cSaleQuotation = 1 : cSaleOrder = 3 : cSaleChallanOrderRequestSlip = 8 : cPurchaseQuotation = 16 : cPurchaseOrder = 18 : cPurchaseChallanOrderRequestSlip = 21 : cTrackFinishGoods = 29 : cSaleReplacement = 101 : End Enum ' cSaleReplacement: no record type ID of that kind is given anywhere, so it takes the next free number after ModeTypeRectype's
    Public InventryVchtype As Long
    Public ExternalCreationDate As String
    Public MRP_Type_Direct As Boolean
    Public CreateExternalVoucher As Boolean
    Public ExternalValue1 As String
    Public ExternalValue2 As String
    Public ExternalValue3 As String = ""
    Private tmpBomCode_beforeChange As Long
    Private tmpBomQty_beforeChange As Double
    Private vchData As MasterStuctures.TranSaleVchHeaderDetails
    Public tmpSeriesName As String
    Public tmpSeriescode As Long
    Private oneTimeActivate As Boolean
    ''' <summary>
    ''' These indexes run 1 to 17 with no gaps or repeats. They are ordinary fields rather than
    ''' constants, so any new entry must take an unused number, for example 18, to stay distinct
    ''' from the others.
    ''' </summary>
    Private HeaderSeries_ChangeIndex As Integer = 1
    Private HeaderDate_ChangeIndex As Integer = 2
    Private HeaderDualDate_ChangeIndex As Integer = 3
    Private HeaderVchNo_ChangeIndex As Integer = 4
    Private HeaderNarration1_ChangeIndex As Integer = 5
    Private HeaderNarration2_ChangeIndex As Integer = 6
    Private HeaderVchAmount_ChangeIndex As Integer = 7
    Private HeaderVchNetAmount_ChangeIndex As Integer = 8
    Private HeaderParty_ChangeIndex As Integer = 9
    Private HeaderMatCentre_ChangeIndex As Integer = 10
    Private HeaderSalePurType_ChangeIndex As Integer = 11
    Private HeaderCashCreditOption_ChangeIndex As Integer = 12
    Private HeaderSTPTSaleAccount_ChangeIndex As Integer = 13
    Private HeaderCurrencyCode_ChangeIndex As Integer = 14
    Private HeaderCurrencyRate_ChangeIndex As Integer = 15
    Private HeaderGetAutoVchNo_ChangeIndex As Integer = 16
    Private HeaderRCM_ChangeIndex As Integer = 17
    Private BeforeSaveDate As Boolean
    ''' <summary>
    ''' Alt_S_Pressed starts False, so it reads as not pressed until code sets it.
    ''' </summary>
    Private Alt_S_Pressed As Boolean = False
    Private VchSer As GALRAZO.ConfigurationInfo.udtVoucherSeriesConfig
    ''' <summary>
    ''' Assigning Nothing to a Long gives its default value, so ModVchCode, Vchtype and AutoVchNo
    ''' all start at 0.
    ''' </summary>
    Public ModVchCode As Long = Nothing
    Public Vchtype As Long = Nothing

    Public AutoVchNo As Long = Nothing

    Public tmpAccountAmt As Double
    Public tmpAccountAmtCr As Double
    Private ExterNalVoucherCode As Long
    ''' <summary>
    ''' The GrdTag_ fields are zero-based grid column indexes, running from GrdTag_Item = 0 to
    ''' GrdTag_remarks2 = 37, and each column has its own number.
    ''' </summary>
    Private GrdTag_Item As Integer = 0
    Private GrdTag_TrackingID As Integer = 1
    Private GrdTag_ProcessName As Integer = 2
    Private GrdTag_WorkArea As Integer = 3
    Private GrdTag_ModeType As Integer = 4
    Private GrdTag_MC As Integer = 5
    Private GrdTag_Bin As Integer = 6
    Private GrdTag_Qty As Integer = 7
    Private GrdTag_MainQty As Integer = 8
    Private GrdTag_AltQty As Integer = 9
    Private GrdTag_SubQty As Integer = 10
    Private GrdTag_Unit As Integer = 11
    Private GrdTag_ProcessSquence As Integer = 12
    Private GrdTag_Wastage As Integer = 13
    Private GrdTag_WastageUnit As Integer = 14

    ''' <summary>
    ''' The unit columns come after the quantity and wastage columns. Any code that reads a row must
    ''' use these field names rather than literal positions.
    ''' </summary>
    Private GrdTag_MainUnit As Integer = 15
    Private GrdTag_AltUnit As Integer = 16
    Private GrdTag_SubUnit As Integer = 17
    Private GrdTag_WastageAltQty As Integer = 18
    Private GrdTag_WastageSubQty As Integer = 19
    Private GrdTag_WastageAltUnit As Integer = 20
    Private GrdTag_WastageSubUnit As Integer = 21

    Private GrdTag_Worker As Integer = 22
    Private GrdTag_Machine As Integer = 23
    Private GrdTag_ConFTypeAU As Integer = 24
    Private GrdTag_ConFTypeSU As Integer = 25
    Private GrdTag_ConFAU As Integer = 26
    Private GrdTag_ConFSU As Integer = 27
    Private GrdTag_StkMC As Integer = 28
    Private GrdTag_LabourCharges As Integer = 29
    Private GrdTag_RefUsed As Integer = 30
    Private GrdTag_ItemType As Integer = 31
    Private GrdTag_BaseItem As Integer = 32
    Private GrdTag_ParamYesNo As Integer = 33
    Private GrdTag_WastageType As Integer = 34
    Private GrdTag_PrintWO As Integer = 35
    Private GrdTag_remarks1 As Integer = 36
    Private GrdTag_remarks2 As Integer = 37

    ''' <summary>
    ''' GrdTag_ColCount is one more than the highest index: 37 + 1 = 38. Adding a column means
    ''' giving it index 38 and raising this count to 39.
    ''' </summary>
    Private GrdTag_ColCount As Integer = 38
    ''' <summary>
    ''' In Visual Basic the number in the declaration is the upper bound, so this array has 1000
    ''' elements, indexed 0 to 999.
    ''' </summary>
    Private UsedRefItemSerialsNos(999) As String

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the components throws.
        Try
            ' The components are released only when disposing is True and a container exists. The
            ' base call below runs in both cases.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' Total of the quantity column shown under the grid.
    Private Sub RecalculateGrid()
        ' The grid and the GrdTag_Qty index (7) go to GridColumnTotal, and the result is formatted
        ' with ConfInventoryVij.QtyDecimal decimals. The label therefore shows whatever that
        ' column holds, and changing GrdTag_Qty changes which total appears.
        lblQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Qty), ConfInventoryVij.QtyDecimal)
    End Sub
End Class
