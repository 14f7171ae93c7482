' Holds the state of a form that imports vouchers from an Excel workbook: many string fields that
' start empty, visibility and enable flags, the open Excel workbook and worksheet, and master
' records for an item, a sale or purchase type, a tax category, a voucher series and an account.
' Disposal releases the designer's component container before the base form is disposed.
' createErrorFile appends one message per call to Error.txt in the program's startup folder, so
' messages from successive calls pile up in the order they were written.
Imports Microsoft.Office.Interop
Imports System
Imports System.Data.SqlClient
Imports System.Math
Imports System.String


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmImportVchFromExcel
    Inherits System.Windows.Forms.Form
    Dim ConfigParam As ConfigurationInfo.udtInvParameterSetting
    Private Enum StockTrans : Sale = 0 : End Enum ' STypes.TypeTrans: 0 sale, 1 purchase (as frmInventryVch_ReStr's TypeTrans)
    Private Enum EnumTaxType : TaxOnAmount = 2 : End Enum ' STypes.TaxType 2, tax on the amount (the tax-inclusive branch of .9 and frmInventryVch.12 test 2)
    Private Enum TransactionType : ItemDetails = 1 : End Enum ' VchBinItem/TranType kind of an item line, the 1 the other voucher forms write
    Private Enum VchMasterType : VchSeries = 1800 : End Enum ' the import formats' master type (F3 - Add New, CreateF3MasterCode 1800)

    ''' <summary>
    ''' InitializeComponent builds the designer's controls, so it must run before anything else in
    ''' the constructor touches a control.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form is still disposed even if disposing the
        ' component container throws.
        Try
            ' The container is released only on an explicit Dispose call (disposing True), not
            ' from finalization. It can be Nothing when the designer added no components, which
            ' the test guards against.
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
    ''' These Boolean flags start False because they have no initialiser.
    ''' </summary>
    Dim TaxCategory_Visible As Boolean
    Dim MC_Visible As Boolean
    Dim Series_Visible As Boolean
    Dim SaleType_Visible As Boolean
    Dim Vchno_Visible As Boolean
    Dim Party_Visible As Boolean
    Dim Date_Visible As Boolean
    Dim PartyGrp_Visible As Boolean
    Dim Mode_Visible As Boolean

    Dim Para_Enable As Boolean
    Dim FormID As String
    Dim Ak As Integer

    ' Purchase Order Current Status Field
    Dim tmpPurchase_orgDateField As String = ""

    '''''''Original Purchase Order Reference Fields
    Dim tmpOriginal_Purchase_GoodsDesc As String = ""
    Dim tmpOrg_Purchase_BillNo As String = ""
    Dim tmpDateField As String = ""

    'Item Details 
    Dim ItemCode_Field As String = ""
    Dim ItemMainQty_Field As String = ""
    Dim ItemAltQty_Field As String = ""
    Dim ItemSubQty_Field As String = ""
    Dim NetAmt_Field As String = ""
    Dim ListPriceMU_Field As String = ""
    Dim AmtBeforeTax_Field As String = ""
    Dim DisPer1_Field As String = ""
    Dim DisAmt1_Field As String = ""
    Dim Item_Group_Field As String = ""
    Dim Item_MainUnit_Field As String = ""
    Dim Item_AltUnit_Field As String = ""
    Dim Item_SubUnit_Field As String = ""
    Dim Item_TaxCategory_Field As String = ""
    Dim Item_MC_Field As String = ""
    Dim VchSeriesName_Field As String = ""
    Dim SaleType_Field As String = ""
    Dim ItemCode_TrackID_Field As String = ""
    'Header Fields
    Dim ProcessField() As String = New String(30) {}
    Dim ProcessField1 As String = ""
    Dim ProcessField2 As String = ""
    Dim ProcessField3 As String = ""
    Dim ProcessField4 As String = ""
    Dim ProcessField5 As String = ""
    Dim ProcessField6 As String = ""
    Dim ProcessField7 As String = ""
    Dim ProcessField8 As String = ""
    Dim ProcessField9 As String = ""
    Dim ProcessField10 As String = ""
    Dim ProcessField11 As String = ""
    Dim ProcessField12 As String = ""
    Dim ProcessField13 As String = ""
    Dim ProcessField14 As String = ""
    Dim ProcessField15 As String = ""
    Dim ProcessField16 As String = ""
    Dim ProcessField17 As String = ""
    Dim ProcessField18 As String = ""
    Dim ProcessField19 As String = ""
    Dim ProcessField20 As String = ""
    Dim ProcessField21 As String = ""
    Dim ProcessField22 As String = ""
    Dim ProcessField23 As String = ""
    Dim ProcessField24 As String = ""
    Dim ProcessField25 As String = ""
    Dim ProcessField26 As String = ""
    Dim ProcessField27 As String = ""
    Dim ProcessField28 As String = ""
    Dim ProcessField29 As String = ""
    Dim ProcessField30 As String = ""
    'Item Details 
    Dim CurrentProcessField As String
    Dim VchMode_Field As String = ""
    Dim JobID_Field As String = ""
    Dim tmpItemMainUnit As String = ""
    Dim tmpItemAltUnit As String = ""
    Dim tmpItemSubUnit As String = ""
    Dim tmpItemGrp As String = ""
    Dim tmpTaxCategory As String = ""
    Dim tmpMC As String = ""
    Dim tmpVoucher_SeriesValue As String = ""
    Dim tmpVoucher_SaleTypeValue As String = ""
    Dim tmpVoucher_JobID As String = ""
    Dim tmpParameterName As String = ""
    Dim tmpParameterHSN As String = ""
    Dim tmpParameterTrackID As String = ""
    Dim tmpParameterLotNo As String = ""
    Dim tmpParameterSupplier As String = ""
    ''' <summary>
    ''' This is a Long that starts at 0, while the other supplier parameter field is a string.
    ''' </summary>
    Dim tmpParameterSupplier_Code As Long = 0

    'Item Parameter
    Dim Item_Parameter1_Field As String = ""
    Dim Item_Parameter2_Field As String = ""
    Dim Item_Parameter3_Field As String = ""
    Dim Item_Parameter4_Field As String = ""
    Dim Item_Parameter5_Field As String = ""
    Dim Item_Param_HSNNo_Field As String = ""
    Dim Item_Param_TrackID_Field As String = ""
    Dim Item_Param_LotNo_Field As String = ""
    Dim Item_ParameterSupplier_Field As String = ""

    'Tax Master Details
    Dim TaxAmt_Field As String = ""

    'Settlement Details
    Dim Settelment_CashAmount As String = ""
    Dim Settelment_ChequeAmount As String = ""

    Dim Settelment_Amount1 As String = ""
    Dim Settelment_Amount2 As String = ""
    Dim Settelment_Amount3 As String = ""
    Dim Settelment_Amount4 As String = ""
    Dim Settelment_Amount5 As String = ""
    Dim Settelment_Amount6 As String = ""
    Dim Settelment_Amount7 As String = ""
    Dim Settelment_Amount8 As String = ""
    Dim Settelment_Amount9 As String = ""
    Dim Settelment_Amount10 As String = ""

    Dim Settelment_Narration_Cheque As String = ""
    Dim Settelment_Narration_Cash As String = ""
    Dim Settelment_Narration1 As String = ""
    Dim Settelment_Narration2 As String = ""
    Dim Settelment_Narration3 As String = ""
    Dim Settelment_Narration4 As String = ""
    Dim Settelment_Narration5 As String = ""
    Dim Settelment_Narration6 As String = ""
    Dim Settelment_Narration7 As String = ""
    Dim Settelment_Narration8 As String = ""
    Dim Settelment_Narration9 As String = ""
    Dim Settelment_Narration10 As String = ""

    ''' <summary>
    ''' Besides cheque and cash, there is a party account field; the numbered accounts 1 to 10 pair
    ''' by number with the amounts and narrations above.
    ''' </summary>
    Dim Settelment_Account_Cheque As String = ""
    Dim Settelment_Account_Party As String = ""
    Dim Settelment_Account_Cash As String = ""
    Dim Settelment_Account1 As String = ""
    Dim Settelment_Account2 As String = ""
    Dim Settelment_Account3 As String = ""
    Dim Settelment_Account4 As String = ""
    Dim Settelment_Account5 As String = ""
    Dim Settelment_Account6 As String = ""
    Dim Settelment_Account7 As String = ""
    Dim Settelment_Account8 As String = ""
    Dim Settelment_Account9 As String = ""
    Dim Settelment_Account10 As String = ""

    Dim UBC_No As String = ""

    ''' <summary>
    ''' This starts at 0 until assigned; its Integer type differs from InventryVchtype below, which
    ''' is a Long.
    ''' </summary>
    Dim MasterVchType As Integer
    Dim vchData As MasterStuctures.TranSaleVchHeaderDetails

    Dim InventryVchtype As Long
    Dim Param_MRP As String = ""
    Dim Param_SalesPrice1 As String = ""
    Dim Param_SalesPrice2 As String = ""
    Dim Param_SalesPrice3 As String = ""

    Dim Param_Price As String = ""

    Dim Param_Amount As String = ""
    Dim Param_ListPrice As String = ""
    Dim Param_Qty_Main As String = ""
    Dim Param_Qty_Alt As String = ""
    Dim Param_Qty_Sub As String = ""

    ''' <summary>
    ''' Both Excel references start as Nothing, so any use before a workbook is opened and assigned
    ''' would raise a NullReferenceException.
    ''' </summary>
    Dim wbkTest As Microsoft.Office.Interop.Excel.Workbook
    Dim wshTest As Microsoft.Office.Interop.Excel.Worksheet

    ''' <summary>
    ''' These master record fields are held at form level, so whatever was last loaded into each one
    ''' stays available to every method of the form.
    ''' </summary>
    Dim Itm As GALRAZO.NewMasterService.udtMasterItem
    Dim STypes As GALRAZO.MasterConfig.udtMasterSalePurchaseType
    Dim TaxCat As MasterStuctures.udtMasterTaxCategory
    Dim VchSer As GALRAZO.ConfigurationInfo.udtVoucherSeriesConfig
    Dim Acc As GALRAZO.NewMasterService.udtMasterAcc
    ' Appends one rejected-row message to Error.txt beside the program.
    Private Sub createErrorFile(ByVal Msg As String)
        ' Passing True to the StreamWriter opens the file for appending and creates it if it does
        ' not exist. The Using block flushes and closes the file even if the write throws, so the
        ' next call can open it again. If the startup folder cannot be written, the constructor's
        ' exception reaches the caller. For example, calling this with "Row 5" and then "Row 9"
        ' leaves those two lines at the end of the file, in that order.
        Using SW As New System.IO.StreamWriter(System.IO.Path.Combine(Application.StartupPath, "Error.txt"), True)
            ' WriteLine ends each message with a line break, so every rejected row gets its own
            ' line.
            SW.WriteLine(Msg)
        End Using
    End Sub
End Class
