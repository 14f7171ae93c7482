/*
 * Turns a user's stored rights string into a set of nested Boolean structs, loads that string for
 * a named user from the open company's database, and builds the master menu rows from the result.
 * UserRights does the decoding by reflection. It first sets every flag of a group to true, then
 * overwrites only the flags that the RightNumbers table gives a number. LoadUserControl runs the
 * query, decodes the result and stores it in GlobalConstant.ConfUserControl. MasterTreeSetting
 * reads that shared value, so LoadUserControl has to run before it; until then every numbered
 * master right reads as false. Flags are always found by their field names, never by their
 * position.
 */
using System;
using System.Reflection;
using Microsoft.VisualBasic;

namespace GALRAZO
{
	// Class Name		: UserControl
	// Description		: The rights of the logged-in user, one Boolean per menu, master, voucher and report action
	public class UserControl
	{
		/// <summary>
		/// Every field name here is a lookup key. UserRights finds a flag by the name listed in
		/// RightNumbers, so renaming a field or a table entry breaks the link: GetField returns
		/// null, the write is skipped, and the flag stays true.
		/// </summary>
		public struct udtAdminDetails
		{
			/// <summary>
			/// These flags are numbered by the AdminDetails line of RightNumbers. Most take
			/// consecutive numbers in the listed order, restarting at each number token.
			/// AdminPermission is 2001, Configuration 2002, SeriesConfig 2005,
			/// PrintingConfiguration 2007 and MiscellaneousDataEntry 2036.
			/// </summary>
			public bool AddPartyWiseDiscountRate, AddPartyWiseIntrestRate, AdminPermission, AdvancedDocumentSetting, AdvancedVoucherSetting, AgeingTimeSlabsAccount, AgeingTimeSlabsInventory, AutoAdjustBBBReferences;
			public bool BackupConfiguration, BarcodeConfig, BarcodeSetting, BlockMaster, BulkUpdation, ChequePrintSetting, ClearBBBReferences, Configuration;
			public bool DashBoard, DataExportImport, DateWisePriceList, DeactivateMaster, EMailConfiguration, FeatureOptions, GenerateAccountBulkAlias, GenerateItemBulkAlias;
			public bool GSTMiscUtilities, HardwareConfiguration, ImportAccountsMasterfromExcel, ImportItemsMasterfromExcel, ItemSerialNoInstallationDetail, LabourCharges, ListDailyMessage, ListPartyWiseDiscountRate;
			public bool ListPartyWiseIntrestRate, MasterBulkUpdation, MastersConfiguration, MiscellaneousDataEntry, ParameterWiseCriticalLevel, PartyItemPriceStructure, PartyItemWisePurchase, PartyItemWiseSales;
			public bool PartyWiseDiscountRate, PartyWiseIntrestRate, PartyWiseItemCode, PrintingConfiguration, RALBETOConfiguration, ReferenceManagement, ReportSizeFontStyle, SeriesConfig;
			public bool StandardDocumentSetting, StandardVoucherSetting, UpdateDailyMessage, UpdateHSNSACDescription, UpdateTransportDetails, UserAdd, UserList, UserModify;
			public bool UserSetting, VoucherConfig, WarningAlerts;
		}
		/// <summary>
		/// Numbered by the GeneralDetails line: Hide_Item_Value_Vch 2305,
		/// Ristrict_Discount_Markup_Stucture 2315, AllowToCreateNewFY 2318.
		/// </summary>
		public struct udtGeneralDetails
		{
			public bool AllowToCreateNewFY, Hide_Item_Value_Vch, Ristrict_Discount_Markup_Stucture;
		}
		/// <summary>
		/// A field named X_Add, X_Modify, X_List, X_Delete or X_View takes its number from the
		/// starred block of X. MasterTreeSetting also looks up the bare name X, with spaces
		/// removed, from the Setting table's row name.
		/// </summary>
		public struct udtMasterDetails
		{
			/// <summary>
			/// Not every master has all five suffixed fields; DiscountStructure and MarkupStructure
			/// have no _Delete field. A missing suffix only means that slot of the block is never
			/// read.
			/// </summary>
			public bool Account, Account_Add, Account_Delete, Account_List, Account_Modify, Account_View, AccountCategory, AccountCategory_Add;
			public bool AccountCategory_Delete, AccountCategory_List, AccountCategory_Modify, AccountCategory_View, AccountCategoryGroup_Add, AccountCategoryGroup_Delete, AccountCategoryGroup_List, AccountCategoryGroup_Modify;
			public bool AccountCategoryGroup_View, AccountGroup, AccountGroup_Add, AccountGroup_Delete, AccountGroup_List, AccountGroup_Modify, AccountGroup_View, AdditionalMasters;
			public bool BillSundry, BillSundry_Add, BillSundry_Delete, BillSundry_List, BillSundry_Modify, BillSundry_View, Bin, Bin_Add;
			public bool Bin_Delete, Bin_List, Bin_Modify, Bin_View, BOM, BOM_Add, BOM_Delete, BOM_List;
			public bool BOM_Modify, BOM_View, City, City_Add, City_Delete, City_List, City_Modify, City_View;
			public bool Contact, Contact_Add, Contact_Delete, Contact_List, Contact_Modify, Contact_View, ContactGroup, ContactGroup_Add;
			public bool ContactGroup_Delete, ContactGroup_List, ContactGroup_Modify, ContactGroup_View, CostCenter, CostCenter_Add, CostCenter_Delete, CostCenter_List;
			public bool CostCenter_Modify, CostCenter_View, CostCenterGroup, CostCenterGroup_Add, CostCenterGroup_Delete, CostCenterGroup_List, CostCenterGroup_Modify, CostCenterGroup_View;
			public bool Country, Country_Add, Country_Delete, Country_List, Country_Modify, Country_View, Currency, Currency_Add;
			public bool Currency_Delete, Currency_List, Currency_Modify, Currency_View, CurrencyCoversion, CurrencyCoversion_Add, CurrencyCoversion_Delete, CurrencyCoversion_List;
			public bool CurrencyCoversion_Modify, CurrencyCoversion_View, DiscountStructure, DiscountStructure_Add, DiscountStructure_List, DiscountStructure_Modify, DiscountStructure_View, Item;
			public bool Item_Add, Item_Delete, Item_List, Item_Modify, Item_View, ItemCategory, ItemCategory_Add, ItemCategory_Delete;
			public bool ItemCategory_List, ItemCategory_Modify, ItemCategory_View, ItemCategoryGroup_Add, ItemCategoryGroup_Delete, ItemCategoryGroup_List, ItemCategoryGroup_Modify, ItemCategoryGroup_View;
			public bool ItemGroup, ItemGroup_Add, ItemGroup_Delete, ItemGroup_List, ItemGroup_Modify, ItemGroup_View, Machine, Machine_Add;
			public bool Machine_Delete, Machine_List, Machine_Modify, Machine_View, ManufacturingMasters, MarkupStructure, MarkupStructure_Add, MarkupStructure_List;
			public bool MarkupStructure_Modify, MarkupStructure_View, MasterPermission, MaterialCenter, MaterialCenter_Add, MaterialCenter_Delete, MaterialCenter_List, MaterialCenter_Modify;
			public bool MaterialCenter_View, MaterialCenterGroup, MaterialCenterGroup_Add, MaterialCenterGroup_Delete, MaterialCenterGroup_List, MaterialCenterGroup_Modify, MaterialCenterGroup_View, ProcessBOM;
			public bool ProcessBOM_Add, ProcessBOM_Delete, ProcessBOM_List, ProcessBOM_Modify, ProcessBOM_View, ProcessCategory, ProcessCategory_Add, ProcessCategory_Delete;
			public bool ProcessCategory_List, ProcessCategory_Modify, ProcessCategory_View, ProcessMaster, ProcessMaster_Add, ProcessMaster_Delete, ProcessMaster_List, ProcessMaster_Modify;
			public bool ProcessMaster_View, PurchaseType, PurchaseType_Add, PurchaseType_Delete, PurchaseType_List, PurchaseType_Modify, PurchaseType_View, Salesman;
			public bool Salesman_Add, Salesman_Delete, Salesman_List, Salesman_Modify, Salesman_View, SaleType, SaleType_Add, SaleType_Delete;
			public bool SaleType_List, SaleType_Modify, SaleType_View, StandardNarration, StandardNarration_Add, StandardNarration_Delete, StandardNarration_List, StandardNarration_Modify;
			public bool StandardNarration_View, State, State_Add, State_Delete, State_List, State_Modify, State_View, TaxCategory;
			public bool TaxCategory_Add, TaxCategory_Delete, TaxCategory_List, TaxCategory_Modify, TaxCategory_View, TDSCategory, TDSCategory_Add, TDSCategory_Delete;
			public bool TDSCategory_List, TDSCategory_Modify, TDSCategory_View, Transport, Transport_Add, Transport_Delete, Transport_List, Transport_Modify;
			/// <summary>
			/// The UnitConversion fields and the UnitConversion_View-less set below appear in no
			/// RightNumbers line, so UserRights always leaves them true.
			/// </summary>
			public bool Transport_View, Unit, Unit_Add, Unit_Delete, Unit_List, Unit_Modify, Unit_View, UnitConversion_Add;
			public bool UnitConversion_Delete, UnitConversion_List, UnitConversion_Modify, Worker, Worker_Add, Worker_Delete, Worker_List, Worker_Modify;
			public bool Worker_View, WorkerGroup, WorkerGroup_Add, WorkerGroup_Delete, WorkerGroup_List, WorkerGroup_Modify, WorkerGroup_View;
		}
		/// <summary>
		/// Only ReportPermission (2501) is numbered. Every other report flag is set to true by
		/// UserRights whatever the stored string holds.
		/// </summary>
		public struct udtReportDetails
		{
			public bool AccountBooks, AccountingReports, AccountRegisters, AdvanceInventoryReports, AgeingPayable, AgeingReceivables, AmountPayable, AmountReceivables;
			public bool AnnualGSTSummary, Approvals, AuditApprovalReports, AuditReport, AuditReports, AuditTrail, AuditTrailRep, BalanceSheet;
			public bool BalancesOnly, BankAllEntries, BankReconicilations, BarcodeStock, BarcodeStock_Detailed, BarcodeWiseAgeing, BatchAgeing, BatchExp;
			public bool BatchRefDtl, BatchWiseReport, BCNWiseClosingStock, BCNWiseOpeningStock, BillReferenceDetails, BillsSummary, BillSundryLedger, BillWiseSalesGSTReg;
			public bool BillWiseStatement, BinStock, BinWiseItemWise, BlankVoucherNos, Budgetvariance, BundlingItems, CancelledVoucherNos, CashFlow;
			public bool ChallanReports, CheckNegativeStock, ClAutoconfigured, ClBalanceOnly, ClDetailed, ClosingStockAlphabetical, ClosingStockAlphabeticalBalancesOnly, ClosingStockAlphabeticalColumnar;
			public bool ClosingStockAlphabeticalDetailed, ClosingStockAlphabeticalwithImage, ClosingStockGroupWise, ClosingStockHierarchical, ClosingStockHierarchicalBalancesOnly, ClosingStockHierarchicalDetailed, ClosingStockMCWise, ClosingStockSupplierwise;
			public bool ClosingTrialAlphabetical, ClosingTrialDetailed, ClosingTrialGrpBalance, ClosingTrialHierarchicalBalanceOnly, ClosingTrialHierarchicalDetailed, CommissionReports, Commonmistakes, ConsolidatedRCMPayable_MonthlyBasis;
			public bool ConsolidatedSummary, ConsolidatedSummaryItemWise, ContraRegister, CostCenterReports, costcentreacc, costcentreaccsumry, costcentreledger, Costcentrereports;
			public bool costcentresummaries, costcentretrial, costcentretrialalpha, costcentretrialdet, costcentrevch, costcentrevchsumry, CreditNoteRegister, CriticalLevelBasedItemWise;
			public bool CriticalLevelReports, CustomerLoyaltyManagement, CustomerRelationManagement, DailyBalances, DailySummary, DayBook, DebitNoteRegister, DeliveryNoteRegister;
			public bool DepreciationReport, DepreciationReportCompAct, DispatchPlanning, DuplicateVoucherNos, ExpensesGSTNaturewise, FinalAccounts, Form26Q, Form26QAnnexure;
			public bool Form27EQ, Form27EQAnnexure, FreeQtyDetails1, FreeQtyDetailsItemWise, FreeQtyDetailsPartyWise, FundsFlow, GatePassOutRegister, GatePassRegister;
			public bool GatePassReports, GDeliverynote, GDeliverynote_Pending, GSTAudit, GSTNaturewiseExpenses, GSTR1, GSTR1eReturn, GSTR2;
			public bool GSTR3B, GSTR6, GSTR9, GSTRegisters, GSTReports, GSTReturns, GSTRITC04, GSTSummary;
			public bool GSTSummary1, HSNWiseSalesGSTReg, HSNWiseSummary, IFF, IndentRegister, IndentReports, IndentwiseStatementReport, IndentwiseStatementReportPrdOrd;
			public bool IndentwiseStatementReportPurReq, InHouseRequisitions, InterestCalculations, InterestLedger, InterestSummary, InternalChallanIssueProcessRegister, InternalChallanReceivedProcessregister, InternalChallanReports;
			public bool InternalChallanStatement, InternalChallanStatementProcess, InvalidTaxRatesInVoucher, InventoryBooks, InventoryDayBook, InventoryRegisters_Standard, InventoryReports, InventorySummary;
			public bool InventorySummaryVendorItemWiseStock, InventorySummaryVertical, InvRegStdJobWorkTransferRegister, InvRegStdProductionRegister, InvRegStdPurchaseRegister, InvRegStdPurchaseReturnRegister, InvRegStdSalesRegister, InvRegStdSalesReturnRegister;
			public bool InvRegStdStockDeliveryNoteRegister, InvRegStdStockJournalRegister, InvRegStdStockMaterialRcvdNoteRegister, InvRegStdStockTransferRegister, ItemBatchNoStk, ItemCriticalMaximumLevel, ItemCriticalMinimumLevel, ItemCriticalReorderLevel;
			public bool ItemDailyBalances, ItemDayBook, ItemGroupWise, ItemMCLedger, ItemPartyPurchaseAnalysis, ItemPartySalesAnalysis, ItemSerialNoDuplicate, ItemSerialNoHis;
			public bool ItemSerialNoStk, ItemsMissingInPST, ItemWise, ItemWiseBinWise, ItemWiseDiscount, ItemWisePurchaseAnalysis, ItemWisePurchaseGSTSummary, ItemWiseSalesAnalysis;
			public bool ItemWiseSalesGSTSummary, ItmWiseSalesGSTReg, JobCardReports, Jobworkinreg, JobWorkInReports, JobWorkInStatement, JobWorkInStatementOrder, Jobworkoutreg;
			public bool JobWorkOutReports, JobWorkOutStatement, JobWorkOutStatementOrder, Jobworkreports, JournalRegister, LabourChargesReport, Ledger, ListofBlockedMasters;
			public bool ListofDeActivatedMasters, LotNoWiseReport, MaketoStockItemWise, MaketoStockParamWise, MasterStatistic, MaterialReceiptNoteRegister, MaterialReceiptNoteStatement, Maximum;
			public bool MergedItems, Minimum, MinMaxBalances, MISPlanningReports, MISReports, MissingVoucherNos, MonthlySummary, MonthlySummaryHorizontal;
			public bool MRPBalanceOnly, MRPDetailed, MRPWiseReports, MRPWiseStockLedger, MultiCompanyResults, MutliCurrencyLedger, NonReturnableMaterialIssue, OnAccBatchEntry;
			public bool OnAccountEntries, OnAccParameterEntry, OnAccSrNoEntry, OpAutoconfigured, OpBalanceOnly, OpeningStock, OpeningStockAlphabetical, OpeningStockAlphabeticalBalancesOnly;
			public bool OpeningStockAlphabeticalColumnar, OpeningStockGrouped, OpeningStockHierarchical, OpenJobCardDetailed, OpenJobCardReports, OpenJobCardSatusReport, OpnStkColumnar, OrderProcessing;
			public bool OrderReports, OtherStock, OutstandingBillsPayable, OutstandingBillsReceivable, OutstandingReports, PackingReports, ParameterBatchAgeing, ParameterBatchExp;
			public bool ParameterBatchNoWise, ParameterBatchRefDtl, ParameterBatchWiseReports, ParameterBcnNoWise, ParameterItemBatchNoStk, ParameterizedAgeing, Parameterizedopeningstock, ParameterizedStockLedger;
			public bool ParameterTransactionReport, ParameterWiseReports, PartieswithInvalidGSTIN, PartWiseB2BPurchaseGSTSummary, PartWisePurchaseGSTSummary, PartyAbstract, partydetails, PartyWise;
			public bool PartyWiseCreditLimit, PartyWisePurchaseAnalysis, PartyWiseSalesAnalysis, PartyWiseSalesGSTSummary, PaymentFollowup, PaymentRegister, PDCReport, PendingDeliveryNoteRep;
			public bool PendingfinishgoodsItemwise, PendingfinishgoodsoutItemwise, PendingfinishgoodsOutPartywise, PendingfinishgoodsPartywise, PendingIndentReport, PendingIndentReportPrdOrd, PendingIndentReportPurReq, PendingInternalChallanItemwise;
			public bool PendingInternalChallanMCwise, PendingInternalChallanProcessItemwise, PendingInternalChallanProcessMCwise, PendingJobChargesChallansSale, PendingJobWorkInItemwise, PendingJobWorkInItemwiseOrder, PendingJobWorkInPartywise, PendingJobWorkInPartywiseOrder;
			public bool PendingJobWorkOutItemwise, PendingJobWorkOutItemwiseOrder, PendingJobWorkOutPartywise, PendingJobWorkOutPartywiseOrder, PendingMaterialReceiptNoteRep, PhysicalStockReports, PointLedger, PointSummary;
			public bool ProductionOrder, ProductionPlanning, ProductionReports, ProfitabilityBatchWise, ProfitabilityBCNWise, ProfitabilityBillWise, ProfitabilityItemWise, ProfitabilityMCWise;
			public bool ProfitabilityParameterWise, ProfitabilityPartyWise, ProfitabilityReport, ProfitabilitySerialWise, ProfitAndLoss, ProfitbilityReportBCNWise, ProfitbilityReports, PSTRegister;
			public bool PSTSummaryWithStock, PurcChallan, PurcChallanItemwise, PurcChallanPartywise, PurcColumner, PurchaseAnalysis, PurchaseAnalysisItemGroupWise, PurchaseAnalysisItemWise;
			public bool PurchaseAnalysisPartyGroupWise, PurchaseAnalysisPartyWise, PurchaseItemGroupWiseColumnarAutoconfigured, PurchaseItemGroupWiseColumnarSelfConfigured, PurchaseItemGroupWiseStandardDateRange, PurchaseItemGroupWiseStandardMonthly, PurchaseItemGroupWiseStandardQuarterly, PurchaseItemWiseColumnarAutoconfigured;
			public bool PurchaseItemWiseColumnarSelfConfigured, PurchaseItemWiseStandardDateVoucherWise, PurchaseItemWiseStandardMonthly, PurchaseItemWiseStandardQuarterly, PurchaseOneItemAllParties, PurchaseOneItemAllPartyGroups, PurchaseOneItemGroupAllParties, PurchaseOneItemGroupofParties;
			public bool PurchaseOnePartyAllItemGroups, PurchaseOnePartyAllItems, PurchaseOnePartyGroupAllItems, PurchaseOnePartyGroupofItems, PurchasePartyGroupWiseColumnarAutoconfigured, PurchasePartyGroupWiseColumnarSelfConfigured, PurchasePartyGroupWiseStandardDateRange, PurchasePartyGroupWiseStandardMonthly;
			public bool PurchasePartyGroupWiseStandardQuarterly, PurchasePartyWiseColumnarAutoconfigured, PurchasePartyWiseColumnarSelfConfigured, PurchasePartyWiseStandardDateVoucherWise, PurchasePartyWiseStandardMonthly, PurchasePartyWiseStandardQuarterly, PurchasePlanning, PurchaseRegister;
			public bool PurchaseRegisterGST, PurchaseRequisitions, PurchaseTypeSummary, PurcOrder, PurcOrderReports, PurcOrdersItemWise, PurcOrdersPartyWise, PurcOrderWO;
			public bool PurcQuotation, PurcQuotations, PurcQuotationsItemWise, PurcQuotationsPartyWise, QuotationProcessing, QuotationReports, RatioAnalysis, RawMaterialPlanningMRP;
			public bool ReceiptRegister, RecieptsEligibleForTCS, ReconcileAccountAndGstPurchase, ReconcileAccountAndGstSales, ReconcileAccountsAndTCS, ReconciliationStatement, Reorder, ReportPermission;
			public bool ReturnableMaterialIssue, ReturnableMaterialRcv, SaleChallan, SaleChallanItemwise, SaleChallanPartywise, SalemanBillWise, SalemanVoucherWise, SaleOrderReports;
			public bool SaleOrdersItemWise, SaleOrdersPartyWise, SaleQuotationsItemWise, SaleQuotationsPartyWise, SaleRegisterGST, SalesAnalysis, SalesAnalysisItemGroupWise, SalesAnalysisItemWise;
			public bool SalesAnalysisPartyGroupWise, SalesAnalysisPartyWise, SalesItemGroupWiseColumnarAutoconfigured, SalesItemGroupWiseColumnarSelfConfigured, SalesItemGroupWiseStandardDateRange, SalesItemGroupWiseStandardMonthly, SalesItemGroupWiseStandardQuarterly, SalesItemWiseColumnarAutoconfigured;
			public bool SalesItemWiseColumnarSelfConfigured, SalesItemWisePartyWise, SalesItemWiseStandardDateVoucherWise, SalesItemWiseStandardMonthly, SalesItemWiseStandardQuarterly, salesmanitemwisedetails, SalesOneItemAllParties, SalesOneItemAllPartyGroups;
			public bool SalesOneItemGroupAllParties, SalesOneItemGroupGroupParties, SalesOneItemGroupofParties, SalesOnePartyAllItemGroups, SalesOnePartyAllItems, SalesOnePartyGroupAllItems, SalesOnePartyGroupGroupItems, SalesOnePartyGroupofItems;
			public bool SalesOrder, SalesOrderWO, SalesPartyGroupWiseColumnarAutoconfigured, SalesPartyGroupWiseColumnarSelfConfigured, SalesPartyGroupWiseStandardDateRange, SalesPartyGroupWiseStandardMonthly, SalesPartyGroupWiseStandardQuarterly, SalesPartyWiseColumnarAutoconfigured;
			public bool SalesPartyWiseColumnarSelfConfigured, SalesPartyWiseItemWise, SalesPartyWiseStandardDateVoucherWise, SalesPartyWiseStandardMonthly, SalesPartyWiseStandardQuarterly, SalesQuotation, SalesRegister, SaleTypeSummary;
			public bool SattelmentDetails, SattelmentSummary, SerialAgeing, SerialNumberWiseReports, Statitics, StockAgeingFIFOBasis, StockJobCardParm, StockJournalParm;
			public bool StockLedger, StockLedgerBinWiseItem, StockLedgerItemWise, StockLedgerItemWiseBin, StockRegisters, StockReports, StockStatus, StockStatusHSNCode_Wise;
			public bool StockSummaries, SupplierBatchNoStk, SupplierSerialNoStk, Supplierwiseparameterstock, Targetvariance, TaxRateWiseOutputTax, TCSCollectionDetails, TCSReports;
			public bool TDSDeductionNS, TDSReports, TradingAccount, TrailBalance, TransactionSummary, TrialBalance, UnmovedItems, UnsequencedVoucherNos;
			public bool VATRegister, VATRegister_PurchasePartyWise, VATRegister_PurchaseReturnPartyWise, VATRegister_SalePartyWise, VATRegister_SaleReturnPartWise, VATReports, VATReports_ConfirmationVAT, VATReports_InvalidTaxRatePurchase;
			public bool VATReports_InvalidTaxRateSale, VATReports_MonthlyVATRegister, VATReports_ReconcileAccountPurchaseTax, VATReports_ReconcileAccountSaleTax, VATReports_VAT_Return, VATReports_VATAccount, VATReports_VATAnnaxure13, VATReturn;
			public bool VATSummaries, VoucherLabourChargesReport, VoucherNumbering, VoucherNumberingReports, VouchersStatistics, VoucherWisePackingStatement, VoucherWisePackingStatus, WorkOrderNoWiseStatement;
			public bool WorkOrderRegister, WorkOrderReports, WorkOrderStatement;
		}
		/// <summary>
		/// TransactionControl has no line in RightNumbers, so all four flags always come out true
		/// from UserRights.
		/// </summary>
		public struct udtTransactionControl
		{
			public bool ClosingFYearVchCreation, ClosingFYearVchEdit, VoucherCreation, VoucherEdit;
		}
		/// <summary>
		/// There are no _Modify or _Delete fields here. In a starred block such as Sales* at 1079,
		/// Sales_Modify (1081) and Sales_Delete (1083) are looked up, found missing and skipped.
		/// </summary>
		public struct udtTransactionDetails
		{
			public bool Contra, Contra_Add, Contra_List, Contra_View, Credit_Note, Credit_Note_Add, Credit_Note_List, Credit_Note_View;
			public bool Debit_Note, Debit_Note_Add, Debit_Note_List, Debit_Note_View, Gate_Pass_In, Gate_Pass_In_Add, Gate_Pass_In_List, Gate_Pass_In_View;
			public bool Gate_Pass_Out, Gate_Pass_Out_Add, Gate_Pass_Out_List, Gate_Pass_Out_View, Indent, Indent_Add, Indent_List, Indent_View;
			public bool Internal_Challan_In, Internal_Challan_In_Add, Internal_Challan_In_List, Internal_Challan_In_View, Internal_Challan_Out, Internal_Challan_Out_Add, Internal_Challan_Out_List, Internal_Challan_Out_View;
			public bool Job_Card_Creation, Job_Card_Creation_Add, Job_Card_Creation_List, Job_Card_Creation_View, JobWorkTransfer, JobWorkTransfer_Add, JobWorkTransfer_List, JobWorkTransfer_View;
			public bool Journal, Journal_Add, Journal_List, Journal_View, Material_Issue, Material_Issue_Add, Material_Issue_List, Material_Issue_View;
			public bool Material_Receipt, Material_Receipt_Add, Material_Receipt_List, Material_Receipt_View, Packing_List, Packing_List_Add, Packing_List_List, Packing_List_View;
			public bool Payment, Payment_Add, Payment_List, Payment_View, Production, Production_Add, Production_List, Production_View;
			public bool PStk_Verification, PStk_Verification_Add, PStk_Verification_List, PStk_Verification_View, Purchase, Purchase_Add, Purchase_List, Purchase_Order;
			public bool Purchase_Order_Add, Purchase_Order_List, Purchase_Order_View, Purchase_Quotation, Purchase_Quotation_Add, Purchase_Quotation_List, Purchase_Quotation_View, Purchase_Return;
			public bool Purchase_Return_Add, Purchase_Return_List, Purchase_Return_View, Purchase_View, QC_Material_In, QC_Material_Out, Receipt, Receipt_Add;
			public bool Receipt_List, Receipt_View, Sale_Order, Sale_Order_Add, Sale_Order_List, Sale_Order_View, Sale_Quotation, Sale_Quotation_Add;
			public bool Sale_Quotation_List, Sale_Quotation_View, Sale_Return, Sale_Return_Add, Sale_Return_List, Sale_Return_View, Sales, Sales_Add;
			public bool Sales_List, Sales_View, Stock_Journal, Stock_Journal_Add, Stock_Journal_List, Stock_Journal_View, Stock_Transfer, Stock_Transfer_Add;
			public bool Stock_Transfer_List, Stock_Transfer_View, TransactionPermission, Unassemble, Unassemble_Add, Unassemble_List, Unassemble_View, Work_Order;
			public bool Work_Order_Add, Work_Order_List, Work_Order_View;
		}
		/// <summary>
		/// The six field names must match the first token of a RightNumbers line exactly, because
		/// UserRights compares them with Group.Name. A group with no matching line keeps all its
		/// flags true.
		/// </summary>
		public struct udtUserControl
		{
			public udtAdminDetails AdminDetails;
			public udtGeneralDetails GeneralDetails;
			public udtMasterDetails MasterDetails;
			public udtReportDetails ReportDetails;
			public udtTransactionControl TransactionControl;
			public udtTransactionDetails TransactionDetails;
		}

		// The number of each right in C1, from the trees and option boxes of CybeVia's frmUsers, joined to the
		// field its menus and forms read by the node's caption: per group, a number and the fields from it on,
		// each next field taking the next number. A name with * is the block frmUsers gives every master and
		// voucher: N the master, then N+1 Add, N+2 Modify, N+3 List, N+4 Delete, N+5 View (its fields X_Add ...).
		private static readonly string[] RightNumbers = {
			"MasterDetails 1 MasterPermission 2 Account* 13 AccountGroup* 24 Item* 35 ItemGroup* 46 MaterialCenter* 57 MaterialCenterGroup* 68 Unit* 90 BillSundry* 101 SaleType* 112 PurchaseType* 123 TaxCategory* 134 AccountCategory* 145 AccountCategoryGroup* 156 ItemCategory* 167 ItemCategoryGroup* 178 Salesman* 189 StandardNarration* 200 TDSCategory* 211 Contact* 222 ContactGroup* 233 Currency* 244 CurrencyCoversion* 255 AdditionalMasters* 256 DiscountStructure* 267 MarkupStructure* 278 State* 289 City* 300 Country* 311 Transport* 322 Bin* 333 CostCenter* 344 CostCenterGroup* 355 ManufacturingMasters* 356 BOM* 367 ProcessMaster* 380 ProcessCategory* 391 ProcessBOM* 402 Worker* 413 WorkerGroup* 424 Machine*",
			"TransactionDetails 1001 TransactionPermission 1002 Sale_Quotation* 1013 JobWorkTransfer* 1024 Purchase_Quotation* 1035 Purchase_Order* 1046 Purchase* 1057 Purchase_Return* 1068 Sale_Order* 1079 Sales* 1090 Packing_List* 1101 Sale_Return* 1112 Receipt* 1123 Payment* 1134 Journal* 1145 Contra* 1156 Debit_Note* 1167 Credit_Note* 1178 Gate_Pass_In* 1189 Material_Receipt* 1222 Material_Issue* 1233 Gate_Pass_Out* 1244 Indent* 1255 Stock_Transfer* 1266 PStk_Verification* 1277 Work_Order* 1288 Production* 1299 Stock_Journal* 1310 Unassemble Unassemble_Add 1314 Unassemble_List 1316 Unassemble_View 1322 Internal_Challan_Out* 1333 Internal_Challan_In* 1344 Job_Card_Creation*",
			"AdminDetails 2001 AdminPermission Configuration FeatureOptions VoucherConfig SeriesConfig 2007 PrintingConfiguration StandardDocumentSetting StandardVoucherSetting AdvancedDocumentSetting AdvancedVoucherSetting ChequePrintSetting MastersConfiguration HardwareConfiguration WarningAlerts BackupConfiguration AgeingTimeSlabsAccount AgeingTimeSlabsInventory EMailConfiguration RALBETOConfiguration PartyItemPriceStructure PartyItemWiseSales PartyItemWisePurchase ReferenceManagement ClearBBBReferences AutoAdjustBBBReferences UserSetting UserAdd UserModify UserList DataExportImport ImportAccountsMasterfromExcel ImportItemsMasterfromExcel 2036 MiscellaneousDataEntry DashBoard UpdateDailyMessage ListDailyMessage UpdateTransportDetails LabourCharges PartyWiseItemCode ParameterWiseCriticalLevel ItemSerialNoInstallationDetail PartyWiseDiscountRate AddPartyWiseDiscountRate ListPartyWiseDiscountRate PartyWiseIntrestRate AddPartyWiseIntrestRate ListPartyWiseIntrestRate BulkUpdation MasterBulkUpdation DateWisePriceList BlockMaster DeactivateMaster GenerateItemBulkAlias GenerateAccountBulkAlias BarcodeSetting BarcodeConfig GSTMiscUtilities UpdateHSNSACDescription ReportSizeFontStyle",
			"ReportDetails 2501 ReportPermission",
			"GeneralDetails 2305 Hide_Item_Value_Vch 2315 Ristrict_Discount_Markup_Stucture 2318 AllowToCreateNewFY" };

		// The rights of a user from C1 as frmUsers, frmSuperUser and frmChangePassword write it: for each number
		// N from 1 to 6000, "M" N "T" (granted) or "F", each piece after a U+00C6 separator, so piece N is right N. A right
		// with a number is granted when piece N is "M" N "T", as frmUsers ticks its node. A right none of the
		// program's trees numbers (the reports, unit conversion, QC, TransactionControl) is granted: those
		// writers put "T" at every number no tree node or option box of frmUsers sets.
		internal static udtUserControl UserRights(string C1)
		{
			// Piece index N holds right N. Piece 0 (the text before the first separator) is never
			// read, because every number in the table is at least 1.
			string[] Piece = Strings.Split(C1, "\u00C6");
			// The outer struct is held boxed as object so that the reflection SetValue on it at
			// the end of each group changes this one instance; a typed local would be boxed into a
			// fresh copy on every call and the writes would be lost.
			object UC = new udtUserControl();
			// Walks the six group fields of udtUserControl.
			foreach (FieldInfo Group in typeof(udtUserControl).GetFields())
			{
				// GetValue returns a boxed copy of the group struct. All flag writes below go into
				// this box, which is why it has to be written back afterwards.
				object Rights = Group.GetValue(UC);
				// Every flag starts granted. Only flags that the table numbers are then replaced
				// by the test against the stored pieces.
				foreach (FieldInfo Right in Group.FieldType.GetFields()) Right.SetValue(Rights, true);
				// All table lines are scanned for each group. Only the line whose first token is
				// the group's name is used.
				foreach (string Line in RightNumbers)
				{
					string[] Token = Strings.Split(Line, " ");
					if (Token[0] != Group.Name) continue;
					// N is reset for each line. Every line in the table follows its group name
					// with a number, so the first right never uses 0.
					int N = 0;
					for (int i = 1; i < Token.Length; i++)
					{
						// A number token moves the counter to that right number; it names no field
						// itself.
						if (int.TryParse(Token[i], out int At)) { N = At; continue; }
						string Name = Token[i].TrimEnd('*');
						// The suffix order gives each starred field its offset k from N. For
						// example, Account* at 2 reads pieces 2 to 7, with Account_View at 7.
						string[] Block = Token[i].EndsWith("*") ? new[] { "", "_Add", "_Modify", "_List", "_Delete", "_View" } : new[] { "" };
						for (int k = 0; k < Block.Length; k++)
							Group.FieldType.GetField(Name + Block[k])?.SetValue(Rights, N + k < Piece.Length && Piece[N + k] == "M" + (N + k) + "T");
						// Advances by one even after a starred block. That is why each starred
						// name in the table is followed by a number token; without one, the next
						// name would take the block's Add slot. For example, Unassemble at 1310
						// gives Unassemble_Add 1311.
						N++;
					}
				}
				// Writes the filled box back into the outer box; without this step the group would
				// stay at its default of all false.
				Group.SetValue(UC, Rights);
			}
			// Unboxes the finished result. Its groups are set as described above, and the same
			// string always gives the same result.
			return (udtUserControl)UC;
		}

		// The rights of the user Name of the open company (its UserControl row in db.dds), made the logged-in
		// user's rights: GlobalConstant.ConfUserControl is set to them too.
		public static udtUserControl LoadUserControl(string Name)
		{
			// Runs a parameterised ADODB command on the connection returned by
			// GlobalConntion.KP_ActiveConn. The user name is passed as a parameter (wide string,
			// up to 255 characters) rather than being pasted into the SQL.
			ADODB.Command cmd = new ADODB.Command();
			cmd.ActiveConnection = GlobalConntion.KP_ActiveConn(GlobalConntion.KP_Conn);
			cmd.CommandText = "SELECT C1 FROM UserControl WHERE [Name] = ?";
			cmd.Parameters.Append(cmd.CreateParameter("Name", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, Name));
			ADODB.Recordset rs = cmd.Execute();
			// If there is no row for the name, an empty string is decoded instead, giving false
			// for every numbered right and true for the rest. If there are several rows, only the
			// first one is read. The result is stored globally before it is returned, so callers
			// and MasterTreeSetting see the same value.
			GlobalConstant.ConfUserControl = UserRights(rs.EOF ? "" : Convert.ToString(rs.Fields["C1"].Value));
			return GlobalConstant.ConfUserControl;
		}

		// The master menu of frmMasterAltF3 for the logged-in user: its Setting rows (NodeID TreeMaster, the
		// current edition's, in SrNo order) from index 1, each "True±" or "False±" and the row's name. True when
		// the user has that master's right (the MasterDetails field of the name without spaces); a row with no
		// such field is granted, as UserRights grants the rights no tree numbers.
		public static string[] MasterTreeSetting()
		{
			// KP_Query takes the SQL followed by its arguments. The rows come back sorted by SrNo,
			// which sets the menu order.
			ADODB.Recordset rs = GlobalConstant.KP_Query("select [Name] from Setting where [EditionType] <= ? and [NodeID] = ? order by SrNo", 1, GlobalConstant.CurrentEdition, GlobalConstant.TreeMaster);
			// Index 0 is an empty placeholder, so the first Setting row is at index 1 and row i of
			// the query is element i.
			System.Collections.Generic.List<string> Rows = new System.Collections.Generic.List<string> { "" };
			// Boxes the stored MasterDetails once so that FieldInfo.GetValue can read its flags.
			// It depends on LoadUserControl having set ConfUserControl first.
			object Rights = GlobalConstant.ConfUserControl.MasterDetails;
			while (!rs.EOF)
			{
				string Name = Convert.ToString(rs.Fields["Name"].Value);
				// The row name with its spaces removed is used as the field name, so "Account
				// Group" finds AccountGroup. The match is case-sensitive.
				FieldInfo Right = typeof(udtMasterDetails).GetField(Name.Replace(" ", ""));
				// For example, a row "Item" for a user without the Item right gives "False±Item".
				// A row whose name matches no field gives "True±" and its name.
				Rows.Add((Right == null || (bool)Right.GetValue(Rights) ? "True" : "False") + "\u00B1" + Name);
				rs.MoveNext();
			}
			// The array length is the number of Setting rows plus one; with no rows it holds only
			// the placeholder.
			return Rows.ToArray();
		}
	}
}
