/*
 * Loads and saves company settings and voucher series settings by copying struct fields to and
 * from table columns. The copying is driven by "field path=column" strings, where a dotted path
 * such as udtAccountMultiCurConfigDet.EnableForex reaches into a nested struct. Company settings
 * live in Configuration2 rows keyed by a MasterCode/MasterType pair: ConfigRows fetches a pair,
 * LoadRow or MasterRowIO.FillFirst copies the mapped columns into a boxed struct, and
 * SaveConfiguration replaces a pair with one ConfigDetails record of generic B, V and T columns. A
 * voucher series is assembled from its SeriesConfig, SeriesConfig2 and Master1 rows plus
 * GridSetting line rows. The series Save methods write their column groups back through UPDATE
 * statements, so those rows must already exist; SaveSeriesAddOptFld is the one that creates a
 * missing SeriesConfig2 row. Item parameter captions come from ParameterConfig, and batch and
 * serial description lines come from ConfigDescription.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	// Class Name		: ConfigurationInfo
	// Description		: Company settings kept in Configuration2 (one row per MasterCode/MasterType, B = flags,
	//					  V = numbers, T = text) and the item parameter settings kept in ParameterConfig.
	public class ConfigurationInfo
	{
		/// <summary>
		/// The print-after-saving setup for up to five formats. The digit suffix names the format
		/// slot, so FormatName2, NumberCopies2, PromptAftSave2, ShowPrintOption2, SpcDefNoofCopies2
		/// and CanChangeCopies2 all belong to the second format. MapSeriesPrint reads them from
		/// SeriesConfig2: NoOfFormat from v1, names from v2-v6, copies from v7-v11, then runs of
		/// five B columns from B7 to B26.
		/// </summary>
		public struct udtConfigPrintOptionSet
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
			/// <summary>
			/// The format count, read from column v1 and kept as text.
			/// </summary>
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
		/// <summary>
		/// One print-after-saving setup of a series. udtVoucherSeriesConfig holds two of them, both
		/// written back by SaveSeriesPlain. udtConfigPrtInv uses SeriesConfig B22-B25 with format
		/// V6 and copies V7. udtConfigPrtAcc uses B26-B29 with V8 and V9.
		/// </summary>
		public struct udtConfigPrtSet
		{
			public bool CanChangeCopies;
			/// <summary>
			/// Lives in a numeric column (V6 or V8), so SaveSeriesPlain writes it through
			/// FlagOrNumber as Val of the text; the text "12" is stored as 12.
			/// </summary>
			public string FormatName;
			public long NumberCopies;
			public bool PromptAftSave;
			public bool ShowPrintOption;
			public bool SpcDefNoofCopies;
		}
		/// <summary>
		/// The notional field settings of a series. NotionalCalOn (V36), NotionalNature (V37) and
		/// EffectOfCostInVch (B81) come from SeriesConfig, and NotionalCaption comes from Master1
		/// T35. NotionalEnable is not stored: it is worked out on load.
		/// </summary>
		public struct udtConfigNotationalSet
		{
			/// <summary>
			/// Set by LoadVoucherSeriesConfig to true only when the company's inventory notional
			/// switch is on and NotionalCaption has at least one character; with the switch on and
			/// a blank caption it is false.
			/// </summary>
			public bool NotionalEnable;
			public bool EffectOfCostInVch;
			public string NotionalCalOn;
			public string NotionalCaption;
			public string NotionalNature;
		}
		/// <summary>
		/// The separate billing setup, read from Master1 by MapSeriesSetups (ApplicableFor V68,
		/// GSTReportBasis V69, SpecifyKeyFeild T26). SaveSeriesSetups writes it back, turning the
		/// double SpecifyKeyFeild into a number and the string and object fields into text.
		/// </summary>
		public struct udtConfigEnableSepBillSet
		{
			public object ApplicableFor;
			public string GSTReportBasis;
			public double SpecifyKeyFeild;
		}
		/// <summary>
		/// The settlement modes of a series: cash, cheque, cash-credit and cards 1 to 10. Switches
		/// and accounts sit in SeriesConfig (MapSeriesSettle, B40-B80 and V18-V29). Captions sit in
		/// Master1 T50-T61 (MapSeriesSettleCaptions). SaveSeriesSettlement writes both groups.
		/// </summary>
		public struct udtConfigEnableSettlementSet
		{
			/// <summary>
			/// The account fields are text here but live in numeric columns. FlagOrNumber stores
			/// Val of the text, so "105" becomes 105.
			/// </summary>
			public string AccountCard1;
			/// <summary>
			/// Has no column of its own. LoadVoucherSeriesConfig copies AccountCashCredit into it,
			/// and MapSeriesSettle does not list it, so card 10's account is saved only through
			/// AccountCashCredit (V29).
			/// </summary>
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
			/// <summary>
			/// The last three switches of the settlement screen, in SeriesConfig B78, B79 and B80.
			/// </summary>
			public bool EnableSettlementPartyAccount;
			public bool EnableShowCashSettlement;
			public bool EnableShowCreditSettlement;
		}
		/// <summary>
		/// The additional field setup of a series. Its head values sit in Master1 T81-T90
		/// (MapSeriesAddFld), and its lines in AFields are GridSetting rows of GridID ItemAddFld
		/// under MasterCode. SaveSeriesAddOptFld writes every head value as text, so a true switch
		/// is stored as "True".
		/// </summary>
		public struct udtMConfigAddFldSet
		{
			/// <summary>
			/// The lines as SeriesGridRows returns them, with one default element after the last
			/// stored row. SaveSeriesAddOptFld writes at most NoofAddFld of them and skips any
			/// without a caption.
			/// </summary>
			public udtMConfigAddFldRowSet[] AFields;
			public double BlankDefValue;
			public string DefOperatorValue;
			public bool EnableMultiline;
			public string FormulaString;
			public string FormulaStringThrough;
			/// <summary>
			/// Set to the series code on load rather than read from a column.
			/// </summary>
			public long MasterCode;
			/// <summary>
			/// The additional field count as text. Load passes it through Val and back, so "3"
			/// stays "3" and a non-numeric value becomes "0". Saving uses Val of it as the line
			/// limit.
			/// </summary>
			public string NoofAddFld;
			public string SetCountSrNo;
			public bool ShowInItmMaster;
			public bool ShowInItmMasterAddField;
			public bool SpcFormula;
		}
		/// <summary>
		/// One grid line, shared by the additional fields and the item description lines. It maps
		/// to the SrNo, Caption, Width (CharSize) and Visible (PickItemInfo) columns of
		/// GridSetting; ValueThrough (T1) is mapped only for additional fields.
		/// </summary>
		public struct udtMConfigAddFldRowSet
		{
			public object AddDesType;
			public string Caption;
			public double CharSize;
			/// <summary>
			/// Kept in GridSetting's Visible column; both save methods write -1 for true and 0 for
			/// false.
			/// </summary>
			public bool PickItemInfo;
			public long SrNo;
			public object ValueThrough;
		}
		/// <summary>
		/// One optional field of a master list, read from one Configuration2 row of an 8/x pair by
		/// LoadOpFld: SrNo V1, Deci V2, NoofOptFld V3, MaitainData T1, Name T2, Type T3. The
		/// list-wide settings on the same rows use other columns (B1-B2, V4-V8, T4-T6), so one row
		/// carries both.
		/// </summary>
		public struct udtConfigMasterOpFldSet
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
		/// <summary>
		/// A generic Configuration2 record for SaveConfiguration: the MasterCode/MasterType pair
		/// plus B1-B101, V1-V82 and T1-T50. These reach the highest columns the maps here read:
		/// B101 in MapInventory and MapInventory1, V82 in MapInventory, and T50 for the last
		/// purchase price list name.
		/// </summary>
		public struct ConfigDetails
		{
			/// <summary>
			/// With MasterType, the key SaveConfiguration deletes by. Both are written first, and
			/// the field loop skips them because their names begin with Master.
			/// </summary>
			public long MasterCode;
			public long MasterType;
			public bool B1;
			public bool B2;
			public bool B3;
			public bool B4;
			public bool B5;
			public bool B6;
			public bool B7;
			public bool B8;
			public bool B9;
			public bool B10;
			public bool B11;
			public bool B12;
			public bool B13;
			public bool B14;
			public bool B15;
			public bool B16;
			public bool B17;
			public bool B18;
			public bool B19;
			public bool B20;
			public bool B21;
			public bool B22;
			public bool B23;
			public bool B24;
			public bool B25;
			public bool B26;
			public bool B27;
			public bool B28;
			public bool B29;
			public bool B30;
			public bool B31;
			public bool B32;
			public bool B33;
			public bool B34;
			public bool B35;
			public bool B36;
			public bool B37;
			public bool B38;
			public bool B39;
			public bool B40;
			public bool B41;
			public bool B42;
			public bool B43;
			public bool B44;
			public bool B45;
			public bool B46;
			public bool B47;
			public bool B48;
			public bool B49;
			public bool B50;
			public bool B51;
			public bool B52;
			public bool B53;
			public bool B54;
			public bool B55;
			public bool B56;
			public bool B57;
			public bool B58;
			public bool B59;
			public bool B60;
			public bool B61;
			public bool B62;
			public bool B63;
			public bool B64;
			public bool B65;
			public bool B66;
			public bool B67;
			public bool B68;
			public bool B69;
			public bool B70;
			public bool B71;
			public bool B72;
			public bool B73;
			public bool B74;
			public bool B75;
			public bool B76;
			public bool B77;
			public bool B78;
			public bool B79;
			public bool B80;
			public bool B81;
			public bool B82;
			public bool B83;
			public bool B84;
			public bool B85;
			public bool B86;
			public bool B87;
			public bool B88;
			public bool B89;
			public bool B90;
			public bool B91;
			public bool B92;
			public bool B93;
			public bool B94;
			public bool B95;
			public bool B96;
			public bool B97;
			public bool B98;
			public bool B99;
			public bool B100;
			public bool B101;
			public double V1;
			public double V2;
			public double V3;
			public double V4;
			public double V5;
			public double V6;
			public double V7;
			public double V8;
			public double V9;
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
			public double V30;
			public double V31;
			public double V32;
			public double V33;
			public double V34;
			public double V35;
			public double V36;
			public double V37;
			public double V38;
			public double V39;
			public double V40;
			public double V41;
			public double V42;
			public double V43;
			public double V44;
			public double V45;
			public double V46;
			public double V47;
			public double V48;
			public double V49;
			public double V50;
			public double V51;
			public double V52;
			public double V53;
			public double V54;
			public double V55;
			public double V56;
			public double V57;
			public double V58;
			public double V59;
			public double V60;
			public double V61;
			public double V62;
			public double V63;
			public double V64;
			public double V65;
			public double V66;
			public double V67;
			public double V68;
			public double V69;
			public double V70;
			public double V71;
			public double V72;
			public double V73;
			public double V74;
			public double V75;
			public double V76;
			public double V77;
			public double V78;
			public double V79;
			public double V80;
			public double V81;
			public double V82;
			public string T1;
			public string T2;
			public string T3;
			public string T4;
			public string T5;
			public string T6;
			public string T7;
			public string T8;
			public string T9;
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
			public string T20;
			public string T21;
			public string T22;
			public string T23;
			public string T24;
			public string T25;
			public string T26;
			public string T27;
			public string T28;
			public string T29;
			public string T30;
			public string T31;
			public string T32;
			public string T33;
			public string T34;
			public string T35;
			public string T36;
			public string T37;
			public string T38;
			public string T39;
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
			public string T50;
		}
		/// <summary>
		/// The captions, sizes and switches of up to five item parameters, read from
		/// ParameterConfig through MapParameter. Parameter n takes caption Pn, max characters Vn,
		/// Predefine V(n+5), the HSN switch Bn and the image switch B(n+5). For example, parameter
		/// 3 reads P3, V3, V8, B3 and B8.
		/// </summary>
		public struct udtInvParameterSetting
		{
			public bool EnableHSNP1;
			public bool EnableHSNP2;
			public bool EnableHSNP3;
			public bool EnableHSNP4;
			public bool EnableHSNP5;
			public bool EnableImage1;
			public bool EnableImage2;
			public bool EnableImage3;
			public bool EnableImage4;
			public bool EnableImage5;
			public string ParaCaption1;
			public string ParaCaption2;
			public string ParaCaption3;
			public string ParaCaption4;
			public string ParaCaption5;
			public double ParaMaxChr1;
			public double ParaMaxChr2;
			public double ParaMaxChr3;
			public double ParaMaxChr4;
			public double ParaMaxChr5;
			public double Predefine1;
			public double Predefine2;
			public double Predefine3;
			public double Predefine4;
			public double Predefine5;
			/// <summary>
			/// Read from ParameterConfig's NumberOfParameter column. When this struct sits inside
			/// udtInvParameterDet, the same field is filled from the first inventory row's V45
			/// instead.
			/// </summary>
			public int SrNo;
		}
		/// <summary>
		/// Account alias numbering in the accounts row: switches B52-B54, StartNumber V14,
		/// TotalLength V15, and Prefix, Suffix and PaddingChr in T9-T11.
		/// </summary>
		public struct udtAccountAutoAliasConfigDetInfo
		{
			public bool AutoGenratedAlias_Account;
			public bool FixLength;
			public string PaddingChr;
			public string Prefix;
			public bool SeperateItemGrp;
			public double StartNumber;
			public string Suffix;
			public double TotalLength;
		}
		/// <summary>
		/// Bill-by-bill options in the accounts row: B27-B38, ShowOriginalBillAmtWithPenRef in B61
		/// and TagBillRef in V6.
		/// </summary>
		public struct udtAccountBillByBillConfigDetInfo
		{
			public bool AutoCreatePartyRefPur;
			public bool AutoCreatePartyRefSale;
			public bool EnableBillRefNarration;
			public bool EnableBillbyBillAllAccount;
			public bool EnableGrpRef;
			public bool EnableSaleMan;
			public bool EnforceFullAmt;
			public bool MaintainBillbyBillDueDate;
			public bool MaintainClearAppendReference;
			public bool MaintainNonPartyAccBillByBill;
			public bool PickDueDateFromGrp;
			public bool ShowOriginalBillAmtWithPenRef;
			public bool ShowPendingRef;
			public double TagBillRef;
		}
		/// <summary>
		/// Cost centre options in the accounts row, B56-B60.
		/// </summary>
		public struct udtAccountCostCenterConfigDetInfo
		{
			public bool MaintainCostCenterAmtAdjust;
			public bool MaintainCostCenterClosingBal;
			public bool MaintainCostCenterNonAcc;
			public bool MaintainCostCenterNonExp;
			public bool MaintainCostCenterOpnBal;
		}
		/// <summary>
		/// Credit limit options in the accounts row, B39-B41.
		/// </summary>
		public struct udtAccountCreditLmtConfigDetInfo
		{
			public bool EnableAdditionalLimit;
			public bool EnableCreditLmtGrp;
			public bool EnableCreditLmtOrd;
		}
		/// <summary>
		/// Discount rate setup in the accounts row, V16-V19 in field order Type, Basis, Setting,
		/// NoSlab. The interest rate setup below uses the same order in V20-V23.
		/// </summary>
		public struct udtAccountDiscountRateConfigDetInfo
		{
			public double DiscountRateBasis;
			public double DiscountRateNoSlab;
			public double DiscountRateSetting;
			public double DiscountRateType;
		}
		public struct udtAccountInterestRateConfigDetInfo
		{
			public double InterestRateBasis;
			public double InterestRateNoSlab;
			public double InterestRateSetting;
			public double InterestRateType;
		}
		/// <summary>
		/// Multi-currency options in the accounts row: CurrecyConversionFactor B24, EnableForex
		/// B26, CurrecyDecimal V4, ForexGainLossAccount V5 and ImpExportCode T2.
		/// </summary>
		public struct udtAccountMultiCurConfigDetInfo
		{
			public bool CurrecyConversionFactor;
			public double CurrecyDecimal;
			public bool EnableForex;
			public double ForexGainLossAccount;
			public string ImpExportCode;
		}
		/// <summary>
		/// Salesman options in the accounts row: switches B42-B51 and numbers V7-V13. The texts
		/// alternate caption and applicability, so Caption1 is T3, App1 is T4, Caption2 is T5, and
		/// so on up to App3 in T8.
		/// </summary>
		public struct udtAccountSalesManConfigDetInfo
		{
			public bool AllCommissionMasterShow;
			public string CommissionApp1;
			public string CommissionApp2;
			public string CommissionApp3;
			public string CommissionCaption1;
			public string CommissionCaption2;
			public string CommissionCaption3;
			public double NumberOfSaleman;
			public double SMComMode;
			public bool SMCommInAccount;
			public double SMDefCommPick;
			public bool SMItemBBBRefSaleman;
			public bool SMItemContinue;
			public bool SMPayment;
			public bool SMPostCommAcc;
			public bool SMPurchase;
			public double SMRate;
			public bool SMReceipt;
			public bool SMSale;
			public bool SMSepComm;
			public double SalesManCaption1;
			public double SalesManCaption2;
			public double SalesManCaption3;
		}
		/// <summary>
		/// Accounts settings from Configuration2 pair 1/TypeConfigAcc via MapAcc. The top-level
		/// switches use B1-B23 and B62, the numbers V1-V3, and the texts T1 and T12; the nested
		/// groups take the columns in between. No field here takes B25 or B55.
		/// </summary>
		public struct udtAccountConfiguration
		{
			public double AccImageBasis;
			public bool AccWiseDiscRate;
			public bool AccWiseIntrestRate;
			public bool AccountAddCategory;
			public bool AccountCurrentBalance;
			public bool AccountCurrentBalanceTillDate;
			public double BalanceSheetStkUpdation;
			public bool BankReconcilation;
			public bool BillByBill;
			public bool Budgets;
			public bool ChequePrinting;
			public bool CompanyActDeprecition;
			public string CompanyFSSAILicNo;
			public bool CostCentres;
			public bool CreditBalUnderCrGrp;
			public bool CreditLimit;
			public bool DebitBalUnderDrGrp;
			public bool EnableAccImage;
			public bool EnableAutoAlias;
			public bool EnableFSSAILicNo;
			public bool EnableMultiContacts;
			public bool EnableSettlementNonAccVch;
			public double GPPercent;
			public string ImgAccFolder;
			public bool LedgerReconciliation;
			public bool MaintainBirthAnniversary;
			public bool MultiCurrency;
			public bool PostDated;
			public bool SalesManBroker;
			public udtAccountAutoAliasConfigDetInfo udtAccountAutoAliasConfigDet;
			public udtAccountBillByBillConfigDetInfo udtAccountBillByBillConfigDet;
			public udtAccountCostCenterConfigDetInfo udtAccountCostCenterConfigDet;
			public udtAccountCreditLmtConfigDetInfo udtAccountCreditLmtConfigDet;
			public udtAccountDiscountRateConfigDetInfo udtAccountDiscountRateConfigDet;
			public udtAccountInterestRateConfigDetInfo udtAccountInterestRateConfigDet;
			public udtAccountMultiCurConfigDetInfo udtAccountMultiCurConfigDet;
			public udtAccountSalesManConfigDetInfo udtAccountSalesManConfigDet;
		}
		/// <summary>
		/// Default info settings from pair 2/TypeConfigDefaultInfo (MapDefaultInfo): switches
		/// B1-B3, date, currency and place numbers V1-V8, and currency and logo texts T1-T7.
		/// </summary>
		public struct udtDefaultInfoConfiguration
		{
			public string CompanyBGLogo;
			public string CompanyLogo;
			public double Country;
			public string CurrencyChar;
			public double CurrencyDecimalPlace;
			public string CurrencyFont;
			public string CurrencyString;
			public string CurrencySubString;
			public string CurrencySymbol;
			public double DateFormat;
			public double DateSeparator;
			public bool EnableCompBGLogo;
			public bool EnableCompLogo;
			public double FormatCurrency;
			public double IRD_Normal;
			public long MasterCode;
			public long MasterType;
			public bool SkipCurrency;
			public double State;
			public double TimeFormat;
			public double VchDateBefore;
		}
		/// <summary>
		/// General settings from pair 3/TypeConfigGeneral (MapGeneral): switches B1-B18 and the two
		/// numbers V1-V2.
		/// </summary>
		public struct udtGeneralConfiguration
		{
			public bool AskRemarkModCancel;
			public bool EnableAuditDetail;
			public bool EnableBindDataWithHDD;
			public bool EnableChangeVchtypeCaption;
			public bool EnableDataCheckList;
			public bool EnableEndListMasterList;
			public bool EnableImageAndSignWithUser;
			public bool EnableMasterApproval;
			public bool EnableMasterControlGrouping;
			public bool EnablePrintDuplicateCopyReprint;
			public bool EnableSeriesControlGrouping;
			public bool EnableThoughtOfDay;
			public bool EnableTrackingInVch;
			public bool EnableUserDetailVchMaster;
			public bool EnableVchAudit;
			public bool EnableVchImages;
			public bool EnableVoucherApproval;
			public double MaintainDeleteExportFileOnCloseCompany;
			public double MaintainIntelligentSearchMasterList;
			public bool MaintainNotes;
			public long MasterCode;
			public long MasterType;
		}
		/// <summary>
		/// The B2C QR details in the GST row, T4-T7.
		/// </summary>
		public struct udtGSTB2CQRDetInfo
		{
			public string BankAccountNo;
			public string IFSCCode;
			public string Name;
			public string UPIID;
		}
		/// <summary>
		/// The e-invoice details in the GST row: T8-T11 and the sub-user switch in B10.
		/// </summary>
		public struct udtGSTEInvoiceDetInfo
		{
			public string CompanyDeliveryPlace;
			public string GSPPassword;
			public string GSPUserID;
			public string PinCode;
			public bool RistrictSubUserAddModify;
		}
		/// <summary>
		/// The e-way bill details in the GST row: switches B8-B9, amounts and format V3-V6, and
		/// texts T12-T15. These are separate columns from the e-invoice struct's fields of the same
		/// names.
		/// </summary>
		public struct udtGSTEWayBillDetInfo
		{
			public double BaseAmtEwayBill;
			public string CompanyDeliveryPlace;
			public double EWayBillBaseAmt;
			public double EWayBillFormat;
			public bool EnableOnlyB2BTran;
			public double EwayBillDistance;
			public string GSPPassword;
			public string GSPUserID;
			public string PinCode;
			public bool RistrictSubUserAddModify;
		}
		/// <summary>
		/// GST settings from pair 4/TypeConfigGSTInfo (MapGST): switches B1-B7, GSTType V1,
		/// TypeofDealer V2, ReturnFillingFeq V7, MinDigitHSNNo V8, captions and GSTIN T1-T3, and
		/// TIN T16, plus the three nested groups.
		/// </summary>
		public struct udtGSTInfoConfiguration
		{
			public string AddCessCaption;
			public string CessCaption;
			public bool EnableAddCess;
			public bool EnableB2CQRCode;
			public bool EnableCess;
			public bool EnableEInvoice;
			public bool EnableEwayBill;
			public bool EnableGST;
			public bool EnableInvRemovalDate;
			public string GSTIN;
			public double GSTType;
			public long MasterCode;
			public long MasterType;
			public double MinDigitHSNNo;
			public double ReturnFillingFeq;
			public string TIN;
			public double TypeofDealer;
			public udtGSTB2CQRDetInfo udtGSTB2CQRDet;
			public udtGSTEInvoiceDetInfo udtGSTEInvoiceDet;
			public udtGSTEWayBillDetInfo udtGSTEWayBillDet;
		}
		/// <summary>
		/// TDS/TCS settings from pair 5/TypeConfigTDSTCS (MapTDSTCS): switches B1-B4 and the two
		/// states V1-V2. The address and contact texts are T1-T18, and the responsible person's
		/// texts are T19-T36.
		/// </summary>
		public struct udtTDSTCSConfiguration
		{
			public string AltEmail;
			public string AltMobNo;
			public string AltSTDCode;
			public string AltTelNo;
			public string AreaLocation;
			public string Email;
			public bool EnableTCS;
			public bool EnableTDS;
			public bool EnableTDS_TCS_Amt;
			public string FlatNo;
			public long MasterCode;
			public long MasterType;
			public string MobNo;
			public string PayeeCatagory;
			public string Pincode;
			public string PremisesBuilding;
			public string ResponsiblePerson_AltEmail;
			public string ResponsiblePerson_AltMobNo;
			public string ResponsiblePerson_AltSTDCode;
			public string ResponsiblePerson_AltTelNo;
			public string ResponsiblePerson_AreaLocation;
			public string ResponsiblePerson_Designation;
			public string ResponsiblePerson_Email;
			public string ResponsiblePerson_FlatNo;
			public string ResponsiblePerson_MobNo;
			public string ResponsiblePerson_Name;
			public string ResponsiblePerson_PANNo;
			public string ResponsiblePerson_Pincode;
			public string ResponsiblePerson_PremisesBuilding;
			public string ResponsiblePerson_Road;
			public string ResponsiblePerson_STDCode;
			public string ResponsiblePerson_SoWoDo;
			public double ResponsiblePerson_State;
			public string ResponsiblePerson_TelNo;
			public string ResponsiblePerson_TownCityDistrict;
			public string Road;
			public bool RoundOffDutyAmt;
			public string STDCode;
			public double State;
			public string TDSCaption;
			public string TDSCircle;
			public string TDSTANNo;
			public string TelNo;
			public string TownCityDistrict;
		}
		/// <summary>
		/// Item alias numbering: switches B18-B20 via MapInventory2, and StartNumber, TotalLength,
		/// PaddingChr, Prefix and Suffix via MapInventory (V40-V41, T18-T20).
		/// </summary>
		public struct udtInvAutoAliasDetInfo
		{
			public bool AutoGenratedAlias_Item;
			public bool FixLength;
			public string PaddingChr;
			public string Prefix;
			public bool SeperateItemGrp;
			public double StartNumber;
			public string Suffix;
			public double TotalLength;
		}
		public struct udtInvBatchDetInfo
		{
			public double AllowIssuedExpired;
			public double AllowNegativeStk;
			public double AutoGenerateFrequency;
			public double AutoGenerateStartingNumber;
			public bool AutoGenerated;
			public bool BatchConfig;
			public string BatchSalePriceName1;
			public string BatchSalePriceName2;
			public string BatchSalePriceName3;
			public bool CarryExpBatchesNextFY;
			public bool CarryNegStkNextFY;
			public string DrugLic1;
			public string DrugLic2;
			public bool EnableBatchPromptSalePrice;
			public bool EnforceFullQtyBatches;
			public double ExpiryDateType;
			public bool MaintainDateWise;
			public bool MaintainDescription;
			public bool MaintainDiscount;
			public bool MaintainDrugLicence;
			public bool MaintainExpDate;
			public bool MaintainMRP;
			public bool MaintainManuFacturingDate;
			public bool MaintainManufactureName;
			public bool MaintainMarkup;
			public bool MaintainNarration;
			public bool MaintainRowWiseAmt;
			public bool MaintainSalePrice;
			public bool MaintainSupplier;
			public double ManufatureDateType;
			public double NoOfDescription;
			public bool PenBatchesTillVchDate;
			public bool PickVchNoIn;
			public double PriceFld;
			public string WarningShown;
			public bool ZeroStkBatchesApped;
			/// <summary>
			/// ConfigDescription rows of ConfigDesType 1 followed by one default element
			/// (DescriptionRows).
			/// </summary>
			public udtConfigDescriptionRow[] udtInvBatchDescriptionDet;
		}
		/// <summary>
		/// Bin switches, MapInventory1 B59-B60.
		/// </summary>
		public struct udtInvBinDetInfo
		{
			public bool EnableBinStkINOutwardVch;
			public bool EnableBinStkInWardEmpty;
		}
		/// <summary>
		/// Bundle options: mode, start, length and price field from MapInventory V36-V39; names,
		/// image path, prefix, suffix and padding from T21-T28; switches from MapInventory2
		/// B26-B32.
		/// </summary>
		public struct udtInvBundleDetInfo
		{
			public string BundleDisplayName;
			public bool BundleImage;
			public string BundleImagePath;
			public bool BundleMaintainDiscount;
			public bool BundleMaintainMRP;
			public bool BundleMaintainMark;
			public bool BundleMaintainSP;
			public double BundlePriceFld;
			public string BundleSPName1;
			public string BundleSPName2;
			public string BundleSPName3;
			public bool FixLength;
			public bool MaintainUID;
			public double ModeOfBundle;
			public string PaddingChr;
			public string Prefix;
			public double StartNo;
			public string Suffix;
			public double TotalLength;
		}
		/// <summary>
		/// Sale-from-purchase price calculation: MapInventory1 V9-V14 and V16, and MapInventory2
		/// B24, B25 and B61.
		/// </summary>
		public struct udtInvCalSaleFromPurchDetInfo
		{
			public bool EnableMRPCalc;
			public bool EnableSalePriceCalMaturVach;
			public double GPDefaultValueMRP;
			public double GPDefaultValueSP1;
			public double GPDefaultValueSP2;
			public double GPDefaultValueSP3;
			public double PickProfitValueFrom;
			public double PriceUpdate;
			public double ProfitBasis;
			public bool SalePriceCalAfterSave;
		}
		/// <summary>
		/// Item discount modes, MapInventory B69-B76 (sale four, then purchase four).
		/// </summary>
		public struct udtInvDiscountConfigDetInfo
		{
			public bool PurDiscMode_AnyPartySameItem;
			public bool PurDiscMode_DefItemMaster;
			public bool PurDiscMode_PartyItemWise;
			public bool PurDiscMode_SamePartySameItem;
			public bool SaleDiscMode_AnyPartySameItem;
			public bool SaleDiscMode_DefItemMaster;
			public bool SaleDiscMode_PartyItemWise;
			public bool SaleDiscMode_SamePartySameItem;
		}
		/// <summary>
		/// Gate pass applicability, MapInventory2 B88 and B94-B98.
		/// </summary>
		public struct udtInvGatePassDetInfo
		{
			public bool ApplicableInDeliveryNote;
			public bool ApplicableInMRN;
			public bool ApplicableInPurcReturn;
			public bool ApplicableInPurchase;
			public bool ApplicableInSaleReturn;
			public bool ApplicableInSales;
		}
		public struct udtInvICSystemDetInfo
		{
			public bool EnableOutputTrackingWindowMaterialIssue;
			/// <summary>
			/// Internal challan options: consolidation from MapInventory V80, the output tracking
			/// switch from MapInventory2 B100, and item-wise pending references from MapInventory3
			/// B12.
			/// </summary>
			public double InternalChalanConsolidated;
			public bool ShowItemWisePendRef;
		}
		/// <summary>
		/// Indent options: MapInventory1 B46-B52, consolidation in MapInventory V79, and
		/// EnableHideValue in MapInventory2 B78.
		/// </summary>
		public struct udtInvIndentDetInfo
		{
			public bool AutoCreateAdjIndentRef;
			public bool EnableHideValue;
			public bool EnableProductionOrder;
			public bool EnablepurcRequition;
			public double IndentConsolidatedItemWise;
			public bool PendingChallanItemWise;
			public bool PendingIndentTillDate;
			public bool RistrictModifyIndentAdjWithStkTransfer;
			public bool RistrictStkTransferWithoutIndent;
		}
		/// <summary>
		/// Job card numbering and tagging: StartingNo and JobCardType from MapInventory V69-V70,
		/// Prefix and Sufix from T32-T33, and the tag switches from MapInventory3 B1-B3, B8 and
		/// B13.
		/// </summary>
		public struct udtInvJobCardDetInfo
		{
			public bool ItemWisePenRef;
			public double JobCardType;
			public string Prefix;
			public double StartingNo;
			public string Sufix;
			public bool TagBom;
			public bool TagItem;
			public bool TagParty;
			public bool TagProcessBom;
		}
		/// <summary>
		/// Job work in options: MapInventory V21, V22, V63 and V72, MapInventory1 B25-B33,
		/// MapInventory2 B85 and MapInventory3 B15.
		/// </summary>
		public struct udtInvJobworkInDetInfo
		{
			public bool EnableJobOrderIn;
			public bool EnableJobWorkIn_AutoCreateAdjOrdReference;
			public double EnableJobWorkIn_ConsolidatePickingOrders;
			public double EnableJobWorkIn_DefaultItem;
			public bool EnableJobWorkIn_EnableBillRefForMR;
			public bool EnableJobWorkIn_EnablePendingOrderItemWise;
			public bool EnableJobWorkIn_MaintainWastage;
			public double EnableJobWorkIn_PickChargesFrom;
			public double EnableJobWorkIn_PickingOrderPrice;
			public bool EnableJobWorkIn_RestrictJOModificationAfterSale;
			public bool EnableJobWorkIn_RestrictSalesChallanWOOrder;
			public bool EnableJobWorkIn_Sale;
			public bool EnableJobWorkIn_ShowPendingOrderTillVchDate;
			public bool EnableJobWorkIn_TrackFinishGoods;
			public bool EnableJobWorkIn_TrackPorcessWiseOutPut;
		}
		/// <summary>
		/// Job work out options: MapInventory V23, V24, V64 and V73, MapInventory1 B35-B45,
		/// MapInventory2 B86 and MapInventory3 B16.
		/// </summary>
		public struct udtInvJobworkOutDetInfo
		{
			public bool EnableJobOrderOut;
			public bool EnableJobWorkOutDirectTransfer;
			public bool EnableJobWorkOut_AutoCreateAdjOrdReference;
			public double EnableJobWorkOut_ConsolidatePickingOrders;
			public double EnableJobWorkOut_DefaultItem;
			public bool EnableJobWorkOut_EnablePendingOrderItemWise;
			public bool EnableJobWorkOut_EnablePurcRefForMR;
			public bool EnableJobWorkOut_JobTranfQty;
			public bool EnableJobWorkOut_MaintainWastage;
			public double EnableJobWorkOut_PickChargesFrom;
			public double EnableJobWorkOut_PickingOrderPrice;
			public bool EnableJobWorkOut_Purchase;
			public bool EnableJobWorkOut_RestrictJOModificationAfterPurc;
			public bool EnableJobWorkOut_RestrictSalesChallanWOOrder;
			public bool EnableJobWorkOut_ShowPendingOrderTillVchDate;
			public bool EnableJobWorkOut_TrackFinishGoods;
			public bool EnableJobWorkOut_TrackPorcessWiseOutPut;
		}
		/// <summary>
		/// MRP options: price field count from MapInventory V35, price names from T15-T17, and
		/// switches from MapInventory1 B98-B101.
		/// </summary>
		public struct udtInvMRPDetInfo
		{
			public bool EnableMRPPromptSalePrice;
			public string MRPSalePriceName1;
			public string MRPSalePriceName2;
			public string MRPSalePriceName3;
			public bool MaintainGrpMRP;
			public bool MaintainSalePrice;
			public bool MaintainZeroQty;
			public double NoofSalePriceFld;
		}
		/// <summary>
		/// Manufacturing switches: MapInventory1 B53, B55 and B56, and EnableStandardWastage from
		/// MapInventory2 B70.
		/// </summary>
		public struct udtInvManufFeatureDetInfo
		{
			public bool EnableBOMMarkup;
			public bool EnablePAltItemTagBom;
			public bool EnableProductionPlanning;
			public bool EnableStandardWastage;
		}
		public struct udtInvMarkupConfigDetInfo
		{
			public bool PurMarkupMode_AnyPartySameItem;
			public bool PurMarkupMode_DefItemMaster;
			public bool PurMarkupMode_PartyItemWise;
			public bool PurMarkupMode_SamePartySameItem;
			public bool SaleMarkupMode_AnyPartySameItem;
			public bool SaleMarkupMode_DefItemMaster;
			public bool SaleMarkupMode_PartyItemWise;
			public bool SaleMarkupMode_SamePartySameItem;
		}
		/// <summary>
		/// Item-level material centre switches, MapInventory1 B57-B58.
		/// </summary>
		public struct udtInvMultiGodownDetInfo
		{
			public bool EnableItemLevelMC;
			public bool EnableItemLevelMCStkShow;
		}
		/// <summary>
		/// Barcode and batch format options under parameters. MapInventory gives V42-V44, V50-V52
		/// and T29-T30. MapInventory2 gives the switches B33-B35 and B37-B38.
		/// </summary>
		public struct udtInvParameterUBCDetInfo
		{
			public bool BarcodeDuplicateAllow;
			public double BarcodeFormat;
			public string BarcodeImagePath;
			public double BarcodeLength;
			public bool BarcodeMaintainImage;
			public double BarcodeMode;
			public string BarcodePrefix;
			public bool BarcodeUnique;
			public double BatchExpiryDateFormat;
			public double BatchManufactureFormat;
			public bool MaintainBatchManufacture;
			public bool MaintainExpiryDate;
			public double ParaTypeBatch;
		}
		/// <summary>
		/// Parameter options spread over all four inventory rows. MapInventory gives V25, V26, V62,
		/// T2-T4, T31 and T34. MapInventory1 gives B61-B76, V15 and V17. MapInventory2 gives B64
		/// and B82. MapInventory3 gives B6, B9 and B21.
		/// </summary>
		public struct udtInvParameterDetInfo
		{
			public bool DisableDropDownList;
			public bool EnableParameterPromptSalePrice;
			public bool EnableParamterHSNCode;
			public bool EnableParamterImage;
			public bool EnableUBCPurchaseOrderEntry;
			public bool EnforceFullQty;
			public double LotNoConfig;
			public string LotNoImagePath;
			public bool MaintainBarcode;
			public bool MaintainCriticalLevel;
			public bool MaintainCriticalLevelMC;
			public bool MaintainDateWise;
			public bool MaintainDiscount;
			public bool MaintainIncomingDateWise;
			public bool MaintainLotNumber;
			public bool MaintainLotNumberImage;
			public bool MaintainMRP;
			public bool MaintainMarkup;
			public bool MaintainNarration;
			public double MaintainParaGridSetting;
			public bool MaintainRowWisePriceAmt;
			public bool MaintainSalesPrice;
			public bool MaintainSupplierDetails;
			public bool MaintainTrackingNo;
			public double NumberofParameter;
			public double NumberofPriceFld;
			public string ParameterNarration;
			public double ParameterNegativeWarning;
			public string ParameterSalePriceName1;
			public string ParameterSalePriceName2;
			public string ParameterSalePriceName3;
			/// <summary>
			/// Only its SrNo is filled here, from MapInventory V45. The per-group captions and
			/// sizes come from LoadConfigParameter.
			/// </summary>
			public udtInvParameterSetting udtInvParameterSettingDet;
			public udtInvParameterUBCDetInfo udtInvParameterUBCDet;
		}
		/// <summary>
		/// Price modes from three rows. MapInventory gives the mode switches B59-B68, B100-B101 and
		/// the structure IDs V13-V14. Row 6/5 gives the multi-price options and line counts V1-V4
		/// and the list names. MapInventory2 gives the update-in-master switches B59-B60.
		/// </summary>
		public struct udtInvPriceModeConfigDetInfo
		{
			public double InputTax_MultiPriceList;
			public bool MaintainPurcDefaultMultiPrice;
			public bool MaintainSaleDefaultMultiPrice;
			public double OutputTax_MultiPriceList;
			public double PartyPurStructureID;
			public double PartySaleStructureID;
			public bool PurPriceMode_AnyPartySameItem;
			public bool PurPriceMode_DefItemMaster;
			/// <summary>
			/// 25 purchase price list names taken from T26-T50 of row 6/5.
			/// </summary>
			public string[] PurPriceMode_MultiPriceLineName;
			public double PurPriceMode_MultiPriceLines;
			public bool PurPriceMode_MultiPriceList;
			public double PurPriceMode_MultiPriceOption;
			public bool PurPriceMode_PartyItemWise;
			public bool PurPriceMode_SamePartySameItem;
			public bool SalePriceMode_AnyPartySameItem;
			public bool SalePriceMode_DefItemMaster;
			/// <summary>
			/// 25 sale price list names taken from T1-T25 of row 6/5. Each name is an empty string
			/// when the row is missing or the column is null.
			/// </summary>
			public string[] SalePriceMode_MultiPriceLineName;
			public double SalePriceMode_MultiPriceLines;
			public bool SalePriceMode_MultiPriceList;
			public double SalePriceMode_MultiPriceOption;
			public bool SalePriceMode_PartyItemWise;
			public bool SalePriceMode_SamePartySameItem;
			public bool UpdateSelectedPriceInMasterPurchase;
			public bool UpdateSelectedPriceInMasterSales;
		}
		/// <summary>
		/// Process management options: MapInventory1 V5-V7, MapInventory2 B65-B68, B73, B76, B79
		/// and B84, and MapInventory3 B4-B5.
		/// </summary>
		public struct udtInvProcessManageDetInfo
		{
			public bool AllowPendingReffromMultipleProcesses;
			public double DefaultAccount;
			public bool EnableAccountingEntryForLabour;
			public bool EnableDateOfCreation;
			public bool EnableLabourChargesMarkup;
			public bool EnableMachine;
			public bool EnableProcessBOM;
			public bool EnableProcessWisePrice;
			public bool EnableTrackMachineCapacity;
			public bool EnableWorker;
			public bool EnableWorkerLabourCharges;
			public double LabourChargesAppiedOn;
			public double LabourChargesMarkup;
		}
		/// <summary>
		/// Purchase challan options: price pick and consolidation from MapInventory V20 and V75,
		/// MapInventory1 B18-B23, and RestrictChallanAfterPurchase from MapInventory2 B75.
		/// </summary>
		public struct udtInvPurchaseChalanDetInfo
		{
			public bool EnablePendingPurchChallan;
			public bool PCAutoCreateAdjChallanRef;
			public double PCConsolidatePickingChallan;
			public double PCPickingChallanPrice;
			public bool PCShowPendingChallanPick;
			public bool RestrictChallanAfterPurchase;
			public bool RestrictPurReturnWOChallan;
			public bool RestrictPurcWOChallan;
			public bool SkipDefPricePurcChallan;
		}
		/// <summary>
		/// Purchase order options: MapInventory V18, V59, V60 and V71, MapInventory1 B1-B7, and the
		/// field switches from MapInventory2 B54-B58.
		/// </summary>
		public struct udtInvPurchaseOrderDetInfo
		{
			public bool EnablePaymentTerm;
			public bool EnablePendingPurchOrder;
			public bool EnablePurchOrderItem;
			public bool EnablePurchOrderOpenOrder;
			public bool EnablePurchOrderParty;
			public bool EnablePurchOrderPrice;
			public bool EnablePurchOrderQty;
			public bool EnablePurchOrderSalesMan;
			public bool POAutoCreateAdjOrdReference;
			public double POConsolidatePickingOrders;
			public double POPickingOrderPrice;
			public bool POShowPendingOrderTillVchDate;
			public double PurchOrderItemList;
			public double PurchOrderPartyList;
			public bool RestrictPOModificationAfterPurc;
			public bool RestrictPurChallanWOOrder;
		}
		/// <summary>
		/// Purchase quotation options: MapInventory B89-B92, V16, V55, V56 and V77, and the field
		/// switches from MapInventory2 B44-B48.
		/// </summary>
		public struct udtInvPurchaseQuotationDetInfo
		{
			public double EnableItemPickingFromPurchaseQuotation;
			public bool EnablePendingPurchQuotation;
			public bool EnablePurchQuotationItem;
			public bool EnablePurchQuotationOpenQuote;
			public bool EnablePurchQuotationParty;
			public bool EnablePurchQuotationPrice;
			public bool EnablePurchQuotationQty;
			public bool EnablePurchQuotationSalesMan;
			public bool PQEnableQuotaionRef;
			public double PQPriceQutationPick;
			public bool PQShowPendingTillDate;
			public double PurchQuotationItemList;
			public double PurchQuotationPartyList;
		}
		/// <summary>
		/// Per-voucher pure inventory switches, MapInventory2 B21-B23.
		/// </summary>
		public struct udtInvPureInventoryDetInfo
		{
			public bool EnablePureInvMatIssue;
			public bool EnablePureInvMatRece;
			public bool EnablePureInvStkTrans;
		}
		/// <summary>
		/// QC options: QCType from MapInventory1 V8, the voucher switches from MapInventory2
		/// B89-B93, and the sale return and internal challan switches from MapInventory3 B10-B11.
		/// </summary>
		public struct udtInvQCModuleDetInfo
		{
			public bool EnableInternalChallanRecQC;
			public bool EnableMRNQC;
			public bool EnableProductionQC;
			public bool EnablePurchaseQC;
			public bool EnableSaleReturnQC;
			public bool EnableStockJournalQC;
			public bool EnableStockTransferQC;
			public double QCType;
		}
		/// <summary>
		/// Sale challan options: price pick and consolidation from MapInventory V19 and V74,
		/// MapInventory1 B9-B16, and RestrictChallanAfterSales from MapInventory2 B74.
		/// </summary>
		public struct udtInvSaleChalanDetInfo
		{
			public bool AutoCreateAdjChallanRef;
			public double ConsolidatePickingChallan;
			public bool EnableDelevryNoteAfterSale;
			public bool EnableDelevryNoteBeforeSale;
			public bool EnablePendingSaleChallan;
			public double PickingChallanPrice;
			public bool RestrictChallanAfterSales;
			public bool RestrictSaleReturnWOChallan;
			public bool RestrictSalesWOChallan;
			public bool ShowPendingChallanPick;
			public bool SkipDefPriceSaleChallan;
		}
		/// <summary>
		/// Sale order options: MapInventory B93-B99, V17, V57, V58 and V66, and the field switches
		/// from MapInventory2 B49-B53.
		/// </summary>
		public struct udtInvSaleOrderDetInfo
		{
			public bool AutoCreateAdjOrdReference;
			public double ConsolidatePickingOrders;
			public bool EnablePaymentTerm;
			public bool EnablePendingSaleOrder;
			public bool EnableSaleOrderItem;
			public bool EnableSaleOrderOpenOrder;
			public bool EnableSaleOrderParty;
			public bool EnableSaleOrderPrice;
			public bool EnableSaleOrderQty;
			public bool EnableSaleOrderSalesMan;
			public double PickingOrderPrice;
			public bool RestrictSOModificationAfterSale;
			public bool RestrictSalesChallanWOOrder;
			public double SaleOrderItemList;
			public double SaleOrderPartyList;
			public bool ShowPendingOrderTillVchDate;
		}
		/// <summary>
		/// Sale quotation options: MapInventory B85-B88, V15, V53, V54 and V76, and the field
		/// switches from MapInventory2 B39-B43.
		/// </summary>
		public struct udtInvSaleQuotationDetInfo
		{
			public double EnableItemPickingFromSaleQuotation;
			public bool EnablePendingSaleQuotation;
			public bool EnableQuotaionRef;
			public bool EnableSaleQuotationItem;
			public bool EnableSaleQuotationOpenQuote;
			public bool EnableSaleQuotationParty;
			public bool EnableSaleQuotationPrice;
			public bool EnableSaleQuotationQty;
			public bool EnableSaleQuotationSalesMan;
			public double PriceQutationPick;
			public double SaleQuotationItemList;
			public double SaleQuotationPartyList;
			public bool ShowPendingTillDate;
		}
		/// <summary>
		/// Serial number options: MapInventory V32-V34, V47-V49 and T11-T14, and the switches from
		/// MapInventory2 B1-B17 and B36.
		/// </summary>
		public struct udtInvSerialNoDetInfo
		{
			public double AutoGenerateFrequency;
			public double AutoGenerateStartingNumber;
			public bool AutoGenerated;
			public bool CarryNegativeNextFY;
			public bool DateSrnoReceive;
			public double DescriptionNumber;
			public bool EnableSerialNoPromptSalePrice;
			public bool FullQtyAllocation;
			public bool MaintainAltSubQty;
			public bool MaintainDescription;
			public bool MaintainImage;
			public string MaintainImagePath;
			public bool MaintainInstallationDate;
			public bool MaintainItemSerialWarranty;
			public bool MaintainMRP;
			public bool MaintainNameofSupplier;
			public bool MaintainSalePrice;
			public double NumberofPriceFld;
			public bool OutwardVchDate;
			public bool OutwardVchDateShorting;
			public bool PickBarcode;
			public bool PickSerialNoMC;
			public double PurchaseRowColumnCursor;
			public double SalesRowColumnCursor;
			public bool SerialNoGridSetting;
			public string SerialNoSalePriceName1;
			public string SerialNoSalePriceName2;
			public string SerialNoSalePriceName3;
			/// <summary>
			/// ConfigDescription rows of ConfigDesType 2 followed by one default element.
			/// </summary>
			public udtConfigDescriptionRow[] udtInvSerialDescriptionDet;
		}
		/// <summary>
		/// Work order options: MapInventory V65, V67 and V78, and MapInventory2 B71, B72, B77, B80,
		/// B81 and B83.
		/// </summary>
		public struct udtInvWorkOrderDetInfo
		{
			public double AdjustWORefProdVchGrp;
			public double BasedOn;
			public bool CreateStkTransferRefWorkOrderInputGood;
			public bool EnableAdjustWORefProdVch;
			public bool EnableParty;
			public bool ShowItemTrackingNo;
			public bool ShowItemWiseWorkOrderList;
			public bool SkipStkTransferRefSameStkProcessMC;
			public double WorkOrderConsolidatedItemWise;
		}
		/// <summary>
		/// Inventory settings gathered by LoadConfigInventory from four Configuration2 rows of
		/// MasterCode 6: MapInventory on 6/TypeConfigInventory, MapInventory1 on 6/5, MapInventory2
		/// on 6/4 and MapInventory3 on 6/3. It also takes the price list names of 6/5 and the batch
		/// and serial description lines. A nested group can draw on several of these rows.
		/// </summary>
		public struct udtInventoryConfiguration
		{
			// Inventory voucher types the pure-inventory account settings apply to.
			public enum EnumInventryVchtype { MatRece = 4, MatIssue = 11, PackingIssue = 39 }
			/// <summary>
			/// The pure inventory voucher switch, MapInventory B5. The per-voucher switches sit in
			/// udtInvPureInventoryDet.
			/// </summary>
			public bool AccountingPureInventoryVch;
			public bool AllocateAddExpenseCost;
			public bool AllocateAdditionalExpensesVchWise;
			public bool AllocateCostFactors;
			public bool AllocateExpensesPurToItem;
			public bool AllowPurcRetInPurVch;
			public bool AllowSaleRetInSalesVch;
			public double AltQtyDecimal;
			public bool AltUnit;
			public double AutoStkJournalSeries;
			public bool CalSaleFromPurcPrice;
			public bool CarryPendingMI_RecToNextFY;
			public bool EnableAutoAlias;
			public bool EnableBatch;
			public bool EnableBin;
			public bool EnableBundle;
			public bool EnableCustLoyalityPoint;
			public bool EnableDateWiseItemPricing;
			public bool EnableFreeQtyinVch;
			public bool EnableGatePassSystem;
			public bool EnableIndent;
			public bool EnableInternalChalanSystem;
			public bool EnableItemWiseDiscount;
			public bool EnableItemWiseMarkup;
			public bool EnableItemWisePendingRefReceiptNote;
			public bool EnableItemWisePendingRefReturnMaterial;
			public bool EnableItmImage;
			public bool EnableItmVchImage;
			public bool EnableJobCardNo;
			public bool EnableJobWork;
			public bool EnableJobWorkOutSite;
			public bool EnableManufactureFeatures;
			public bool EnableMultiGodown;
			public bool EnableNotional;
			public bool EnablePackingList;
			public bool EnablePartyWiseItemList;
			public bool EnablePartywiseItems;
			public bool EnableProcessManagement;
			public bool EnablePurcChallan;
			public bool EnablePurcOrder;
			public bool EnablePurcQuotation;
			/// <summary>
			/// The discount and markup structure switches come from MapInventory3 B17-B20, and the
			/// structure values come from MapInventory1 V18-V21.
			/// </summary>
			public bool EnablePurchaseDiscountStructure;
			public bool EnablePurchaseMarkupStructure;
			public bool EnablePurchasePlanning;
			public bool EnableQtySystem;
			public bool EnableSaleDiscountStructure;
			public bool EnableSaleMarkupStructure;
			public bool EnableSalePurChallan;
			public bool EnableSalePurOrder;
			public bool EnableSalePurcQuotation;
			public bool EnableSchemes;
			public bool EnableStockJournalEntryInSaleVch;
			public bool EnableWorkOrder;
			public bool HideConFactor;
			public string ImgItmFolder;
			public bool ItemAddCategory;
			public double ItemDiscountPriceDecimal;
			public double ItemImageBasis;
			public double ItemPriceDecimal;
			public bool MRPWiseDetails;
			public bool MaintainDrugLicence;
			public bool MaintainMCWiseStockValuation;
			public bool MaintainSeparateBillQty;
			/// <summary>
			/// Forced to 6 for both MasterCode and MasterType at the end of LoadConfigInventory,
			/// whatever LoadRow set.
			/// </summary>
			public long MasterCode;
			public long MasterType;
			public bool ParameterDetails;
			public double PickItemSizeInformation;
			public bool PurPriceMode_UpdatePrice;
			public double PurchaseDiscountStructure;
			public double PurchaseMarkupStructure;
			public double QtyDecimal;
			public double SaleDiscountStructure;
			public double SaleMarkupStructure;
			public bool SalePriceMode_UpdatePrice;
			public double SchemesType;
			public bool SeparateStkUpdationInDualVch;
			public bool SeparateStkValuationMethodForItems;
			public bool SerialNoWiseDetails;
			public bool ShowInvBalTillVchDate;
			public bool ShowItemsCurrentBalanceVchEntry;
			public double ShowLastPurchNumberLastVch;
			public double ShowLastSaleNumberLastVch;
			public bool ShowLastTransactionDuringPurchase;
			public bool ShowLastTransactionDuringSale;
			public bool SkipItemDefaultPriceVchModification;
			public double StkValueMethod;
			public bool SubUnit;
			public double SubUnitDecimal;
			public double TagSalePurAcc;
			public double TagStkAccWith;
			public udtInvAutoAliasDetInfo udtInvAutoAliasDet;
			public udtInvBatchDetInfo udtInvBatchDet;
			public udtInvBinDetInfo udtInvBinDet;
			public udtInvBundleDetInfo udtInvBundleDet;
			public udtInvCalSaleFromPurchDetInfo udtInvCalSaleFromPurchDet;
			public udtInvDiscountConfigDetInfo udtInvDiscountConfigDet;
			public udtInvGatePassDetInfo udtInvGatePassDet;
			public udtInvICSystemDetInfo udtInvICSystemDet;
			public udtInvIndentDetInfo udtInvIndentDet;
			public udtInvJobCardDetInfo udtInvJobCardDet;
			public udtInvJobworkInDetInfo udtInvJobworkInDet;
			public udtInvJobworkOutDetInfo udtInvJobworkOutDet;
			public udtInvMRPDetInfo udtInvMRPDet;
			public udtInvManufFeatureDetInfo udtInvManufFeatureDet;
			public udtInvMarkupConfigDetInfo udtInvMarkupConfigDet;
			public udtInvMultiGodownDetInfo udtInvMultiGodownDet;
			public udtInvParameterDetInfo udtInvParameterDet;
			public udtInvPriceModeConfigDetInfo udtInvPriceModeConfigDet;
			public udtInvProcessManageDetInfo udtInvProcessManageDet;
			public udtInvPurchaseChalanDetInfo udtInvPurchaseChalanDet;
			public udtInvPurchaseOrderDetInfo udtInvPurchaseOrderDet;
			public udtInvPurchaseQuotationDetInfo udtInvPurchaseQuotationDet;
			public udtInvPureInventoryDetInfo udtInvPureInventoryDet;
			public udtInvQCModuleDetInfo udtInvQCModuleDet;
			public udtInvSaleChalanDetInfo udtInvSaleChalanDet;
			public udtInvSaleOrderDetInfo udtInvSaleOrderDet;
			public udtInvSaleQuotationDetInfo udtInvSaleQuotationDet;
			public udtInvSerialNoDetInfo udtInvSerialNoDet;
			public udtInvWorkOrderDetInfo udtInvWorkOrderDet;
		}
		/// <summary>
		/// Warnings from pair 7/7 (MapWarning): switches B1 and B4-B7, and warning levels V1-V29.
		/// No field takes B2 or B3.
		/// </summary>
		public struct udtWarningAlarm
		{
			public double AllowExecssParamQtyRefAdj;
			public double BasisNegative;
			public double BinMaxQty;
			public double BinNegativeStock;
			public double BinVchLevelNegStk;
			public double BlankHSNItem;
			public double CreditLimit;
			public double DrugLicenseExpiry;
			public double DueBillofParty;
			public double DuplicateJobId;
			public double HeadCrossBudgets;
			public double InvalidTaxRate;
			public double ItemVchLevelNegStk;
			public long MasterCode;
			public long MasterType;
			public double MatchPramDuringRefAdj;
			public double MaximumLevel;
			public double MinimumLevel;
			public double MinimumSalePrice;
			public double NegativeCash;
			public double NegativeStk;
			public double ParamVchLevelNegStk;
			public double ReorderLevel;
			public double SalePriceGreaterMRP;
			public double SpcAmtCash;
			public double SpcAmtParty;
			public double TCSWarningMsg;
			public double TranGreaterAmtCash;
			public double TranGreaterAmtPAN;
			public bool TreatPurPriceMSP;
			public double VATEntryGSTDate;
			public bool WarningBackDateEntryAutoVch;
			public bool WarningDontAllowSuperUser;
			public bool WarningNagativeCashStartup;
			public bool WarningNagativeOpeningTrail;
			public double txtTCSWarninglimit;
		}
		/// <summary>
		/// Up to five account slabs in pair 10/10. NoOfSlab is V1, and slab k starts at V(2k) and
		/// ends at V(2k+1), so slab 3 is V6-V7. The item slabs of pair 11/11 use the same layout.
		/// </summary>
		public struct udtConfigAccountSlab
		{
			public double EndSlab1;
			public double EndSlab2;
			public double EndSlab3;
			public double EndSlab4;
			public double EndSlab5;
			public long MasterCode;
			public long MasterType;
			public double NoOfSlab;
			public double StartSlab1;
			public double StartSlab2;
			public double StartSlab3;
			public double StartSlab4;
			public double StartSlab5;
		}
		public struct udtConfigItemSlab
		{
			public double EndSlab1;
			public double EndSlab2;
			public double EndSlab3;
			public double EndSlab4;
			public double EndSlab5;
			public long MasterCode;
			public long MasterType;
			public double NoOfSlab;
			public double StartSlab1;
			public double StartSlab2;
			public double StartSlab3;
			public double StartSlab4;
			public double StartSlab5;
		}
		/// <summary>
		/// The account master list settings, pair 8/8. LoadOpFld takes the list-wide values from
		/// the first stored row through MapOpFldHead, and one optional field from each stored row.
		/// </summary>
		public struct udtAccountMasterOpFldConfig
		{
			public double ConfigMasterAccBottomList;
			public bool ConfigMasterAccEnableAdditionField;
			public bool ConfigMasterAccEnableBottomDetail;
			public string ConfigMasterAccField1;
			public double ConfigMasterAccField1Width;
			public string ConfigMasterAccField2;
			public double ConfigMasterAccField2Width;
			public string ConfigMasterAccField3;
			public string ConfigMasterAccField3Width;
			public double ConfigMasterAccListShownBy;
			public double ConfigMasterAccNoOfField;
			public long MasterCode;
			public long MasterType;
			public udtConfigMasterOpFldSet[] udtMasterOpFldConfigAccount;
		}
		/// <summary>
		/// Same layout as the account list settings, in pair 8/7. Its map is MapOpFldHead with
		/// MasterAcc replaced by MasterItm in each field path.
		/// </summary>
		public struct udtItemMasterOpFldConfig
		{
			public double ConfigMasterItmBottomList;
			public bool ConfigMasterItmEnableAdditionField;
			public bool ConfigMasterItmEnableBottomDetail;
			public string ConfigMasterItmField1;
			public double ConfigMasterItmField1Width;
			public string ConfigMasterItmField2;
			public double ConfigMasterItmField2Width;
			public string ConfigMasterItmField3;
			public string ConfigMasterItmField3Width;
			public double ConfigMasterItmListShownBy;
			public double ConfigMasterItmNoOfField;
			public long MasterCode;
			public long MasterType;
			public udtConfigMasterOpFldSet[] udtMasterOpFldConfigItem;
		}
		/// <summary>
		/// Pair 8/6. Only the optional field rows are loaded; no list-wide values are read.
		/// </summary>
		public struct udtMCMasterOpFldConfig
		{
			public long MasterCode;
			public long MasterType;
			public udtConfigMasterOpFldSet[] udtMasterOpFldConfigMC;
		}
		/// <summary>
		/// Pair 8/5, loaded like pair 8/6.
		/// </summary>
		public struct udtContactMasterOpFldConfig
		{
			public long MasterCode;
			public long MasterType;
			public udtConfigMasterOpFldSet[] udtMasterOpFldConfigContact;
		}
		public struct udtHardwareConfig
		{
			public string PrinterDriver;
		}
		/// <summary>
		/// Pair 12/12: font name T1 and size V1.
		/// </summary>
		public struct udtConfigReportFontSize
		{
			public string Font;
			public double Size;
		}
		/// <summary>
		/// Loyalty point settings from pair 13/13 (MapLoyality): switches B1-B5, values V1-V15 and
		/// UserName T1.
		/// </summary>
		public struct udtLoyalityPoints
		{
			public double ConsiderAmount;
			public double CurrentInvPointEarn;
			public bool EnableCalPointForRedeem;
			public bool EnableDiscountedItems;
			public bool EnableLastPointsTransaction;
			public bool EnableRecalInModification;
			public bool EnaleSentOTPRedeem;
			public string LastPointsTranNo;
			public double MaintCustMast;
			public long MasterCode;
			public long MasterType;
			public double MinInvAmt;
			public double MinPointRedeem;
			public double OpeningPoints;
			public double PointsAppOn;
			public double PointsCalOn;
			public double RedeemPoint;
			public double RedeemPointAt;
			public double RedeemPointBS;
			public string RedeemPointSrno;
			public double TotalPoints;
			public string UserName;
			public double UserType;
		}
		/// <summary>
		/// The voucher image setup of a series in Master1: VchImage from column D2 and
		/// Image1-Image3 from T46-T48.
		/// </summary>
		public struct udtConfigImageInfoInfo
		{
			public string Image1;
			public string Image2;
			public string Image3;
			public double VchImage;
		}
		/// <summary>
		/// The e-mail format setup of a series in SeriesConfig2 (MapSeries2): NoOfFormat v12,
		/// FormatName1-5 v13-v17, PromptAftSave1-5 b21-b25 and ShowPrintOption1-5 b26-b30.
		/// </summary>
		public struct udtConfigPrtEMailInfo
		{
			public double FormatName1;
			public double FormatName2;
			public double FormatName3;
			public double FormatName4;
			public double FormatName5;
			public double NoOfFormat;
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
		}
		public struct udtConfigPrtRALBETOInfo
		{
			public double FormatName1;
			public double FormatName2;
			public double FormatName3;
			public double FormatName4;
			public double FormatName5;
			public double NoOfFormat;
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
		}
		/// <summary>
		/// The open job card allocation of a series, Master1 T22 and T23.
		/// </summary>
		public struct udtConfigVchOpenJobCardDetInfo
		{
			public double AllocationFirstStageRawMaterial;
			public double AllocationFirstStageRawMaterialSeries;
		}
		/// <summary>
		/// The QC routing of a series in Master1: ActionFor* T7-T10, MCFor* T11-T14, SeriesFor*
		/// T15-T18 and EnableQCRemark b18. SaveSeriesSetups writes these doubles as numbers.
		/// </summary>
		public struct udtConfigVchQCDetInfo
		{
			public double ActionForAcceptedMaterial;
			public double ActionForReWork;
			public double ActionForRejected;
			public double ActionForShorted;
			public bool EnableQCRemark;
			public double MCForAcceptedMaterial;
			public double MCForReWork;
			public double MCForRejected;
			public double MCForShorted;
			public double SeriesForAcceptedMaterial;
			public double SeriesForReWork;
			public double SeriesForRejected;
			public double SeriesForShorted;
		}
		/// <summary>
		/// Zero value validation in SeriesConfig B3-B5, next to the ConfigZeroValidation switch in
		/// B2.
		/// </summary>
		public struct udtConfigZeroValidInfo
		{
			public bool ZeroItemMainAmount;
			public bool ZeroItemMainPrice;
			public bool ZeroItemMainQty;
		}
		/// <summary>
		/// The advanced POS setup of a series in Master1 (MapSeriesSetups): switches b5-b14,
		/// numbers between V31 and V67, and texts T5-T6 and T24-T25. The bill sundries are
		/// GridSetting rows of GridID POSBSundry under SeriesCode.
		/// </summary>
		public struct udtPOSSettingInfo
		{
			public double DateDefType;
			public bool AutoInsertBSun;
			public double CashDefType;
			public double CashFldType;
			public bool ConsolidateItem;
			public double DateFldType;
			public double DefaultQty;
			public bool DisableBillSundry;
			public double MCDefType;
			public double MCFldType;
			public double NarrationFldType;
			public double NarrationFldType2;
			public bool NarrationRequire;
			public bool NarrationRequire2;
			public double PartyDefType;
			public double PartyFldType;
			public bool PickBarcode;
			public bool PickBatch;
			public bool PickParameter;
			public bool PickSalesMan;
			public bool PickSerial;
			public double Priority1;
			public double Priority2;
			public double Priority3;
			public double Priority4;
			public double Priority5;
			public double ProcessDefType;
			public double ProcessFldType;
			public double QtyFldType;
			public double SaleDefType;
			public double SaleFldType;
			public double SalesManDefType1;
			public double SalesManDefType2;
			public double SalesManDefType3;
			public double SalesManFldType1;
			public double SalesManFldType2;
			public double SalesManFldType3;
			public double TargetMCDefType;
			public double TargetMCType;
			public double TranDefType;
			public double TranFldType;
			public double VchModeDefType;
			public double VchModeFldType;
			public udtPOSBSundryRow[] udtBSundry;
		}
		/// <summary>
		/// Packing gross weight setup, Master1 T19-T21.
		/// </summary>
		public struct udtPackGrossWeightDetInfo
		{
			public double GrossOperator;
			public double PackMaterialUnit;
			public double PackQtyUnit;
		}
		/// <summary>
		/// Round off setup in SeriesConfig: RoundedAskBefore B13, RoundedMode V3, RoundedUpper V4,
		/// RoundedLower V5 and RoundedNearest V15.
		/// </summary>
		public struct udtVchudtVchRoundOffDetailInfo
		{
			public bool RoundedAskBefore;
			public double RoundedLower;
			public double RoundedMode;
			public double RoundedNearest;
			public double RoundedUpper;
		}
		// A batch (ConfigDesType 1) or serial number (2) description line, as ConfigDescription holds it.
		public struct udtConfigDescriptionRow
		{
			/// <summary>
			/// 1 for a batch line and 2 for a serial number line; DescriptionRows selects the rows
			/// by this value.
			/// </summary>
			public double ConfigDesType;
			public long SrNo;
			public string Caption;
			public double DesType;
			public double DecimalPlaces;
			public bool MaintainDatabase;
		}
		// A bill sundry the POS screen adds, and a voucher series' optional field.
		public struct udtPOSBSundryRow
		{
			/// <summary>
			/// Stored in GridSetting with Caption holding BSType, T1 holding BSCode and T2 holding
			/// BSAppliedOn.
			/// </summary>
			public long SrNo;
			public string BSType;
			public long BSCode;
			public string BSAppliedOn;
		}
		/// <summary>
		/// One optional field of a series, a GridSetting row of GridID VchOptFld under MasterCode.
		/// Its columns are Caption, FldType (Type), T1 (Decimals), Visible (MaintainDatabase as
		/// -1/0) and MasterType (MasterTypecode).
		/// </summary>
		public struct udtVchOptFldRow
		{
			public long SrNo;
			public string Caption;
			public double Type;
			public string Decimals;
			public bool MaintainDatabase;
			public long MasterTypecode;
		}
		/// <summary>
		/// Everything LoadVoucherSeriesConfig gathers for one series from SeriesConfig,
		/// SeriesConfig2, Master1 and GridSetting. Some fields are worked out on load instead of
		/// read from a column: NotionalEnable, AccountCard10, ItemDesFldChar and the MasterCode of
		/// the nested setups.
		/// </summary>
		public struct udtVoucherSeriesConfig
		{
			/// <summary>
			/// SeriesConfig2 b1; SaveSeriesAddOptFld writes -1 for true and 0 for false.
			/// </summary>
			public bool AddFld;
			public bool AutoCalculateQty;
			/// <summary>
			/// SeriesConfig V32, alongside RowsShowItem in V30 and RowsShowBSun in V31.
			/// </summary>
			public double ColHeight;
			public bool ConfigZeroValidation;
			public double DuplicateVch;
			/// <summary>
			/// Numbers in SeriesConfig V33 and V34 rather than switches.
			/// </summary>
			public double EnableEInvoice;
			public double EnableEWayBill;
			public bool EnableImage;
			public bool EnableJobCardNo;
			public bool EnablePOS;
			public bool EnableSettlement;
			public bool EnableTransport;
			public bool InputItmMRP;
			/// <summary>
			/// Copied on load from the CharSize of the first item description line. With no lines
			/// stored it comes from the trailing default row and is 0.
			/// </summary>
			public double ItemDesFldChar;
			public bool ItmDescription;
			/// <summary>
			/// Master1 V23; ItmMarkMaster is in V60. SaveSeriesPlain writes both as Val of their
			/// text form.
			/// </summary>
			public double ItmDiscMaster;
			public bool ItmDiscount;
			public double ItmMarkMaster;
			public bool ItmMarkup;
			public double ListItemSorting;
			public double NumberType;
			/// <summary>
			/// The optional field count, Master1 V14. SaveSeriesAddOptFld writes it and stores at
			/// most its truncated value of optional field lines.
			/// </summary>
			public double OptFld;
			public double RowsShowBSun;
			public double RowsShowItem;
			public bool ShowItemGrp;
			public bool ShowSideWayItem;
			public bool ShowSideWayParty;
			public bool ShowSideWayPreBill;
			public bool SkipItmQty;
			public double VchDateSetting;
			public udtConfigEnableSettlementSet udtConfigEnaSettle;
			public udtConfigImageInfoInfo udtConfigImageInfo;
			public udtConfigNotationalSet udtConfigNotationalDetails;
			public udtConfigPrintOptionSet udtConfigPrintOpt;
			public udtConfigPrtSet udtConfigPrtAcc;
			public udtConfigPrtEMailInfo udtConfigPrtEMail;
			public udtConfigPrtSet udtConfigPrtInv;
			public udtConfigPrtRALBETOInfo udtConfigPrtRALBETO;
			public udtConfigEnableSepBillSet udtConfigSepBills;
			public udtConfigVchOpenJobCardDetInfo udtConfigVchOpenJobCardDet;
			public udtConfigVchQCDetInfo udtConfigVchQCDet;
			public udtConfigZeroValidInfo udtConfigZeroValid;
			/// <summary>
			/// The account creation setup: head values in Master1 (MapSeriesAccCreation) and fields
			/// as GridSetting rows of GridID AccCreation under SeriesCode.
			/// </summary>
			internal GlobalConstant.udtMConfigAccCreation udtMConfigAccCreationFld;
			public udtMConfigAddFldSet udtMasterConfigAddFld;
			/// <summary>
			/// The item-wise description setup: head values in Master1 T62-T72 and lines as
			/// GridSetting rows of GridID ItemDesc under MasterCode.
			/// </summary>
			internal GlobalConstant.udtMConfigDesFld udtMasterConfigDesFld;
			/// <summary>
			/// Optional field lines from GridSetting VchOptFld, followed by one default element.
			/// </summary>
			public udtVchOptFldRow[] udtMasterOptionalFld;
			public udtPOSSettingInfo udtPOSSetting;
			public udtPackGrossWeightDetInfo udtPackGrossWeightDet;
			public udtVchudtVchRoundOffDetailInfo udtVchudtVchRoundOffDetail;
			// The series screen's switches that had no field, named after their boxes (txtAutoRound, txtAskSaveVch, txtItmSorting, txtPromptCopy, txtPaymentMode, txtCashTendered, txtConsolidateItmPendingRef, txtSendRALBETO, txtSendEMail, txtPrintSalesInv, txtPrintItmBarcode, txtPrintAccount, txtPrintInvent).
			public bool AutoRoundOff, AskSaveVch, ItmSorting, PromptCopy, PaymentMode, CashTendered, ConsolidateItm, SendRALBETO, SendEMail, PrintSalesInv, PrintItmBarcode, PrintAccount, PrintInvent;
		}

		// Column of each setting, as the settings screens write them ("field path=column").
		private const string MapAcc = "BillByBill=B1,CreditLimit=B2,SalesManBroker=B3,EnableAccImage=B4,MultiCurrency=B5,AccountCurrentBalance=B6,AccountCurrentBalanceTillDate=B7,AccountAddCategory=B8,EnableMultiContacts=B9,ChequePrinting=B10,PostDated=B11,BankReconcilation=B12,LedgerReconciliation=B13,MaintainBirthAnniversary=B14,EnableAutoAlias=B15,CreditBalUnderCrGrp=B16,DebitBalUnderDrGrp=B17,Budgets=B18,CostCentres=B19,AccWiseIntrestRate=B20,AccWiseDiscRate=B21,EnableSettlementNonAccVch=B22,CompanyActDeprecition=B23,udtAccountMultiCurConfigDet.CurrecyConversionFactor=B24,udtAccountMultiCurConfigDet.EnableForex=B26,udtAccountBillByBillConfigDet.EnableGrpRef=B27,udtAccountBillByBillConfigDet.EnforceFullAmt=B28,udtAccountBillByBillConfigDet.ShowPendingRef=B29,udtAccountBillByBillConfigDet.EnableBillRefNarration=B30,udtAccountBillByBillConfigDet.EnableBillbyBillAllAccount=B31,udtAccountBillByBillConfigDet.AutoCreatePartyRefSale=B32,udtAccountBillByBillConfigDet.AutoCreatePartyRefPur=B33,udtAccountBillByBillConfigDet.EnableSaleMan=B34,udtAccountBillByBillConfigDet.PickDueDateFromGrp=B35,udtAccountBillByBillConfigDet.MaintainClearAppendReference=B36,udtAccountBillByBillConfigDet.MaintainBillbyBillDueDate=B37,udtAccountBillByBillConfigDet.MaintainNonPartyAccBillByBill=B38,udtAccountCreditLmtConfigDet.EnableAdditionalLimit=B39,udtAccountCreditLmtConfigDet.EnableCreditLmtGrp=B40,udtAccountCreditLmtConfigDet.EnableCreditLmtOrd=B41,udtAccountSalesManConfigDet.AllCommissionMasterShow=B42,udtAccountSalesManConfigDet.SMSale=B43,udtAccountSalesManConfigDet.SMPurchase=B44,udtAccountSalesManConfigDet.SMPayment=B45,udtAccountSalesManConfigDet.SMReceipt=B46,udtAccountSalesManConfigDet.SMCommInAccount=B47,udtAccountSalesManConfigDet.SMSepComm=B48,udtAccountSalesManConfigDet.SMPostCommAcc=B49,udtAccountSalesManConfigDet.SMItemContinue=B50,udtAccountSalesManConfigDet.SMItemBBBRefSaleman=B51,udtAccountAutoAliasConfigDet.SeperateItemGrp=B52,udtAccountAutoAliasConfigDet.FixLength=B53,udtAccountAutoAliasConfigDet.AutoGenratedAlias_Account=B54,udtAccountCostCenterConfigDet.MaintainCostCenterNonExp=B56,udtAccountCostCenterConfigDet.MaintainCostCenterOpnBal=B57,udtAccountCostCenterConfigDet.MaintainCostCenterClosingBal=B58,udtAccountCostCenterConfigDet.MaintainCostCenterNonAcc=B59,udtAccountCostCenterConfigDet.MaintainCostCenterAmtAdjust=B60,udtAccountBillByBillConfigDet.ShowOriginalBillAmtWithPenRef=B61,EnableFSSAILicNo=B62,AccImageBasis=V1,BalanceSheetStkUpdation=V2,GPPercent=V3,udtAccountMultiCurConfigDet.CurrecyDecimal=V4,udtAccountMultiCurConfigDet.ForexGainLossAccount=V5,udtAccountBillByBillConfigDet.TagBillRef=V6,udtAccountSalesManConfigDet.NumberOfSaleman=V7,udtAccountSalesManConfigDet.SalesManCaption1=V8,udtAccountSalesManConfigDet.SalesManCaption2=V9,udtAccountSalesManConfigDet.SalesManCaption3=V10,udtAccountSalesManConfigDet.SMDefCommPick=V11,udtAccountSalesManConfigDet.SMComMode=V12,udtAccountSalesManConfigDet.SMRate=V13,udtAccountAutoAliasConfigDet.StartNumber=V14,udtAccountAutoAliasConfigDet.TotalLength=V15,udtAccountDiscountRateConfigDet.DiscountRateType=V16,udtAccountDiscountRateConfigDet.DiscountRateBasis=V17,udtAccountDiscountRateConfigDet.DiscountRateSetting=V18,udtAccountDiscountRateConfigDet.DiscountRateNoSlab=V19,udtAccountInterestRateConfigDet.InterestRateType=V20,udtAccountInterestRateConfigDet.InterestRateBasis=V21,udtAccountInterestRateConfigDet.InterestRateSetting=V22,udtAccountInterestRateConfigDet.InterestRateNoSlab=V23,ImgAccFolder=T1,udtAccountMultiCurConfigDet.ImpExportCode=T2,udtAccountSalesManConfigDet.CommissionCaption1=T3,udtAccountSalesManConfigDet.CommissionApp1=T4,udtAccountSalesManConfigDet.CommissionCaption2=T5,udtAccountSalesManConfigDet.CommissionApp2=T6,udtAccountSalesManConfigDet.CommissionCaption3=T7,udtAccountSalesManConfigDet.CommissionApp3=T8,udtAccountAutoAliasConfigDet.Prefix=T9,udtAccountAutoAliasConfigDet.Suffix=T10,udtAccountAutoAliasConfigDet.PaddingChr=T11,CompanyFSSAILicNo=T12";
		/// <summary>
		/// Pair 2's columns: udtDefaultInfoConfiguration fields on the left and Configuration2
		/// columns on the right.
		/// </summary>
		private const string MapDefaultInfo = "SkipCurrency=B1,EnableCompLogo=B2,EnableCompBGLogo=B3,DateFormat=V1,DateSeparator=V2,FormatCurrency=V3,TimeFormat=V4,Country=V5,State=V6,CurrencyDecimalPlace=V7,IRD_Normal=V8,CurrencySymbol=T1,CurrencyString=T2,CurrencySubString=T3,CurrencyFont=T4,CurrencyChar=T5,CompanyLogo=T6,CompanyBGLogo=T7";
		private const string MapGeneral = "EnableDataCheckList=B1,EnableUserDetailVchMaster=B2,EnableBindDataWithHDD=B3,EnableVchAudit=B4,EnableAuditDetail=B5,EnableThoughtOfDay=B6,EnableImageAndSignWithUser=B7,EnableTrackingInVch=B8,EnableEndListMasterList=B9,EnableChangeVchtypeCaption=B10,EnablePrintDuplicateCopyReprint=B11,MaintainNotes=B12,EnableVchImages=B13,AskRemarkModCancel=B14,EnableMasterControlGrouping=B15,EnableSeriesControlGrouping=B16,EnableMasterApproval=B17,EnableVoucherApproval=B18,MaintainIntelligentSearchMasterList=V1,MaintainDeleteExportFileOnCloseCompany=V2";
		private const string MapGST = "EnableGST=B1,EnableCess=B2,EnableAddCess=B3,EnableInvRemovalDate=B4,EnableEwayBill=B5,EnableEInvoice=B6,EnableB2CQRCode=B7,udtGSTEWayBillDet.RistrictSubUserAddModify=B8,udtGSTEWayBillDet.EnableOnlyB2BTran=B9,udtGSTEInvoiceDet.RistrictSubUserAddModify=B10,GSTType=V1,TypeofDealer=V2,udtGSTEWayBillDet.EWayBillBaseAmt=V3,udtGSTEWayBillDet.EwayBillDistance=V4,udtGSTEWayBillDet.BaseAmtEwayBill=V5,udtGSTEWayBillDet.EWayBillFormat=V6,ReturnFillingFeq=V7,MinDigitHSNNo=V8,CessCaption=T1,AddCessCaption=T2,GSTIN=T3,udtGSTB2CQRDet.Name=T4,udtGSTB2CQRDet.UPIID=T5,udtGSTB2CQRDet.BankAccountNo=T6,udtGSTB2CQRDet.IFSCCode=T7,udtGSTEInvoiceDet.CompanyDeliveryPlace=T8,udtGSTEInvoiceDet.PinCode=T9,udtGSTEInvoiceDet.GSPUserID=T10,udtGSTEInvoiceDet.GSPPassword=T11,udtGSTEWayBillDet.CompanyDeliveryPlace=T12,udtGSTEWayBillDet.PinCode=T13,udtGSTEWayBillDet.GSPUserID=T14,udtGSTEWayBillDet.GSPPassword=T15,TIN=T16";
		private const string MapTDSTCS = "EnableTDS=B1,EnableTCS=B2,RoundOffDutyAmt=B3,EnableTDS_TCS_Amt=B4,State=V1,ResponsiblePerson_State=V2,TDSCaption=T1,TDSTANNo=T2,TDSCircle=T3,PayeeCatagory=T4,FlatNo=T5,PremisesBuilding=T6,Road=T7,AreaLocation=T8,TownCityDistrict=T9,Pincode=T10,STDCode=T11,AltSTDCode=T12,TelNo=T13,AltTelNo=T14,Email=T15,AltEmail=T16,MobNo=T17,AltMobNo=T18,ResponsiblePerson_Name=T19,ResponsiblePerson_SoWoDo=T20,ResponsiblePerson_Designation=T21,ResponsiblePerson_PANNo=T22,ResponsiblePerson_FlatNo=T23,ResponsiblePerson_PremisesBuilding=T24,ResponsiblePerson_Road=T25,ResponsiblePerson_AreaLocation=T26,ResponsiblePerson_TownCityDistrict=T27,ResponsiblePerson_Pincode=T28,ResponsiblePerson_STDCode=T29,ResponsiblePerson_AltSTDCode=T30,ResponsiblePerson_TelNo=T31,ResponsiblePerson_AltTelNo=T32,ResponsiblePerson_Email=T33,ResponsiblePerson_AltEmail=T34,ResponsiblePerson_MobNo=T35,ResponsiblePerson_AltMobNo=T36";
		/// <summary>
		/// Applied to row 6/TypeConfigInventory. Dotted paths reach two levels down, as in
		/// udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode=V42.
		/// </summary>
		private const string MapInventory = "EnableMultiGodown=B1,ParameterDetails=B2,SerialNoWiseDetails=B3,MRPWiseDetails=B4,AccountingPureInventoryVch=B5,ItemAddCategory=B6,MaintainDrugLicence=B7,MaintainSeparateBillQty=B8,SeparateStkUpdationInDualVch=B9,SeparateStkValuationMethodForItems=B10,AllowPurcRetInPurVch=B11,AllowSaleRetInSalesVch=B12,ShowLastTransactionDuringSale=B13,ShowLastTransactionDuringPurchase=B14,EnableFreeQtyinVch=B15,AllocateAdditionalExpensesVchWise=B16,ShowItemsCurrentBalanceVchEntry=B17,SkipItemDefaultPriceVchModification=B18,HideConFactor=B19,EnableItmImage=B20,EnableItmVchImage=B21,EnablePartywiseItems=B22,AllocateExpensesPurToItem=B23,EnableSalePurcQuotation=B24,EnableSalePurOrder=B25,EnableSalePurChallan=B26,EnableJobWork=B27,EnableIndent=B28,EnablePurchasePlanning=B29,EnableManufactureFeatures=B30,CarryPendingMI_RecToNextFY=B31,EnableItemWiseDiscount=B32,EnableItemWiseMarkup=B33,EnableDateWiseItemPricing=B34,EnableBin=B35,EnableBatch=B36,EnableAutoAlias=B37,ShowInvBalTillVchDate=B38,EnableBundle=B39,AllocateAddExpenseCost=B40,AllocateCostFactors=B41,SalePriceMode_UpdatePrice=B42,PurPriceMode_UpdatePrice=B43,EnableNotional=B44,EnableItemWisePendingRefReceiptNote=B45,EnableItemWisePendingRefReturnMaterial=B46,CalSaleFromPurcPrice=B47,EnablePurcQuotation=B48,EnablePurcOrder=B49,EnablePurcChallan=B50,EnableJobWorkOutSite=B51,EnableStockJournalEntryInSaleVch=B52,EnablePackingList=B53,EnableQtySystem=B54,EnableGatePassSystem=B55,EnableInternalChalanSystem=B56,AltUnit=B57,SubUnit=B58,udtInvPriceModeConfigDet.SalePriceMode_DefItemMaster=B59,udtInvPriceModeConfigDet.SalePriceMode_PartyItemWise=B60,udtInvPriceModeConfigDet.SalePriceMode_SamePartySameItem=B61,udtInvPriceModeConfigDet.SalePriceMode_AnyPartySameItem=B62,udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList=B63,udtInvPriceModeConfigDet.PurPriceMode_DefItemMaster=B64,udtInvPriceModeConfigDet.PurPriceMode_PartyItemWise=B65,udtInvPriceModeConfigDet.PurPriceMode_SamePartySameItem=B66,udtInvPriceModeConfigDet.PurPriceMode_AnyPartySameItem=B67,udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList=B68,udtInvDiscountConfigDet.SaleDiscMode_DefItemMaster=B69,udtInvDiscountConfigDet.SaleDiscMode_SamePartySameItem=B70,udtInvDiscountConfigDet.SaleDiscMode_AnyPartySameItem=B71,udtInvDiscountConfigDet.SaleDiscMode_PartyItemWise=B72,udtInvDiscountConfigDet.PurDiscMode_DefItemMaster=B73,udtInvDiscountConfigDet.PurDiscMode_SamePartySameItem=B74,udtInvDiscountConfigDet.PurDiscMode_AnyPartySameItem=B75,udtInvDiscountConfigDet.PurDiscMode_PartyItemWise=B76,udtInvMarkupConfigDet.SaleMarkupMode_DefItemMaster=B77,udtInvMarkupConfigDet.SaleMarkupMode_SamePartySameItem=B78,udtInvMarkupConfigDet.SaleMarkupMode_AnyPartySameItem=B79,udtInvMarkupConfigDet.SaleMarkupMode_PartyItemWise=B80,udtInvMarkupConfigDet.PurMarkupMode_DefItemMaster=B81,udtInvMarkupConfigDet.PurMarkupMode_SamePartySameItem=B82,udtInvMarkupConfigDet.PurMarkupMode_AnyPartySameItem=B83,udtInvMarkupConfigDet.PurMarkupMode_PartyItemWise=B84,udtInvSaleQuotationDet.EnableQuotaionRef=B85,udtInvSaleQuotationDet.ShowPendingTillDate=B86,udtInvSaleQuotationDet.EnablePendingSaleQuotation=B87,udtInvSaleQuotationDet.EnableSaleQuotationOpenQuote=B88,udtInvPurchaseQuotationDet.PQEnableQuotaionRef=B89,udtInvPurchaseQuotationDet.PQShowPendingTillDate=B90,udtInvPurchaseQuotationDet.EnablePendingPurchQuotation=B91,udtInvPurchaseQuotationDet.EnablePurchQuotationOpenQuote=B92,udtInvSaleOrderDet.EnablePaymentTerm=B93,udtInvSaleOrderDet.AutoCreateAdjOrdReference=B94,udtInvSaleOrderDet.ShowPendingOrderTillVchDate=B95,udtInvSaleOrderDet.EnablePendingSaleOrder=B96,udtInvSaleOrderDet.EnableSaleOrderOpenOrder=B97,udtInvSaleOrderDet.RestrictSalesChallanWOOrder=B98,udtInvSaleOrderDet.RestrictSOModificationAfterSale=B99,udtInvPriceModeConfigDet.MaintainSaleDefaultMultiPrice=B100,udtInvPriceModeConfigDet.MaintainPurcDefaultMultiPrice=B101,StkValueMethod=V1,TagStkAccWith=V2,TagSalePurAcc=V3,PickItemSizeInformation=V4,ShowLastSaleNumberLastVch=V5,ShowLastPurchNumberLastVch=V6,QtyDecimal=V7,ItemPriceDecimal=V8,ItemDiscountPriceDecimal=V9,AltQtyDecimal=V10,SubUnitDecimal=V11,ItemImageBasis=V12,udtInvPriceModeConfigDet.PartySaleStructureID=V13,udtInvPriceModeConfigDet.PartyPurStructureID=V14,udtInvSaleQuotationDet.PriceQutationPick=V15,udtInvPurchaseQuotationDet.PQPriceQutationPick=V16,udtInvSaleOrderDet.PickingOrderPrice=V17,udtInvPurchaseOrderDet.POPickingOrderPrice=V18,udtInvSaleChalanDet.PickingChallanPrice=V19,udtInvPurchaseChalanDet.PCPickingChallanPrice=V20,udtInvJobworkInDet.EnableJobWorkIn_PickingOrderPrice=V21,udtInvJobworkInDet.EnableJobWorkIn_PickChargesFrom=V22,udtInvJobworkOutDet.EnableJobWorkOut_PickingOrderPrice=V23,udtInvJobworkOutDet.EnableJobWorkOut_PickChargesFrom=V24,udtInvParameterDet.NumberofParameter=V25,udtInvParameterDet.NumberofPriceFld=V26,udtInvBatchDet.PriceFld=V27,udtInvBatchDet.ManufatureDateType=V28,udtInvBatchDet.ExpiryDateType=V29,udtInvBatchDet.AllowIssuedExpired=V30,udtInvBatchDet.AllowNegativeStk=V31,udtInvSerialNoDet.NumberofPriceFld=V32,udtInvSerialNoDet.PurchaseRowColumnCursor=V33,udtInvSerialNoDet.SalesRowColumnCursor=V34,udtInvMRPDet.NoofSalePriceFld=V35,udtInvBundleDet.ModeOfBundle=V36,udtInvBundleDet.StartNo=V37,udtInvBundleDet.TotalLength=V38,udtInvBundleDet.BundlePriceFld=V39,udtInvAutoAliasDet.StartNumber=V40,udtInvAutoAliasDet.TotalLength=V41,udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode=V42,udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength=V43,udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat=V44,udtInvParameterDet.udtInvParameterSettingDet.SrNo=V45,udtInvBatchDet.NoOfDescription=V46,udtInvSerialNoDet.DescriptionNumber=V47,udtInvSerialNoDet.AutoGenerateStartingNumber=V48,udtInvSerialNoDet.AutoGenerateFrequency=V49,udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch=V50,udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat=V51,udtInvParameterDet.udtInvParameterUBCDet.BatchExpiryDateFormat=V52,udtInvSaleQuotationDet.SaleQuotationPartyList=V53,udtInvSaleQuotationDet.SaleQuotationItemList=V54,udtInvPurchaseQuotationDet.PurchQuotationPartyList=V55,udtInvPurchaseQuotationDet.PurchQuotationItemList=V56,udtInvSaleOrderDet.SaleOrderPartyList=V57,udtInvSaleOrderDet.SaleOrderItemList=V58,udtInvPurchaseOrderDet.PurchOrderPartyList=V59,udtInvPurchaseOrderDet.PurchOrderItemList=V60,AutoStkJournalSeries=V61,udtInvParameterDet.MaintainParaGridSetting=V62,udtInvJobworkInDet.EnableJobWorkIn_DefaultItem=V63,udtInvJobworkOutDet.EnableJobWorkOut_DefaultItem=V64,udtInvWorkOrderDet.BasedOn=V65,udtInvSaleOrderDet.ConsolidatePickingOrders=V66,udtInvWorkOrderDet.AdjustWORefProdVchGrp=V67,SchemesType=V68,udtInvJobCardDet.StartingNo=V69,udtInvJobCardDet.JobCardType=V70,udtInvPurchaseOrderDet.POConsolidatePickingOrders=V71,udtInvJobworkInDet.EnableJobWorkIn_ConsolidatePickingOrders=V72,udtInvJobworkOutDet.EnableJobWorkOut_ConsolidatePickingOrders=V73,udtInvSaleChalanDet.ConsolidatePickingChallan=V74,udtInvPurchaseChalanDet.PCConsolidatePickingChallan=V75,udtInvSaleQuotationDet.EnableItemPickingFromSaleQuotation=V76,udtInvPurchaseQuotationDet.EnableItemPickingFromPurchaseQuotation=V77,udtInvWorkOrderDet.WorkOrderConsolidatedItemWise=V78,udtInvIndentDet.IndentConsolidatedItemWise=V79,udtInvICSystemDet.InternalChalanConsolidated=V80,udtInvBatchDet.AutoGenerateStartingNumber=V81,udtInvBatchDet.AutoGenerateFrequency=V82,ImgItmFolder=T1,udtInvParameterDet.ParameterSalePriceName1=T2,udtInvParameterDet.ParameterSalePriceName2=T3,udtInvParameterDet.ParameterSalePriceName3=T4,udtInvBatchDet.BatchSalePriceName1=T5,udtInvBatchDet.BatchSalePriceName2=T6,udtInvBatchDet.BatchSalePriceName3=T7,udtInvBatchDet.DrugLic1=T8,udtInvBatchDet.DrugLic2=T9,udtInvBatchDet.WarningShown=T10,udtInvSerialNoDet.SerialNoSalePriceName1=T11,udtInvSerialNoDet.SerialNoSalePriceName2=T12,udtInvSerialNoDet.SerialNoSalePriceName3=T13,udtInvSerialNoDet.MaintainImagePath=T14,udtInvMRPDet.MRPSalePriceName1=T15,udtInvMRPDet.MRPSalePriceName2=T16,udtInvMRPDet.MRPSalePriceName3=T17,udtInvAutoAliasDet.PaddingChr=T18,udtInvAutoAliasDet.Prefix=T19,udtInvAutoAliasDet.Suffix=T20,udtInvBundleDet.BundleSPName1=T21,udtInvBundleDet.BundleSPName2=T22,udtInvBundleDet.BundleSPName3=T23,udtInvBundleDet.BundleImagePath=T24,udtInvBundleDet.BundleDisplayName=T25,udtInvBundleDet.Prefix=T26,udtInvBundleDet.Suffix=T27,udtInvBundleDet.PaddingChr=T28,udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix=T29,udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath=T30,udtInvParameterDet.LotNoImagePath=T31,udtInvJobCardDet.Prefix=T32,udtInvJobCardDet.Sufix=T33,udtInvParameterDet.ParameterNarration=T34";
		/// <summary>
		/// Applied to row 6/5. It uses only B and V columns, which leaves that row's T1-T50 to the
		/// price list names LoadConfigInventory reads separately.
		/// </summary>
		private const string MapInventory1 = "udtInvPurchaseOrderDet.EnablePaymentTerm=B1,udtInvPurchaseOrderDet.POAutoCreateAdjOrdReference=B2,udtInvPurchaseOrderDet.POShowPendingOrderTillVchDate=B3,udtInvPurchaseOrderDet.EnablePendingPurchOrder=B4,udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder=B5,udtInvPurchaseOrderDet.RestrictPurChallanWOOrder=B6,udtInvPurchaseOrderDet.RestrictPOModificationAfterPurc=B7,EnableCustLoyalityPoint=B8,udtInvSaleChalanDet.AutoCreateAdjChallanRef=B9,udtInvSaleChalanDet.ShowPendingChallanPick=B10,udtInvSaleChalanDet.EnablePendingSaleChallan=B11,udtInvSaleChalanDet.EnableDelevryNoteBeforeSale=B12,udtInvSaleChalanDet.EnableDelevryNoteAfterSale=B13,udtInvSaleChalanDet.RestrictSalesWOChallan=B14,udtInvSaleChalanDet.RestrictSaleReturnWOChallan=B15,udtInvSaleChalanDet.SkipDefPriceSaleChallan=B16,udtInvPurchaseChalanDet.PCAutoCreateAdjChallanRef=B18,udtInvPurchaseChalanDet.PCShowPendingChallanPick=B19,udtInvPurchaseChalanDet.EnablePendingPurchChallan=B20,udtInvPurchaseChalanDet.RestrictPurcWOChallan=B21,udtInvPurchaseChalanDet.RestrictPurReturnWOChallan=B22,udtInvPurchaseChalanDet.SkipDefPricePurcChallan=B23,udtInvJobworkInDet.EnableJobWorkIn_RestrictSalesChallanWOOrder=B25,udtInvJobworkInDet.EnableJobWorkIn_RestrictJOModificationAfterSale=B26,udtInvJobworkInDet.EnableJobWorkIn_AutoCreateAdjOrdReference=B27,udtInvJobworkInDet.EnableJobWorkIn_ShowPendingOrderTillVchDate=B28,udtInvJobworkInDet.EnableJobWorkIn_EnablePendingOrderItemWise=B29,udtInvJobworkInDet.EnableJobOrderIn=B30,udtInvJobworkInDet.EnableJobWorkIn_MaintainWastage=B31,udtInvJobworkInDet.EnableJobWorkIn_TrackPorcessWiseOutPut=B32,udtInvJobworkInDet.EnableJobWorkIn_EnableBillRefForMR=B33,udtInvJobworkOutDet.EnableJobWorkOut_RestrictSalesChallanWOOrder=B35,udtInvJobworkOutDet.EnableJobWorkOut_RestrictJOModificationAfterPurc=B36,udtInvJobworkOutDet.EnableJobWorkOut_AutoCreateAdjOrdReference=B37,udtInvJobworkOutDet.EnableJobWorkOut_ShowPendingOrderTillVchDate=B38,udtInvJobworkOutDet.EnableJobWorkOut_EnablePendingOrderItemWise=B39,udtInvJobworkOutDet.EnableJobOrderOut=B40,udtInvJobworkOutDet.EnableJobWorkOutDirectTransfer=B41,udtInvJobworkOutDet.EnableJobWorkOut_MaintainWastage=B42,udtInvJobworkOutDet.EnableJobWorkOut_TrackPorcessWiseOutPut=B43,udtInvJobworkOutDet.EnableJobWorkOut_JobTranfQty=B44,udtInvJobworkOutDet.EnableJobWorkOut_EnablePurcRefForMR=B45,udtInvIndentDet.EnablepurcRequition=B46,udtInvIndentDet.RistrictStkTransferWithoutIndent=B47,udtInvIndentDet.AutoCreateAdjIndentRef=B48,udtInvIndentDet.PendingIndentTillDate=B49,udtInvIndentDet.PendingChallanItemWise=B50,udtInvIndentDet.RistrictModifyIndentAdjWithStkTransfer=B51,udtInvIndentDet.EnableProductionOrder=B52,udtInvManufFeatureDet.EnableBOMMarkup=B53,EnableProcessManagement=B54,udtInvManufFeatureDet.EnablePAltItemTagBom=B55,udtInvManufFeatureDet.EnableProductionPlanning=B56,udtInvMultiGodownDet.EnableItemLevelMC=B57,udtInvMultiGodownDet.EnableItemLevelMCStkShow=B58,udtInvBinDet.EnableBinStkINOutwardVch=B59,udtInvBinDet.EnableBinStkInWardEmpty=B60,udtInvParameterDet.MaintainRowWisePriceAmt=B61,udtInvParameterDet.MaintainSalesPrice=B62,udtInvParameterDet.MaintainMRP=B63,udtInvParameterDet.MaintainDiscount=B64,udtInvParameterDet.MaintainMarkup=B65,udtInvParameterDet.MaintainNarration=B66,udtInvParameterDet.EnforceFullQty=B67,udtInvParameterDet.MaintainSupplierDetails=B68,udtInvParameterDet.MaintainBarcode=B69,udtInvParameterDet.MaintainDateWise=B70,udtInvParameterDet.MaintainIncomingDateWise=B71,udtInvParameterDet.MaintainLotNumber=B72,udtInvParameterDet.MaintainCriticalLevelMC=B73,udtInvParameterDet.EnableParameterPromptSalePrice=B74,udtInvParameterDet.MaintainCriticalLevel=B75,udtInvParameterDet.EnableParamterHSNCode=B76,udtInvBatchDet.MaintainDrugLicence=B77,udtInvBatchDet.MaintainDateWise=B78,udtInvBatchDet.MaintainRowWiseAmt=B79,udtInvBatchDet.MaintainDiscount=B80,udtInvBatchDet.MaintainMarkup=B81,udtInvBatchDet.MaintainManuFacturingDate=B82,udtInvBatchDet.MaintainExpDate=B83,udtInvBatchDet.MaintainSalePrice=B84,udtInvBatchDet.MaintainMRP=B85,udtInvBatchDet.MaintainNarration=B86,udtInvBatchDet.MaintainDescription=B87,udtInvBatchDet.CarryNegStkNextFY=B88,udtInvBatchDet.CarryExpBatchesNextFY=B89,udtInvBatchDet.ZeroStkBatchesApped=B90,udtInvBatchDet.PenBatchesTillVchDate=B91,udtInvBatchDet.EnforceFullQtyBatches=B92,udtInvBatchDet.MaintainManufactureName=B93,udtInvBatchDet.MaintainSupplier=B94,udtInvBatchDet.PickVchNoIn=B95,udtInvBatchDet.BatchConfig=B96,udtInvBatchDet.EnableBatchPromptSalePrice=B97,udtInvMRPDet.MaintainSalePrice=B98,udtInvMRPDet.MaintainZeroQty=B99,udtInvMRPDet.MaintainGrpMRP=B100,udtInvMRPDet.EnableMRPPromptSalePrice=B101,udtInvPriceModeConfigDet.SalePriceMode_MultiPriceOption=V1,udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLines=V2,udtInvPriceModeConfigDet.PurPriceMode_MultiPriceOption=V3,udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLines=V4,udtInvProcessManageDet.DefaultAccount=V5,udtInvProcessManageDet.LabourChargesAppiedOn=V6,udtInvProcessManageDet.LabourChargesMarkup=V7,udtInvQCModuleDet.QCType=V8,udtInvCalSaleFromPurchDet.PickProfitValueFrom=V9,udtInvCalSaleFromPurchDet.PriceUpdate=V10,udtInvCalSaleFromPurchDet.GPDefaultValueSP1=V11,udtInvCalSaleFromPurchDet.GPDefaultValueSP2=V12,udtInvCalSaleFromPurchDet.GPDefaultValueSP3=V13,udtInvCalSaleFromPurchDet.ProfitBasis=V14,udtInvParameterDet.ParameterNegativeWarning=V15,udtInvCalSaleFromPurchDet.GPDefaultValueMRP=V16,udtInvParameterDet.LotNoConfig=V17,SaleDiscountStructure=V18,PurchaseDiscountStructure=V19,SaleMarkupStructure=V20,PurchaseMarkupStructure=V21";
		/// <summary>
		/// Applied to row 6/4. No field takes B62.
		/// </summary>
		private const string MapInventory2 = "udtInvSerialNoDet.MaintainSalePrice=B1,udtInvSerialNoDet.MaintainMRP=B2,udtInvSerialNoDet.MaintainAltSubQty=B3,udtInvSerialNoDet.MaintainDescription=B4,udtInvSerialNoDet.AutoGenerated=B5,udtInvSerialNoDet.PickSerialNoMC=B6,udtInvSerialNoDet.FullQtyAllocation=B7,udtInvSerialNoDet.CarryNegativeNextFY=B8,udtInvSerialNoDet.MaintainItemSerialWarranty=B9,udtInvSerialNoDet.MaintainInstallationDate=B10,udtInvSerialNoDet.DateSrnoReceive=B11,udtInvSerialNoDet.MaintainNameofSupplier=B12,udtInvSerialNoDet.OutwardVchDate=B13,udtInvSerialNoDet.OutwardVchDateShorting=B14,udtInvSerialNoDet.MaintainImage=B15,udtInvSerialNoDet.EnableSerialNoPromptSalePrice=B16,udtInvSerialNoDet.SerialNoGridSetting=B17,udtInvAutoAliasDet.SeperateItemGrp=B18,udtInvAutoAliasDet.FixLength=B19,udtInvAutoAliasDet.AutoGenratedAlias_Item=B20,udtInvPureInventoryDet.EnablePureInvMatIssue=B21,udtInvPureInventoryDet.EnablePureInvMatRece=B22,udtInvPureInventoryDet.EnablePureInvStkTrans=B23,udtInvCalSaleFromPurchDet.SalePriceCalAfterSave=B24,udtInvCalSaleFromPurchDet.EnableSalePriceCalMaturVach=B25,udtInvBundleDet.MaintainUID=B26,udtInvBundleDet.FixLength=B27,udtInvBundleDet.BundleMaintainSP=B28,udtInvBundleDet.BundleMaintainMRP=B29,udtInvBundleDet.BundleMaintainDiscount=B30,udtInvBundleDet.BundleMaintainMark=B31,udtInvBundleDet.BundleImage=B32,udtInvParameterDet.udtInvParameterUBCDet.BarcodeUnique=B33,udtInvParameterDet.udtInvParameterUBCDet.BarcodeDuplicateAllow=B34,udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage=B35,udtInvSerialNoDet.PickBarcode=B36,udtInvParameterDet.udtInvParameterUBCDet.MaintainBatchManufacture=B37,udtInvParameterDet.udtInvParameterUBCDet.MaintainExpiryDate=B38,udtInvSaleQuotationDet.EnableSaleQuotationParty=B39,udtInvSaleQuotationDet.EnableSaleQuotationItem=B40,udtInvSaleQuotationDet.EnableSaleQuotationQty=B41,udtInvSaleQuotationDet.EnableSaleQuotationPrice=B42,udtInvSaleQuotationDet.EnableSaleQuotationSalesMan=B43,udtInvPurchaseQuotationDet.EnablePurchQuotationParty=B44,udtInvPurchaseQuotationDet.EnablePurchQuotationItem=B45,udtInvPurchaseQuotationDet.EnablePurchQuotationQty=B46,udtInvPurchaseQuotationDet.EnablePurchQuotationPrice=B47,udtInvPurchaseQuotationDet.EnablePurchQuotationSalesMan=B48,udtInvSaleOrderDet.EnableSaleOrderParty=B49,udtInvSaleOrderDet.EnableSaleOrderItem=B50,udtInvSaleOrderDet.EnableSaleOrderQty=B51,udtInvSaleOrderDet.EnableSaleOrderPrice=B52,udtInvSaleOrderDet.EnableSaleOrderSalesMan=B53,udtInvPurchaseOrderDet.EnablePurchOrderParty=B54,udtInvPurchaseOrderDet.EnablePurchOrderItem=B55,udtInvPurchaseOrderDet.EnablePurchOrderQty=B56,udtInvPurchaseOrderDet.EnablePurchOrderPrice=B57,udtInvPurchaseOrderDet.EnablePurchOrderSalesMan=B58,udtInvPriceModeConfigDet.UpdateSelectedPriceInMasterSales=B59,udtInvPriceModeConfigDet.UpdateSelectedPriceInMasterPurchase=B60,udtInvCalSaleFromPurchDet.EnableMRPCalc=B61,MaintainMCWiseStockValuation=B63,udtInvParameterDet.EnableUBCPurchaseOrderEntry=B64,udtInvProcessManageDet.EnableProcessWisePrice=B65,udtInvProcessManageDet.EnableProcessBOM=B66,udtInvProcessManageDet.EnableWorker=B67,udtInvProcessManageDet.EnableMachine=B68,EnableWorkOrder=B69,udtInvManufFeatureDet.EnableStandardWastage=B70,udtInvWorkOrderDet.ShowItemTrackingNo=B71,udtInvWorkOrderDet.EnableAdjustWORefProdVch=B72,udtInvProcessManageDet.EnableWorkerLabourCharges=B73,udtInvSaleChalanDet.RestrictChallanAfterSales=B74,udtInvPurchaseChalanDet.RestrictChallanAfterPurchase=B75,udtInvProcessManageDet.EnableAccountingEntryForLabour=B76,udtInvWorkOrderDet.ShowItemWiseWorkOrderList=B77,udtInvIndentDet.EnableHideValue=B78,udtInvProcessManageDet.EnableLabourChargesMarkup=B79,udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood=B80,udtInvWorkOrderDet.SkipStkTransferRefSameStkProcessMC=B81,udtInvParameterDet.MaintainLotNumberImage=B82,udtInvWorkOrderDet.EnableParty=B83,udtInvProcessManageDet.AllowPendingReffromMultipleProcesses=B84,udtInvJobworkInDet.EnableJobWorkIn_TrackFinishGoods=B85,udtInvJobworkOutDet.EnableJobWorkOut_TrackFinishGoods=B86,EnableSchemes=B87,udtInvGatePassDet.ApplicableInPurchase=B88,udtInvQCModuleDet.EnablePurchaseQC=B89,udtInvQCModuleDet.EnableMRNQC=B90,udtInvQCModuleDet.EnableProductionQC=B91,udtInvQCModuleDet.EnableStockTransferQC=B92,udtInvQCModuleDet.EnableStockJournalQC=B93,udtInvGatePassDet.ApplicableInMRN=B94,udtInvGatePassDet.ApplicableInSaleReturn=B95,udtInvGatePassDet.ApplicableInSales=B96,udtInvGatePassDet.ApplicableInDeliveryNote=B97,udtInvGatePassDet.ApplicableInPurcReturn=B98,EnableJobCardNo=B99,udtInvICSystemDet.EnableOutputTrackingWindowMaterialIssue=B100";
		/// <summary>
		/// Applied to row 6/3.
		/// </summary>
		private const string MapInventory3 = "udtInvJobCardDet.TagParty=B1,udtInvJobCardDet.TagBom=B2,udtInvJobCardDet.TagProcessBom=B3,udtInvProcessManageDet.EnableTrackMachineCapacity=B4,udtInvProcessManageDet.EnableDateOfCreation=B5,udtInvParameterDet.DisableDropDownList=B6,EnablePartyWiseItemList=B7,udtInvJobCardDet.TagItem=B8,udtInvParameterDet.MaintainTrackingNo=B9,udtInvQCModuleDet.EnableSaleReturnQC=B10,udtInvQCModuleDet.EnableInternalChallanRecQC=B11,udtInvICSystemDet.ShowItemWisePendRef=B12,udtInvJobCardDet.ItemWisePenRef=B13,udtInvBatchDet.AutoGenerated=B14,udtInvJobworkInDet.EnableJobWorkIn_Sale=B15,udtInvJobworkOutDet.EnableJobWorkOut_Purchase=B16,EnableSaleDiscountStructure=B17,EnablePurchaseDiscountStructure=B18,EnableSaleMarkupStructure=B19,EnablePurchaseMarkupStructure=B20,udtInvParameterDet.EnableParamterImage=B21";
		private const string MapWarning = "TreatPurPriceMSP=B1,WarningNagativeCashStartup=B4,WarningBackDateEntryAutoVch=B5,WarningNagativeOpeningTrail=B6,WarningDontAllowSuperUser=B7,NegativeCash=V1,NegativeStk=V2,MinimumLevel=V3,MaximumLevel=V4,MinimumSalePrice=V5,SalePriceGreaterMRP=V6,CreditLimit=V7,BlankHSNItem=V8,DueBillofParty=V9,InvalidTaxRate=V10,TranGreaterAmtPAN=V11,TranGreaterAmtCash=V12,VATEntryGSTDate=V13,SpcAmtCash=V14,SpcAmtParty=V15,ReorderLevel=V16,BinMaxQty=V17,BinNegativeStock=V18,DrugLicenseExpiry=V19,TCSWarningMsg=V20,txtTCSWarninglimit=V21,HeadCrossBudgets=V22,DuplicateJobId=V23,MatchPramDuringRefAdj=V24,AllowExecssParamQtyRefAdj=V25,BasisNegative=V26,ItemVchLevelNegStk=V27,BinVchLevelNegStk=V28,ParamVchLevelNegStk=V29";
		/// <summary>
		/// The same as MapItmSlab; the two differ only in the pair they are applied to (10/10 and
		/// 11/11).
		/// </summary>
		private const string MapAccSlab = "NoOfSlab=V1,StartSlab1=V2,EndSlab1=V3,StartSlab2=V4,EndSlab2=V5,StartSlab3=V6,EndSlab3=V7,StartSlab4=V8,EndSlab4=V9,StartSlab5=V10,EndSlab5=V11";
		private const string MapItmSlab = "NoOfSlab=V1,StartSlab1=V2,EndSlab1=V3,StartSlab2=V4,EndSlab2=V5,StartSlab3=V6,EndSlab3=V7,StartSlab4=V8,EndSlab4=V9,StartSlab5=V10,EndSlab5=V11";
		private const string MapLoyality = "EnableDiscountedItems=B1,EnableLastPointsTransaction=B2,EnableRecalInModification=B3,EnableCalPointForRedeem=B4,EnaleSentOTPRedeem=B5,PointsAppOn=V1,ConsiderAmount=V2,MaintCustMast=V3,PointsCalOn=V4,LastPointsTranNo=V5,UserType=V6,RedeemPointAt=V7,RedeemPointSrno=V8,OpeningPoints=V9,CurrentInvPointEarn=V10,RedeemPoint=V11,TotalPoints=V12,MinInvAmt=V13,MinPointRedeem=V14,RedeemPointBS=V15,UserName=T1";
		/// <summary>
		/// Pair 12/12. It is applied with FillFirst directly because udtConfigReportFontSize has no
		/// MasterCode or MasterType for LoadRow to set.
		/// </summary>
		private const string MapReportFont = "Font=T1,Size=V1";
		/// <summary>
		/// Columns of ParameterConfig, not Configuration2. P1-P5 hold the captions, and SrNo comes
		/// from NumberOfParameter.
		/// </summary>
		private const string MapParameter = "ParaCaption1=P1,ParaMaxChr1=V1,Predefine1=V6,EnableHSNP1=B1,EnableImage1=B6,ParaCaption2=P2,ParaMaxChr2=V2,Predefine2=V7,EnableHSNP2=B2,EnableImage2=B7,ParaCaption3=P3,ParaMaxChr3=V3,Predefine3=V8,EnableHSNP3=B3,EnableImage3=B8,ParaCaption4=P4,ParaMaxChr4=V4,Predefine4=V9,EnableHSNP4=B4,EnableImage4=B9,ParaCaption5=P5,ParaMaxChr5=V5,Predefine5=V10,EnableHSNP5=B5,EnableImage5=B10,SrNo=NumberOfParameter";
		/// <summary>
		/// List-wide settings of pair 8/8. LoadConfigMasterItemOpnFld reuses the map for 8/7 by
		/// replacing MasterAcc with MasterItm, which renames only field paths:
		/// ConfigMasterAccNoOfField=V5 becomes ConfigMasterItmNoOfField=V5 and still reads V5.
		/// </summary>
		private const string MapOpFldHead = "ConfigMasterAccEnableAdditionField=B1,ConfigMasterAccEnableBottomDetail=B2,ConfigMasterAccListShownBy=V4,ConfigMasterAccNoOfField=V5,ConfigMasterAccField1Width=V6,ConfigMasterAccField2Width=V7,ConfigMasterAccField3Width=V8,ConfigMasterAccField1=T4,ConfigMasterAccField2=T5,ConfigMasterAccField3=T6";

		/// <summary>
		/// Returns all Configuration2 rows of one MasterCode/MasterType pair. Both numbers are
		/// written into the SQL text as digits, and callers that want one row take the first.
		/// </summary>
		private static ADODB.Recordset ConfigRows(long MasterCode, long MasterType)
		{
			string Sql = "SELECT * FROM Configuration2 where MasterCode = " + Conversions.ToString(MasterCode) + " and MasterType = " + Conversions.ToString(MasterType);
			int QType = 1;
			return GlobalConstant.C_EQ.RunSqlQueryReturn(ref Sql, ref QType);
		}

		// Fills the structure from the stored row; with no row the structure keeps its values, with
		// MasterCode and MasterType set so a later save writes the right row.
		private static T LoadRow<T>(T Conf, long MasterCode, long MasterType, string Map)
		{
			// The row is fetched first, but the key is set either way, so a pair with no stored
			// row still comes back carrying its MasterCode and MasterType.
			ADODB.Recordset rs = ConfigRows(MasterCode, MasterType);
			// The struct is boxed so SetPath and Fill can change it through one object reference.
			// The cast on return unboxes that changed copy, and the caller's Conf argument is left
			// as it was.
			object Box = Conf;
			MasterRowIO.SetPath(ref Box, "MasterCode", MasterCode);
			MasterRowIO.SetPath(ref Box, "MasterType", MasterType);
			// Mapped fields are replaced only when a row exists; otherwise the defaults the caller
			// passed in remain.
			if (rs != null && !rs.EOF)
				Box = MasterRowIO.Fill(Box, rs, Map);
			return (T)Box;
		}

		// Columns of a voucher series' settings as the series screens write them: SeriesConfig (notional
		// field, job card numbering, grid rows and header height, transport details, e-invoice and e-way bill after saving, settlement), SeriesConfig2 (e-mail formats) and the series' own Master1 row.
		private const string MapSeries = "udtConfigNotationalDetails.NotionalCalOn=V36,udtConfigNotationalDetails.NotionalNature=V37,udtConfigNotationalDetails.EffectOfCostInVch=B81,EnableJobCardNo=B89,RowsShowItem=V30,RowsShowBSun=V31,ColHeight=V32,EnableTransport=B82,EnableEInvoice=V33,EnableEWayBill=V34,ItmDescription=B83";
		// A series' item-wise description setup (frmConfigVchDesc2): its counts, switches and formulas in the series' Master1 row,
		// its lines as GridSetting rows (GridID ItemDesc) under MasterCode, as the voucher grids read that table's rows by SeriesCode.
		private const string MapSeriesDesc = "NoofAddFld=T62,SpcFormula=T63,ShowInItmMaster=T64,BlankDefValue=T65,NoofFormula=T66,FormulaString=T67,FormulaStringThrough=T68,FormulaString2=T69,FormulaStringThrough2=T70,FormulaString3=T71,FormulaStringThrough3=T72";
		/// <summary>
		/// GridSetting columns of one description line: Width holds CharSize and Visible holds
		/// PickItemInfo. Unlike additional field lines, these have no T1.
		/// </summary>
		private const string MapSeriesDescLine = "SrNo=SrNo,Caption=Caption,CharSize=Width,PickItemInfo=Visible";
		// A series' settlement: its switch and the settlement screen's modes, narrations, change options and accounts
		// (card 10 takes the cash-credit account, as that screen keeps it).
		private const string MapSeriesSettle = "EnableSettlement=B40,udtConfigEnaSettle.EnableCash=B41,udtConfigEnaSettle.EnableCard1=B42,udtConfigEnaSettle.EnableCard2=B43,udtConfigEnaSettle.EnableCard3=B44,udtConfigEnaSettle.EnableCard4=B45,udtConfigEnaSettle.EnableCard5=B46,udtConfigEnaSettle.EnableCard6=B47,udtConfigEnaSettle.EnableCard7=B48,udtConfigEnaSettle.EnableCard8=B49,udtConfigEnaSettle.EnableCard9=B50,udtConfigEnaSettle.EnableCard10=B51,udtConfigEnaSettle.EnableCheque=B52,udtConfigEnaSettle.EnableCashCredit=B53,udtConfigEnaSettle.EnableNarrCash=B54,udtConfigEnaSettle.EnableNarrCard1=B55,udtConfigEnaSettle.EnableNarrCard2=B56,udtConfigEnaSettle.EnableNarrCard3=B57,udtConfigEnaSettle.EnableNarrCard4=B58,udtConfigEnaSettle.EnableNarrCard5=B59,udtConfigEnaSettle.EnableNarrCard6=B60,udtConfigEnaSettle.EnableNarrCard7=B61,udtConfigEnaSettle.EnableNarrCard8=B62,udtConfigEnaSettle.EnableNarrCard9=B63,udtConfigEnaSettle.EnableNarrCard10=B64,udtConfigEnaSettle.EnableNarrCheque=B65,udtConfigEnaSettle.ChangeInVchCash=B66,udtConfigEnaSettle.ChangeInVchCard1=B67,udtConfigEnaSettle.ChangeInVchCard2=B68,udtConfigEnaSettle.ChangeInVchCard3=B69,udtConfigEnaSettle.ChangeInVchCard4=B70,udtConfigEnaSettle.ChangeInVchCard5=B71,udtConfigEnaSettle.ChangeInVchCard6=B72,udtConfigEnaSettle.ChangeInVchCard7=B73,udtConfigEnaSettle.ChangeInVchCard8=B74,udtConfigEnaSettle.ChangeInVchCard9=B75,udtConfigEnaSettle.ChangeInVchCard10=B76,udtConfigEnaSettle.ChangeInVchCheque=B77,udtConfigEnaSettle.EnableSettlementPartyAccount=B78,udtConfigEnaSettle.EnableShowCashSettlement=B79,udtConfigEnaSettle.EnableShowCreditSettlement=B80,udtConfigEnaSettle.AccountCash=V18,udtConfigEnaSettle.AccountCard1=V19,udtConfigEnaSettle.AccountCard2=V20,udtConfigEnaSettle.AccountCard3=V21,udtConfigEnaSettle.AccountCard4=V22,udtConfigEnaSettle.AccountCard5=V23,udtConfigEnaSettle.AccountCard6=V24,udtConfigEnaSettle.AccountCard7=V25,udtConfigEnaSettle.AccountCard8=V26,udtConfigEnaSettle.AccountCard9=V27,udtConfigEnaSettle.AccountCheque=V28,udtConfigEnaSettle.AccountCashCredit=V29";
		// The settlement screen's captions, which SeriesConfig has no text columns for, in the series' own Master1 row.
		private const string MapSeriesSettleCaptions = "udtConfigEnaSettle.CaptionCash=T50,udtConfigEnaSettle.CaptionCard1=T51,udtConfigEnaSettle.CaptionCard2=T52,udtConfigEnaSettle.CaptionCard3=T53,udtConfigEnaSettle.CaptionCard4=T54,udtConfigEnaSettle.CaptionCard5=T55,udtConfigEnaSettle.CaptionCard6=T56,udtConfigEnaSettle.CaptionCard7=T57,udtConfigEnaSettle.CaptionCard8=T58,udtConfigEnaSettle.CaptionCard9=T59,udtConfigEnaSettle.CaptionCard10=T60,udtConfigEnaSettle.CaptionCheque=T61";
		// A series' plain switches and the small setups they open (round off, zero value validation, accounts / inventory voucher printing) in
		// SeriesConfig; Create Company's B31-B34 (the four print after saving switches), B85-B87 (the sideways previous bill, party and item details)
		// and V15 (round off to the nearest 1). The discount and markup structures and the image setup (frmConfigVoucherImage) in the series' Master1 row.
		private const string MapSeriesPlain = "SkipItmQty=B1,ConfigZeroValidation=B2,udtConfigZeroValid.ZeroItemMainQty=B3,udtConfigZeroValid.ZeroItemMainPrice=B4,udtConfigZeroValid.ZeroItemMainAmount=B5,ItmDiscount=B6,ItmMarkup=B7,EnableImage=B8,ShowItemGrp=B9,AutoCalculateQty=B10,InputItmMRP=B11,AutoRoundOff=B12,udtVchudtVchRoundOffDetail.RoundedAskBefore=B13,AskSaveVch=B14,ItmSorting=B15,PromptCopy=B16,PaymentMode=B17,CashTendered=B18,ConsolidateItm=B19,SendRALBETO=B20,SendEMail=B21,udtConfigPrtInv.PromptAftSave=B22,udtConfigPrtInv.ShowPrintOption=B23,udtConfigPrtInv.SpcDefNoofCopies=B24,udtConfigPrtInv.CanChangeCopies=B25,udtConfigPrtAcc.PromptAftSave=B26,udtConfigPrtAcc.ShowPrintOption=B27,udtConfigPrtAcc.SpcDefNoofCopies=B28,udtConfigPrtAcc.CanChangeCopies=B29,PrintSalesInv=B31,PrintItmBarcode=B32,PrintAccount=B33,PrintInvent=B34,ShowSideWayPreBill=B85,ShowSideWayParty=B86,ShowSideWayItem=B87,VchDateSetting=V1,ListItemSorting=V2,udtVchudtVchRoundOffDetail.RoundedMode=V3,udtVchudtVchRoundOffDetail.RoundedUpper=V4,udtVchudtVchRoundOffDetail.RoundedLower=V5,udtConfigPrtInv.FormatName=V6,udtConfigPrtInv.NumberCopies=V7,udtConfigPrtAcc.FormatName=V8,udtConfigPrtAcc.NumberCopies=V9,udtVchudtVchRoundOffDetail.RoundedNearest=V15";
		/// <summary>
		/// The discount and markup structures in Master1 V23 and V60. They are read with the other
		/// Master1 fields and written by SaveSeriesPlain as numbers.
		/// </summary>
		private const string MapSeriesPlainMaster = "ItmDiscMaster=V23,ItmMarkMaster=V60";
		// The setups of a series' switches that open their own dialog, in the series' Master1 row: Enable Advanced POS Data Entry
		// with its setup (frmConfigAdvancePOS), QC (frmConfigQCVch), packing gross weight (frmPackingGrossWeight), the open job card's
		// allocation (FrmOpnJobCardVch), separate billing (frmConfigSeprateBilling) and the account creation shortcut (frmAccCreationConfig);
		// the POS bill sundries and the account creation fields are the GridSetting rows those dialogs write under SeriesCode.
		private const string MapSeriesSetups = "EnablePOS=b2,udtPOSSetting.AutoInsertBSun=b5,udtPOSSetting.ConsolidateItem=b6,udtPOSSetting.DisableBillSundry=b7,udtPOSSetting.NarrationRequire=b8,udtPOSSetting.NarrationRequire2=b9,udtPOSSetting.PickBarcode=b10,udtPOSSetting.PickBatch=b11,udtPOSSetting.PickParameter=b12,udtPOSSetting.PickSalesMan=b13,udtPOSSetting.PickSerial=b14,udtPOSSetting.DateDefType=V31,udtPOSSetting.CashDefType=V32,udtPOSSetting.CashFldType=V33,udtPOSSetting.DateFldType=V34,udtPOSSetting.DefaultQty=V35,udtPOSSetting.MCDefType=V40,udtPOSSetting.MCFldType=V41,udtPOSSetting.NarrationFldType=V45,udtPOSSetting.NarrationFldType2=V46,udtPOSSetting.PartyDefType=V47,udtPOSSetting.PartyFldType=V48,udtPOSSetting.Priority1=V49,udtPOSSetting.Priority2=V50,udtPOSSetting.Priority3=V51,udtPOSSetting.Priority4=V52,udtPOSSetting.Priority5=V53,udtPOSSetting.ProcessDefType=V54,udtPOSSetting.ProcessFldType=V55,udtPOSSetting.QtyFldType=V56,udtPOSSetting.SaleDefType=V57,udtPOSSetting.SaleFldType=V58,udtPOSSetting.SalesManDefType1=V59,udtPOSSetting.SalesManDefType2=V61,udtPOSSetting.SalesManDefType3=V62,udtPOSSetting.SalesManFldType1=V63,udtPOSSetting.SalesManFldType2=V64,udtPOSSetting.SalesManFldType3=V65,udtPOSSetting.TargetMCDefType=V66,udtPOSSetting.TargetMCType=V67,udtPOSSetting.TranDefType=T24,udtPOSSetting.TranFldType=T25,udtPOSSetting.VchModeDefType=T5,udtPOSSetting.VchModeFldType=T6,udtConfigVchQCDet.ActionForAcceptedMaterial=T7,udtConfigVchQCDet.ActionForReWork=T8,udtConfigVchQCDet.ActionForRejected=T9,udtConfigVchQCDet.ActionForShorted=T10,udtConfigVchQCDet.MCForAcceptedMaterial=T11,udtConfigVchQCDet.MCForReWork=T12,udtConfigVchQCDet.MCForRejected=T13,udtConfigVchQCDet.MCForShorted=T14,udtConfigVchQCDet.SeriesForAcceptedMaterial=T15,udtConfigVchQCDet.SeriesForReWork=T16,udtConfigVchQCDet.SeriesForRejected=T17,udtConfigVchQCDet.SeriesForShorted=T18,udtConfigVchQCDet.EnableQCRemark=b18,udtPackGrossWeightDet.GrossOperator=T19,udtPackGrossWeightDet.PackMaterialUnit=T20,udtPackGrossWeightDet.PackQtyUnit=T21,udtConfigVchOpenJobCardDet.AllocationFirstStageRawMaterial=T22,udtConfigVchOpenJobCardDet.AllocationFirstStageRawMaterialSeries=T23,udtConfigSepBills.ApplicableFor=V68,udtConfigSepBills.GSTReportBasis=V69,udtConfigSepBills.SpecifyKeyFeild=T26";
		/// <summary>
		/// Head values of the account creation setup in Master1 T27-T34 and T91, with switches
		/// b15-b16, filled into udtMConfigAccCreationFld.
		/// </summary>
		private const string MapSeriesAccCreation = "FormCreation=T27,KeyField=T28,MasterCreated=T29,MasterGroup=T30,NumberOtherFields=T31,AliasFormulaString=T32,FormulaString=T33,PrintFormulaString=T34,Seprater=T91,EnableCopyAliasMob=b15,EnableSettlementInfo=b16";
		/// <summary>
		/// GridSetting columns of a POS bill sundry line.
		/// </summary>
		private const string MapSeriesPOSBSundry = "SrNo=SrNo,BSType=Caption,BSCode=T1,BSAppliedOn=T2";
		/// <summary>
		/// GridSetting columns of an account creation field line; Width holds MasterType.
		/// </summary>
		private const string MapSeriesAccCreationLine = "SrNo=SrNo,Caption=Caption,NatureValue=T1,MapWith=T2,MasterType=Width";
		/// <summary>
		/// The e-mail format setup in SeriesConfig2. It is filled from the same row as
		/// MapSeriesPrint and AddFld=b1.
		/// </summary>
		private const string MapSeries2 = "udtConfigPrtEMail.NoOfFormat=v12,udtConfigPrtEMail.FormatName1=v13,udtConfigPrtEMail.FormatName2=v14,udtConfigPrtEMail.FormatName3=v15,udtConfigPrtEMail.FormatName4=v16,udtConfigPrtEMail.FormatName5=v17,udtConfigPrtEMail.NumberCopies1=v18,udtConfigPrtEMail.NumberCopies2=v19,udtConfigPrtEMail.NumberCopies3=v20,udtConfigPrtEMail.NumberCopies4=v21,udtConfigPrtEMail.NumberCopies5=v22,udtConfigPrtEMail.PromptAftSave1=b21,udtConfigPrtEMail.PromptAftSave2=b22,udtConfigPrtEMail.PromptAftSave3=b23,udtConfigPrtEMail.PromptAftSave4=b24,udtConfigPrtEMail.PromptAftSave5=b25,udtConfigPrtEMail.ShowPrintOption1=b26,udtConfigPrtEMail.ShowPrintOption2=b27,udtConfigPrtEMail.ShowPrintOption3=b28,udtConfigPrtEMail.ShowPrintOption4=b29,udtConfigPrtEMail.ShowPrintOption5=b30,udtConfigPrtEMail.SpcDefNoofCopies1=b31,udtConfigPrtEMail.SpcDefNoofCopies2=b32,udtConfigPrtEMail.SpcDefNoofCopies3=b33,udtConfigPrtEMail.SpcDefNoofCopies4=b34,udtConfigPrtEMail.SpcDefNoofCopies5=b35,udtConfigPrtEMail.CanChangeCopies1=b36,udtConfigPrtEMail.CanChangeCopies2=b37,udtConfigPrtEMail.CanChangeCopies3=b38,udtConfigPrtEMail.CanChangeCopies4=b39,udtConfigPrtEMail.CanChangeCopies5=b40";
		// The print after saving setup (frmConfigInvoice) in SeriesConfig2, as that dialog writes it and LoadVchSeries reads it for the voucher forms.
		private const string MapSeriesPrint = "udtConfigPrintOpt.NoOfFormat=v1,udtConfigPrintOpt.FormatName1=v2,udtConfigPrintOpt.FormatName2=v3,udtConfigPrintOpt.FormatName3=v4,udtConfigPrintOpt.FormatName4=v5,udtConfigPrintOpt.FormatName5=v6,udtConfigPrintOpt.NumberCopies1=v7,udtConfigPrintOpt.NumberCopies2=v8,udtConfigPrintOpt.NumberCopies3=v9,udtConfigPrintOpt.NumberCopies4=v10,udtConfigPrintOpt.NumberCopies5=v11,udtConfigPrintOpt.PromptAftSave1=B7,udtConfigPrintOpt.PromptAftSave2=B8,udtConfigPrintOpt.PromptAftSave3=B9,udtConfigPrintOpt.PromptAftSave4=B10,udtConfigPrintOpt.PromptAftSave5=B11,udtConfigPrintOpt.ShowPrintOption1=B12,udtConfigPrintOpt.ShowPrintOption2=B13,udtConfigPrintOpt.ShowPrintOption3=B14,udtConfigPrintOpt.ShowPrintOption4=B15,udtConfigPrintOpt.ShowPrintOption5=B16,udtConfigPrintOpt.SpcDefNoofCopies1=B17,udtConfigPrintOpt.SpcDefNoofCopies2=B18,udtConfigPrintOpt.SpcDefNoofCopies3=B19,udtConfigPrintOpt.SpcDefNoofCopies4=B20,udtConfigPrintOpt.SpcDefNoofCopies5=B21,udtConfigPrintOpt.CanChangeCopies1=B22,udtConfigPrintOpt.CanChangeCopies2=B23,udtConfigPrintOpt.CanChangeCopies3=B24,udtConfigPrintOpt.CanChangeCopies4=B25,udtConfigPrintOpt.CanChangeCopies5=B26";

		// A series' Additional Field with item (SeriesConfig2 b1) and No. Of Optional Fields (its Master1 V14), the additional
		// field setup (frmAddFldConfig) in its Master1 row, the additional fields and the optional fields (frmConfigVoucherOF)
		// as GridSetting rows (GridID ItemAddFld and VchOptFld) under MasterCode, as the description lines are kept.
		private const string MapSeriesAddFld = "NoofAddFld=T81,SpcFormula=T82,FormulaString=T83,FormulaStringThrough=T84,BlankDefValue=T85,EnableMultiline=T86,DefOperatorValue=T87,SetCountSrNo=T88,ShowInItmMaster=T89,ShowInItmMasterAddField=T90";
		/// <summary>
		/// Additional field line columns: the description line columns plus T1 for ValueThrough.
		/// </summary>
		private const string MapSeriesAddFldLine = "SrNo=SrNo,Caption=Caption,CharSize=Width,PickItemInfo=Visible,ValueThrough=T1";
		/// <summary>
		/// Optional field line columns. SaveSeriesAddOptFld's insert writes the same columns.
		/// </summary>
		private const string MapSeriesOptFldLine = "SrNo=SrNo,Caption=Caption,Type=FldType,Decimals=T1,MaintainDatabase=Visible,MasterTypecode=MasterType";

		/// <summary>
		/// Returns the row of a series in Table, keyed by the Code column. Table is concatenated
		/// into the SQL, and the callers here pass only SeriesConfig, SeriesConfig2 or Master1.
		/// </summary>
		private static ADODB.Recordset SeriesRow(string Table, long Code)
		{
			return GlobalConstant.KP_Query("SELECT * FROM " + Table + " where Code = ?", 1, Code);
		}

		// The settings of voucher series SeriesCode; the notional field counts as enabled when the
		// inventory notional feature is on and the series names its notional field.
		public udtVoucherSeriesConfig LoadVoucherSeriesConfig(object SeriesCode, string Window = "")
		{
			// SeriesCode arrives as an object and is converted once. Conversions.ToLong throws on
			// a value that is not numeric.
			long Code = Conversions.ToLong(SeriesCode);
			// The series' row of each table, read once: each fill below takes its columns from the row.
			ADODB.Recordset Series = SeriesRow("SeriesConfig", Code), Series2 = SeriesRow("SeriesConfig2", Code), Master = SeriesRow("Master1", Code);
			// Boxed once so the three FillFirst calls below build on the same struct, each setting
			// the fields its own map names.
			object Box = new udtVoucherSeriesConfig();
			// From SeriesConfig: the notional, job card, grid, transport, e-invoice and e-way bill
			// values, the settlement switches and accounts, and the plain switches with their
			// small setups.
			Box = MasterRowIO.FillFirst(Box, Series, MapSeries + "," + MapSeriesSettle + "," + MapSeriesPlain);
			// Additional Field with item (SeriesConfig2 b1) and No. Of Optional Fields (Master1 V14).
			Box = MasterRowIO.FillFirst(Box, Series2, MapSeries2 + "," + MapSeriesPrint + ",AddFld=b1");
			// From Master1: the notional caption T35, the settlement captions, the discount and
			// markup structures, the image setup, the optional field count V14, and the POS, QC,
			// packing, job card and separate billing setups.
			Box = MasterRowIO.FillFirst(Box, Master, "udtConfigNotationalDetails.NotionalCaption=T35," + MapSeriesSettleCaptions + "," + MapSeriesPlainMaster + ",udtConfigImageInfo.VchImage=D2,udtConfigImageInfo.Image1=T46,udtConfigImageInfo.Image2=T47,udtConfigImageInfo.Image3=T48,OptFld=V14," + MapSeriesSetups);
			// Unboxed here so the nested setups below can be assigned field by field.
			udtVoucherSeriesConfig Conf = (udtVoucherSeriesConfig)Box;
			// The description setup is a nested GlobalConstant struct. It is filled on its own
			// from the same Master1 recordset, because its map's paths are relative to that
			// struct.
			Conf.udtMasterConfigDesFld = (GlobalConstant.udtMConfigDesFld)MasterRowIO.FillFirst(Conf.udtMasterConfigDesFld, Master, MapSeriesDesc);
			// Example: with the notional switch on and T35 blank the result is false; with the
			// switch off it is false whatever the caption.
			Conf.udtConfigNotationalDetails.NotionalEnable = GlobalConstant.ConfInventoryVij.EnableNotional && Strings.Len(Conf.udtConfigNotationalDetails.NotionalCaption) > 0;
			// Card 10 has no column in MapSeriesSettle, so it mirrors the cash-credit account read
			// from V29.
			Conf.udtConfigEnaSettle.AccountCard10 = Conf.udtConfigEnaSettle.AccountCashCredit;
			// The nested setups carry the series code as their MasterCode; it is set here and not
			// read from a column.
			Conf.udtMasterConfigAddFld.MasterCode = Code;
			Conf.udtMasterConfigDesFld.MasterCode = Code;
			// A series without a saved description setup has '' there: read with Val, as frmConfigVchDesc2 reads it, it has no description lines.
			Conf.udtMasterConfigDesFld.NoofAddFld = Conversions.ToString(Conversion.Val(Conf.udtMasterConfigDesFld.NoofAddFld));
			// Set before the account creation fill at 2059; its map has no MasterCode, so the
			// value survives that fill.
			Conf.udtMConfigAccCreationFld.MasterCode = Code;
			// The additional field setup; a series without additional fields has 0 of them, as the voucher forms compare the count as a number.
			Conf.udtMasterConfigAddFld = (udtMConfigAddFldSet)MasterRowIO.FillFirst(Conf.udtMasterConfigAddFld, Master, MapSeriesAddFld);
			// Example: "3" stays "3" and "x" becomes "0". SaveSeriesAddOptFld later limits its
			// lines with Val of this text.
			Conf.udtMasterConfigAddFld.NoofAddFld = Conversions.ToString(Conversion.Val(Conf.udtMasterConfigAddFld.NoofAddFld));
			// The row arrays end one element past the last row, as the settings screens fill them.
			Conf.udtMasterConfigAddFld.AFields = SeriesGridRows<udtMConfigAddFldRowSet>("ItemAddFld", Code, MapSeriesAddFldLine, "MasterCode");
			// Description lines use the same MasterCode key, in SrNo order, as SaveSeriesItemDesc
			// writes them.
			Conf.udtMasterConfigDesFld.AFields = SeriesGridRows<udtMConfigAddFldRowSet>("ItemDesc", Code, MapSeriesDescLine, "MasterCode");
			// AFields always has at least one element because SeriesGridRows appends a default
			// row, so index 0 exists. With no stored lines this gives 0.
			Conf.ItemDesFldChar = Conf.udtMasterConfigDesFld.AFields[0].CharSize;
			// Read from the same Master1 row after its MasterCode was set at 2051.
			Conf.udtMConfigAccCreationFld = (GlobalConstant.udtMConfigAccCreation)MasterRowIO.FillFirst(Conf.udtMConfigAccCreationFld, Master, MapSeriesAccCreation);
			// Account creation and POS bill sundry lines are keyed by the SeriesCode column (the
			// default), unlike the MasterCode-keyed grids above.
			Conf.udtMConfigAccCreationFld.AccCreationFields = SeriesGridRows<GlobalConstant.udtMConfigAccCreationRow>("AccCreation", Code, MapSeriesAccCreationLine);
			Conf.udtPOSSetting.udtBSundry = SeriesGridRows<udtPOSBSundryRow>("POSBSundry", Code, MapSeriesPOSBSundry);
			// Optional field lines by MasterCode; SaveSeriesAddOptFld rewrites them under the same
			// key.
			Conf.udtMasterOptionalFld = SeriesGridRows<udtVchOptFldRow>("VchOptFld", Code, MapSeriesOptFldLine, "MasterCode");
			return Conf;
		}

		// A SeriesConfig value as its Yes/No and number columns take it: a flag as -1/0, anything else as a number.
		private static readonly Func<object, Type, object> FlagOrNumber = (V, T) => T == typeof(bool) ? (Conversions.ToBoolean(V) ? -1 : 0) : Conversion.Val(Conversions.ToString(V));

		// Each field of Map, as Value gives it from Box, set in series Code's row of Table.
		private static void UpdateSeriesRow(string Table, long Code, object Box, string Map, Func<object, Type, object> Value)
		{
			// Sets collects one "column = ?" clause per map pair, in map order, so clause
			// positions and parameter positions line up.
			string Sets = "";
			List<object> Vals = new List<object>();
			foreach (string[] P in MasterRowIO.Pairs(Map))
			{
				// GetPath also gives the field's declared type, which the Value rule uses to pick
				// between -1/0, a number and text.
				object V = MasterRowIO.GetPath(Box, P[0], out Type T);
				// Example: MapSeriesPlainMaster builds "V23 = ?, V60 = ?".
				Sets += (Sets.Length > 0 ? ", " : "") + P[1] + " = ?";
				Vals.Add(Value(V, T));
			}
			// The key goes last to match the final ? of the WHERE clause. Example: map "AddFld=b1"
			// gives UPDATE SeriesConfig2 SET b1 = ? where Code = ? with values (-1 or 0, Code).
			Vals.Add(Code);
			// An UPDATE that matches no row changes nothing and adds nothing, which is why the
			// series rows must already exist.
			GlobalConstant.KP_Query("UPDATE " + Table + " SET " + Sets + " where Code = ?", 1, Vals.ToArray());
		}

		// Keeps a series' settlement settings (MapSeriesSettle) in its SeriesConfig row, which the series' save has made, and their captions in its Master1 row.
		public void SaveSeriesSettlement(long Code, udtVoucherSeriesConfig Conf)
		{
			// Switches go in as -1/0 and account texts as Val of their text, through FlagOrNumber.
			UpdateSeriesRow("SeriesConfig", Code, Conf, MapSeriesSettle, FlagOrNumber);
			// The captions are text columns in Master1, so they are written as text.
			UpdateSeriesRow("Master1", Code, Conf, MapSeriesSettleCaptions, (V, T) => Conversions.ToString(V));
		}

		// Keeps a series' plain switches and small setups (MapSeriesPlain) in its SeriesConfig row, which the series' save has made, and its discount and markup structures in its Master1 row.
		public void SaveSeriesPlain(long Code, udtVoucherSeriesConfig Conf)
		{
			// Switches go in as -1/0; format names, copies and round off values go in as numbers.
			UpdateSeriesRow("SeriesConfig", Code, Conf, MapSeriesPlain, FlagOrNumber);
			// Both structures are written as numbers, Val of their text form.
			UpdateSeriesRow("Master1", Code, Conf, MapSeriesPlainMaster, (V, T) => Conversion.Val(Conversions.ToString(V)));
		}

		// Keeps a series' item-wise description setup (MapSeriesDesc) and its lines with a caption (MapSeriesDescLine), as LoadVoucherSeriesConfig reads them.
		public void SaveSeriesItemDesc(long Code, udtVoucherSeriesConfig Conf)
		{
			// The description head goes to Master1 as text, switches included; a true switch is
			// stored as "True".
			UpdateSeriesRow("Master1", Code, Conf.udtMasterConfigDesFld, MapSeriesDesc, (V, T) => Conversions.ToString(V));
			// The series' old lines are removed first, so the insert below is a full replacement
			// under the MasterCode key that loading reads.
			GlobalConstant.KP_Query("Delete From GridSetting Where GridID = ? And MasterCode = ?", 1, "ItemDesc", Code);
			// Rows without a caption are skipped, which includes the trailing default element from
			// loading. Each written row keeps its own SrNo; nothing is renumbered.
			foreach (udtMConfigAddFldRowSet Row in Conf.udtMasterConfigDesFld.AFields ?? new udtMConfigAddFldRowSet[0])
				if (!string.IsNullOrEmpty(Row.Caption))
					GlobalConstant.KP_Query("Insert Into GridSetting (GridID, MasterCode, SrNo, Caption, Width, Visible) Values (?, ?, ?, ?, ?, ?)", 1, "ItemDesc", Code, Row.SrNo, Row.Caption, Row.CharSize, Row.PickItemInfo ? -1 : 0);
		}

		// The GridSetting rows a series' dialog writes (GridID, under SeriesCode, or Column) in SrNo order, and one empty row after the last, as the screens' loops expect.
		private static T[] SeriesGridRows<T>(string GridID, long Code, string Map, string Column = "SeriesCode") where T : new()
		{
			List<T> Rows = new List<T>();
			// GridID and Code are passed as parameters. Column is concatenated into the SQL, and
			// the callers here pass only SeriesCode or MasterCode.
			for (ADODB.Recordset rs = GlobalConstant.KP_Query("Select * From GridSetting Where GridID = ? And " + Column + " = ? Order By SrNo", 1, GridID, Code); !rs.EOF; rs.MoveNext())
				Rows.Add((T)MasterRowIO.Fill(new T(), rs, Map));
			// Example: two stored rows give a three-element array whose last element is new T(),
			// so even a grid with no rows returns one element.
			Rows.Add(new T());
			return Rows.ToArray();
		}

		// Keeps the setups of MapSeriesSetups and MapSeriesAccCreation in the series' Master1 row, as LoadVoucherSeriesConfig reads them.
		public void SaveSeriesSetups(long Code, udtVoucherSeriesConfig Conf)
		{
			// A bool becomes -1/0, a double becomes Val of its text, and anything else becomes
			// text. For example, true gives -1, 2.5 gives 2.5 and a string "A" gives "A".
			Func<object, Type, object> Value = (V, T) => T == typeof(bool) ? (Conversions.ToBoolean(V) ? -1 : 0) : (T == typeof(double) ? (object)Conversion.Val(Conversions.ToString(V)) : Conversions.ToString(V));
			// The POS, QC, packing, job card and separate billing setups, written into the series'
			// Master1 row.
			UpdateSeriesRow("Master1", Code, Conf, MapSeriesSetups, Value);
			// The account creation head uses its own struct as the box, since
			// MapSeriesAccCreation's paths are relative to it.
			UpdateSeriesRow("Master1", Code, Conf.udtMConfigAccCreationFld, MapSeriesAccCreation, Value);
		}

		// Keeps a series' Additional Field with item and No. Of Optional Fields with their setups (MapSeriesAddFld, the first
		// NoofAddFld additional fields and the first OptFld optional fields), as LoadVoucherSeriesConfig reads them.
		public void SaveSeriesAddOptFld(long Code, udtVoucherSeriesConfig Conf)
		{
			// UpdateSeriesRow only updates, so a missing SeriesConfig2 row is first created with
			// just its Code; without it the b1 write would change nothing.
			if (GlobalConstant.KP_Query("Select Code From SeriesConfig2 Where Code = ?", 1, Code).EOF) GlobalConstant.KP_Query("Insert Into SeriesConfig2 (Code) Values (?)", 1, Code);
			UpdateSeriesRow("SeriesConfig2", Code, Conf, "AddFld=b1", (V, T) => Conversions.ToBoolean(V) ? -1 : 0);
			UpdateSeriesRow("Master1", Code, Conf, "OptFld=V14", (V, T) => Conversions.ToDouble(V));
			// Head values go in as text; a true switch is stored as "True".
			UpdateSeriesRow("Master1", Code, Conf.udtMasterConfigAddFld, MapSeriesAddFld, (V, T) => Conversions.ToString(V));
			// Both line kinds of the series are removed in one statement before they are rewritten
			// below.
			GlobalConstant.KP_Query("Delete From GridSetting Where GridID In (?, ?) And MasterCode = ?", 1, "ItemAddFld", "VchOptFld", Code);
			udtMConfigAddFldRowSet[] Fields = Conf.udtMasterConfigAddFld.AFields ?? new udtMConfigAddFldRowSet[0];
			// Writes at most NoofAddFld lines and never past the array. Example: NoofAddFld "3"
			// with five elements writes elements 0-2 as SrNo 1-3; a blank caption at element 1
			// leaves SrNo 2 absent.
			for (int i = 0; i < Math.Min(Fields.Length, (int)Conversion.Val(Conf.udtMasterConfigAddFld.NoofAddFld)); i++)
				if (!string.IsNullOrEmpty(Fields[i].Caption))
					GlobalConstant.KP_Query("Insert Into GridSetting (GridID, MasterCode, SrNo, Caption, Width, Visible, T1) Values (?, ?, ?, ?, ?, ?, ?)", 1, "ItemAddFld", Code, i + 1, Fields[i].Caption, Fields[i].CharSize, Fields[i].PickItemInfo ? -1 : 0, Conversions.ToString(Fields[i].ValueThrough));
			udtVchOptFldRow[] Opt = Conf.udtMasterOptionalFld ?? new udtVchOptFldRow[0];
			// (int)OptFld truncates, so 2.9 writes at most two lines. SrNo again follows the
			// position, and blank captions are skipped.
			for (int i = 0; i < Math.Min(Opt.Length, (int)Conf.OptFld); i++)
				if (!string.IsNullOrEmpty(Opt[i].Caption))
					GlobalConstant.KP_Query("Insert Into GridSetting (GridID, MasterCode, SrNo, Caption, FldType, T1, Visible, MasterType) Values (?, ?, ?, ?, ?, ?, ?, ?)", 1, "VchOptFld", Code, i + 1, Opt[i].Caption, Opt[i].Type, Opt[i].Decimals ?? "", Opt[i].MaintainDatabase ? -1 : 0, Opt[i].MasterTypecode);
		}

		/// <summary>
		/// Each loader names the Configuration2 pair of its settings: accounts 1, default info 2,
		/// general 3, GST 4 and TDS/TCS 5, each with its type from GlobalConstant, then warnings
		/// 7/7, slabs 10/10 and 11/11, font 12/12 and loyalty 13/13.
		/// </summary>
		public udtAccountConfiguration LoadConfigAccount() => LoadRow(new udtAccountConfiguration(), 1, GlobalConstant.TypeConfigAcc, MapAcc);
		public udtDefaultInfoConfiguration LoadConfigDefaultInfo() => LoadRow(new udtDefaultInfoConfiguration(), 2, GlobalConstant.TypeConfigDefaultInfo, MapDefaultInfo);
		public udtGeneralConfiguration LoadConfigGeneral() => LoadRow(new udtGeneralConfiguration(), 3, GlobalConstant.TypeConfigGeneral, MapGeneral);
		public udtGSTInfoConfiguration LoadConfigGSTInfo() => LoadRow(new udtGSTInfoConfiguration(), 4, GlobalConstant.TypeConfigGSTInfo, MapGST);
		public udtTDSTCSConfiguration LoadConfigTDSTCS() => LoadRow(new udtTDSTCSConfiguration(), 5, GlobalConstant.TypeConfigTDSTCS, MapTDSTCS);
		public udtWarningAlarm LoadConfigWarningAlarm() => LoadRow(new udtWarningAlarm(), 7, 7, MapWarning);
		public udtConfigAccountSlab LoadConfigAccountSlab() => LoadRow(new udtConfigAccountSlab(), 10, 10, MapAccSlab);
		public udtConfigItemSlab LoadConfigItemSlab() => LoadRow(new udtConfigItemSlab(), 11, 11, MapItmSlab);
		/// <summary>
		/// Filled straight from the first row of 12/12; with no row the font is null and the size
		/// 0.
		/// </summary>
		public udtConfigReportFontSize LoadConfigReportFontSize() => (udtConfigReportFontSize)MasterRowIO.FillFirst(new udtConfigReportFontSize(), ConfigRows(12, 12), MapReportFont);
		public udtLoyalityPoints LoadConfigLoyalityPoint() => LoadRow(new udtLoyalityPoints(), 13, 13, MapLoyality);

		// Inventory settings are spread over four rows of MasterCode 6: types 6, 5, 4 and 3.
		// The description lines of one kind, with the empty element after the last one that the
		// settings screens' loops (0 To UBound - 1) expect.
		private static udtConfigDescriptionRow[] DescriptionRows(int ConfigDesType)
		{
			List<udtConfigDescriptionRow> Rows = new List<udtConfigDescriptionRow>(MasterRowIO.LoadRows<udtConfigDescriptionRow>("ConfigDescription", "ConfigDesType", ConfigDesType, "ConfigDesType=ConfigDesType,SrNo=SrNo,Caption=Caption,DesType=DesType,DecimalPlaces=DecimalPlaces,MaintainDatabase=MaintainDatabase", "SrNo"));
			// Example: three stored lines give four elements and UBound 3, so a 0 To UBound - 1
			// loop visits exactly the three.
			Rows.Add(new udtConfigDescriptionRow());
			return Rows.ToArray();
		}

		public udtInventoryConfiguration LoadConfigInventory()
		{
			// LoadRow handles the first row and sets the pair. The three fills below reuse the
			// boxed struct, each adding the fields of its own map from the row it is given.
			udtInventoryConfiguration Conf = LoadRow(new udtInventoryConfiguration(), 6, GlobalConstant.TypeConfigInventory, MapInventory);
			object Box = Conf;
			Box = MasterRowIO.FillFirst(Box, ConfigRows(6, 5), MapInventory1);
			Box = MasterRowIO.FillFirst(Box, ConfigRows(6, 4), MapInventory2);
			Box = MasterRowIO.FillFirst(Box, ConfigRows(6, 3), MapInventory3);
			Conf = (udtInventoryConfiguration)Box;
			// The 25 sale and purchase price list names: T1-T25 and T26-T50 of row 6/5.
			ADODB.Recordset Names = ConfigRows(6, 5);
			// Without a row, both arrays still have 25 elements and every name is an empty string.
			bool HasRow = Names != null && !Names.EOF;
			Conf.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName = new string[25];
			Conf.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName = new string[25];
			for (int i = 0; i < 25; i++)
			{
				// Example: i = 0 reads T1 and T26, and i = 24 reads T25 and T50. A null column
				// gives an empty string.
				Conf.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName[i] = HasRow ? Conversions.ToString(MasterRowIO.Column(Names, "T" + Conversions.ToString(i + 1)) ?? "") : "";
				Conf.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName[i] = HasRow ? Conversions.ToString(MasterRowIO.Column(Names, "T" + Conversions.ToString(i + 26)) ?? "") : "";
			}
			// Batch lines are ConfigDesType 1 and serial lines are 2, each with one trailing
			// default element.
			Conf.udtInvBatchDet.udtInvBatchDescriptionDet = DescriptionRows(1);
			Conf.udtInvSerialNoDet.udtInvSerialDescriptionDet = DescriptionRows(2);
			// Overrides the MasterType LoadRow set, so the returned struct carries the pair 6/6.
			Conf.MasterCode = 6;
			Conf.MasterType = 6;
			return Conf;
		}

		// The master list settings: row 8/8 accounts, 8/7 items, 8/6 material centres, 8/5
		// contacts. Each stored row is one optional field; the list settings repeat on every row.
		private static udtConfigMasterOpFldSet[] LoadOpFld(ADODB.Recordset rs, ref object Head, string HeadMap)
		{
			List<udtConfigMasterOpFldSet> Rows = new List<udtConfigMasterOpFldSet>();
			// Reads every stored row of the pair. A null recordset is treated like an empty one.
			while (rs != null && !rs.EOF)
			{
				// The list-wide values are taken once, from the first row; later rows repeat them
				// and are read only for their own field columns.
				if (HeadMap != null && Rows.Count == 0)
					Head = MasterRowIO.Fill(Head, rs, HeadMap);
				// The per-field columns (V1-V3, T1-T3) do not overlap the list-wide ones (B1-B2,
				// V4-V8, T4-T6), so both can come from one row.
				Rows.Add((udtConfigMasterOpFldSet)MasterRowIO.Fill(new udtConfigMasterOpFldSet(), rs, "MasterCode=MasterCode,MasterType=MasterType,SrNo=V1,Deci=V2,NoofOptFld=V3,MaitainData=T1,Name=T2,Type=T3"));
				rs.MoveNext();
			}
			// An empty pair still returns one default element, so callers can read element 0.
			if (Rows.Count == 0)
				Rows.Add(new udtConfigMasterOpFldSet());
			return Rows.ToArray();
		}

		public udtAccountMasterOpFldConfig LoadConfigMasterAccountOpnFld()
		{
			// The head is boxed with its pair already set, so LoadOpFld's Fill can change it
			// through the ref object, and the cast below unboxes the filled copy.
			object Head = new udtAccountMasterOpFldConfig { MasterCode = 8, MasterType = 8 };
			udtConfigMasterOpFldSet[] Rows = LoadOpFld(ConfigRows(8, 8), ref Head, MapOpFldHead);
			udtAccountMasterOpFldConfig Conf = (udtAccountMasterOpFldConfig)Head;
			Conf.udtMasterOpFldConfigAccount = Rows;
			return Conf;
		}

		public udtItemMasterOpFldConfig LoadConfigMasterItemOpnFld()
		{
			object Head = new udtItemMasterOpFldConfig { MasterCode = 8, MasterType = 7 };
			// Only the field paths change in the map; the columns V4-V8, T4-T6 and B1-B2 stay the
			// same.
			udtConfigMasterOpFldSet[] Rows = LoadOpFld(ConfigRows(8, 7), ref Head, MapOpFldHead.Replace("MasterAcc", "MasterItm"));
			udtItemMasterOpFldConfig Conf = (udtItemMasterOpFldConfig)Head;
			Conf.udtMasterOpFldConfigItem = Rows;
			return Conf;
		}

		public udtMCMasterOpFldConfig LoadConfigMasterMCOpnFld()
		{
			object Head = new udtMCMasterOpFldConfig { MasterCode = 8, MasterType = 6 };
			// No head map, so the head keeps only its preset pair 8/6 and the rows give the
			// fields.
			udtConfigMasterOpFldSet[] Rows = LoadOpFld(ConfigRows(8, 6), ref Head, null);
			udtMCMasterOpFldConfig Conf = (udtMCMasterOpFldConfig)Head;
			Conf.udtMasterOpFldConfigMC = Rows;
			return Conf;
		}

		public udtContactMasterOpFldConfig LoadConfigMasterContactOpnFld()
		{
			object Head = new udtContactMasterOpFldConfig { MasterCode = 8, MasterType = 5 };
			// Pair 8/5, handled like 8/6.
			udtConfigMasterOpFldSet[] Rows = LoadOpFld(ConfigRows(8, 5), ref Head, null);
			udtContactMasterOpFldConfig Conf = (udtContactMasterOpFldConfig)Head;
			Conf.udtMasterOpFldConfigContact = Rows;
			return Conf;
		}

		// Parameter settings of an item group; -1 is the common setting used by groups without their own.
		public udtInvParameterSetting LoadConfigParameter(long ItemGrpCode = -1)
		{
			// ItemGrpCode goes into the SQL as digits, -1 included; FillFirst takes only the first
			// matching row.
			string Sql = "SELECT * FROM ParameterConfig where ItemGrpCode = " + Conversions.ToString(ItemGrpCode);
			int QType = 1;
			return (udtInvParameterSetting)MasterRowIO.FillFirst(new udtInvParameterSetting(), GlobalConstant.C_EQ.RunSqlQueryReturn(ref Sql, ref QType), MapParameter);
		}

		// Replaces the stored row of the record's MasterCode/MasterType with the record.
		public void SaveConfiguration(ConfigDetails Conf)
		{
			// Deletes every row of the pair, including the several optional field rows an 8/x pair
			// can hold, before adding this single record.
			string Sql = "Delete from Configuration2 where MasterCode = " + Conversions.ToString(Conf.MasterCode) + " and MasterType = " + Conversions.ToString(Conf.MasterType);
			int QType = 1, Refresh = 0;
			string Err = "";
			GlobalConstant.C_EQ.RunSqlQueryExecute(ref Sql, ref QType, ref Refresh, ref Err);
			// The insert goes through SaveConfiguration2, so the two calls together replace the
			// pair.
			SaveConfiguration2(Conf);
		}

		// Adds the record as one more row (the master list settings keep one row per field). Only
		// the B, V and T columns the table has are written.
		public void SaveConfiguration2(ConfigDetails Conf)
		{
			// A query that returns no rows but exposes the table's columns, used to leave out
			// fields the table does not have.
			string Sql = "SELECT * FROM Configuration2 where 1 = 0";
			int QType = 1, Refresh = 0;
			string Err = "";
			List<string> Cols = MasterRowIO.ColumnNames(GlobalConstant.C_EQ.RunSqlQueryReturn(ref Sql, ref QType));
			// The pair starts both lists, so the loop below skips the two Master fields.
			string Names = "MasterCode,MasterType", Values = Conversions.ToString(Conf.MasterCode) + "," + Conversions.ToString(Conf.MasterType);
			object Box = Conf;
			// Names and Values grow together in one pass, so each column lines up with its value
			// whatever order GetFields returns.
			foreach (System.Reflection.FieldInfo F in typeof(ConfigDetails).GetFields())
			{
				// A field is dropped when no column matches its name, compared case-insensitively.
				// For example, if the table stopped at B90, B91-B101 would not be written.
				if (F.Name.StartsWith("Master") || !Cols.Exists(c => string.Equals(c, F.Name, StringComparison.OrdinalIgnoreCase)))
					continue;
				Names += "," + F.Name;
				// Text goes in as given: the settings screens double its quotes themselves.
				Values += "," + (F.FieldType == typeof(string) ? "'" + F.GetValue(Box) + "'" : MasterRowIO.Literal(F.GetValue(Box), F.FieldType));
			}
			// All values are placed in the SQL text rather than passed as parameters.
			Sql = "INSERT INTO Configuration2 (" + Names + ") VALUES (" + Values + ")";
			GlobalConstant.C_EQ.RunSqlQueryExecute(ref Sql, ref QType, ref Refresh, ref Err);
		}
	}
}
