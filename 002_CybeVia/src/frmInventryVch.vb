' Holds the shared state of the inventory voucher form class: designer-bound controls, private
' working fields, public flag-and-code groups that any code holding an instance can set, and a few
' private enums of numeric codes. The class is Partial, so every private field here can be read
' and written by the methods in the class's other parts; these fields act as state shared among
' those methods rather than as locals. The one method, UpdateRowSetting, passes its arguments
' straight to UpdateRowSetting_FromPending. The VB alias lets code reach Microsoft.VisualBasic
' members through a short prefix.
Imports VB = Microsoft.VisualBasic
Imports GALRAZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the class bind to these controls' events, and assigning a
    ''' new control to one of these fields moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents txtParty As KPListBoxText
    Friend WithEvents ListMasters As KPListBoxText
    Friend WithEvents ListMastersConsumed As KPListBoxText
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents txtProcessBom As KPListDefault
    Friend WithEvents txtItemSerialNo As KPTextBarcode
    Friend WithEvents txtDateNepali As KPDate
    Friend WithEvents lblNepaliDate As System.Windows.Forms.Label
    Friend WithEvents txtJobDueDate2 As KPDate
    Friend WithEvents cmdReferences As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Being Private to a Partial class, these fields are visible to every part of frmInventryVch,
    ''' so any method there may have changed them before another one reads them.
    ''' </summary>
    Private TaxCat As MasterConfig.udtMasterTaxCategory
    Private ItmFromListMasters As NewMasterService.udtMasterItem
    Private AutoNumber As Long
    Private CountTest As Integer
    Private tmpUpdateGSTTax_skip As Boolean

    Private tmpGotFocusModeName As String
    Private tmpProcessItemName As String

    Private NewItemSkip_Function As Boolean

    ''' <summary>
    ''' These three fields hold state between separate event calls; Boolean starts as False and
    ''' Integer as 0 on each new form.
    ''' </summary>
    Private dragging As Boolean
    Private startX As Integer
    Private startY As Integer
    Private Itm_Srno As NewMasterService.udtMasterItem

    Private tmpGRow As Integer
    Private tmpBoolean As Boolean
    Private FormID As String
    ''' <summary>
    ''' Each group like this pairs a Public Boolean flag with Long codes sharing its prefix; on a
    ''' new instance they start at False and 0, so a caller has to set them after construction and
    ''' before the code that reads them runs.
    ''' </summary>
    Public StkTransFromOpnJobCardVch As Boolean
    Public StkTransFromOpnJobCardVch_Short As Boolean
    Public StkTransFromOpnJobCardVch_VchCode As Long
    Public StkTransFromOpnJobCardVch_PartyCode As Long
    Public StkTransFromOpnJobCardVch_MCCode As Long
    Public StkTransFromOpnJobCardVch_TargetMCCode As Long
    Public StkTransFromOpnJobCardVch_BinCode As Long
    Public StkTransFromOpnJobCardVch_TargetBinCode As Long
    Public StkTransFromOpnJobCardVch_ItemCode As Long
    Public StkTransFromOpnJobCardVch_ItemGrpCode As Long
    Public StkTransFromOpnJobCardVch_PartyCodeQry As Long

    Public InternalChallanFromOpnJobCardVch As Boolean
    Public InternalChallanFromOpnJobCardVch_Short As Boolean
    Public InternalChallanFromOpnJobCardVch_VchCode As Long
    Public InternalChallanFromOpnJobCardVch_PartyCode As Long
    Public InternalChallanFromOpnJobCardVch_MCCode As Long
    Public InternalChallanFromOpnJobCardVch_TargetMCCode As Long
    Public InternalChallanFromOpnJobCardVch_BinCode As Long
    Public InternalChallanFromOpnJobCardVch_TargetBinCode As Long
    Public InternalChallanFromOpnJobCardVch_ItemCode As Long
    Public InternalChallanFromOpnJobCardVch_ItemGrpCode As Long
    Public InternalChallanFromOpnJobCardVch_PartyCodeQry As Long

    Public StkJrnlFrom_PhyStk As Boolean
    Public StkJrnlFrom_PhyStk_Short As Boolean
    Public StkJrnlFrom_PhyStk_VchCode As Long
    Public StkJrnlFrom_PhyStk_PartyCode As Long
    Public StkJrnlFrom_PhyStk_MCCode As Long
    Public StkJrnlFrom_PhyStk_TargetMCCode As Long
    Public StkJrnlFrom_PhyStk_BinCode As Long
    Public StkJrnlFrom_PhyStk_TargetBinCode As Long
    Public StkJrnlFrom_PhyStk_ItemCode As Long
    Public StkJrnlFrom_PhyStk_ItemGrpCode As Long
    Public StkJrnlFrom_PhyStk_PartyCodeQry As Long
    Public StkJrnlFrom_PhyStk_Narration1 As String
    Public StkJrnlFrom_PhyStk_Narration2 As String

    Public StkTransFromQCVch As Boolean
    Public StkTransFromQCVch_Short As Boolean
    ''' <summary>
    ''' These three are independent Booleans, and nothing in these declarations stops more than one
    ''' of them from being True at the same time.
    ''' </summary>
    Public StkTransFromQCVch_Rejected As Boolean
    Public StkTransFromQCVch_ReWork As Boolean
    Public StkTransFromQCVch_Accepted As Boolean
    Public StkTransFromQCVch_VchCode As Long
    Public StkTransFromQCVch_PartyCode As Long
    Public StkTransFromQCVch_MCCode As Long
    Public StkTransFromQCVch_TargetMCCode As Long
    Public StkTransFromQCVch_BinCode As Long
    Public StkTransFromQCVch_TargetBinCode As Long
    Public StkTransFromQCVch_ItemCode As Long
    Public StkTransFromQCVch_ItemGrpCode As Long
    Public StkTransFromQCVch_PartyCodeQry As Long
    Public StkTransFromQCVch_Narration1 As String
    Public StkTransFromQCVch_Narration2 As String

    Public DeliveryNoteFromQCVch As Boolean
    Public DeliveryNoteFromQCVch_Short As Boolean
    Public DeliveryNoteFromQCVch_VchCode As Long
    ''' <summary>
    ''' String fields start as Nothing rather than an empty string; VB's = operator treats Nothing
    ''' and an empty string as equal, but a method call on a Nothing value throws.
    ''' </summary>
    Public DeliveryNoteFromQCVch_PartyName As String
    Public DeliveryNoteFromQCVch_Mode As String
    Public DeliveryNoteFromQCVch_Narration1 As String
    Public DeliveryNoteFromQCVch_Narration2 As String

    Public DeliveryNoteFromQCVch_MCCode As Long
    Public DeliveryNoteFromQCVch_TargetMCCode As Long
    Public DeliveryNoteFromQCVch_BinCode As Long
    Public DeliveryNoteFromQCVch_TargetBinCode As Long
    Public DeliveryNoteFromQCVch_ItemCode As Long
    Public DeliveryNoteFromQCVch_ItemGrpCode As Long
    Public DeliveryNoteFromQCVch_PartyCodeQry As Long

    Public QCINOUT_Type As Boolean

    ''' <summary>
    ''' Another group of Public switches and codes that a caller sets before the form uses them;
    ''' MinMaxLevel and its three order-type flags are separate fields, so any mix of them can be
    ''' True.
    ''' </summary>
    Public FromMRPPlan As Boolean
    Public MinMaxLevel As Boolean
    Public MinMaxLevel_PurchaseOrder As Boolean
    Public MinMaxLevel_ProductionOrder As Boolean
    Public MinMaxLevel_PurchaseReq As Boolean
    Public MinMaxLevel_PartyCode As Long
    Public MinMaxLevel_PartyCodeQry As Long
    Public MinMaxLevel_ItemCode As Long
    Public MinMaxLevel_ItemGrpCode As Long
    Public MinMaxLevel_MCCode As Long
    Public MinMaxLevel_TargetMCCode As Long
    Public MinMaxLevel_BinCode As Long
    Public MinMaxLevel_TargetBinCode As Long

    ''' <summary>
    ''' Until it is assigned, a Date field holds the earliest value the type allows, not the current
    ''' date.
    ''' </summary>
    Public Planing_Date As Date

    'Planing
    Public SaleChallanFromPlanning As Boolean
    Public SaleChallanFromPlanning_PartyCode As Long
    Public SaleChallanFromPlanning_MCCode As Long
    Public SaleChallanFromPlanning_BinCode As Long
    Public SaleChallanFromPlanning_ItemCode As Long
    Public SaleChallanFromPlanning_ItemGrpCode As Long
    Public SaleChallanFromPlanning_PartyCodeQry As Long

    Public POFromPlanning As Boolean
    Public POFromPlanning_PartyCode As Long
    Public POFromPlanning_MCCode As Long
    Public POFromPlanning_BinCode As Long
    Public POFromPlanning_ItemCode As Long
    Public POFromPlanning_ItemGrpCode As Long
    Public POFromPlanning_PartyCodeQry As Long

    Public StkTransFromPlanning As Boolean
    Public StkTransFromPlanning_PartyCode As Long
    Public StkTransFromPlanning_MCCode As Long
    Public StkTransFromPlanning_TargetMCCode As Long
    Public StkTransFromPlanning_BinCode As Long
    Public StkTransFromPlanning_TargetBinCode As Long
    Public StkTransFromPlanning_ItemCode As Long
    Public StkTransFromPlanning_ItemGrpCode As Long
    Public StkTransFromPlanning_PartyCodeQry As Long

    Public ProOrderFromPlanning As Boolean
    Public ProOrderFromPlanning_PartyCode As Long
    Public ProOrderFromPlanning_MCCode As Long
    Public ProOrderFromPlanning_TargetMCCode As Long
    Public ProOrderFromPlanning_BinCode As Long
    Public ProOrderFromPlanning_TargetBinCode As Long
    Public ProOrderFromPlanning_ItemCode As Long
    Public ProOrderFromPlanning_ItemGrpCode As Long
    Public ProOrderFromPlanning_PartyCodeQry As Long

    Public PurReqFromPlanning As Boolean
    Public PurReqFromPlanning_PartyCode As Long
    Public PurReqFromPlanning_MCCode As Long
    Public PurReqFromPlanning_TargetMCCode As Long
    Public PurReqFromPlanning_BinCode As Long
    Public PurReqFromPlanning_TargetBinCode As Long
    Public PurReqFromPlanning_ItemCode As Long
    Public PurReqFromPlanning_ItemGrpCode As Long
    Public PurReqFromPlanning_PartyCodeQry As Long

    Public ChangeVchType As Boolean

    ''' <summary>
    ''' The _beforeChange pair stores a previous BOM code and quantity so later code can compare
    ''' them with the new values; both start at 0.
    ''' </summary>
    Private tmpBomCode_beforeChange As Long
    Private tmpBomQty_beforeChange As Double
    Private tmpJobDueDate As Date
    Private tmpItem_Code As Long
    Private tmpDatekeypress As Boolean
    Private tmpEnterFromListMasters As Boolean
    Private tmpEnterFromListMasterConsumed As Boolean
    Private tmpItemFromBom_BlockPopupWindow As Boolean

    Public SubSideWays_setting As Boolean

    Public tmpItemDesChar As Integer

    Private tmpItmDefcommMode As Integer
    Private tmpItmDefCommApplied As Boolean
    Private tmpItmDefcommPer As Double
    Private tmpDualDate_gotFoucs As Boolean
    Private tmpPostAcc_Code As Long
    ' STypes.TaxType / Region / TypeTrans codes as frmInventryVch_ReStr.Update_NetAmtValues tests them.
    Private Enum TaxType
        ''' <summary>
        ''' The codes are 0 and 2, with no member for 1, so a stored code of 1 or any other value
        ''' matches neither name.
        ''' </summary>
        ManualandNone = 0
        InvoiceValue = 2
    End Enum
    Private Enum FormTaxType
        ''' <summary>
        ''' FormTaxType has the same numbers as TaxType but is a separate type, so its members can
        ''' only be compared with TaxType members through their numeric values.
        ''' </summary>
        No_Tax = 0
        Exclusive_Tax = 2
    End Enum
    Private Enum Regions
        ''' <summary>
        ''' OutofState and IntraState both equal 0, and InState and Interstate both equal 1, so a
        ''' test against either name in a pair matches the same stored code.
        ''' </summary>
        OutofState = 0
        IntraState = 0
        InState = 1
        Interstate = 1
    End Enum
    Private Enum EnumMasterType
        ''' <summary>
        ''' The member takes its value from ConstMasters.BillSundry, so it stays equal to that
        ''' constant if the constant changes.
        ''' </summary>
        Billsundry = ConstMasters.BillSundry
    End Enum
    Private Enum TransactionType
        ''' <summary>
        ''' Only Local is declared, with the value 1; any other code has no name here.
        ''' </summary>
        Local = 1
    End Enum

    Private tmpR1 As Integer
    Private tmpC1 As Integer
    Private tmpItmMainFreeQty As Double

    ''' <summary>
    ''' The per-item IGST, CGST and SGST working values start at 0 on each new form and keep
    ''' whatever was last stored until they are reassigned.
    ''' </summary>
    Private tmpIGST As Double
    Private tmpCGST As Double
    Private tmpSGST As Double

    Private tmpICSAmt As Double

    ''' <summary>
    ''' Arrays declared without bounds are Nothing until they are assigned or ReDim'd, so indexing
    ''' them before that throws.
    ''' </summary>
    Private TRate() As Label
    Private TAmt() As Label
    Private IGST() As Label
    Private SGST() As Label
    Private ConfigParam As ConfigurationInfo.udtInvParameterSetting


    Public OneTimePartyAllItem As Boolean
    Public OneTimeAddVch As Boolean
    Public OneTimePartyCode As Long

    Public InventryVchtype As Long
    Private tmpDualDate As Date
    Private STypes As MasterConfig.udtMasterSalePurchaseType


    ''' <summary>
    ''' These Public totals hold results between calls and can be read from outside the form;
    ''' NetBillAmount and NetBillAmt are two separate fields, so a write to one does not change the
    ''' other.
    ''' </summary>
    Public tmpBS_NetBillAmount As Double
    Public tmpBS_NetBillAmt As Double
    Public tmpBS_TotalAmtBeforTax As Double
    Public tmpBS_TotalAmtItemWiseBeforTax As Double
    Public tmpBS_ItemsBasisAmt As Double
    Public tmpBS_TotalMrpAmt As Double
    Public tmpBS_TotalMainQty As Double
    Public tmpBS_TotalAltQty As Double
    Public tmpBS_TotalSubQty As Double
    Public tmpBS_TaxableAmt As Double
    Public tmpBS_NotinalAmt As Double
    Public tmpBS_CostAffect As Double
    Public tmpBS_CostAffect2 As Double


    ''' <summary>
    ''' Item-level working amounts and quantities, private counterparts of the bill-level totals
    ''' above, each starting at 0.
    ''' </summary>
    Private tmpItmAmount As Double
    Private tmpItmNetTaxAmt As Double
    Private tmpItmNotiAmt As Double
    Private tmpItmMainQty As Double
    Private tmpItmAltQty As Double
    Private tmpItmSubQty As Double


    Private tmpQry_vchdata As String


    Public SubSideWays_All_GotFocus As Boolean

    Private tabFocusNo As Integer

    Private vchData As InventryVoucherUDT.TranSaleVchHeaderDetails
    Public tmpSeriesName As String
    Public tmpSeriescode As Long
    Public tmpItemGrp As Long
    Private VchSer As ConfigurationInfo.udtVoucherSeriesConfig

    ''' <summary>
    ''' Two separate account records let one general account and the party account be held at the
    ''' same time.
    ''' </summary>
    Private Acc As NewMasterService.udtMasterAcc
    Private AccParty As NewMasterService.udtMasterAcc

    '----------------------------------------

    '----------------------------------------

    '-----------------------------------------
    '-----------------------------------------
    'End Extra Grid Columns

    'End Visible Grid Columns



    'VchSundryAdjWise

    'Recursive Bill Item grid
    Private oneTimeActivate As Boolean
    Private BeforeSaveDate As Boolean

    ' Item grid row -> tran2 working row (the row writer is kept as UpdateRowSetting_FromPending).
    Private Sub UpdateRowSetting(ByVal GridRowIndex As Integer, Optional ByVal GridColIndex As Integer = 0, Optional ByRef ItemTaxCat As Long = 0)
        ' ItemTaxCat is ByRef and Optional; when a caller leaves it out, VB passes a temporary
        ' holding 0, so any value written back to it is discarded. GridColIndex likewise defaults
        ' to 0.
        UpdateRowSetting_FromPending(GridRowIndex, GridColIndex, ItemTaxCat)
    End Sub
End Class
