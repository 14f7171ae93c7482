' Holds the per-instance state of an inventory voucher entry form: controls bound with WithEvents,
' private working fields that keep values between event handlers, and public groups of a Boolean
' switch plus Long codes that other code can set on an instance. Private enums give names to
' numeric region, tax-type, voucher-type and master-type codes, several of them tied to
' ConstMasters values. UpdateRowSetting is the only method here and forwards a grid row index,
' column index and tax category to UpdateRowSetting_FromPending. With Option Explicit On, every
' name used must be declared.
Option Explicit On

Imports System.Drawing.Image
Imports System.Drawing.Drawing2D
Imports System.Collections.Specialized
Imports System.IO.Compression

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls; assigning a new object to one of
    ''' these fields moves the attached handlers to that object and detaches them from the old one.
    ''' </summary>
    Friend WithEvents txtParty As CybeVia.KPListBoxText
    Friend WithEvents ListMasters As CybeVia.KPListBoxText
    Friend WithEvents ListMastersConsumed As CybeVia.KPListBoxText
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents txtProcessBom As CybeVia.KPListDefault
    Friend WithEvents txtItemSerialNo As CybeVia.KPTextBarcode
    Friend WithEvents txtDateNepali As CybeVia.KPDate
    Friend WithEvents lblNepaliDate As System.Windows.Forms.Label
    Friend WithEvents txtJobDueDate2 As CybeVia.KPDate
    Friend WithEvents cmdReferences As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem

    'Parameters:
    'Inventry Voucher

    Dim h As Integer
    Dim NExtCol As Integer
    Dim ba As Integer

    ''' <summary>
    ''' These holders live at class level, so a value loaded in one handler is still there when
    ''' another handler reads it, until something overwrites it.
    ''' </summary>
    Dim getABal As GALRAZO.MasterService.udtAccBalance
    Dim getBal As GALRAZO.MasterService.udtStkBalance
    Dim SaleM As GALRAZO.MasterConfig.udtMasterSalesMan
    Dim getGrpBal As GALRAZO.MasterService.udtAccBalance
    Dim AccGrp As GALRAZO.MasterConfig.udtMasterAccGrp
    Dim TaxCat As GALRAZO.MasterConfig.udtMasterTaxCategory
    Dim ItemWiseTax As GALRAZO.NewMasterService.udtMasterSaleType

    Dim tmpQryItmSrno As String
    Dim tmpListItmName As String
    Dim tmpListItmCode As String
    Dim Itm As GALRAZO.NewMasterService.udtMasterItem

    'Header Structure

    Dim ItmFromListMasters As GALRAZO.NewMasterService.udtMasterItem

    Dim AutoNumber As Long

    Dim CountTest As Integer

    Dim tmpUpdateGSTTax_skip As Boolean

    Dim tmpGotFocusModeName As String

    Dim tmpProcessItemName As String

    Dim NewItemSkip_Function As Boolean


#Region "All_Controls_LocationPosition"

    Dim dragging As Boolean
    Dim startX As Integer
    Dim startY As Integer
#End Region

#Region "Item wise Serial Number Entry"
    Dim Itm_Srno As GALRAZO.NewMasterService.udtMasterItem
    Dim tmpGRow As Integer
    Dim tmpBoolean As Boolean
#End Region

#Region "Pararmeters of Forms General Conditions"
    Dim FormID As String

#End Region

#Region "Voucher Zero Parameters - Transaction Form"
    'Transaction Form - Voucher
    Public StkTransFromOpnJobCardVch As Boolean
    ''' <summary>
    ''' Every source group here follows one shape: a Boolean switch, a _Short variant and Long codes
    ''' named by suffix under the same prefix; until assigned, the Booleans are False and the Longs
    ''' 0, so a 0 code cannot be told apart from one never set.
    ''' </summary>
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

    ''' <summary>
    ''' This group adds three Booleans beside the switch (_Rejected, _ReWork, _Accepted); nothing in
    ''' their declaration keeps them exclusive, so more than one can be True at once.
    ''' </summary>
    Public StkTransFromQCVch As Boolean
    Public StkTransFromQCVch_Short As Boolean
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

    ''' <summary>
    ''' Unlike the other source groups, this one carries the party and mode as Strings, which start
    ''' as Nothing rather than as a numeric code.
    ''' </summary>
    Public DeliveryNoteFromQCVch As Boolean
    Public DeliveryNoteFromQCVch_Short As Boolean
    Public DeliveryNoteFromQCVch_VchCode As Long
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

#End Region

#Region "Minimum_Maximum_Level_MRP"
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
    ''' Left unassigned, Planing_Date holds Date.MinValue, so a test for a missing date has to
    ''' compare against that value.
    ''' </summary>
    Public Planing_Date As Date
#End Region

#Region "PlaningBoard"
    'SALE CHALLAN
    Public SaleChallanFromPlanning As Boolean
    Public SaleChallanFromPlanning_PartyCode As Long
    Public SaleChallanFromPlanning_MCCode As Long
    Public SaleChallanFromPlanning_BinCode As Long
    Public SaleChallanFromPlanning_ItemCode As Long
    Public SaleChallanFromPlanning_ItemGrpCode As Long
    Public SaleChallanFromPlanning_PartyCodeQry As Long

    'PURCHASE ORDER
    Public POFromPlanning As Boolean
    Public POFromPlanning_PartyCode As Long
    Public POFromPlanning_MCCode As Long
    Public POFromPlanning_BinCode As Long
    Public POFromPlanning_ItemCode As Long
    Public POFromPlanning_ItemGrpCode As Long
    Public POFromPlanning_PartyCodeQry As Long

    'STOCK TRANSFER
    Public StkTransFromPlanning As Boolean
    Public StkTransFromPlanning_PartyCode As Long
    Public StkTransFromPlanning_MCCode As Long
    Public StkTransFromPlanning_TargetMCCode As Long
    Public StkTransFromPlanning_BinCode As Long
    Public StkTransFromPlanning_TargetBinCode As Long
    Public StkTransFromPlanning_ItemCode As Long
    Public StkTransFromPlanning_ItemGrpCode As Long
    Public StkTransFromPlanning_PartyCodeQry As Long

    'PRODUCTION ORDER
    Public ProOrderFromPlanning As Boolean
    Public ProOrderFromPlanning_PartyCode As Long
    Public ProOrderFromPlanning_MCCode As Long
    Public ProOrderFromPlanning_TargetMCCode As Long
    Public ProOrderFromPlanning_BinCode As Long
    Public ProOrderFromPlanning_TargetBinCode As Long
    Public ProOrderFromPlanning_ItemCode As Long
    Public ProOrderFromPlanning_ItemGrpCode As Long
    Public ProOrderFromPlanning_PartyCodeQry As Long

    'PURCHASE REQ
    Public PurReqFromPlanning As Boolean
    Public PurReqFromPlanning_PartyCode As Long
    Public PurReqFromPlanning_MCCode As Long
    Public PurReqFromPlanning_TargetMCCode As Long
    Public PurReqFromPlanning_BinCode As Long
    Public PurReqFromPlanning_TargetBinCode As Long
    Public PurReqFromPlanning_ItemCode As Long
    Public PurReqFromPlanning_ItemGrpCode As Long
    Public PurReqFromPlanning_PartyCodeQry As Long

#End Region

#Region "Changed_VchType"
    Public ChangeVchType As Boolean
#End Region

#Region "BOM Process"
    Dim tmpBomCode_beforeChange As Long
    Dim tmpBomQty_beforeChange As Double

    Dim tmpJobDueDate As Date
    Dim tmpItem_Code As Long
#End Region

#Region "datekeypress"
    ''' <summary>
    ''' These flags are instance Booleans that start False; each open copy of the form keeps its own
    ''' set.
    ''' </summary>
    Dim tmpDatekeypress As Boolean
    Dim tmpEnterFromListMasters As Boolean
    Dim tmpEnterFromListMasterConsumed As Boolean
    Dim tmpItemFromBom_BlockPopupWindow As Boolean
    Public SubSideWays_setting As Boolean
    Public tmpItemDesChar As Integer

    Dim tmpItmDefcommMode As Integer
    Dim tmpItmDefCommApplied As Boolean
    Dim tmpItmDefcommPer As Double

    Dim tmpDualDate_gotFoucs As Boolean


    Dim tmpPostAcc_Code As Long
    ' STypes.Region and STypes.TaxType codes as frmInventryVch.UpdateGSTTax tests them.
    Private Enum GRegion
        ''' <summary>
        ''' VchRegion and Region below map the same 0 and 1 codes under other names; VchRegion.Local
        ''' equals GRegion.Intra_State as an integer, but the enums are distinct types, so comparing
        ''' them needs a conversion.
        ''' </summary>
        Intra_State = 0
        Inter_State = 1
    End Enum
    Private Enum GSTTaxType
        ''' <summary>
        ''' No member has the value 2; a code of 2 still converts to GSTTaxType without error and
        ''' simply matches none of the named cases.
        ''' </summary>
        IGST = 0
        UTGST = 1
        SGST = 3
        ExternalTax = 4
        VATTax = 5
        CSTTax = 6
        ExemptTax = 7
    End Enum
    ' The same codes under the names Update_NetPriceAllUnit_Consumed and Update_TagQty_Consumed use
    ' (their frmInventryVch twins test the numbers).
    Private Enum TaxType
        ''' <summary>
        ''' Value 1 has no name here, so a code of 1 matches neither member when tested by name.
        ''' </summary>
        NoTax = 0
        Excisable = 2
    End Enum
    Private Enum VchRegion
        Local = 0
        InterState = 1
    End Enum
    Private Enum Inventory_VchType
        ''' <summary>
        ''' Purchase is 0 and Sales 1 here, the reverse of TypeTrans below, where Sale is 0 and
        ''' Purchase 1; a code must be read with the enum that produced it.
        ''' </summary>
        Purchase = 0
        Sales = 1
    End Enum
    ' Master1 types under the names of another version; the values are those its frmInventryVch twins pass.
    Private Enum EnumMasterType
        ''' <summary>
        ''' Both values come from ConstMasters, and MasterNo below reuses the same constants, so
        ''' EnumMasterType.M_MatCent and MasterNo.MaterialCentre are equal as integers.
        ''' </summary>
        M_BillSundry = ConstMasters.BillSundry
        M_MatCent = ConstMasters.Location
    End Enum
    Private Enum MasterNo
        ''' <summary>
        ''' Several names share one value (AC_Group and AccountPosting, BillSundry and BillSundrys),
        ''' so they compare equal and ToString on such a value may return either name; BR_Category
        ''' is the one literal code.
        ''' </summary>
        AC_Group = ConstMasters.Account
        AccountPosting = ConstMasters.Account
        Inventory = ConstMasters.Item
        UnitMaster = ConstMasters.Unit
        BillSundry = ConstMasters.BillSundry
        BillSundrys = ConstMasters.BillSundry
        MaterialCentre = ConstMasters.Location
        BR_Category = 115
    End Enum
    Private Enum TypeTrans
        Sale = 0
        Purchase = 1
    End Enum
    Private Shadows Enum Region
        ''' <summary>
        ''' Shadows hides the inherited Region property of Form by name inside this class, so an
        ''' unqualified Region here means this enum and the window's clip region has to be reached
        ''' through MyBase.Region.
        ''' </summary>
        UnionTerritory = 0 : SameState = 1
    End Enum
    ' Credit-limit messages show while True (the twin's Not Fnd).
    Private _Reduced_Portion As Boolean = True

#End Region

#Region "Total_Generated_grdItems"
    Dim tmpR1 As Integer
    Dim tmpC1 As Integer

    Dim tmpItmMainFreeQty As Double

    Dim tmpIGST As Double
    Dim tmpCGST As Double
    Dim tmpSGST As Double
    Dim tmpICSAmt As Double
    ''' <summary>
    ''' These arrays are declared without bounds and stay Nothing until ReDim or an assignment gives
    ''' them one; indexing them earlier throws NullReferenceException.
    ''' </summary>
    Dim TRate() As Label
    Dim TAmt() As Label
    Dim IGST() As Label
    Dim SGST() As Label
#End Region

    Dim ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting

    ''' <summary>
    ''' The OneTime Booleans and OneTimePartyCode are separate public fields with no link enforced
    ''' between them; the code reads 0 until set even while a switch is True.
    ''' </summary>
    Public OneTimePartyAllItem As Boolean
    Public OneTimeAddVch As Boolean
    Public OneTimePartyCode As Long
    Public InventryVchtype As Long

    Dim tmpDualDate As Date

    Dim STypes As GALRAZO.MasterConfig.udtMasterSalePurchaseType


    'BS (Before Save---Test)
    'Bill Variables
    Public tmpBS_NetBillAmount As Double
    ''' <summary>
    ''' The tmpBS_ totals are public Doubles starting at 0, readable from an instance;
    ''' tmpBS_NetBillAmount and tmpBS_NetBillAmt are separate fields and nothing here keeps them
    ''' equal.
    ''' </summary>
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

    'Bill Cost Variables
    Public tmpBS_CostAffect As Double
    Public tmpBS_CostAffect2 As Double

    Dim tmpItmAmount As Double
    Dim tmpItmNetTaxAmt As Double
    Dim tmpItmNotiAmt As Double

    Dim tmpItmMainQty As Double
    Dim tmpItmAltQty As Double
    Dim tmpItmSubQty As Double

    Dim tmpQry_vchdata As String


#Region "Header Modification Index"
#End Region

#Region "Binding Tab Selection Variable Declaration  "
    'Binding

    Dim tmpDateUpto As Date

    Public SubSideWays_All_GotFocus As Boolean

    Dim tabFocusNo As Integer

    Dim vchData As GALRAZO.InventryVoucherUDT.TranSaleVchHeaderDetails

#End Region

#Region "Series and Item Group"
    Public tmpSeriesName As String
    Public tmpSeriescode As Long
    Public tmpItemGrp As Long

#End Region


    'Variables
    Dim VchSer As GALRAZO.ConfigurationInfo.udtVoucherSeriesConfig
    Dim Acc As GALRAZO.NewMasterService.udtMasterAcc
    Dim AccParty As GALRAZO.NewMasterService.udtMasterAcc

    Public ModVchCode As Long
    Public AutoVchNo As Long

#Region "GridTags"




#End Region

#Region "BSundry GridTags"

#End Region

#Region "OneTimeActivate"
    ''' <summary>
    ''' Starts False for each new instance; as an instance field it is not shared between two open
    ''' copies of the form.
    ''' </summary>
    Dim oneTimeActivate As Boolean
#End Region

#Region "BeforeSaveDate"
    Dim BeforeSaveDate As Boolean
#End Region
    ' Item grid row -> tran2 working row (the row writer is kept as UpdateRowSetting_FromPending).
    Private Sub UpdateRowSetting(ByVal GridRowIndex As Integer, Optional ByVal GridColIndex As Integer = 0, Optional ByRef ItemTaxCat As Long = 0)
        ' Because ItemTaxCat is ByRef, a value written back to it during the call reaches the
        ' caller's variable; a caller that omits it gets the default 0 in a temporary, and any
        ' value written back is lost.
        UpdateRowSetting_FromPending(GridRowIndex, GridColIndex, ItemTaxCat)
    End Sub
End Class
