/*
 * Declares the master and configuration structures the voucher and master forms pass around, the
 * static voucher state those forms share, and three helpers for cancelling vouchers and looking up
 * states. The structures are plain value types: assigning one copies all its fields, including
 * nested structures, while array fields stay null until something assigns them. Three of them,
 * udtMasterItem, udtMasterAccGrp and udtMasterTaxCategory, can be assigned from same-named
 * NewMasterService or MasterConfig types through implicit conversions. Each static field is a
 * single process-wide value, so a form that writes one replaces whatever an earlier form left
 * there. CancelInvTransaction flags the voucher's Tran1 row and then deletes its rows from twenty
 * detail tables in turn.
 */
using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	// Additions to MasterStuctures: master and configuration structures and the shared state
	// the CybeVia forms use through it. The voucher structures come from InventryVoucherUDT.
	sealed internal partial class MasterStuctures : InventryVoucherUDT
	{
		/// <summary>
		/// Item group settings. ParameterCaption, ParameterChrWidth, ParameterEntryType and
		/// ParameterPredifine each have members 1 to 5, the same numbering as the Para1..Para5
		/// columns the parameter stock lists read.
		/// </summary>
		public struct udtMasterItemGrp
		{
			/// <summary>
			/// These share their names with udtSPCalConfig's members, but several types differ.
			/// Here Values..Values2, Formula1..3 and RoundOffNear are double, while there they are
			/// string, so moving values between the two needs a conversion.
			/// </summary>
			public long CalcuationType;
			public bool EnableBCN;
			public bool EnableSPCalConfig;
			public bool MaintainParaGridSetting;
			public bool MaintainUBCBatch;
			public string Name;
			/// <summary>
			/// This is declared long rather than as udtMasterItemGrp_ParameterConfigType, so
			/// comparing it with those members needs a cast. 0 is ParameterConfiguredAtGlobal and 1
			/// is ParameterConfiguredAtItemGrp, and a new value reads 0.
			/// </summary>
			public long ParameterConfigType;
			/// <summary>
			/// If this is passed to the parameter stock lists as their int NoOfParameter, it must
			/// be narrowed from long. Those lists tell at most five parameters apart: 7 acts as 5,
			/// and 0 groups by ItemCode alone, giving one line per stock balance.
			/// </summary>
			public long ParameterNoOf;
			public long ProfitBasis;
			public long PurchasePriceBasis;
			public double Values;
			public double Values1;
			public double Values2;
			public string AliasName;
			public string BillRefGrpName;
			public double CreditPur;
			public double CreditSale;
			public bool EnableAppAllSubGrp;
			public bool EnableAutoAlias;
			public bool FixLength;
			public double Formula1;
			public double Formula2;
			public double Formula3;
			public double HSNCode;
			public long MasterCode;
			public double OptionalFldOption;
			public double PaddingChr;
			public double ParameterCaption1;
			public double ParameterCaption2;
			public double ParameterCaption3;
			public double ParameterCaption4;
			public double ParameterCaption5;
			public double ParameterChrWidth1;
			public double ParameterChrWidth2;
			public double ParameterChrWidth3;
			public double ParameterChrWidth4;
			public double ParameterChrWidth5;
			public double ParameterEntryType1;
			public double ParameterEntryType2;
			public double ParameterEntryType3;
			public double ParameterEntryType4;
			public double ParameterEntryType5;
			public double ParameterPredifine1;
			public double ParameterPredifine2;
			public double ParameterPredifine3;
			public double ParameterPredifine4;
			public double ParameterPredifine5;
			public string Prefix;
			public bool PrimaryGrp;
			public double PurAcc;
			public double RoundOff;
			public double RoundOffNear;
			public double SaleAcc;
			public bool SpcBillRefGrp;
			public bool SpcHSNCode;
			public bool SpcTaxCate;
			public double StartNumber;
			public double StkAcc;
			public string Suffix;
			public double TaxCate;
			public double TotalLength;
			public double UnderGrp;
		}
		/// <summary>
		/// Account master record. Its numbered text sets are complete, though declared in text
		/// order: Add1..Add4, AddAlt1..AddAlt4, Notes1..Notes10 and OptFld1..OptFld20.
		/// </summary>
		public struct udtMasterAcc
		{
			public string AadhaarNo;
			public string Add1;
			public string Add2;
			public string Add3;
			public string Add4;
			public string AddAlt1;
			public string AddAlt2;
			public string AddAlt3;
			public string AddAlt4;
			public string AliasName;
			public double AnnualDepRate;
			public double BalanceCompAct;
			public string BankAccNo;
			public string BankName;
			public bool BillByBill;
			public string BranchName;
			public string City;
			public string ContactPerson;
			public string ContactPersonAlt;
			public string CountryName;
			public string CreditDayPur;
			public string CreditDaySale;
			public string CSTNo;
			public string DateOfAnniversary;
			public string DateofBirth;
			public string DefaultPurcType;
			public string DefaultSaleType;
			public string Distance;
			public string DrugLic1;
			public string DrugLic2;
			public string EMAil;
			public string EMAilAlt;
			public string Fax;
			public bool FreezePurType;
			public bool FreezeSaleType;
			public string GSTCate;
			public string GSTIN;
			public double HalfDepRate;
			public string HSNCode;
			public string IECode;
			public string ITCEligibilty;
			public string ITPan;
			public long MasterCode;
			public double MaxCrLmt;
			public string MobileNo;
			public string MobileNoAlt;
			public bool MultiCurrency;
			/// <summary>
			/// Typed object, so this holds whatever was stored, boxed; reading it as a number or
			/// string needs a conversion.
			/// </summary>
			public object MultiDefCurr;
			public object MultiOpDefCurr;
			public string Name;
			public string Notes1;
			public string Notes10;
			public string Notes2;
			public string Notes3;
			public string Notes4;
			public string Notes5;
			public string Notes6;
			public string Notes7;
			public string Notes8;
			public string Notes9;
			public double OpnBal;
			public long OpnBalDRCR;
			/// <summary>
			/// The twenty fields are declared in the order 1, 10..19, 2, 20, 3..9. They are
			/// separate fields and not array elements, so code that picks one by number must map
			/// the number to the field name itself.
			/// </summary>
			public string OptFld1;
			public string OptFld10;
			public string OptFld11;
			public string OptFld12;
			public string OptFld13;
			public string OptFld14;
			public string OptFld15;
			public string OptFld16;
			public string OptFld17;
			public string OptFld18;
			public string OptFld19;
			public string OptFld2;
			public string OptFld20;
			public string OptFld3;
			public string OptFld4;
			public string OptFld5;
			public string OptFld6;
			public string OptFld7;
			public string OptFld8;
			public string OptFld9;
			public string PartyPayee;
			public string PinCode;
			public string PrintName;
			public double PrvBal;
			public long PrvBalDRCR;
			public string SkypeAlt;
			public bool SpcDateOfAnniversry;
			public bool SpcDateofBirth;
			public bool SpcDefPurType;
			public bool SpcDefSaleType;
			public string StateName;
			public string Station;
			public long TaxType;
			public bool TCSApplicable;
			public bool TDSApplicable;
			public string TelNo;
			public string TelNoAlt;
			public string TIN;
			public string Transport;
			public string TypeDealer;
			/// <summary>
			/// The field has the same name as its type. It is a nested copy: assigning a
			/// udtMasterAcc carries the budget amounts with it, and changing them on the copy
			/// leaves the original unchanged.
			/// </summary>
			public udtAccBudgetTarget udtAccBudgetTarget;
			/// <summary>
			/// This is its own udtSPCalConfig value, separate from the item's
			/// udtItemSPCalConfigDetails and from the static udtMasterSPCalConfigDetails.
			/// </summary>
			public udtSPCalConfig udtAccSPCalConfigDetails;
			public string UnderGrp;
			public string Ward;
			public string Website;
			public string WebsiteAlt;
			public double AccCategory1;
			public double AccCategory2;
			public bool AllocateItemCost;
			public string AutoAliasSrNo;
			public double Batch_SalePrice;
			public double Bundle_SalePrice;
			public string ChequeFormatName;
			public string ChequeName;
			public double CityAlt;
			public double Classification;
			public double Contact;
			public string ContactLedger;
			public double CostCenterAmt;
			public double CostCenterDefAcc;
			public double CountryNameAlt;
			public string DefaultPurcTypeName;
			public string DefaultSaleTypeName;
			public string Department;
			/// <summary>
			/// An unset DateTime here holds DateTime.MinValue, which is year 1.
			/// </summary>
			public DateTime DrugExpiryDate1;
			public DateTime DrugExpiryDate2;
			public bool EnableBudget;
			public bool EnableCostCenterAmt;
			public bool EnableCostCenterDefAccount;
			public bool EnableEmailQuery;
			public bool EnableRALBETOQuery;
			public bool EnableSPCalConfig;
			public bool EnableTarget;
			public bool GSTApplicaple;
			public string IFSCCode;
			public double ItemSRNo_SalePrice;
			public string LBTNo;
			public string LSTNo;
			public double LifeInYear;
			public double MRP_SalePrice;
			public bool MaintainCr;
			public double Mode;
			public double OpnBalOrginal;
			public string Organisation;
			public double OriginalCost;
			public double Parameter_SalePrice;
			public double PrvBalOrginal;
			public DateTime PurchaseDate;
			public double ReverseCharge;
			public double ScrappedValue;
			public string ServiceTaxNo;
			public string Skype;
			public bool SpcContact;
			public bool SpcContactLedger;
			public bool SpcSalesman;
			public double StateNameAlt;
			public double TDSTCSAccount;
			public double TagPurPList;
			public double TagSalesPList;
			public string TradeType;
		}
		/// <summary>
		/// Item master record, which can be assigned straight from NewMasterService.udtMasterItem
		/// through the conversion declared first in it. Its numbered sets are ItmDesc1..10,
		/// Notes1..10 (Notes1 and Notes2 near the top, Notes3..10 near the end) and OptFld1..20.
		/// </summary>
		public struct udtMasterItem
		{
			// A master loaded through NewMasterService, as this structure (same-named fields).
			public static implicit operator udtMasterItem(NewMasterService.udtMasterItem Source) => (udtMasterItem)CopyByName(Source, typeof(udtMasterItem));
			public string AliasName;
			/// <summary>
			/// Alt and Sub each have a conversion factor and type; Sub's type is spelled
			/// subConType, and since C# names are case-sensitive it must be written that way. Main,
			/// Alt and Sub each have their own unit code, unit name and MinPrice, MRPPrice, OpnBal,
			/// PurPrice, SalePrice, OpnStkValue and SelfPrice fields.
			/// </summary>
			public double AltConFact;
			public string AltConType;
			public double AltMinPrice;
			public double AltMRPPrice;
			public double AltOpnBal;
			public double AltPurPrice;
			public double AltSalePrice;
			public long AltUnit;
			public string AltUnitName;
			/// <summary>
			/// Both default-unit fields are object, so the value stored is boxed and needs
			/// converting before use as a code.
			/// </summary>
			public object DefUnitPur;
			public object DefUnitSale;
			public string HSNCodeGST;
			public string ItmCategory1;
			public string ItmCategory2;
			public string ItmDesc1;
			public string ItmDesc10;
			public string ItmDesc2;
			public string ItmDesc3;
			public string ItmDesc4;
			public string ItmDesc5;
			public string ItmDesc6;
			public string ItmDesc7;
			public string ItmDesc8;
			public string ItmDesc9;
			public double MainMinPrice;
			public double MainMRPPrice;
			public double MainOpnBal;
			public double MainOpnStkValue;
			public double MainPurPrice;
			public double MainSalePrice;
			public long MainUnit;
			public string MainUnitName;
			public string Name;
			public string Notes1;
			public string Notes2;
			public string OptFld1;
			public string OptFld10;
			public string OptFld11;
			public string OptFld12;
			public string OptFld13;
			public string OptFld14;
			public string OptFld15;
			public string OptFld16;
			public string OptFld17;
			public string OptFld18;
			public string OptFld19;
			public string OptFld2;
			public string OptFld20;
			public string OptFld3;
			public string OptFld4;
			public string OptFld5;
			public string OptFld6;
			public string OptFld7;
			public string OptFld8;
			public string OptFld9;
			public bool ParameterDet;
			public string PrintName;
			public string PurAccName;
			public string PurCompDis;
			public double PurCompMarkup;
			public double PurDiscount;
			public double PurMarkup;
			public double PurPriceAppON;
			public double SaleCompMarkup;
			public string SaleDisount;
			public double SaleMarkup;
			public double SalePriceAppON;
			public string SalesAccName;
			public bool SpcDefMC;
			public bool SpcDefVender;
			public double SubConFact;
			public string subConType;
			public double SubMinPrice;
			public double SubMRPPrice;
			public double SubOpnBal;
			public double SubPurPrice;
			public double SubSalePrice;
			public long SubUnit;
			public string SubUnitName;
			public double TaxCategory;
			public string TypeOfItem;
			/// <summary>
			/// This is the item's own copy of the selling price configuration; writing it does not
			/// change the static udtMasterSPCalConfigDetails.
			/// </summary>
			public udtSPCalConfig udtItemSPCalConfigDetails;
			public string UnderGrp;
			public double AltOpnStkValue;
			public double AltSelfPrice;
			public string AuthorsNo;
			public long AutoAliasSrNo;
			public bool BatchWise;
			public double DefaultPurchaseMultiPriceList;
			public double DefaultSaleMultiPriceList;
			public bool EnableDefaultPurchaseMultiPriceList;
			public bool EnableDefaultSaleMultiPriceList;
			public bool EnableSalemanCommision;
			public bool ExpMfgDate;
			public double ExpiryDays;
			public bool FreezeMC;
			public string FreezeMCName;
			public long MCName;
			public bool MRPWise;
			public double MainSelfPrice;
			public bool MaintainRG23;
			public bool MaintainStk;
			public long MasterCode;
			public string MatCentreName;
			public double MultiItemQty;
			public bool MultiPricePur;
			public bool MultiPriceSale;
			public string Notes10;
			public string Notes3;
			public string Notes4;
			public string Notes5;
			public string Notes6;
			public string Notes7;
			public string Notes8;
			public string Notes9;
			public double NotionalPer;
			public double PackingConFactor;
			public double PackingPurPrice;
			public double PackingSalePrice;
			public string PackingUnit;
			public double PickItemInfo;
			public string PurAccountName;
			public double PurNotionalValue;
			public double PurSpcDiscount;
			public double PurSpcMarkup;
			public string SaleCompDis;
			public double SaleNotionalValue;
			public double SaleSpcDiscount;
			public double SaleSpcMarkup;
			public double SalemanCommission;
			public long SalemanMode;
			public string SalesAccountName;
			public bool SerialNoWise;
			public bool SetCritical;
			public bool SpcDefVenderYesNo;
			public bool SpcPurDisStru;
			public bool SpcPurMarkStru;
			public bool SpcPurcAcc;
			public bool SpcPurcAccYesNo;
			public bool SpcSalesAcc;
			public bool SpcSalesAccYesNo;
			public bool SpcSalesDisStru;
			public bool SpcSalesMarkStru;
			public bool StkValuation;
			public long StkValueMethod;
			public double SubOpnStkValue;
			public long SubPriceAppON;
			public double SubSelfPrice;
			public string TariffHeading;
			public string TaxGoods_Service;
			public bool TaxInclusivePur;
			public bool TaxInclusiveSale;
			public string TaxTypeName;
			public string UnderGrpName;
			public string VenderName;
			public double spcPurDiscount;
			public double spcPurMarkup;
			public double spcSaleDiscount;
			public double spcSaleMarkup;
		}
		public struct udtMasterProcess
		{
			public object DefaultMC;
			public string Name;
			public long ProcessSquence;
			public object ProcessWorkArea;
		}
		public struct udtMasterVchApproval
		{
			public object MasterApprovalStatus;
		}
		/// <summary>
		/// The grid rows live in udtMasterProcessBOMGridDetails, which is null in a new value until
		/// an array is assigned. Copying the struct copies only the array reference, so two copies
		/// then share and change the same rows.
		/// </summary>
		public struct udtMasterProcessBOM
		{
			public object ItemProduce;
			public long MasterCode;
			public double Qty;
			public udtMasterProcessBOMGrid[] udtMasterProcessBOMGridDetails;
			public long Unit;
		}
		public struct udtMasterPortCode
		{
			public string Add1;
			public string Add2;
			public string Add3;
			public string Add4;
			public string AliasName;
			public string Group;
			public long MasterCode;
			public string Name;
			public string Pincode;
			public string Place;
			public string PrintName;
			public string State;
		}
		public struct udtMasterVchSeries
		{
			public string AliasName;
			public long MasterCode;
			public string Name;
			public string OptFld;
			/// <summary>
			/// This is the series' own print options, separate from the static udtConfigPrintOpt;
			/// setting one leaves the other as it was.
			/// </summary>
			public udtConfigPrintOption udtConfigPrintOpt;
		}
		public struct udtMasterProcessBOMGrid
		{
			public bool BaseItem;
			public long Bin;
			public long ItemCode;
			public object ItemType;
			public object LabourCharges;
			public object Machine;
			public double MainQty;
			public long MasterCode;
			public object MC;
			public long ModeTypeCode;
			public string ParamYesNo;
			public long ProcessCode;
			public object ProcessMC;
			public string Remark;
			public string Remark1;
			public long Unit;
			public object Wastage;
			public object WastageType;
			public long WorkAreaCode;
			public long Worker;
		}
		/// <summary>
		/// Settings for five print formats side by side: every setting has members 1 to 5, one per
		/// format. NoOfFormat is held as text. udtConfigPrt holds single-format versions of the
		/// same six settings.
		/// </summary>
		public struct udtConfigPrintOption
		{
			public bool CanChangeCopies1;
			public bool CanChangeCopies2;
			public bool CanChangeCopies3;
			public bool CanChangeCopies4;
			public bool CanChangeCopies5;
			public string FormatName1;
			public string FormatName2;
			public string FormatName3;
			public string FormatName4;
			public string FormatName5;
			public string NoOfFormat;
			public long NumberCopies1;
			public long NumberCopies2;
			public long NumberCopies3;
			public long NumberCopies4;
			public long NumberCopies5;
			public bool PromptAftSave1;
			public bool PromptAftSave2;
			public bool PromptAftSave3;
			public bool PromptAftSave4;
			public bool PromptAftSave5;
			public bool ShowPrintOption1;
			public bool ShowPrintOption2;
			public bool ShowPrintOption3;
			public bool ShowPrintOption4;
			public bool ShowPrintOption5;
			public bool SpcDefNoofCopies1;
			public bool SpcDefNoofCopies2;
			public bool SpcDefNoofCopies3;
			public bool SpcDefNoofCopies4;
			public bool SpcDefNoofCopies5;
		}
		public struct udtMasterAccCateGrp
		{
			public long MasterCode;
			public string Name;
			public bool PrimaryGrp;
			public string UnderGrp;
		}
		public struct udtConfigMasterOpFld
		{
			public double Deci;
			public string MaitainData;
			public long MasterCode;
			public object MasterType;
			public string Name;
			public string NoofOptFld;
			public long SrNo;
			public string Type;
		}
		public struct ConfigDetails
		{
			public long MasterCode;
			public object MasterType;
			public string T1;
			public string T2;
			public string T3;
			public double V1;
			public double V2;
			public double V3;
		}
		public struct udtConfigMisc
		{
			public long MasterCode;
			public object MasterType;
		}
		/// <summary>
		/// Has the same shape as udtItemSrNumberStracture. Both udtGridStracture arrays are null
		/// until assigned and are shared between copies of the struct.
		/// </summary>
		public struct udtItemBatchStracture
		{
			public long Code;
			public udtGridStracture[] gridSetting;
			public string Name;
			public udtGridStracture[] udtItmBatchGridStracture;
		}
		public struct udtGridStracture
		{
			public string Alignment;
			public double ChrWidth;
			public string Component;
			public string PadChr;
		}
		/// <summary>
		/// One text amount per month (Apr through March, twelve fields declared in name order) plus
		/// BudgetTargetAmount. Because they are strings, any sum needs a conversion;
		/// Conversion.Val, for example, reads "" as 0.
		/// </summary>
		public struct udtAccBudgetTarget
		{
			public string BudgetTargetAmount;
			public string BudgetTargetAprAmount;
			public string BudgetTargetAugAmount;
			public string BudgetTargetDecAmount;
			public string BudgetTargetFebAmount;
			public string BudgetTargetJanAmount;
			public string BudgetTargetJulyAmount;
			public string BudgetTargetJuneAmount;
			public string BudgetTargetMarchAmount;
			public string BudgetTargetMayAmount;
			public string BudgetTargetNovAmount;
			public string BudgetTargetOctAmount;
			public string BudgetTargetSepAmount;
			public object BudgetTargetType;
		}
		public struct udtMasterPrintFormat
		{
			public string AliasName;
			public string CopyTitle1;
			public string CopyTitle2;
			public string CopyTitle3;
			public string CopyTitle4;
			public string CopyTitle5;
			public object DefGrp;
			public object EditionVer;
			public long MasterCode;
			public string Name;
			public string PrintName;
			public object SeriesID;
			public string T100;
			public long Vchtype;
		}
		public struct udtItemSrNumberStracture
		{
			public long Code;
			public udtGridStracture[] gridSetting;
			public string Name;
			public udtGridStracture[] udtItmSrNoGridStracture;
		}
		public struct udtMasterContactGrp
		{
			public string DefaultMasterName;
		}
		/// <summary>
		/// Account group record, which can be assigned from MasterConfig.udtMasterAccGrp through
		/// the conversion declared first in it.
		/// </summary>
		public struct udtMasterAccGrp
		{
			// An account group loaded through MasterConfig, as this structure (same-named fields).
			public static implicit operator udtMasterAccGrp(MasterConfig.udtMasterAccGrp Source) => (udtMasterAccGrp)CopyByName(Source, typeof(udtMasterAccGrp));
			public bool MaintainCrLmt;
			public bool MaintaintCrAmt;
			public long MasterCode;
			public string Name;
			public string AliasName;
			public string DefaultMasterName;
			public bool EnableAppAllSubGrp;
			public bool EnableAutoAlias;
			public bool FixLength;
			public double OptionalFldOption;
			public string PaddingChr;
			public string Prefix;
			public bool PrimaryGrp;
			public string StCode;
			public double StartNumber;
			public string Suffix;
			public double TotalLength;
			public double UnderGrp;
		}
		/// <summary>
		/// Tax category record, which can be assigned from NewMasterService.udtMasterTaxCategory.
		/// The Basis* members are object and hold boxed values.
		/// </summary>
		public struct udtMasterTaxCategory
		{
			// A master loaded through NewMasterService, as this structure (same-named fields).
			public static implicit operator udtMasterTaxCategory(NewMasterService.udtMasterTaxCategory Source) => (udtMasterTaxCategory)CopyByName(Source, typeof(udtMasterTaxCategory));
			public double BasisAmt;
			public object BasisCGST;
			public object BasisCGST_ForVch;
			public double BasisCondition;
			public object BasisIGST;
			public object BasisIGST_ForVch;
			public object BasisSGST;
			public object BasisSGST_ForVch;
			public bool EnableACess;
			public bool EnableCess;
			public double TaxCGST;
			public double TaxChange;
			public double TaxIGST;
			public double TaxSGST;
			public long Type;
		}
		public struct udtMasterMC
		{
			public object AccStkTransfer;
			public bool EnableBin;
		}
		/// <summary>
		/// This shape appears three times: inside udtMasterAcc, inside udtMasterItem, and as the
		/// static udtMasterSPCalConfigDetails. Each is an independent copy.
		/// </summary>
		public struct udtSPCalConfig
		{
			public long CalcuationType;
			public string Formula1;
			public string Formula2;
			public string Formula3;
			public long ProfitBasis;
			public long PurchasePriceBasis;
			public double RoundOff;
			public string RoundOffNear;
			public string Values;
			public string Values1;
			public string Values2;
		}
		public struct udtMasterUnitConver
		{
			public double ConFactor;
			public long MainUnit;
			public long MasterCode;
			public string Name;
			public long SubUnit;
		}
		public struct udtSelnoviaReceipt
		{
			public double CGSTAmt;
			public double CGSTPer;
			public double IGSTAmt;
			public double IGSTPer;
			public string RefNo;
			public double SelnoviaAmt;
			public double SGSTAmt;
			public double SGSTPer;
			public long SrNo;
			public double TaxAmt;
			public double TaxRate;
			public long TranNature;
			public string ITC;
			public string HSNNo;
			public long UNIT;
		}
		public struct udtConfigPrt
		{
			public bool CanChangeCopies;
			public string FormatName;
			public long NumberCopies;
			public bool PromptAftSave;
			public bool ShowPrintOption;
			public bool SpcDefNoofCopies;
		}
		public struct udtConfigNotational
		{
			public bool EffectOfCostInVch;
			public string NotionalCalOn;
			public string NotionalCaption;
			public string NotionalNature;
		}
		public struct udtConfigEnableSepBill
		{
			public object ApplicableFor;
			public string GSTReportBasis;
			public double SpecifyKeyFeild;
		}
		/// <summary>
		/// There are ten card slots numbered 1..10 for each setting, declared in text order.
		/// AccountCard10 is object while AccountCard1..9 are string, so code that loops over the
		/// ten must handle slot 10's type separately.
		/// </summary>
		public struct udtConfigEnableSettlement
		{
			public string AccountCard1;
			public object AccountCard10;
			public string AccountCard2;
			public string AccountCard3;
			public string AccountCard4;
			public string AccountCard5;
			public string AccountCard6;
			public string AccountCard7;
			public string AccountCard8;
			public string AccountCard9;
			public string AccountCash;
			public string AccountCashCredit;
			public string AccountCheque;
			public string CaptionCard1;
			public string CaptionCard10;
			public string CaptionCard2;
			public string CaptionCard3;
			public string CaptionCard4;
			public string CaptionCard5;
			public string CaptionCard6;
			public string CaptionCard7;
			public string CaptionCard8;
			public string CaptionCard9;
			public string CaptionCash;
			public string CaptionCheque;
			public bool ChangeInVchCard1;
			public bool ChangeInVchCard10;
			public bool ChangeInVchCard2;
			public bool ChangeInVchCard3;
			public bool ChangeInVchCard4;
			public bool ChangeInVchCard5;
			public bool ChangeInVchCard6;
			public bool ChangeInVchCard7;
			public bool ChangeInVchCard8;
			public bool ChangeInVchCard9;
			public bool ChangeInVchCash;
			public bool ChangeInVchCheque;
			public bool EnableCard1;
			public bool EnableCard10;
			public bool EnableCard2;
			public bool EnableCard3;
			public bool EnableCard4;
			public bool EnableCard5;
			public bool EnableCard6;
			public bool EnableCard7;
			public bool EnableCard8;
			public bool EnableCard9;
			public bool EnableCash;
			public bool EnableCashCredit;
			public bool EnableCheque;
			public bool EnableNarrCard1;
			public bool EnableNarrCard10;
			public bool EnableNarrCard2;
			public bool EnableNarrCard3;
			public bool EnableNarrCard4;
			public bool EnableNarrCard5;
			public bool EnableNarrCard6;
			public bool EnableNarrCard7;
			public bool EnableNarrCard8;
			public bool EnableNarrCard9;
			public bool EnableNarrCash;
			public bool EnableNarrCheque;
			public bool EnableSettlementPartyAccount;
			public bool EnableShowCashSettlement;
			public bool EnableShowCreditSettlement;
		}
		public struct udtVchPurchaseGstDetails
		{
			/// <summary>
			/// Unset, this is DateTime.MinValue (year 1). A date like that passed to
			/// CheckPendingChallan as VchDate fails its Year &gt; 1900 test, so no date limit is
			/// added.
			/// </summary>
			public DateTime Dated;
			public string DescriptionofGoods;
			public string PurchaseBillNo;
		}
		public struct udtVchBSAccountsDetails
		{
			public object PartyAccPost;
			public object SalesAccPost;
			public bool SaleAcc;
			public bool PartyAcc;
		}
		public struct udtBSunGrid
		{
			public double Percentage;
		}
		public struct udtMultirate
		{
			public double CGSTPer;
			public double IGSTPer;
			public double ItemAmount;
			public double SGSTPer;
			public double TaxCate;
		}
		/// <summary>
		/// The static ItmV holds one of these, so it carries one item's tax figures at a time.
		/// </summary>
		public struct udtItemTaxValues
		{
			public double ACessAmt;
			public double ACessPer;
			public double CessAmt;
			public double CessPer;
			public double CGSTAmt;
			public double CGSTPer;
			public string HSNCode;
			public double IGSTAmt;
			public double IGSTPer;
			public double NetAmt;
			public double SGSTAmt;
			public double SGSTPer;
			public double TaxAmt;
			public double TaxCalOn;
			public long TaxType;
			public string TaxTypeName;
		}
		public struct udtVchNotes
		{
			public string VchNotes1;
			public string VchNotes10;
			public string VchNotes2;
			public string VchNotes3;
			public string VchNotes4;
			public string VchNotes5;
			public string VchNotes6;
			public string VchNotes7;
			public string VchNotes8;
			public string VchNotes9;
		}
		public struct udtConfigMisc2
		{
		}
		public struct udtConfigMisc3
		{
			public bool MaintainClearAppendReference;
		}
		public struct udtConfigInventory
		{
		}
		public struct udtConfigAccount
		{
		}
		public struct udtMasterOpnItem
		{
		}
		/// <summary>
		/// Because 0 is ParameterConfiguredAtGlobal, an unset value of this enum, or an unset long
		/// field compared with it, reads as Global.
		/// </summary>
		public enum udtMasterItemGrp_ParameterConfigType
		{
			ParameterConfiguredAtGlobal = 0,
			ParameterConfiguredAtItemGrp = 1
		}
		// Which pending list the pending voucher picker opens (its PickOrdQuatChallan).
		public enum PendingforId
		{
			/// <summary>
			/// This is the only named member, and its number is fixed at 5. Renumbering it changes
			/// the value the picker receives.
			/// </summary>
			StockTransferChallan = 5
		}
		public enum ConfigDefinedType
		{
			/// <summary>
			/// NoConfig is 0, the default of any new ConfigDefinedType value.
			/// </summary>
			NoConfig = 0
		}

		// Shared voucher state read and written by the voucher forms and their dialogs.
		public static udtConfigPrintOption udtConfigPrintOpt;
		/// <summary>
		/// One static value shared by every form. Change it in place, for example
		/// MasterStuctures.ItmV.TaxAmt = x; copying it to a local and changing the copy leaves the
		/// shared value as it was.
		/// </summary>
		public static udtItemTaxValues ItmV;
		/// <summary>
		/// These three static fields share the udtVchSaleman type but are independent values;
		/// writing one does not touch the others.
		/// </summary>
		public static udtVchSaleman udtVchSalemanDetail;
		public static udtVchSaleman udtAccountSalemanDetail;
		public static udtVchSaleman udtAccountRefSalemanDetail;
		public static udtTransportDetails udtTransport;
		public static udtVchGSTReport udtVchGSTReportDetail;
		public static udtConfigEnableSettlement udtConfigEnableSett;
		public static udtConfigEnableSepBill udtConfigEnableSepBilling;
		public static udtPurchaseVch_Details udtPurchaseVch_Det;
		public static udtConfigNotational udtConfigNotationalDetails;
		public static udtSPCalConfig udtMasterSPCalConfigDetails;
		public static udtAccBudgetTarget udtAccBudgetTargetDetails;
		public static udtConfigPrt udtConfigPrtInv;
		public static udtConfigPrt udtConfigPrtAcc;
		public static udtVchNotes VchNotesDetails;
		public static udtVchPurchaseGstDetails udtVchPurchaseGst;
		public static udtVchBSAccountsDetails udtVchBSAccounts;
		/// <summary>
		/// These arrays are null until a form assigns them, so indexing one before then throws
		/// NullReferenceException. Their length is whatever the assigning code chose.
		/// </summary>
		public static udtSelnoviaReceipt[] udtSelnoviaReceiptRef;
		public static udtMultirate[] udtMultirateDetails;
		public static udtBSunGrid[] udtBSunGridDetails;
		public static string[] OFld_Vch;
		// Indexed by the voucher grid's row number without being sized by the forms, so they are
		// given the same 1000 rows as the forms' other per-row table (tmpUdtVchInfo).
		public static udtAddFieldMulti[] udtAddFieldMultiple_Details = new udtAddFieldMulti[1000];
		/// <summary>
		/// Indexes run from 0 to 999, so a grid row number of 1000 or more throws
		/// IndexOutOfRangeException. Unused entries hold the struct's default: zeros, nulls and
		/// false.
		/// </summary>
		public static udtInventryGridGSTtype[] udtInventryGridDetails = new udtInventryGridGSTtype[1000];

		// **Purpose            :Cancels a voucher: its Tran1 row is only flagged (with the remark in
		//                       GlobalConstant.VchRemark kept in t15), so it can be found and
		//                       reactivated; its lines and detail rows are removed. The same steps as
		//                       the job card form's own CancelInvTransaction. Always True.
		public static bool CancelInvTransaction(long tmpVchcode)
		{
			// Every statement below runs through this one shared executor.
			ExecuteQuery QN = GlobalConstant.C_EQ;
			int QueryType = 1, Refresh = 0;
			string ErrorString = "";
			// The Tran1 row is kept, so its Vchcode still identifies the voucher after the deletes
			// below. The remark passes through KP_StringValue before it is spliced into the SQL
			// text.
			string QryString = "update tran1 set Cancelled = -1 ,t15=" + KP_StringValue(GlobalConstant.VchRemark) + "  where Vchcode = " + Conversions.ToString(tmpVchcode);
			QN.RunSqlQueryExecute(ref QryString, ref QueryType, ref Refresh, ref ErrorString);
			// The twenty tables are deleted one at a time in this order, each with the same
			// Vchcode filter; a table with no rows for the voucher simply deletes nothing.
			// ItemParameterDetails and VchItemRef are among them, so afterwards the voucher's
			// lines no longer count in ParameterStock's balances or in CheckMisMatch_Parameter's
			// reference totals.
			foreach (string Table in new string[] { "Tran2", "Settlement", "BillSettlement", "MultiVchOtherInfo", "MasterOpening", "VchTransport", "VchOtherInfo", "GSTSummary", "MasterBinItem", "ItemSerialNumer", "ItemParameterDetails", "gstinfo", "batchdetails", "ItemMRPWiseDetails", "VchItemRef", "VchJobDetails", "LabourCharges", "TrackFinishGoods", "VchGatePassRef", "JobCard" })
			{
				QryString = "Delete from " + Table + " where Vchcode = " + Conversions.ToString(tmpVchcode);
				// RunSqlQueryExecute takes these by ref and may overwrite them, so they are reset
				// before each delete to the values the first statement used.
				QueryType = 1; Refresh = 0; ErrorString = "";
				QN.RunSqlQueryExecute(ref QryString, ref QueryType, ref Refresh, ref ErrorString);
			}
			return true;
		}

		// **Purpose            :GST state code (Master1.V1 of the state master) of a state name, and the
		//                       state name of a code ("" when none). DatabaseFullPath is the open
		//                       company's database, which GlobalConstant.C_EQ already reads.
		public static long MasterState2StateCode(string DatabaseFullPath, string StateName, int MastType)
		{
			return GlobalConstant.C_MS.MasterState2StateCode(StateName, MastType);
		}
		public static string MasterStateCode2State(string DatabaseFullPath, int StateCode)
		{
			// The state code is spliced into the SQL as its number text. If several state masters
			// share a V1 value, the first row of the recordset is the one used.
			string QryString = "Select Name From Master1 where MasterType = " + Conversions.ToString(GlobalConstant.ConstMasterState) + " and V1 = " + Conversions.ToString(StateCode);
			int QueryType = 1;
			ADODB.Recordset rs = GlobalConstant.C_EQ.RunSqlQueryReturn(ref QryString, ref QueryType);
			// The order of the tests matters: null is tested first so EOF is never read on a null
			// recordset, and EOF before the field so an empty result is never read. For example,
			// StateCode 0 with no state holding V1 = 0 returns "".
			if (rs == null || rs.EOF || Information.IsDBNull(rs.Fields["Name"].Value))
			{
				return "";
			}
			return Conversions.ToString(rs.Fields["Name"].Value);
		}
	}
}
