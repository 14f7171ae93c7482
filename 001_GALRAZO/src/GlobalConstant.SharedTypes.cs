using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	// Additions to GlobalConstant: the constants, shared state and helpers CybeVia reads through it.
	sealed internal partial class GlobalConstant : InventryVoucherUDT
	{
		public partial struct MasterDetails
		{
			public string AliasName;
			public bool B1;
			public bool B10;
			public bool B14;
			public bool B16;
			public bool B17;
			public bool B18;
			public bool B19;
			public bool B2;
			public bool B21;
			public bool B3;
			public bool B4;
			public bool B5;
			public bool B6;
			public bool B7;
			public bool B8;
			public bool B9;
			public long Code;
			public long DefGrp;
			public long G2;
			public long MasterType;
			public string MC1;
			public string Name;
			public string P1;
			public string P10;
			public string P2;
			public string P3;
			public string P4;
			public string P5;
			public string P6;
			public string P7;
			public string P8;
			public string P9;
			public long ParentGrp;
			public string PrintName;
			public string T1;
			public string T100;
			public string T2;
			public string T3;
			public string T33;
			public string T34;
			public string T36;
			public string T37;
			public string T38;
			public string T4;
			public string T40;
			public string T41;
			public string T42;
			public string T43;
			public string T44;
			public string T45;
			public string T46;
			public string T47;
			public string T48;
			public string T49;
			public string T5;
			public string T51;
			public string T52;
			public string T53;
			public string T54;
			public string T55;
			public string T56;
			public string T57;
			public string T58;
			public string T59;
			public string T6;
			public string T60;
			public string T61;
			public string T62;
			public string T63;
			public string T64;
			public string T65;
			public string T66;
			public string T67;
			public string T68;
			public string T69;
			public string T7;
			public string T70;
			public string T71;
			public string T72;
			public string T73;
			public string T74;
			public string T75;
			public string T76;
			public string T77;
			public string T78;
			public string T79;
			public string T8;
			public string T80;
			public string T81;
			public string T82;
			public string T83;
			public string T84;
			public string T9;
			public string T90;
			public string T91;
			public string T92;
			public string T93;
			public double V1;
			public double V10;
			public double V11;
			public double V12;
			public double V13;
			public double V14;
			public double V15;
			public double V16;
			public double V17;
			public double V18;
			public double V19;
			public double V2;
			public double V20;
			public double V21;
			public double V22;
			public double V23;
			public double V24;
			public double V25;
			public double V26;
			public double V27;
			public double V28;
			public double V29;
			public double V3;
			public double V30;
			public double V33;
			public double V34;
			public double V35;
			public double V36;
			public double V38;
			public double V39;
			public double V4;
			public double V40;
			public double V41;
			public double V42;
			public double V43;
			public double V44;
			public double V45;
			public double V46;
			public double V47;
			public double V5;
			public double V52;
			public double V53;
			public double V6;
			public double V60;
			public double V61;
			public double V62;
			public double V63;
			public double V65;
			public double V7;
			public double V8;
			public double V9;
			public bool B12;
			public bool B13;
			public double D1;
			public string T10;
			public string T11;
			public string T12;
			public string T13;
			public string T14;
			public string T15;
			public string T16;
			public string T17;
			public string T18;
			public string T19;
			public string T21;
			public string T24;
			public string T25;
			public string T26;
			public string T27;
			public string T28;
			public string T29;
			public string T30;
			public string T31;
			public string T32;
			public object V37;
			public MasterStuctures.udtGridStracture[] udtItmBatchGridStracture;
			public MasterStuctures.udtGridStracture[] udtItmSrNoGridStracture;
		}
		public struct udtMConfigAddFld
		{
			public udtMConfigAddFldRow[] AFields;
			public double BlankDefValue;
			public string DefOperatorValue;
			public bool EnableMultiline;
			public string FormulaString;
			public string FormulaStringThrough;
			public long MasterCode;
			public string NoofAddFld;
			public string SetCountSrNo;
			public bool ShowInItmMasterAddField;
			public bool SpcFormula;
		}
		public struct udtMConfigAddFldRow
		{
			public object AddDesType;
			public string Caption;
			public double CharSize;
			public bool PickItemInfo;
			public long SrNo;
			public object ValueThrough;
		}
		public struct udtRegB2B
		{
			public long AccountCode;
			public string AccountName;
			public object ActCentral;
			public long ActCentralCode;
			public double CGST;
			public double CGStRate;
			public double GstRate;
			public string HSNCode;
			public double IGST;
			public double IGStRate;
			public object ITC;
			public long ItCCode;
			public long Party;
			public long PartyCode;
			public long ParyStateCode;
			public DateTime PurInvDate;
			public string PurInvNo;
			public double SGST;
			public double SGStRate;
			public string State;
			public long StateCode;
			public double Taxableamt;
			public double TaxCat;
			public object TypeOfDealer;
			public long Unit;
			public long UnitCode;
		}
		public struct udtGstPaymentDetails
		{
			public long BankCode;
			public string BankName;
			public DateTime ChallanDate;
			public string ChallaNo;
			public DateTime ChequeDate;
			public string ChequeNo;
			public string Description;
			public object I1;
			public double IntAcess;
			public double IntCess;
			public double IntCGST;
			public double IntIGST;
			public double IntSGST;
			public double LateFAcess;
			public double LateFCess;
			public double LateFCGST;
			public double LateFIGST;
			public double LateFSGST;
			public object PayMentID;
			public object PayMentType;
			public double PenlAcess;
			public double PenlCess;
			public double PenlCGST;
			public double PenlIGST;
			public double PenlSGST;
			public double PerAcess;
			public double PerCess;
			public double PerCGST;
			public double PerIGST;
			public DateTime PeriodEnding;
			public double PerSGST;
			public long RecType;
			public object RecTypeID;
			public double TaxAcess;
			public double TaxCess;
			public double TaxCGST;
			public double TaxIGST;
			public double TaxSGST;
			public double TotalInt;
			public double TotalLatefee;
			public double TotalPen;
			public double TotalTax;
		}
		public struct udtMasterChequeDetails
		{
			public double Amount;
			public DateTime ClearDate;
			public DateTime EntryDate;
			public string InstNo;
			public long InstType;
			public long MasterCode1;
			public long MasterCode2;
			public string Narration;
			public long SrNo;
			public long Type;
			public long Vchcode;
			public string Vchno;
		}
		public struct udtAccMasterMultiCurr
		{
			public udtMultiCurrOpn[] OpnMultiCurr;
		}
		public struct udtMultiCurrOpn
		{
			public string Currency;
			public long DC;
			public object OpBalCurr;
			public object OpBalRs;
			public long SrNo;
		}

		public static AccountingVoucherUDT C_AccVchUdt = new AccountingVoucherUDT();
		public static udtMasterOpn[] udtAccountRef;
		public static udtMasterOpn[] udtAccountRef_New;
		// The references of each account line (line, reference), the same rows as udtAccountRef.
		public static udtMasterOpn[,] udtAccountRefArray;
		public static udtMasterOpn[] udtMasterOpning;
		public static udtRegB2B[] udtRegB2BRef;
		public static udtGstPaymentDetails udtGstPayment;
		public static udtMConfigAddFld udtMasterConfigAddFld;
		public static udtMasterChequeDetails[] udtMasterChequeIssuedOpn;
		public static udtMasterChequeDetails[] udtMasterChequeDepositeOpn;
		public static udtMultiCurrOpn[] udtMasterMultiCurrOpning;
		public static udtAccMasterMultiCurr tmp_UdtAccMaster;
		public static udtAccMasterMultiCurr tmp_UdtAccMaster2;
		public static string[] udtMasterItemDes;
		public static string[] udtVchItemDesFld;
		public static int udtMasterItemDesFeild;
		public static int udtMasterItemDesFldChr;

		// Editions in rising order: a feature tested as X_Edition <= CurrentEdition shows in that
		// edition and every one above it; something is tested as above ERP, so Premium is the top.
		public const int NANO_Edition = 0;
		public const int Basic_Edition = 1;
		public const int STANDARD_Edition = 2;
		public const int ERP_Edition = 3;
		public const int PREMIMUM_Edition = 4;
		public static int CurrentEdition;
		public const int BSType_Additive = 0;
		public const int BSType_Subtractive = 1;
		// Bill sundry "fed as" codes, in the order of the unit labels the BOM grid shows for them.
		public const int BSFedAs_AbsoluteAmount = 0;
		public const int BSFedAs_PerMainQty = 1;
		public const int BSFedAs_PerAltQty = 2;
		public const int BSFedAs_Percentage = 3;
		public const int BSFedAs_PerPackingQty = 4;
		public const int BSFedAs_PerSubQty = 5;
		public const int BSFedAs_AmountEqualTo = 6;
		// Notional field "calculate on" codes, as the notional dialog captions them.
		public const int NotionalCalOn_ItemPrice = 0;
		public const int NotionalCalOn_ItemMRP = 1;
		public const int NotionalCalOn_ItemListPrice = 2;
		public const int NotionalCalOn_ItemDiscount = 3;
		public const int NotionalCalOn_PerMainQty = 4;
		public const int NotionalCalOn_PerAltQty = 5;
		public const int NotionalCalOn_PerSubQty = 6;
		public const int NotionalCalOn_Lumsum = 7;
		public const int NotionalCalOn_ItemAmount = 8;
		public const int NotionalCalOn_ItemTaxableAmount = 9;
		// List positions of the barcode mode and date separator choices in the configuration forms.
		public const int ModeBarcode_Automatic = 0;
		public const int ModeBarcode_Manual = 1;
		public const int ModeBarcode_Semi_Automatic = 2;
		public const int DateSeparator_Minus = 0;
		public const int DateSeparator_Slash = 1;
		public const int DateSeparator_Point = 2;
		public enum Numericvalue
		{
			one = 1
		}
		public enum eMasterType
		{
			Item = ConstMasterItem
		}
		public enum MasterType
		{
			MaterialCenter = ConstMasterMC,
			Country = ConstMasterCountry,
			State = ConstMasterState,
			City = ConstDefF3City,
			Voucher_Series = 21,
			ItemCategoryGroup = 102,
			// Names the forms pass to MasterName2Code: the Master1 type of the list the name comes from.
			Account = ConstMasterAcc, Ledger = ConstMasterAcc, PartyGrp = ConstMasterAccGrp, Item = ConstMasterItem, ItemMaster = ConstMasterItem,
			ItemName = ConstMasterItem, ItemParGrp = ConstMasterItem, MASTITEM = ConstMasterItem, MASTITEMGRP = ConstMasterItemGrp, ItemGroups = ConstMasterItemGrp,
			UnitMaster = ConstMasterUnit, ItemUnit = ConstMasterUnit, BillSundry = ConstMasterBSundry, MATERIALCENTRE = ConstMasterMC, MC = ConstMasterMC,
			CostCentre = ConstMasterMC, _Godown = ConstMasterMC, Agent = ConstMasterMC, CostCenter = ConstMasterBin, Salesman = ConstMasterSaleMan,
			ItemBOM = ConstMasterBOM, Bom = ConstMasterBOM, MASTLabourProcess = ConstMasterProcessMaster, ProcessName = ConstMasterProcessMaster,
			Tax = ConstMasterProcessMaster, _Process_BOM = ConstMasterProcessBOM, MastLabourWorkerGrp = ConstMasterWorkerGroup, WorkerName = ConstMasterWorker,
			RefGrp = 1800,
			// No code gives these; numbered in order after the reference group.
			HSNCode = 1801, FormF6Staff = 1802, Area = 1803
		}
		// Voucher type codes (and, for the last five, pending reference kinds) under the names one
		// voucher form tests them by; its twin form tests the same codes as numbers.
		public enum mdlpr
		{
			PurchaseInvoice = 2,
			CreditNote = 3,
			DeliveryReturnNote = 4,
			IC_System = 5,
			DeliveryNote = 6,
			Receipt = 8,
			SalesInvoice = 9,
			DebitNote = 10,
			PickList = 11,
			MaterialIssue = 12,
			MaterialReceipt = 13,
			JobWorkIssue = 26,
			JobWorkReceipt = 27,
			Challan = 31,
			ExciseInvoice = 32,
			PurchaseChallan = 39,
			Delivery = 40,
			DeliveryReturn = 41,
			SaleQuotation = 1,
			PurchaseOrder = 18,
			Requisition = 37,
			Indent = 38,
			IC_SystemRef = 44
		}
		public enum InventryVchType
		{
			Purchase_Order = 2,
			Manfacturing_Journal_Allocation = 3,
			Purchase_Invoice = 4,
			Auto_Send_Order = 5,
			Purchase_Return = 6,
			Open_MR = 8,
			DeliveryChallan = 9,
			Debit_Note = 10,
			Sales_Order = 11,
			Proforma_Invoice = 12,
			GRN_Goods_Received_Note_with_Amount = 13,
			Manufacturing_Journal_MOrder = 26,
			Inventory_Journal = 27,
			Quotation_for_Purchase = 28,
			Sales_Invoice_or_GST_Invoice_or_GuestCheck = 29,
			Open_MT = 31,
			Auto_Purchase_Order = 32,
			GRN_Goods_Received_Note_No_Amount = 39,
			Sales_Invoice_Without_Amount = 40,
			Auto_Billing_AC = 41
		}
		// Voucher types the QC settings form is opened for (set by the series configuration) and the
		// series types its stock transfer / material issue choices pick from.
		public enum VchType
		{
			PurchaseInvoice = 2,
			PurchaseRaw = 4,
			JobReceiveFinishedGoodsOutSource = 5,
			FinishedProductionPkt = 6,
			JobReceiveFinishedGoodsInHouse = 8,
			MaterialIssueToParty = 11,
			// The voucher forms test InventryVchtype under these names; the values are the document type
			// constants of the same name, or the number the twin form compares in the same place. Names
			// that neither gives are numbered in order from 101.
			Sales = SALE,
			Sale = SALE,
			SaleInvoice = SALE,
			SALES_INVOICE = SALE,
			Purchase = PURCHASE,
			PURCHESE_INVOICE = PURCHASE,
			PurchaseBill = PURCHASE,
			GatePassIn = GATE_PASS_IN,
			GatePassOut = GATE_PASS_OUT,
			PurchaseReturn = PURCHASE_RETURN,
			PURCHESE_RETURN = PURCHASE_RETURN,
			SalesReturn = SALE_RETURN,
			SALES_RETURN = SALE_RETURN,
			DeliveryNote = 11,
			ReceiptNote = 4,
			JobWorkTransfer = JOB_WORK_TRANSFER,
			SaleOrder = SALE_ORDER,
			SALES_ORDER = SALE_ORDER,
			SalesOrder = SALE_ORDER,
			PurchaseOrder = PURCHASE_ORDER,
			PURCHESE_ORDER = PURCHASE_ORDER,
			Purchase_Order = PURCHASE_ORDER,
			InternalChallanOut = INTERNAL_CHALLAN_OUT,
			InternalChallanIn = INTERNAL_CHALLAN_IN,
			SaleQuotation = SALE_QUOTATION,
			SALES_QUOTATION = SALE_QUOTATION,
			PurchaseQuotation = PURCHASE_QUOTATION,
			PURCHESE_QUOTATION = PURCHASE_QUOTATION,
			Purchase_Quotation = PURCHASE_QUOTATION,
			PurchaseRequisition = PURCHASE_REQUISITION,
			StockTransfer = STOCK_TRANSFER,
			STOCK_TRANSFER_IN_SITE = STOCK_TRANSFER,
			StockTransferOut = STOCK_TRANSFER,
			StockTransferIn = STOCK_TRANSFER,
			StockTransferInchlalan = STOCK_TRANSFER,
			Indent = INDENT,
			StockJournal = STOCK_JOURNAL,
			STOCK_JOURNAL = GlobalConstant.STOCK_JOURNAL,
			ProductionEntry = PRODUCTION,
			Production = PRODUCTION,
			Receipt = RECEIPT,
			ReceiptVoucher = RECEIPT,
			Payment = PAYMENT,
			CashPayment = PAYMENT,
			Journal = JOURNAL,
			MaterialReceipt = MATERIAL_RECEIPT,
			Material_Receipt = MATERIAL_RECEIPT,
			MaterialReceived = MATERIAL_RECEIPT,
			PURCHESE_CHALLAN = MATERIAL_RECEIPT,
			MaterialIssue = MATERIAL_ISSUE,
			MaterialIssued = MATERIAL_ISSUE,
			SALES_CHALLAN = MATERIAL_ISSUE,
			DebitNote = DR_NOTE,
			DebitNoteInward = DR_NOTE,
			CreditNote = CR_NOTE,
			CreditNoteOutward = CR_NOTE,
			SaleReturn = 9,
			SaleChallanReturn = 11,
			SaleChallanCancelReturn = 12,
			SalOrderCancelReturn = 40,
			JobOrderCancelReturn = 41,
			PurchaseChallanReturn = 31,
			JobReceieved = 26,
			RateDifference = 10,
			SalesChallan = 12,
			POSSales = 3,
			PurchaseChallan = 13,
			POSPurchase = 10,
			POS = 11,
			CashMemo = 12,
			POReturn = 31,
			InwardsGatePass = 26,
			Kit = 5,
			CashMemo_Inv = 8,
			ChallanOut = 5,
			ProductionOrder = 31,
			PurcReturnChalan = 32,
			CompositionProduction = 6,
			Manufacturing = 8,
			MetalReceive = 6,
			MRNSaleOrder = 8,
			MetalIssue = 6,
			Scrapreceipt = 101,
			DeliveryChallan = 102,
			ReturnInward = 103,
			MaterialReceiveFromParty = 104,
			JobWorkInpForm99 = 105,
			ReceiptFromELC = 106,
			DeliveryOrder = 107,
			POSSale = 108,
			SaleAsset = 109,
			PurchaseAsset = 110,
			MaterialConversion = 111,
			MaterialIssueForJobworkFormW = 112,
			MaterialReceiptForJobWorkFormX = 113,
			JobWorkOutFrom57 = 114,
			PurchaseMRNFormMRN_48 = 115,
			DelevryChallanCancel = 116,
			SaleChallanCancel = 117,
			CreditSaleReturn = 118,
			CreditSaleScrap = 119,
			DebitSaleReturn = 120,
			CreditSale = 121,
			DebitSalescheme = 122,
			StockIssue = 123,
			Currency = 124,
			OrderCancellationIN = 125,
			JobWorkIssue = 126,
			SampleOutward = 127,
			MNCTransactionsOut = 128,
			OpeningStock = 129,
			OrderCancellationOut = 130,
			FreeSample = 131,
			JobWorkReceipt = 132,
			InventoryAdjustment = 133,
			ExportDeliveryOrder = 134,
			RequestDOinward = 135,
			DeliveryInchallan = 136,
			OpenJobCard = 137,
			Jobwork_Receive = 138,
			BillReversal = 139,
			Bill = 140,
			GoodsReciept = 141,
			WASTAGE = 142,
			JOB_WORK_RECEIPT = 143,
			STOCK_TRANSFER_OUT_SITE = JobWorkTransfer,
			MATERIAL_REQUISITION = Indent,
			Deliveryreturns = 146,
			DamageEntry = 147,
			PurchaseScrap = 148,
			CreditSalescheme = 149,
			DebitSale = 150,
			Recinv = 151,
			StockReceive = 152
		}
		// Item reference kinds (VchItemRef.RecType), the reference method and the voucher types the
		// item reference forms test; the values are the ones their twin form writes as numbers.
		public enum Enum_RefType
		{
			ItemWise = 1,
			ItemWiseROG = 2,
			MRP = 3,
			Production = 5,
			ItemWiseBill = 16,
			ItemWiseCN = 17,
			ItemWiseOpening = 18,
			ProductionPlan = 21
		}
		public enum Enum_RefMethod
		{
			KhataMain = 1
		}
		public enum Enum_VchType
		{
			PurchaseOrder = 2,
			MiReceipt = 4,
			RecurringVoucher = 5,
			SalesOrder = 9,
			MIIssue = 11,
			Issue = 12,
			RECEIPT = 13,
			JobReceipt = 31,
			JobChallan = 32
		}
		// Master1 type of the RALBETO send formats; no code gives it, so it takes the next free type
		// after the master types above.
		public enum MasterAttRec
		{
			ralbetoSend = 1804
		}
		public enum ParameterConfigType
		{
			Group = 0,
			IsOnlyBatch = 1
		}

		// Passwords and company lock values are kept in the database as Base64 of their UTF-8 text;
		// the ...1 forms are used for the copy kept in CompanyInfo and read back the same way.
		public static string EncryptPassword(object Text)
		{
			return Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(Conversions.ToString(Text) ?? ""));
		}
		public static string DecryptPassword(object Text)
		{
			return System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(Conversions.ToString(Text) ?? ""));
		}
		public static string EncryptPassword1(object Text) { return EncryptPassword(Text); }
		public static string DecryptPassword1(object Text) { return DecryptPassword(Text); }

		// Working values handed between the voucher forms and their pop-up dialogs.
		public static string Master_F3, Master_AltM, Master_F3_HSNCode, Master_F3_Category;
		public static string Lic_Model, Lic_Serial_No, Lic_Organsation, Lic_InstallBy, Lic_ContactPerson, Lic_ContactMobile;
		public static string Lic_Reg_Email, Lic_Version, Lic_Edition, Lic_Add1, Lic_Add2, Lic_Pincode, Lic_Hardisk, Lic_Mac_Address, Lic_Processor_ID, Lic_Public_ID, Lic_Public_ID_country, Lic_Hardware_Status, Lic_Email, Lic_Devel_By;
		public static bool Lic_Demo;
		public static string Lic_Count, Lic_PendingDays;
		public static DateTime Lic_RegUpto;
		public static string SetServer_CC, SetPassword_CC, SetUser_CC, SetSQLDatabase_CC;
		public static long CopiedMaster, CopiedVchCode, tmpCurrencyCode, tmpItemMCCode, tmpMC_Code, tmpMaxCode, tmpSelectedMCStockOfItemCode;
		public static double tmpCurrencyConRate;
		public static long PRINT_TMPVCHCODE, PRINT_TMPSRNO, CurrentPageNumber;
		public static bool PRINT_XXXXX_PREVIEW;
		public static long SelectVchSeriesCode, SelectVchItemGrp, SelectVchGSTID;
		public static string SelectVchGSTNature;
		public static double Vch_tmpDisEffectPrice, Vch_tmpListPrice;
		public static double Vch_tmpDisPer1, Vch_tmpDisPer2, Vch_tmpDisPer3, Vch_tmpDisPer4, Vch_tmpDisPer5;
		public static double Vch_tmpDisAmt1, Vch_tmpDisAmt2, Vch_tmpDisAmt3, Vch_tmpDisAmt4, Vch_tmpDisAmt5;
		public static double tmpSubQty, tmpSubPrice, tmpSubFreeQty, tmpSubConvFact, tmpAltQty, tmpAltPrice, tmpAltFreeQty, tmpAltConFact;
		public static bool tmpMainListPrice;
		public static double TDS_AccAmt, TDS_FinalAmount, TDS_TaxAmt;
		public static string TDS_DutyAccCode, TDS_Narr;
		public static bool EnterkeyForDllProcess, YesCancel, FullAllocation_RefAmt, newF3Press, newF3ListTextKeydown, ListItemForInvVch, F9GridRefesh, AccountConfigInfo_Enable;
		public static string VchRemark, JobCardNoTrack, tmpCalulaterValue, tmpSearchKey, tmpSelectedMCStockOfItemUnit, tmpAccContactNewMaster, TempPendOrderSelective;
		public static string TempSelectedUser, TempSelectedUserCode, TempSelectedGroup, TempSelectedAccount;
		public static string Allocated_AccAmount, tmpParameterAmount;
		public static string OpnJobCardRef_Param1, OpnJobCardRef_Param2, OpnJobCardRef_Param3, OpnJobCardRef_Param4, OpnJobCardRef_Param5, OpnJobCardRef_UBC, OpnJobCardRef_TrackID, OpnJobCardRef_LotNo;
		public static string ProcessBom_WorkArea, ProcessBom_WastageType, ProcessBom_MC, ProcessBom_Remark, ProcessBom_Remark1, ProcessBom_Worker, ProcessBom_Machine, ProcessBom_BIN;
		public static string ProcessBom_DefaultMC, ProcessBom_CostCal, ProcessBom_BaseItem, ProcessBom_TransferToFrom, ProcessBom_PrintWO, ProcessBom_ItemType;
		public static double ProcessBom_Labourcharges;
		public static string Process_LabourCharges, Process_WorkArea, Process_Type, Process_Name;

		// **Purpose            :Amount as text with NumDeci decimals and no digit grouping, so the
		//                       text reads back with Val. Empty, null or unreadable values give 0.
		//                       The last two are FormatNumber's leading-zero and brackets-for-negative.
		public static string KPCurrencyFormat(object tmpValue, int NumDeci = 2, bool IncludeLeadingDigit = true, bool UseParensForNegative = false)
		{
			double Value = KP_DoubleValue(Conversions.ToString(Information.IsDBNull(tmpValue) ? null : tmpValue));
			return Strings.FormatNumber(Value, NumDeci, IncludeLeadingDigit ? Microsoft.VisualBasic.TriState.True : Microsoft.VisualBasic.TriState.False, UseParensForNegative ? Microsoft.VisualBasic.TriState.True : Microsoft.VisualBasic.TriState.False, Microsoft.VisualBasic.TriState.False);
		}

		// **Purpose            :Quantity as text, in the same form as KPCurrencyFormat.
		public static string KPQuantityFormat(object tmpValue, int NumDeci)
		{
			return KPCurrencyFormat(tmpValue, NumDeci);
		}

		// **Purpose            :"Yes"/"Y" (any case) from a Yes/No box gives True, anything else False.
		public static bool MasterYesNo2TrueFalse(string YesNo)
		{
			return Operators.CompareString(Strings.UCase(Strings.Left(Strings.Trim(YesNo), 1)), "Y", false) == 0;
		}

		// **Purpose            :True gives "Y" and False "N", the text the Yes/No boxes show.
		public static string MasterTrueFalse2YesNo(bool TrueFalse)
		{
			return TrueFalse ? "Y" : "N";
		}

		// **Purpose            :A new id for one open form, used to keep its working rows (FormID) apart.
		public static string FormUniqueID()
		{
			return Guid.NewGuid().ToString("N");
		}

		// **Purpose            :Keeps a copy of the text (print page coding, rebuild messages) by
		//                       appending it to a text file in the program's folder.
		public static void createtxtfile(string TxtString)
		{
			string FileName = System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "PrintLog.txt");
			System.IO.File.AppendAllText(FileName, TxtString + Constants.vbCrLf);
		}

		// **Purpose            :The voucher before (ModifyPrvVch) or after (ModifyNextVch) vchcode in
		//                       the same series, by voucher code; 0 when there is none. With vchcode 0
		//                       (a new voucher on screen) the previous one is the series' last voucher.
		public static long ModifyPrvVch(long VchCode, long SeriesCode)
		{
			string QryString = "select max(vchcode) as vc from tran1 where seriescode = " + Conversions.ToString(SeriesCode) + (VchCode > 0 ? " and vchcode < " + Conversions.ToString(VchCode) : "");
			return SeriesVchCode(QryString);
		}
		public static long ModifyNextVch(long VchCode, long SeriesCode)
		{
			string QryString = "select min(vchcode) as vc from tran1 where seriescode = " + Conversions.ToString(SeriesCode) + " and vchcode > " + Conversions.ToString(VchCode);
			return SeriesVchCode(QryString);
		}
		private static long SeriesVchCode(string QryString)
		{
			int QueryType = 1;
			ADODB.Recordset rs = C_EQ.RunSqlQueryReturn(ref QryString, ref QueryType);
			if (rs == null || rs.EOF || Information.IsDBNull(rs.Fields["vc"].Value))
			{
				return 0;
			}
			return KP_LongValue(Conversions.ToString(rs.Fields["vc"].Value));
		}

		// **Purpose            :Debit/credit of a reference or account line: code 1 is "D", 2 is "C"
		//                       (the reference list shows 2 as "Cr."), 0 is no line.
		public static string MasterCode2DrCr(long DC_Nature)
		{
			return DC_Nature == 1 ? "D" : (DC_Nature == 2 ? "C" : "");
		}
		public static int MasterDrCr2Code(string DrCr)
		{
			string Marker = Strings.UCase(Strings.Left(Strings.Trim(DrCr), 1));
			return Operators.CompareString(Marker, "D", false) == 0 ? 1 : (Operators.CompareString(Marker, "C", false) == 0 ? 2 : 0);
		}

		// **Purpose            :A date typed day first ("dd-MM-yyyy", with "-", "/" or "." between the
		//                       parts, as the date boxes show it) as a Date. Text that is not three
		//                       numbers gives DateTime.MinValue. Every caller passes False for
		//                       tmpFlag; the text is read the same way either way.
		public static DateTime SetDateString_2_DateDDMM(string DateString, bool tmpFlag = false)
		{
			string[] Parts = Strings.Split(Strings.Replace(Strings.Replace(Strings.Trim(DateString), "/", "-"), ".", "-"), "-");
			if (Parts.Length != 3 || !Information.IsNumeric(Parts[0]) || !Information.IsNumeric(Parts[1]) || !Information.IsNumeric(Parts[2]))
			{
				return DateTime.MinValue;
			}
			try
			{
				return DateAndTime.DateSerial(Conversions.ToInteger(Parts[2]), Conversions.ToInteger(Parts[1]), Conversions.ToInteger(Parts[0]));
			}
			catch (Exception)
			{
				return DateTime.MinValue;
			}
		}

		// **Purpose            :True when the key ("True"/"False" for Alt or Ctrl, then the key code)
		//                       is one the back screen handles for every form: Alt/Ctrl with F, I, L
		//                       or F3 to F9.
		public static bool ShortcutUniverse(string KeyString)
		{
			foreach (int KeyCode in new int[] { 70, 73, 76, 114, 115, 116, 117, 118, 119, 120 })
			{
				if (Operators.CompareString(KeyString, "True" + Conversions.ToString(KeyCode), false) == 0)
				{
					return true;
				}
			}
			return false;
		}

		// **Purpose            :Initials of the words of Name split at Separator, in capitals, e.g. a
		//                       company short name "ATPL" from "Acme Traders Pvt Ltd".
		public static string abbreviation(string Name, string Separator)
		{
			string Initials = "";
			foreach (string Word in Strings.Split(Name, Separator))
			{
				if (Strings.Len(Strings.Trim(Word)) > 0)
				{
					Initials += Strings.UCase(Strings.Left(Strings.Trim(Word), 1));
				}
			}
			return Initials;
		}
	}
}
