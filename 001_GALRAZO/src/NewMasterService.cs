/*
 * Reads one master record from the Master1 table by its code and copies its columns into the flat
 * structs the voucher forms use. Item and account loads select the row through MasterRow and pass
 * it to MasterRowIO.Fill with a string that pairs each struct field with a column.
 * LoadItemInfo_Vch builds on LoadItemMaster and can then take the purchase prices from a purchase
 * voucher's line. Sale type and tax category loads take MasterConfig's structs and copy them field
 * by field into this class's own struct types. GetPurchaseVch_Details instead sums a voucher's
 * GSTSummary rows.
 */
using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	// Class Name		: NewMasterService
	// Description		: Reads item and account masters (Master1) into the structures the voucher forms use.
	public class NewMasterService
	{
		/// <summary>
		/// MasterType and enuMasterCode share the values 2 and 6; LoadItemMaster accepts a row only
		/// when its MasterType column is 6, the Item value here.
		/// </summary>
		public enum MasterType { Account = 2, Item = 6 }
		public enum enuMasterCode { Account = 2, Item = 6 }
		public enum enuPortalOption { All = 0 }
		// Authority a master is opened with (passed where the voucher type goes).
		public enum udtSupAuth { SuperAuth_Edit = 1 }

		/// <summary>
		/// Nested in udtMasterItem; MapItem names none of these fields.
		/// </summary>
		public struct udtItemSPCalConfigDetailsInfo
		{
			public double CalcuationType;
			public double Formula1;
			public double Formula2;
			public double Formula3;
			public double ProfitBasis;
			public double PurchasePriceBasis;
			public double RoundOff;
			public double RoundOffNear;
			public double Values;
			public double Values1;
			public double Values2;
		}
		/// <summary>
		/// Nested in both master structs; neither MapItem nor MapAcc names these fields.
		/// </summary>
		public struct udtSalemanDetailsInfo
		{
			public double Mode1;
			public double Mode2;
			public double Mode3;
			public double SalesmanName1;
			public double SalesmanName2;
		}
		/// <summary>
		/// Filled by LoadItemMaster; fields with no entry in MapItem, such as MatCentreName,
		/// MultiItemQty or the price-list switches, get no column from that map.
		/// </summary>
		public struct udtMasterItem
		{
			public double PickItemInfo;
			public string AliasName;
			/// <summary>
			/// Divisor in LoadItemInfo_Vch's purchase price split; LoadItemMaster turns a stored 0
			/// into 1.
			/// </summary>
			public double AltConFact;
			public double AltConType;
			public double AltMRPPrice;
			public double AltMinPrice;
			public double AltOpnBal;
			public double AltPurPrice;
			public double AltSalePrice;
			public long AltUnit;
			public string AltUnitName;
			public double DefUnitPur;
			public double DefUnitSale;
			public double DefaultPurchaseMultiPriceList;
			public double DefaultSaleMultiPriceList;
			public bool EnableDefaultPurchaseMultiPriceList;
			public bool EnableDefaultSaleMultiPriceList;
			public bool EnableSPCalConfig;
			public bool EnableSalemanCommision;
			public bool EnableTagBomProcessBOM;
			public double ExpiryDays;
			public bool FreezeMC;
			public string HSNCodeGST;
			public double ItmCategory1;
			public double ItmCategory2;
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
			/// <summary>
			/// Holds a master code, not a name: LoadItemInfo_Vch can overwrite it with the MatCent
			/// code.
			/// </summary>
			public long MCName;
			public bool MRPWise;
			public double MainMRPPrice;
			public double MainMinPrice;
			public double MainSelfPrice;
			public long StkValueMethod;
			public bool SpcStkValueMethod;
			public double MainOpnBal;
			public double MainOpnStkValue;
			public double MainPurPrice;
			public string MainSalePrice;
			public long MainUnit;
			public string MainUnitName;
			public bool MaintainStk;
			public long MasterCode;
			public string MatCentreName;
			public double MultiItemQty;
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
			public string PurAccountName;
			public string PurCompDis;
			public string PurCompMarkup;
			public double PurDiscount;
			public double PurMarkup;
			public double PurNotionalValue;
			public double PurPriceAppON;
			public double PurSaleManCommison;
			public double PurSpcDiscount;
			public double PurSpcMarkup;
			public string SaleCompDis;
			public string SaleCompMarkup;
			public double SaleDisount;
			public double SaleMarkup;
			public double SaleNotionalValue;
			public double SalePriceAppON;
			public double SaleSaleManCommison;
			public double SaleSpcDiscount;
			public double SaleSpcMarkup;
			public string SalesAccName;
			public string SalesAccountName;
			public bool SerialNoWise;
			public bool BatchWise;
			public bool SetCritical;
			public bool SpcDefMC;
			public bool SpcDefVender;
			public long DefVender;
			public bool SpcPurDisStru;
			public bool SpcPurMarkStru;
			public bool SpcPurcAcc;
			public bool SpcPurcAccYesNo;
			public bool SpcSalesAcc;
			public bool SpcSalesAccYesNo;
			public bool SpcSalesDisStru;
			public bool SpcSalesMarkStru;
			/// <summary>
			/// Second divisor of the price split, also raised from 0 to 1 by LoadItemMaster.
			/// </summary>
			public double SubConFact;
			public double SubMRPPrice;
			public double SubMinPrice;
			public double SubOpnBal;
			public double SubPurPrice;
			public double SubSalePrice;
			public long SubUnit;
			public string SubUnitName;
			public double TagBomProcessBOM;
			public long TaxCategory;
			public bool TaxInclusivePur;
			public bool TaxInclusiveSale;
			public string TaxTypeName;
			public double TypeOfItem;
			public long UnderGrp;
			public string UnderGrpName;
			public double subConType;
			public udtItemSPCalConfigDetailsInfo udtItemSPCalConfigDetails;
			public udtSalemanDetailsInfo udtSalemanDetails;
		}
		public struct udtAccSPCalConfigDetailsInfo
		{
			public double CalcuationType;
			public double Formula1;
			public double Formula2;
			public double Formula3;
			public double ProfitBasis;
			public double PurchasePriceBasis;
			public double RoundOff;
			public double RoundOffNear;
			public double Values;
			public double Values1;
			public double Values2;
		}
		public struct udtAccBudgetTargetInfo
		{
			public double BudgetTargetAmount;
			public double BudgetTargetAprAmount;
			public double BudgetTargetAugAmount;
			public double BudgetTargetDecAmount;
			public double BudgetTargetFebAmount;
			public double BudgetTargetJanAmount;
			public double BudgetTargetJulyAmount;
			public double BudgetTargetJuneAmount;
			public double BudgetTargetMarchAmount;
			public double BudgetTargetMayAmount;
			public double BudgetTargetNovAmount;
			public double BudgetTargetOctAmount;
			public double BudgetTargetSepAmount;
			public double BudgetTargetType;
		}
		/// <summary>
		/// Filled by LoadAccMaster through MapAcc only, so fields it doesn't name, such as GSTIN,
		/// MobileNo or the budget target block, get no column from that map.
		/// </summary>
		public struct udtMasterAcc
		{
			public string AadhaarNo;
			public double AccCategory1;
			public double AccCategory2;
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
			public double ApprovalStatus;
			public string AutoAliasSrNo;
			public double BalanceCompAct;
			public string BankAccNo;
			public string BankName;
			public double Batch_SalePrice;
			public bool BillByBill;
			public string BranchName;
			public double Bundle_SalePrice;
			public string CSTNo;
			public string ChequeFormatName;
			public string ChequeName;
			public long City;
			public double CityAlt;
			public double Classification;
			public double Contact;
			public string ContactPerson;
			public string ContactPersonAlt;
			public double CostCenterDefAcc;
			public string CountryName;
			public double CountryNameAlt;
			public double CreditDayPur;
			public double CreditDaySale;
			public DateTime DateOfAnniversary;
			public DateTime DateofBirth;
			public long DefaultPurcType;
			public long DefaultSaleType;
			public string DefaultSaleTypeName;
			public string Distance;
			public DateTime DrugExpiryDate1;
			public DateTime DrugExpiryDate2;
			public string DrugLic1;
			public string DrugLic2;
			public string EMAil;
			public string EMAilAlt;
			public bool EnableBudget;
			public bool EnableCostCenterAmt;
			public bool EnableCostCenterDefAccount;
			public bool EnableSPCalConfig;
			public bool EnableTagItemCategory;
			public bool EnableTarget;
			public string FSSAINo;
			public string Fax;
			public bool FreezePurType;
			public bool FreezeSaleType;
			public bool GSTApplicaple;
			public double GSTCate;
			public string GSTIN;
			public string HSNCode;
			public double HalfDepRate;
			public string IECode;
			public string IFSCCode;
			public double ITCEligibilty;
			public string ITPan;
			public double ITRNotFiled;
			public double ItemSRNo_SalePrice;
			public double LifeInYear;
			public double MRP_SalePrice;
			public bool MaintainCr;
			public long MasterCode;
			public string MaxCrLmt;
			public string MobileNo;
			public string MobileNoAlt;
			public double Mode;
			public bool MultiCurrency;
			public double MultiDefCurr;
			public double MultiOpDefCurr;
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
			public double OpnBalDRCR;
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
			public double OriginalCost;
			public double Parameter_SalePrice;
			public double PartyPayee;
			public string PinCode;
			public string PrintName;
			public double PrvBal;
			public double PrvBalDRCR;
			public DateTime PurchaseDate;
			public double ReverseCharge;
			public double ScrappedValue;
			public string SkypeAlt;
			public bool SpcContact;
			public bool SpcDateOfAnniversry;
			public bool SpcDateofBirth;
			public bool SpcDefPurType;
			public bool SpcDefSaleType;
			public bool SpcSalesman;
			public string StateName;
			public double StateNameAlt;
			public string Station;
			public double TCS206C;
			public bool TCSApplicable;
			public double TDS194Q;
			public double TDSApplicable;
			public double TDSTCSAccount;
			public bool TDSTCSApplicable;
			public string TIN;
			public double TagItemCategory;
			public double TagPurPList;
			public double TagSalesPList;
			public double TaxType;
			public string TelNo;
			public string TelNoAlt;
			public string Transport;
			public double TypeDealer;
			public long UnderGrp;
			public double UserStatus;
			public string Ward;
			public string Website;
			public string WebsiteAlt;
			public double ZeroTDSRef;
			public udtAccBudgetTargetInfo udtAccBudgetTarget;
			public udtAccSPCalConfigDetailsInfo udtAccSPCalConfigDetails;
			public udtSalemanDetailsInfo udtSalemanDetails;
		}
		/// <summary>
		/// One tax row of a sale/purchase type; LoadSaleTypeMaster copies each from MasterConfig's
		/// row by field name.
		/// </summary>
		public struct udtSTPTMultiTax
		{
			public long IGSTAcc;
			public long CGSTAcc;
			public long SGSTAcc;
			public long CessAcc;
			public long AcessAcc;
			public double IGSTPer;
			public double CGSTPer;
			public double SGSTPer;
			public double CessPer;
			public double AcessPer;
			public long SaleAcc;
			public double Taxtype;
			public double Type;
		}
		public struct udtMasterSaleType
		{
			/// <summary>
			/// LoadSaleTypeMaster always gives this array at least one element.
			/// </summary>
			public udtSTPTMultiTax[] stptMultitax;
			public long MasterCode;
			public double TaxAccAddcess;
			public double TaxAccCGST;
			public double TaxAccCess;
			public double TaxAccIGST;
			public double TaxAccSGST;
		}
		/// <summary>
		/// Returned by GetPurchaseVch_Details; Response is "NOVchFound" when no voucher matches and
		/// "" when one does.
		/// </summary>
		public struct udtPurchaseVch_Details
		{
			public double CGSTAmt;
			public double CurrencyCode;
			public double CurrencyRate;
			public string DateString;
			public double IGSTAmt;
			public string Response;
			public double SGSTAmt;
			public string STPTType;
			public double VchCode;
			public double VchTaxableAmt;
		}
		public struct udtMasterTaxCategory
		{
			public double ACessBasis;
			public string BasisAmt;
			public double BasisAppOn;
			public string BasisCGST;
			public double BasisCGST_ForVch;
			public double BasisCondition;
			public string BasisIGST;
			public double BasisIGST_ForVch;
			public string BasisSGST;
			public double BasisSGST_ForVch;
			public string CalTaxOn;
			public double CessBasis;
			public bool EnableACess;
			public bool EnableCess;
			public bool EnableGrid;
			public long MasterCode;
			public string Name;
			public string SpecifyACessRate;
			public string SpecifyCessRate;
			public double StockAccount;
			public string TaxCGST;
			public bool TaxChange;
			public string TaxIGST;
			public string TaxMRPName;
			public bool TaxOnMRP;
			public string TaxSGST;
			public double Type;
			public double ZeroTaxType;
		}

		// Master1 columns of the item master, as the item import writes them and its new items by code
		// (default material centre V36); the parameter, serial number and MRP flags are the B6, B7,
		// B8 frmFeatureOption checks, the batch flag B5; the advanced features where Bulk Item Feature
		// updates them (critical B15, sale/purchase account B1/B2 with V34/V35, freeze MC B16, vendor B4
		// with V37, the structure switches B11-B14 with V49-V52); the *Name fields are the names of the coded masters.
		internal const string MapItemCols = "MasterCode=Code,Name=Name,AliasName=Alias,PrintName=PrintName,UnderGrp=ParentGrp,AltConFact=V5,AltConType=V6,AltMRPPrice=V26,AltOpnBal=V7,AltPurPrice=V23,AltSalePrice=V20,AltUnit=V4,DefUnitPur=V39,DefUnitSale=V38,HSNCodeGST=T5,ItmCategory1=V46,ItmCategory2=V47,ItmDesc10=T76,ItmDesc1=T1,ItmDesc2=T2,ItmDesc3=T3,ItmDesc4=T4,ItmDesc5=T71,ItmDesc6=T72,ItmDesc7=T73,ItmDesc8=T74,ItmDesc9=T75,MainMRPPrice=V25,MainMinPrice=V28,AltMinPrice=V29,MainSelfPrice=V31,TaxInclusiveSale=B9,TaxInclusivePur=B10,SetCritical=B15,SpcSalesAcc=B1,SpcPurcAcc=B2,SpcSalesAccYesNo=B23,SpcPurcAccYesNo=B24,FreezeMC=B16,MainOpnBal=V2,MainOpnStkValue=V3,MainPurPrice=V22,MainSalePrice=V19,MainUnit=V1,Notes1=T77,Notes2=T78,OptFld1=T51,OptFld2=T52,OptFld3=T53,OptFld4=T54,OptFld5=T55,OptFld6=T56,OptFld7=T57,OptFld8=T58,OptFld9=T59,OptFld10=T60,OptFld11=T61,OptFld12=T62,OptFld13=T63,OptFld14=T64,OptFld15=T65,OptFld16=T66,OptFld17=T67,OptFld18=T68,OptFld19=T69,OptFld20=T70,PurAccName=V35,PurCompDis=T7,PurCompMarkup=T9,PurDiscount=V42,PurMarkup=V44,PurPriceAppON=V17,SaleCompMarkup=T8,SaleDisount=V41,SaleMarkup=V43,SalePriceAppON=V16,SalesAccName=V34,SpcDefMC=B3,SpcDefVender=B4,DefVender=V37,SubConFact=V9,SubMRPPrice=V27,SubMinPrice=V30,SubOpnBal=V11,SubPurPrice=V24,SubSalePrice=V21,SubUnit=V8,TaxCategory=V40,TypeOfItem=V45,subConType=V10,PickItemInfo=V53,MaintainStk=B18,ParameterDet=B6,SerialNoWise=B7,MRPWise=B8,MCName=V36,BatchWise=B5,SaleCompDis=T6,SpcSalesDisStru=B11,SpcPurDisStru=B12,SpcSalesMarkStru=B13,SpcPurMarkStru=B14,SaleSpcDiscount=V49,PurSpcDiscount=V50,SaleSpcMarkup=V51,PurSpcMarkup=V52,ExpiryDays=V60,StkValueMethod=V56,SpcStkValueMethod=B19";
		/// <summary>
		/// The six extra names are the aliases of the subqueries LoadItemMaster appends to its
		/// select, so this map only fits rows from that query.
		/// </summary>
		private const string MapItem = MapItemCols + ",MainUnitName=MainUnitName,AltUnitName=AltUnitName,SubUnitName=SubUnitName,UnderGrpName=UnderGrpName,SalesAccountName=SalesAccountName,PurAccountName=PurAccountName";
		/// <summary>
		/// Covers identity, parent group, address lines, bank, credit days, default types,
		/// licences, notes and optional fields only.
		/// </summary>
		internal const string MapAcc = "MasterCode=Code,Name=Name,AliasName=Alias,PrintName=PrintName,UnderGrp=ParentGrp,AadhaarNo=T1,Add1=T2,Add2=T3,Add3=T4,Add4=T5,AnnualDepRate=V26,BankAccNo=T37,BankName=T36,BranchName=T38,ChequeName=T35,IFSCCode=T39,CreditDayPur=V3,CreditDaySale=V4,DefaultPurcType=V9,DefaultSaleType=V5,Distance=T72,DrugLic1=T33,DrugLic2=T34,Notes1=T40,Notes2=T41,Notes3=T42,Notes4=T43,Notes5=T44,Notes6=T45,Notes7=T46,Notes8=T47,Notes9=T48,Notes10=T49,OptFld1=T51,OptFld2=T52,OptFld3=T53,OptFld4=T54,OptFld5=T55,OptFld6=T56,OptFld7=T57,OptFld8=T58,OptFld9=T59,OptFld10=T60,OptFld11=T61,OptFld12=T62,OptFld13=T63,OptFld14=T64,OptFld15=T65,OptFld16=T66,OptFld17=T67,OptFld18=T68,OptFld19=T69,OptFld20=T70";

		/// <summary>
		/// Extra is pasted right after m.*, so it must be empty or begin with a comma; Code is a
		/// long, so its text is only digits and a sign.
		/// </summary>
		private static ADODB.Recordset MasterRow(long Code, string Extra)
		{
			string Sql = "SELECT m.*" + Extra + " FROM Master1 as m where m.Code = " + Conversions.ToString(Code);
			// A local because RunSqlQueryReturn takes both arguments by ref.
			int QType = 1;
			return GlobalConstant.C_EQ.RunSqlQueryReturn(ref Sql, ref QType);
		}

		// The item master of Code; MasterCode stays 0 when there is no such item.
		public static udtMasterItem LoadItemMaster(long ItemCode, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue("")] ref string ItemName, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(false)] ref bool LoadRate, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(0L)] ref long Party, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(9L)] ref long VchType, [System.Runtime.InteropServices.Optional] ref DateTime VchDate, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(0)] ref int tmpMultiPriceItemList)
		{
			// Fresh struct: MasterCode 0 is what callers test for "not found".
			udtMasterItem Item = new udtMasterItem();
			// The subqueries turn the unit, parent group and account codes into names in the same
			// row, read later through MapItem's *Name entries.
			ADODB.Recordset rs = MasterRow(ItemCode, ", (select Name from Master1 where Code = m.V1) as MainUnitName, (select Name from Master1 where Code = m.V4) as AltUnitName, (select Name from Master1 where Code = m.V8) as SubUnitName, (select Name from Master1 where Code = m.ParentGrp) as UnderGrpName, (select Name from Master1 where Code = m.V34) as SalesAccountName, (select Name from Master1 where Code = m.V35) as PurAccountName");
			// A missing MasterType column counts as an item, since the null is replaced by 6; a
			// row of any other type, such as an account, gives the empty struct.
			if (rs == null || rs.EOF || Conversions.ToLong(MasterRowIO.Column(rs, "MasterType") ?? 6) != 6)
				return Item;
			// Fill takes and returns object, so the boxed struct must be cast back and reassigned
			// or the filled values are lost.
			Item = (udtMasterItem)MasterRowIO.Fill(Item, rs, MapItem);
			// A unit conversion factor of 0 means the unit is the main unit itself.
			if (Item.AltConFact == 0) Item.AltConFact = 1;
			if (Item.SubConFact == 0) Item.SubConFact = 1;
			return Item;
		}

		// The item master for a voucher line. The voucher details (party, type, date, price list,
		// purchase voucher to pick the price from, ...) are taken by reference as the forms pass them;
		// the item's own master prices are returned.
		public static udtMasterItem LoadItemInfo_Vch(long ItemCode, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue("")] ref string ItemName, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(false)] ref bool LoadRate, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(0L)] ref long Party, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(9L)] ref long VchType, [System.Runtime.InteropServices.Optional] ref DateTime VchDate, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(0)] ref int tmpMultiPriceItemList, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(false)] ref bool _MPMInput, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(0L)] ref long _WhichPurVchCode, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(false)] ref bool _PickLastPurchase, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(false)] ref bool MCWise, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(201L)] ref long MatCent, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue("")] ref string VchMode, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue("")] ref string Extra1, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue("")] ref string Extra2, [System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(1)] ref int Extra3)
		{
			// The ref arguments go straight through, so the caller's variables stay bound to the
			// same storage.
			udtMasterItem Item = LoadItemMaster(ItemCode, ref ItemName, ref LoadRate, ref Party, ref VchType, ref VchDate, ref tmpMultiPriceItemList);
			// No such item: return before the material centre and price overrides run.
			if (Item.MasterCode == 0)
				return Item;
			// Voucher-wise material centre replaces the master's own; MatCent defaults to 201 when
			// the caller omits it.
			if (MCWise)
				Item.MCName = MatCent;
			// With "pick last purchase" the purchase prices come from the given purchase voucher's
			// line of this item (tran2 v21 is the line's price per main unit).
			if (_PickLastPurchase && _WhichPurVchCode != 0)
			{
				// Both codes are longs joined into the text; only lines with TranType = 1 are
				// read, and only the first row returned is used.
				string Sql = "SELECT v21 FROM Tran2 where VchCode = " + Conversions.ToString(_WhichPurVchCode) + " and MasterCode1 = " + Conversions.ToString(ItemCode) + " and TranType = 1";
				int QType = 1;
				ADODB.Recordset rs = GlobalConstant.C_EQ.RunSqlQueryReturn(ref Sql, ref QType);
				// Null when there is no such line or its v21 is null, and then the master's
				// purchase prices stay.
				object Price = (rs == null || rs.EOF) ? null : MasterRowIO.Column(rs, "v21");
				if (Price != null)
				{
					// E.g. v21 120 with AltConFact 12 and SubConFact 1 gives main 120, alternate
					// 10 and sub 10; the factors were raised from 0 to 1 earlier, so neither
					// division is by zero.
					Item.MainPurPrice = Conversions.ToDouble(Price);
					Item.AltPurPrice = Item.MainPurPrice / Item.AltConFact;
					Item.SubPurPrice = Item.AltPurPrice / Item.SubConFact;
				}
			}
			return Item;
		}

		// The account master of Code; MasterCode stays 0 when there is no such account.
		public static udtMasterAcc LoadAccMaster(long AccCode = 0, long Mode = 0)
		{
			// Empty struct returned as is when the row is missing, so MasterCode stays 0.
			udtMasterAcc Acc = new udtMasterAcc();
			// Unlike LoadItemMaster, no MasterType check and no name subqueries: whatever Master1
			// row has this code is mapped.
			ADODB.Recordset rs = MasterRow(AccCode, "");
			if (rs == null || rs.EOF)
				return Acc;
			// Boxed fill as in LoadItemMaster, cast back to the value type.
			return (udtMasterAcc)MasterRowIO.Fill(Acc, rs, MapAcc);
		}

		// The sale/purchase type's tax accounts, with its tax rows of the given rate.
		public static udtMasterSaleType LoadSaleTypeMaster(long MasterCode, double TaxRate = 0)
		{
			// SType.stptMultitax is read for its Length below, so it must not be null.
			MasterConfig.udtMasterSalePurchaseType SType = MasterConfig.LoadSaleTypeMaster(MasterCode, TaxRate);
			// Only fields named alike in both structs are expected to carry over; stptMultitax is
			// replaced next.
			udtMasterSaleType Result = (udtMasterSaleType)MasterRowIO.CopyByName(SType, typeof(udtMasterSaleType));
			// E.g. no source rows gives one default row so index 0 is always valid; three rows
			// give three.
			Result.stptMultitax = new udtSTPTMultiTax[Math.Max(1, SType.stptMultitax.Length)];
			for (int i = 0; i < SType.stptMultitax.Length; i++)
				Result.stptMultitax[i] = (udtSTPTMultiTax)MasterRowIO.CopyByName(SType.stptMultitax[i], typeof(udtSTPTMultiTax));
			return Result;
		}

		/// <summary>
		/// An omitted VchDate goes through as DateTime.MinValue.
		/// </summary>
		public static udtMasterTaxCategory LoadTaxCategory(long MasterCode, DateTime VchDate = default(DateTime))
		{
			return (udtMasterTaxCategory)MasterRowIO.CopyByName(MasterConfig.LoadTaxCategory(MasterCode, VchDate), typeof(udtMasterTaxCategory));
		}

		// The original voucher (by type, party and stored number) a return refers to, with its taxable
		// and tax amounts and its sale/purchase type, from the voucher's GST summary rows;
		// Response is "NOVchFound" when there is none.
		public static udtPurchaseVch_Details GetPurchaseVch_Details(long VchType, long PartyCode, string VchNo, object DateFormat = null, object DateSeparator = null)
		{
			udtPurchaseVch_Details D = new udtPurchaseVch_Details();
			// The ? markers are bound in order to VchType, PartyCode and VchNo; grouping gives one
			// row per voucher code, date and sale/purchase type.
			ADODB.Recordset rs = GlobalConstant.KP_Query("SELECT vchcode, Dated, STPTCode, Sum(ActualAmt) as Taxable, Sum(IGSTAmt) as IGST, Sum(CGSTAmt) as CGST, Sum(SGSTAmt) as SGST FROM GSTSummary where VchType = ? and PartyCode = ? and VchNo = ? group by vchcode, Dated, STPTCode", 1, VchType, PartyCode, VchNo);
			// No row: only Response is set; the amounts and codes stay 0 or null.
			if (rs == null || rs.EOF)
			{
				D.Response = "NOVchFound";
				return D;
			}
			// Only the first group row is read, so a return matching several vouchers or types
			// gets the first one's figures.
			D.VchCode = Conversions.ToDouble(MasterRowIO.Column(rs, "vchcode") ?? 0);
			object Dated = MasterRowIO.Column(rs, "Dated");
			// Day and month two digits with dashes, then the year; empty when Dated is null.
			D.DateString = Dated == null ? "" : Strings.Format(Conversions.ToDate(Dated), "dd-MM-yyyy");
			// A null STPTCode is passed to MasterCode2Name as 0.
			D.STPTType = GlobalConstant.C_MS.MasterCode2Name(MasterRowIO.Column(rs, "STPTCode") ?? 0);
			D.VchTaxableAmt = Conversions.ToDouble(MasterRowIO.Column(rs, "Taxable") ?? 0);
			D.IGSTAmt = Conversions.ToDouble(MasterRowIO.Column(rs, "IGST") ?? 0);
			D.CGSTAmt = Conversions.ToDouble(MasterRowIO.Column(rs, "CGST") ?? 0);
			D.SGSTAmt = Conversions.ToDouble(MasterRowIO.Column(rs, "SGST") ?? 0);
			// Empty Response marks a voucher found, against "NOVchFound" above.
			D.Response = "";
			return D;
		}

		// The date of the series' last voucher, as the master service gives it.
		public static string GetLastVchDate(object SeriesCode, object BooksFrom) => GlobalConstant.C_MS.GetLastVchDate(SeriesCode, BooksFrom);
	}
}
