using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	// Class Name		: MasterConfig
	// Description		: The smaller masters (bill sundries, sale types, salesmen, units, groups, ...). Each
	//					  is one Master1 row of its MasterType; the map of each structure names the
	//					  Master1 column of every field (Code, Name, Alias, PrintName, ParentGrp, B, V, T).
	public partial class MasterConfig
	{
		// Master types of the sale and purchase type masters.
		public enum MasterGroup { Sale_Type = GlobalConstant.ConstMasterSale_Type, Purc_Type = GlobalConstant.ConstMasterPurc_Type }

		// Compacts the database file SourceDB: a copy made at TempDB is compacted and then takes the
		// place of SourceDB. Returns the message shown to the user.
		public static string CompactDatabase(string SourceDB, string TempDB, string Password)
		{
			// Every step runs inside the try, so a failed copy, open, statement or file move comes
			// back as the exception's message in place of the success text; the caller gets a
			// string in both cases and can tell them apart only by its wording. Until SourceDB is
			// deleted the source file is only read, so any failure before that point leaves it as
			// it was.
			try
			{
				// File.Copy without the overwrite flag throws when the destination already exists,
				// so a TempDB left behind by an earlier run is removed first.
				if (System.IO.File.Exists(TempDB)) System.IO.File.Delete(TempDB);
				// All later database work is done on the copy at TempDB; SourceDB is not opened by
				// the connection at all.
				System.IO.File.Copy(SourceDB, TempDB);
				ADODB.Connection Cn = new ADODB.Connection();
				// Opens the copy through the Jet 4.0 OLE DB provider with Password as the database
				// password; an open that fails here does so before SourceDB has been touched.
				Cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=" + Password + ";Data Source=" + TempDB);
				Cn.Execute("VACUUM");
				// The connection is closed before the file operations, because the copy cannot be
				// moved while a connection still holds it open.
				Cn.Close();
				// File.Move does not replace an existing destination, so the original is deleted
				// first and the compacted copy then takes over its path and name.
				System.IO.File.Delete(SourceDB);
				System.IO.File.Move(TempDB, SourceDB);
				return "Database compacted successfully.";
			}
			catch (Exception ex)
			{
				return ex.Message;
			}
		}

		/// <summary>
		/// One tax row of a sale or purchase type, read from and written to MasterSTPTMultiTax
		/// through MapMultiTax: the *Per fields are the CGST, SGST, IGST, Cess and ACess rate
		/// columns and the *Acc fields the account columns beside them.
		/// </summary>
		public struct stptMultitaxRow
		{
			public long SrNo;
			public double AcessAcc;
			public double AcessPer;
			public double CGSTAcc;
			public double CGSTPer;
			public double CessAcc;
			public double CessPer;
			public double IGSTAcc;
			public double IGSTPer;
			public double SGSTAcc;
			public double SGSTPer;
			/// <summary>
			/// Column SaleAcc. When it is nonzero on the row whose IGSTPer equals the rate asked
			/// for, LoadSaleTypeItmVchMaster puts it into the type's GoodsAcc, so the loaded type
			/// carries this account in place of the one stored in V3.
			/// </summary>
			public double SaleAcc;
			public double Taxtype;
			public double Type;
		}
		/// <summary>
		/// Holds only two constants, Abroad 0 and India 1, the same values as enmRegion; a field of
		/// this type carries no instance data, and the Regions field is not in
		/// Map_udtMasterSalePurchaseType, so the stored region is the numeric Region field in V5.
		/// </summary>
		public struct RegionsInfo
		{
			public const double Abroad = 0;
			public const double India = 1;
		}
		/// <summary>
		/// A sale or purchase type: header fields in one Master1 row through
		/// Map_udtMasterSalePurchaseType and its tax rows in stptMultitax. The same structure
		/// serves both kinds; SetSaleTypeMaster stores it under whichever MasterType the caller
		/// passes, and the MasterGroup enum gives the two codes.
		/// </summary>
		public struct udtMasterSalePurchaseType
		{
			public double AccInfo;
			public string AdCess;
			public bool AdjTaxInSale;
			public string CGST;
			public bool CalMRP;
			public double CalTaxOn;
			public string Cess;
			public bool EnableCapitalPurchase;
			public bool EnableTaxInvoice;
			/// <summary>
			/// Stored in V3. LoadSaleTypeItmVchMaster may replace it in the loaded copy with a tax
			/// row's SaleAcc, and saving that copy writes the replaced value back to V3.
			/// </summary>
			public double GoodsAcc;
			public bool HideTaxRate;
			public string IGST;
			public string InvDescription;
			public string InvHeading;
			public long MasterCode;
			public string Name;
			public string PortalName;
			/// <summary>
			/// Column V5; the struct's RegionsInfo constants and enmRegion give 1 for India and 0
			/// for elsewhere.
			/// </summary>
			public double Region;
			public RegionsInfo Regions;
			public string SGST;
			public bool SaleECom;
			public double ServiceAcc;
			public bool SkipGST;
			public double TaxAccAddcess;
			public double TaxAccCGST;
			public double TaxAccCess;
			public double TaxAccIGST;
			public double TaxAccSGST;
			public bool TaxInclu;
			public double TaxMRPMode;
			/// <summary>
			/// Kept as text in T7, as the CGST, SGST, IGST, Cess and AdCess strings are kept in T2,
			/// T6, T4, T3 and T1.
			/// </summary>
			public string TaxRate;
			/// <summary>
			/// Column V4; enmTaxType names 0 for none and 2 for GST.
			/// </summary>
			public double TaxType;
			/// <summary>
			/// Column V15; enmTrnType names 0 for purchase and 1 for sales.
			/// </summary>
			public double TypeTrans;
			public enum enmRegion { enmRegionOther = 0, enmRegionIndia = 1 }
			public enum enmTaxType { enmTaxTypeNone = 0, enmTaxTypeGST = 2 }
			public enum enmTrnType { enmTrnTypePurchase = 0, enmTrnTypeSales = 1 }
			/// <summary>
			/// Not in the header map: LoadSaleTypeMaster fills it from MasterSTPTMultiTax, and
			/// SetSaleTypeMaster writes it there under the type's code.
			/// </summary>
			public stptMultitaxRow[] stptMultitax;
		}
		/// <summary>
		/// A bill sundry, kept entirely in one Master1 row of MasterType ConstMasterBSundry:
		/// Map_udtMasterBillSundry spreads its switches over B1 to B43, its numbers over V1 to V28
		/// and SubTotalHeading into T1, so it has no line table and SetBillSundryMaster is a single
		/// SaveMaster call.
		/// </summary>
		public struct udtMasterBillSundry
		{
			public bool AccAffectMI;
			public bool AccAffectRec;
			public bool AccAffectStk;
			public bool AccMIPostover;
			public double AccPostOtherMI;
			public double AccPostOtherRec;
			public double AccPostOtherStk;
			public bool AdjPartyMI;
			public bool AdjPartyRec;
			public bool AdjPartyStk;
			public bool AffectGoodsInInternalChallan;
			public bool AffectGoodsInMatIssue;
			public bool AffectGoodsInMatReceipt;
			public bool AffectGoodsInPurchase;
			public bool AffectGoodsInSale;
			public bool AffectGoodsInStkJournal;
			public bool AffectGoodsInStkProduction;
			public bool AffectGoodsInStkTransfer;
			public string AliasName;
			public double BSCalAccount;
			public double BSCalculatedOn;
			public double BSFedAs;
			public double BSPercentAppliedOn;
			public bool ConsolidateBSAmt;
			public double DefaultValue;
			public bool EnableSelectiveAcessAmt;
			public bool EnableSelectiveDiscAmt1;
			public bool EnableSelectiveDiscAmt2;
			public bool EnableSelectiveDiscAmt3;
			public bool EnableSelectiveDiscAmt4;
			public bool EnableSelectiveDiscAmt5;
			public bool EnableSelectiveItmMrp;
			public bool EnableSelectiveListAmt;
			public bool EnableSelectiveMarkAmt1;
			public bool EnableSelectiveMarkAmt2;
			public bool EnableSelectiveMarkAmt3;
			public bool EnableSelectiveMarkAmt4;
			public bool EnableSelectiveMarkAmt5;
			public bool EnableSelectiveNotionalAmt;
			public bool EnableSelectiveSurAmt;
			public bool EnableSelectiveTaxAmt;
			public long MasterCode;
			public string Name;
			public double Nature;
			public double OtherSideMI;
			public double OtherSideRec;
			public double OtherSideStk;
			public string PrintName;
			public double PrvBSNo;
			public double PurAccHeadPost;
			public bool PurAdjustInAmt;
			public bool PurAdjustPartyAmt;
			public bool PurAffectAccounting;
			public double PurPartyHeadPost;
			public bool PurPostOver;
			public bool PurSpcAccHere;
			public bool PurSpcPartyHere;
			/// <summary>
			/// B39, with RoundOffBSLimit kept in V16 and RoundOffNearTo in V17.
			/// </summary>
			public bool RoundOffBS;
			public double RoundOffBSLimit;
			public double RoundOffNearTo;
			public double SaleAccHeadPost;
			public bool SaleAdjustInAmt;
			public bool SaleAdjustPartyAmt;
			public bool SaleAffectAccounting;
			public double SalePartyHeadPost;
			public bool SalePostOver;
			public bool SaleSpcAccHere;
			public bool SaleSpcPartyHere;
			public double SpcAccHeadMI;
			public double SpcAccHeadRec;
			public double SpcAccHeadStk;
			public double SpcHereMI;
			public double SpcHereRec;
			public double SpcHereStk;
			public string SubTotalHeading;
			public double Type;
		}
		/// <summary>
		/// A salesman, one Master1 row of MasterType ConstMasterSaleMan: address, phone and mail
		/// text in T1 to T7, the commission settings in B1 and V1 to V4, and the SalesManCredit and
		/// SalesManDebit account, amount and mode fields in V5 to V13.
		/// </summary>
		public struct udtMasterSalesMan
		{
			/// <summary>
			/// Stored in B2, after the fields that were mapped first, like Telno in T7.
			/// </summary>
			public bool CommDetails;
			public string Telno;
			public double SalesManCreditAcc;
			public double SalesManDebitPurAcc;
			public double SalesManDebitPurAmt;
			public double SalesManDebitSaleAcc;
			public double SalesManDebitSaleAmt;
			public double SalesManDebitReceiptMode;
			public double SalesManDebitReceiptAcc;
			public double SalesManDebitPaymentMode;
			public double SalesManDebitPaymentAcc;
			public string Add1;
			public string Add2;
			public string Add3;
			public string Add4;
			public string AliasName;
			public bool CommFrz;
			public double CommMode;
			public double Commision;
			public string Email;
			public long MasterCode;
			public string MobNo;
			public string Name;
			public string PrintName;
			public double SalesManAppliedOn;
			public double SalesManType;
		}
		/// <summary>
		/// One raw-material line of a BOM: a BomMaster row with Type 1, read by LoadBOMLines
		/// through MapBOMRow together with the by-product and bill-sundry lines.
		/// </summary>
		public struct udtMasterBOMRawConsumedDetailsRow
		{
			public double BomType;
			/// <summary>
			/// Read from and written to the ItemCode column, so it names the line's item rather
			/// than the BOM. Zero marks a blank line: SaveBOMLines writes only lines where this is
			/// nonzero, which drops the blank entry LoadBOMRows appends after the stored rows.
			/// </summary>
			public long MasterCode;
			public string Param1;
			public string Param2;
			public string Param3;
			public string Param4;
			public string Param5;
			public string ParamYesNo;
			public double Qty;
			public string SrNo;
			public double SubBom;
			public double Type;
			public double Unit;
			public double WastageQty;
			public double WastageUnit;
			public string YesNo;
		}
		/// <summary>
		/// A by-product line of a BOM: the same BomMaster columns as the raw-material line, with
		/// Type 2. LoadBOMLines reads each list by its Type, so the Type column decides which list
		/// a stored line comes back in.
		/// </summary>
		public struct udtMasterBOMByProductDetailsRow
		{
			public double BomType;
			public long MasterCode;
			public string Param1;
			public string Param2;
			public string Param3;
			public string Param4;
			public string Param5;
			public string ParamYesNo;
			public double Qty;
			public string SrNo;
			public double SubBom;
			public double Type;
			public double Unit;
			public double WastageQty;
			public double WastageUnit;
			public string YesNo;
		}
		/// <summary>
		/// A bill-sundry line of a BOM, a BomMaster row with Type 3 read through the same
		/// MapBOMRow; MasterCode again comes from ItemCode, and BSFedAsOn from the column of that
		/// name.
		/// </summary>
		public struct udtMasterBOMBillSundryDetailsRow
		{
			public double BSFedAsOn;
			public long MasterCode;
			public double Qty;
			public string SrNo;
			/// <summary>
			/// Written as the row holds it; LoadBOMLines reads back only Types 1, 2 and 3, each
			/// into its own list, so a line must carry the Type of its list to be read back in it.
			/// </summary>
			public double Type;
		}
		/// <summary>
		/// A BOM: header in Master1 through Map_udtMasterBOM (Qty as text in T2, switches in B1 to
		/// B3, the rest in V1 to V11 and T1) and lines in BomMaster under the BOM's code.
		/// LoadBOMMaster loads the header and then the three line lists; SetBomMaster writes the
		/// header first and then the nonblank lines under the code it returns.
		/// </summary>
		public struct udtMasterBOM
		{
			public string AliasName;
			public double BOMParam1;
			public double BOMParam2;
			public double BOMParam3;
			public double BOMParam4;
			public double BOMParam5;
			public string CompoundMarkup;
			public double DefaultMCConsume;
			public double DefaultMCGenerate;
			public bool EnableMCConsume;
			public bool EnableMCGenerate;
			public bool EnableParameter;
			public double ItemProduce;
			public double MarkupStructure;
			public long MasterCode;
			public string Name;
			public double ProcessMaster;
			public string Qty;
			public double Unit;
			public udtMasterBOMRawConsumedDetailsRow[] udtMasterBOMRawConsumedDetails;
			public udtMasterBOMByProductDetailsRow[] udtMasterBOMByProductDetails;
			public udtMasterBOMBillSundryDetailsRow[] udtMasterBOMBillSundryDetails;
		}
		/// <summary>
		/// One row of a discount or markup structure, a DisStructure row through MapDisRow;
		/// AffCostGood reads the AffectCostGoods column and NatureDis reads naturedisc.
		/// LoadDisStruct returns only rows whose srno is above 0.
		/// </summary>
		public struct udtDisStrdetailsRow
		{
			public double AccHeadPost;
			public double AccPost;
			public double AffCostGood;
			public string DisCaption;
			public long MasterCode;
			public double NatureDis;
			public long SrNo;
			public double ValueCalOn;
		}
		/// <summary>
		/// Discount and markup structures share this shape and the DisStructure table; only the
		/// MasterType handed to SaveMaster (ConstDisStructure or ConstMarkupStructure) tells them
		/// apart. MaxNo is kept as text in T1.
		/// </summary>
		public struct udtMasterDisStruc
		{
			public long MasterCode;
			public string MaxNo;
			public string Name;
			public udtDisStrdetailsRow[] udtDisStrdetails;
		}
		/// <summary>
		/// An account group: UnderGrp is ParentGrp and PrimaryGrp is B5, and the alias settings sit
		/// in the same row (Prefix T4, Suffix T5, StartNumber V2, TotalLength V3, PaddingChr T3,
		/// FixLength B3, EnableAutoAlias B2).
		/// </summary>
		public struct udtMasterAccGrp
		{
			public string AliasName;
			public string DefaultMasterName;
			public bool EnableAppAllSubGrp;
			public bool EnableAutoAlias;
			public bool FixLength;
			public bool MaintainCrLmt;
			public string MaintaintCrAmt;
			public long MasterCode;
			public string Name;
			public double OptionalFldOption;
			public string PaddingChr;
			public string Prefix;
			public bool PrimaryGrp;
			public double StartNumber;
			public string Suffix;
			public double TotalLength;
			public double UnderGrp;
		}
		/// <summary>
		/// A transporter: name and GSTTIN, the latter in T1.
		/// </summary>
		public struct udtTransportMaster
		{
			public string GSTTIN;
			public long MasterCode;
			public string Name;
		}
		/// <summary>
		/// A state; StateCode is V1.
		/// </summary>
		public struct udtStateMaster
		{
			public long MasterCode;
			public string Name;
			public double StateCode;
		}
		public struct udtCountryMaster
		{
			public long MasterCode;
			public string Name;
		}
		/// <summary>
		/// Name and code only; SetCountryMaster and SetCityMaster save these under
		/// ConstMasterCountry and ConstDefF3City.
		/// </summary>
		public struct udtCityMaster
		{
			public long MasterCode;
			public string Name;
		}
		public struct InfoRow
		{
			public double ACessBasis;
			public double ACessPer;
			public double ACessReq;
			public double AddfldNumber1;
			public double AddfldNumber2;
			public double AddfldNumber3;
			public double CGSTPer;
			public double CessBasis;
			public double CessPer;
			public double CessReq;
			public double CopyToResult;
			public double IGSTPer;
			public long MasterCode;
			public double PriceBaseTaxBasis;
			public double PriceBaseTaxCGST;
			public double PriceBaseTaxIGST;
			public double PriceBaseTaxOperator;
			public double PriceBaseTaxPrice;
			public double PriceBaseTaxReq;
			public double PriceBaseTaxSGST;
			public double SGSTPer;
			public string SrNo;
			public double TaxType;
			public DateTime WEF;
		}
		/// <summary>
		/// A tax category, one Master1 row of MasterType ConstMasterTaxCategory. The IGST, CGST and
		/// SGST rates are string fields stored in V2, V3 and V4, and LoadTaxCategory turns them
		/// into the numeric BasisIGST_ForVch, BasisCGST_ForVch and BasisSGST_ForVch after loading.
		/// </summary>
		public struct udtMasterTaxCategory
		{
			public double ACessBasis;
			public string BasisAmt;
			public double BasisAppOn;
			public string BasisCGST;
			/// <summary>
			/// Mapped to V12 (the IGST one to V5, the SGST one to V6), but LoadTaxCategory
			/// overwrites all three from the Tax* fields, so what those columns hold is not what a
			/// load returns.
			/// </summary>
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
			public InfoRow[] Info;
		}
		public struct gridSettingRow
		{
			public double Alignment;
			public double ChrWidth;
			public double Component;
			public DateTime Dated;
			public double PadChr;
			public double PayeeCategory;
			public string SrNo;
			public double TDSWithPan;
			public double TDSWithoutPan;
			public double ThresholdLimit;
		}
		/// <summary>
		/// A TDS/TCS section: Dated goes to text column T1 and SectionCode to T2.
		/// </summary>
		public struct udtMasterTDS
		{
			public DateTime Dated;
			public long MasterCode;
			public string Name;
			public string SectionCode;
			public gridSettingRow[] gridSetting;
		}
		/// <summary>
		/// One process/item line of a process BOM, a ProcessBomMaster row through MapProcessBOMRow.
		/// </summary>
		public struct udtGridDetailsRow
		{
			public double AltQty;
			public double Amount;
			public double BaseItem;
			public string Bin;
			public double CostCal;
			public double ItemCode;
			public double ItemType;
			public double LabourCharges;
			public string MC;
			public double Machine;
			public double MainQty;
			/// <summary>
			/// Not in MapProcessBOMRow; LoadProcessBOMMaster sets it to the BOM's code on each row
			/// after reading.
			/// </summary>
			public long MasterCode;
			public string ModeType;
			public bool ParamYesNo;
			public double Price;
			/// <summary>
			/// The processCode column. LoadProcessBOMMaster returns no row with 0 here, so the
			/// default entry it appends after the lines, whose ProcessCode is 0, is not read back
			/// as a line.
			/// </summary>
			public double ProcessCode;
			public double ProcessMC;
			public double Qty;
			public string Remark;
			public string Remark1;
			public long SrNo;
			public double SubQty;
			public double Unit;
			public double Wastage;
			public double WastageType;
			public string WorkArea;
			public double Worker;
		}
		/// <summary>
		/// A parameter row of a process BOM, stored in ProcessBomParameter under the BOM's code in
		/// the Mastercode column. LoadProcessBOMMaster reads these with GridSrNo, Srno given as
		/// their order and appends no blank row.
		/// </summary>
		public struct udtParamDetailsRow
		{
			public double BinCode;
			public long GridSrNo;
			public double ItemCode;
			public double MCCode;
			public long Mastercode;
			public string P1;
			public string P2;
			public string P3;
			public string P4;
			public string P5;
			public double ProcessCode;
			public long SrNo;
			public double V1;
		}
		public struct udtMasterProcessBOMGridDetailsRow
		{
			public double BaseItem;
			public double Bin;
			public double ItemCode;
			public double ItemType;
			public double LabourCharges;
			public double MC;
			public double Machine;
			public double MainQty;
			public long MasterCode;
			public double ModeTypeCode;
			public string ParamYesNo;
			public double ProcessCode;
			public double ProcessMC;
			public string Remark;
			public double Remark1;
			public double Unit;
			public double Wastage;
			public double WastageType;
			public double WorkAreaCode;
			public double Worker;
		}
		/// <summary>
		/// A process BOM: header in Master1 through Map_udtMasterProcessBOM (Apliedon in T1, the
		/// five parameters in T2 to T6, Qty in T7 and the creation date in T8, all as text), lines
		/// in udtGridDetails and parameters in udtParamDetails.
		/// </summary>
		public struct udtMasterProcessBOM
		{
			public string AliasName;
			public string Apliedon;
			public bool EnableParameter;
			public double ItemProduce;
			public long MasterCode;
			public string Name;
			public string ProcessBOMCreationDate;
			public string ProcessBOMParam1;
			public string ProcessBOMParam2;
			public string ProcessBOMParam3;
			public string ProcessBOMParam4;
			public string ProcessBOMParam5;
			public string Qty;
			public double Unit;
			public udtGridDetailsRow[] udtGridDetails;
			public udtParamDetailsRow[] udtParamDetails;
			public udtMasterProcessBOMGridDetailsRow[] udtMasterProcessBOMGridDetails;
		}
		/// <summary>
		/// A currency: CurrencyString is stored in the PrintName column, CurrencySubString in T1
		/// and CurrencyMode in V1.
		/// </summary>
		public struct udtMasterCurrency
		{
			public double CurrencyMode;
			public string CurrencyString;
			public string CurrencySubString;
			public long MasterCode;
			public string Name;
		}
		public struct udtMasterCostCenterDetailRow
		{
			public double DrCr;
			public long MasterCode;
			public double MasterCode2;
			public double OpnBal;
			public string SrNo;
		}
		/// <summary>
		/// A cost centre: the opening balance is text in T1 with its Dr/Cr in V1, and UnderGrp is
		/// ParentGrp.
		/// </summary>
		public struct udtMasterCostCenter
		{
			public string AliasName;
			public double DrCr;
			public long MasterCode;
			public string Name;
			public string OpnBal;
			public double UnderGrp;
			public udtMasterCostCenterDetailRow[] udtMasterCostCenterDetail;
		}
		public struct udtMasterCostCenterGrp
		{
			public string AliasName;
			public long MasterCode;
			public string Name;
			public bool PrimaryGrp;
			public double UnderGrp;
		}
		/// <summary>
		/// A process category: its parent is kept in V1 (UnderCategory), not in ParentGrp.
		/// </summary>
		public struct udtMasterProcessCategory
		{
			public string AliasName;
			public long MasterCode;
			public string Name;
			public bool PrimaryYN;
			public double UnderCategory;
		}
		/// <summary>
		/// A bin: UnderMC is V1, DefaultBin B1, MaintainMaxQty B2, and MaxQty is text in T1.
		/// </summary>
		public struct udtMasterBin
		{
			public string AliasName;
			public bool DefaultBin;
			public bool MaintainMaxQty;
			public long MasterCode;
			public string MaxQty;
			public string Name;
			public double UnderMC;
		}
		/// <summary>
		/// A worker: its parent worker is in V2 and its default account in V1.
		/// </summary>
		public struct udtMasterWorker
		{
			public string AddLine1;
			public string AddLine2;
			public string AddLine3;
			public string AddLine4;
			public string AliasName;
			public double DefaultAccount;
			public string EmailID;
			public long MasterCode;
			public string Name;
			public double ParentWorker;
			public string PhoneNo;
		}
		public struct udtMasterWorkerGrp
		{
			public string AliasName;
			public long MasterCode;
			public string Name;
			public bool PrimaryYN;
			public double UnderWorker;
		}
		/// <summary>
		/// A unit: the unit codes for GST returns, e-way bills and e-invoices are kept in T1, T2
		/// and T3.
		/// </summary>
		public struct udtMasterUnit
		{
			public string AliasName;
			public string PrintName;
			public string GSTEReturn;
			public string EWayBill;
			public string EInvoice;
			public long MasterCode;
			public string Name;
		}
		/// <summary>
		/// A standard narration: the short text is T3, the two long texts T1 and T2, and Vchtype
		/// V1; it is saved under GlobalConstant.Master_StdNarr.
		/// </summary>
		public struct udtMasterStdNarration
		{
			public string LongNarrtion1;
			public string LongNarrtion2;
			public long MasterCode;
			public string Name;
			public string ShrtNarrtion;
			public double Vchtype;
		}
		/// <summary>
		/// A process: ProcessSquence V1, ProcessWorkArea V2, DefaultMC V3, DefaultAccount V4, and
		/// ParentCategory in ParentGrp.
		/// </summary>
		public struct udtMasterProcess
		{
			public string AliasName;
			public double DefaultAccount;
			public double DefaultMC;
			public bool EnableMatchQty;
			public long MasterCode;
			public string Name;
			public double ParentCategory;
			public double ProcessSquence;
			public double ProcessWorkArea;
		}
		/// <summary>
		/// A machine: Location V1, with PurchaseDate and Remarks as text in T1 and T2.
		/// </summary>
		public struct udtMasterMachine
		{
			public string AliasName;
			public double Location;
			public long MasterCode;
			public string Name;
			public string PurchaseDate;
			public string Remarks;
		}
		/// <summary>
		/// A material centre group: CreditPur and CreditSale are text here (T2, T3), while
		/// udtMasterMC holds the same names as numbers in V2 and V3.
		/// </summary>
		public struct udtMasterMCGrp
		{
			public string AliasName;
			public string BillRefGrpName;
			public string CreditPur;
			public string CreditSale;
			public long MasterCode;
			public string Name;
			public double OptionalFldOption;
			public bool PrimaryGrp;
			public bool SpcBillRefGrp;
			public double UnderGrp;
		}
		/// <summary>
		/// A material centre: its group is ParentGrp and State is V7. It is saved under
		/// ConstMasterMC, the type PostItemOpening searches for the lowest code when an item names
		/// no centre.
		/// </summary>
		public struct udtMasterMC
		{
			public double AccStkTransfer;
			public bool AccStkTransferYesNo;
			public string Add1;
			public string Add2;
			public string Add3;
			public string Add4;
			public string AliasName;
			public string BillRefGrpName;
			public double CreditPur;
			public double CreditSale;
			public bool EnableBin;
			public double Group;
			public long MasterCode;
			public string Name;
			public string Pincode;
			public string PrintName;
			public double PurcAcc;
			public bool ReflectBSheet;
			public double SalesAcc;
			public bool SpcBillRefGrp;
			public double State;
			public string Station;
			public double StockAccount;
		}
		public struct udtMasterContactGrp
		{
			public string AliasName;
			public string DefaultMasterName;
			public long MasterCode;
			public string Name;
			public double OptionalFldOption;
			public bool PrimaryGrp;
			public double UnderGrp;
		}
		/// <summary>
		/// A contact, all in one Master1 row. The map pairs the OptFld names with T columns in
		/// sorted-name order, not by number: OptFld1 is T12, OptFld10 to OptFld19 are T13 to T22,
		/// OptFld2 is T23, OptFld20 is T24 and OptFld3 to OptFld9 are T25 to T31. The two dates are
		/// kept as text in T7 and T8.
		/// </summary>
		public struct udtMasterContact
		{
			public string Add1;
			public string Add2;
			public string Add3;
			public string Add4;
			public string AliasName;
			public double City;
			public double ContactLedger;
			public string ContactPerson;
			public string CountryName;
			public string DateOfAnniversary;
			public string DateofBirth;
			public double Department;
			public string EMAil;
			public string Fax;
			public long MasterCode;
			public string MobileNo;
			public string Name;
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
			public string Organisation;
			public string PrintName;
			public string Skype;
			public bool SpcContactLedger;
			public bool SpcDateOfAnniversry;
			public bool SpcDateofBirth;
			public string StateName;
			public string TelNo;
			public double TradeType;
			public double UnderGrp;
			public string Website;
		}
		/// <summary>
		/// An item group. Parameter captions are T6 to T10, character widths V17 to V21, entry
		/// types V23 to V27 and ParameterPredifine1 to 5 V29 to V33; Formula1 to Formula3 are T11
		/// to T13 and HSNCode is T4.
		/// </summary>
		public struct udtMasterItemGrp
		{
			public string AliasName;
			public string BillRefGrpName;
			public double CalcuationType;
			public double CreditPur;
			public double CreditSale;
			public bool EnableAppAllSubGrp;
			public bool EnableAutoAlias;
			public bool EnableBCN;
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
			public bool EnableSPCalConfig;
			public bool FixLength;
			public string Formula1;
			public string Formula2;
			public string Formula3;
			public string HSNCode;
			public double MaintainParaGridSetting;
			public double MaintainUBCBatch;
			public long MasterCode;
			public string Name;
			public double OptionalFldOption;
			public string PaddingChr;
			public string ParameterCaption1;
			public string ParameterCaption2;
			public string ParameterCaption3;
			public string ParameterCaption4;
			public string ParameterCaption5;
			public double ParameterChrWidth1;
			public double ParameterChrWidth2;
			public double ParameterChrWidth3;
			public double ParameterChrWidth4;
			public double ParameterChrWidth5;
			public double ParameterConfigType;
			public double ParameterEntryType1;
			public double ParameterEntryType2;
			public double ParameterEntryType3;
			public double ParameterEntryType4;
			public double ParameterEntryType5;
			public double ParameterNoOf;
			public double ParameterPredifine1;
			public double ParameterPredifine2;
			public double ParameterPredifine3;
			public double ParameterPredifine4;
			public double ParameterPredifine5;
			public string Prefix;
			public bool PrimaryGrp;
			public double ProfitBasis;
			public double PurAcc;
			public double PurchasePriceBasis;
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
			public double Values;
			public double Values1;
			public double Values2;
		}
		/// <summary>
		/// An account category: SelectCatagory is V1 and its parent is ParentGrp.
		/// </summary>
		public struct udtMasterAccCategory
		{
			public long MasterCode;
			public string Name;
			public double SelectCatagory;
			public double UnderGrp;
		}
		/// <summary>
		/// An item category, saved under ConstMasterItemCategoryBoth; UnderGrp is read from
		/// ParentGrp into a long here.
		/// </summary>
		public struct udtMasterItemCategory
		{
			public double SelectCatagory;
			public long UnderGrp;
			public long MasterCode;
			public string Name;
		}
		public struct OpnInfoMultiCurrRow
		{
			public InventryVoucherUDT.udtMasterOpn[] AccRef;
			public double Currency;
			public double DC;
			public double OpBalCurr;
			public double OpBalRs;
			public string SrNo;
		}
		public struct udtMasterChequeDepositeOpnRow
		{
			public double Amount;
			public DateTime ClearDate;
			public DateTime EntryDate;
			public string InstNo;
			public double InstType;
			public double MasterCode1;
			public double MasterCode2;
			public string Narration;
			public string SrNo;
			public double Type;
			public double Vchcode;
			public string Vchno;
		}
		public struct udtMasterChequeIssuedOpnRow
		{
			public double Amount;
			public DateTime ClearDate;
			public DateTime EntryDate;
			public string InstNo;
			public double InstType;
			public double MasterCode1;
			public double MasterCode2;
			public string Narration;
			public string SrNo;
			public double Type;
			public double Vchcode;
			public string Vchno;
		}
		public struct udtMasterMultiContactDetailsRow
		{
			public string ContactName;
		}
		public struct udtMasterCategoryDetailRow
		{
			public double CateCode;
		}
		/// <summary>
		/// The account's budget or target, one AccBudgetTarget row keyed by Mastercode: a total in
		/// Amount and twelve month columns running from Apr to March.
		/// </summary>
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
			/// <summary>
			/// The Type column; on loading, only 1 sets EnableBudget and only 2 sets EnableTarget.
			/// </summary>
			public double BudgetTargetType;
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
		public struct udtSalemanDetailsInfo
		{
			public double Commission2;
			public double Commission1;
			public double Commission3;
			public double Mode1;
			public double Mode2;
			public double Mode3;
			public double SalesManAppliedOn1;
			public double SalesManAppliedOn2;
			public double SalesManAppliedOn3;
			public double SalesmanName1;
			public double SalesmanName2;
			public double SalesmanName3;
			public double SpecifySalesman1;
			public double SpecifySalesman2;
			public double SpecifySalesman3;
		}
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
			public double City;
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
			public double DefaultPurcType;
			public double DefaultSaleType;
			public string DefaultSaleTypeName;
			public string Distance;
			public DateTime DrugExpiryDate1;
			public DateTime DrugExpiryDate2;
			public string DrugLic1;
			public string DrugLic2;
			public string EMAil;
			public string EMAilAlt;
			/// <summary>
			/// Not a Master1 column: LoadAccMaster sets it from the budget row's type, and
			/// SetAccountMaster writes that row only when this or EnableTarget is set.
			/// </summary>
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
			/// <summary>
			/// V1, unsigned. SetAccountMaster also stores it negated in V12 when OpnBalDRCR (V6) is
			/// 1, and as it is otherwise.
			/// </summary>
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
			/// <summary>
			/// V7, with PrvBalDRCR in V8; copied signed to V13 the same way as the opening balance.
			/// </summary>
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
			public double UnderGrp;
			public double UserStatus;
			public string Ward;
			public string Website;
			public string WebsiteAlt;
			public double ZeroTDSRef;
			public udtAccBudgetTargetInfo udtAccBudgetTarget;
			public udtAccSPCalConfigDetailsInfo udtAccSPCalConfigDetails;
			public udtSalemanDetailsInfo udtSalemanDetails;
			public OpnInfoMultiCurrRow[] OpnInfoMultiCurr;
			public udtMasterChequeDepositeOpnRow[] udtMasterChequeDepositeOpn;
			public udtMasterChequeIssuedOpnRow[] udtMasterChequeIssuedOpn;
			public udtMasterMultiContactDetailsRow[] udtMasterMultiContactDetails;
			public udtMasterCategoryDetailRow[] udtMasterCategoryDetail;
		}
		public struct udtItemBatchRefRow
		{
			public double AltPrice;
			public double AltQty;
			public double AutoNumber;
			public string BatchNo;
			public double BinCode;
			public double Dated;
			public string Desc1;
			public string Desc10;
			public string Desc11;
			public string Desc12;
			public string Desc13;
			public string Desc14;
			public string Desc15;
			public string Desc16;
			public string Desc17;
			public string Desc18;
			public string Desc19;
			public string Desc2;
			public string Desc20;
			public string Desc3;
			public string Desc4;
			public string Desc5;
			public string Desc6;
			public string Desc7;
			public string Desc8;
			public string Desc9;
			public double Discount;
			public double DrugLic1;
			public double DrugLic2;
			public double ExpDated;
			public double GrdAmount;
			public double GrdPrice;
			public string ItemSrno;
			public double ListPrice;
			public double MRP;
			public double MainPrice;
			public double MainQty;
			public string ManufactureName;
			public double Markup;
			public double MasterCode1;
			public double MasterCode2;
			public double Method;
			public double MfgDated;
			public string Narration;
			public double SalePrice1;
			public double SalePrice2;
			public double SalePrice3;
			public string Srno;
			public double SubPrice;
			public double SubQty;
			public string SupplierName;
			public double V1;
			public double V2;
			public double V3;
			public double V4;
			public double V5;
			public string VchNo;
			public double Vchcode;
			public double Vchtype;
		}
		public struct udtItmParameterRefRow
		{
			public double AdjRectype;
			public double AltPrice;
			public double AltQty;
			public double Amount;
			public double AutoBCN;
			public double BCN;
			public string BatchNo;
			public double BinCode;
			public double Dated;
			public double Discount;
			public double ExpiryDate;
			public double HSNCode;
			public double ItemCode;
			public string ItemSrno;
			public double ListPrice;
			public string LotNo;
			public double MRP;
			public double MainPrice;
			public double MainQty;
			public double ManuFacDate;
			public double Markup;
			public double MasterCode1;
			public double MasterCode2;
			public double ModeType;
			public string Narration;
			public double Para1;
			public double Para2;
			public double Para3;
			public double Para4;
			public double Para5;
			public double ProcessCode;
			public double Rectype;
			public double SalePrice1;
			public double SalePrice2;
			public double SalePrice3;
			public string Srno;
			public double SubPrice;
			public double SubQty;
			public string SupplierName;
			public double TargetBinCode;
			public double TargetMcCode;
			public double TrackingID;
			public string TrackingNo;
			public double V1;
			public double V2;
			public double V3;
			public double V4;
			public double V5;
			public double VchDate;
			public string VchNo;
			public double Vchcode;
			public double Vchtype;
			public double WorkingArea;
		}
		public struct udtItmMRPWiseRefRow
		{
			public double AltPrice;
			public double AltQty;
			public double Amount;
			public double AmountDis;
			public double AmountFinal;
			public double BinCode;
			public double Dated;
			public double ItemCode;
			public string ItemSrno;
			public double MRP;
			public double MainPrice;
			public double MainQty;
			public double MasterCode1;
			public double Price;
			public double Rectype;
			public double SalePrice1;
			public double SalePrice2;
			public double SalePrice3;
			public string Srno;
			public double SubPrice;
			public double SubQty;
			public double V1;
			public double V2;
			public double V3;
			public double V4;
			public double V5;
			public double VchDate;
			public string VchNo;
			public double Vchcode;
			public double Vchtype;
		}
		public struct udtItemSRNoRefRow
		{
			public double v1;
			public double MainPrice;
			public double AltPrice;
			public double SubPrice;
			public double AltUnit;
			public string AutoSrNo;
			public double BINCode;
			public double Dated;
			public string Desc1;
			public string Desc10;
			public string Desc11;
			public string Desc12;
			public string Desc13;
			public string Desc14;
			public string Desc15;
			public string Desc16;
			public string Desc17;
			public string Desc18;
			public string Desc19;
			public string Desc2;
			public string Desc20;
			public string Desc3;
			public string Desc4;
			public string Desc5;
			public string Desc6;
			public string Desc7;
			public string Desc8;
			public string Desc9;
			public double GridSN;
			public double ItemCode;
			public double MCCode;
			public double MRP;
			public double MainAfterDiscount;
			public double MainAmount;
			public double MainRsCosting;
			public double MainUnit;
			public double MonthVal;
			public double SalePrice1;
			public double SalePrice2;
			public double SalePrice3;
			public double SerialNum;
			public double SubUnit;
			public double Supplier;
			public double VchCode;
			public double VchItemSN;
			public string VchNo;
			public double VchType;
			public double WarrantyMonth;
			public double v2;
			public double v3;
			public double v4;
			public double v5;
		}
		public struct udtMasterOpnItem
		{
			public long MasterCode;
			public string Name;
			public udtItemBatchRefRow[] udtItemBatchRef;
			public udtItmParameterRefRow[] udtItmParameterRef;
			public udtItmMRPWiseRefRow[] udtItmMRPWiseRef;
			public udtMasterOpnItemMCBin[] udtItemBinRef;
			public udtItemSRNoRefRow[] udtItemSRNoRef;
		}
		public struct udtMasterOpnItemMCBin
		{
			public long MasterCode;
			public double AltQty, Amount, MainQty, NetAmt, SubQty;
			public long Bin, MCCode, MCSrNo, SrNo;
			public string Name;
			public udtItemBatchRefRow[] udtItemBatchRef;
			public udtItmParameterRefRow[] udtItmParameterRef;
			public udtItmMRPWiseRefRow[] udtItmMRPWiseRef;
			public double[] udtItemBinRef;
			public udtItemSRNoRefRow[] udtItemSRNoRef;
		}
		public struct udtItemBatchSetting
		{
			public double InstallationMonth;
			public double ItemBatchType;
			public double ItemSerialType;
			public long MasterCode;
			public string Name;
			public double PurchaseMonth;
			public double RenumberFrequency;
			public double SaleMonth;
			public double TrackInstallation;
			public double TrackPurchase;
			public double TrackSale;
			public double startingNumber;
			public string structureName;
		}
		public struct udtMasterProcessBOMParam
		{
			public long MasterCode;
			public string Name;
		}
		public struct udtMasterProcessBOMGrid
		{
			public long MasterCode;
			public string Name;
		}
		public struct udtItemChildPara
		{
			public long MasterCode;
			public string Name;
		}
		public struct udtMasterWorkerGroup
		{
			public string AliasName;
			public long MasterCode;
			public string Name;
			public bool PrimaryYN;
			public double UnderWorker;
		}

		public struct udtItemSerialNoSetting
		{
			public double ItemSerialType;
			public double ItemBatchType;
			public double RenumberFrequency;
			public double startingNumber;
			public string structureName;
			public bool TrackPurchase;
			public bool TrackSale;
			public bool TrackInstallation;
			public double PurchaseMonth;
			public double SaleMonth;
			public double InstallationMonth;
		}
		/// <summary>
		/// Each map is a comma-separated list of Field=Column pairs: the left side names a field of
		/// the structure, the right side a Master1 column. MasterCode=Code lets LoadMaster fill the
		/// code, while SaveMaster drops the Code pair, so the key is written only by an INSERT.
		/// </summary>
		private const string Map_udtCityMaster = "MasterCode=Code,Name=Name";
		private const string Map_udtCountryMaster = "MasterCode=Code,Name=Name";
		private const string Map_udtMasterAccCategory = "MasterCode=Code,Name=Name,SelectCatagory=V1,UnderGrp=ParentGrp";
		private const string Map_udtMasterAccGrp = "AliasName=Alias,DefaultMasterName=T1,EnableAppAllSubGrp=B1,EnableAutoAlias=B2,FixLength=B3,MaintainCrLmt=B4,MaintaintCrAmt=T2,MasterCode=Code,Name=Name,OptionalFldOption=V1,PaddingChr=T3,Prefix=T4,PrimaryGrp=B5,StartNumber=V2,Suffix=T5,TotalLength=V3,UnderGrp=ParentGrp";
		private const string Map_udtMasterBOM = "AliasName=Alias,BOMParam1=V1,BOMParam2=V2,BOMParam3=V3,BOMParam4=V4,BOMParam5=V5,CompoundMarkup=T1,DefaultMCConsume=V6,DefaultMCGenerate=V7,EnableMCConsume=B1,EnableMCGenerate=B2,EnableParameter=B3,ItemProduce=V8,MarkupStructure=V9,MasterCode=Code,Name=Name,ProcessMaster=V10,Qty=T2,Unit=V11";
		private const string Map_udtMasterBillSundry = "AccAffectMI=B1,AccAffectRec=B2,AccAffectStk=B3,AccMIPostover=B4,AccPostOtherMI=V1,AccPostOtherRec=V2,AccPostOtherStk=V3,AdjPartyMI=B5,AdjPartyRec=B6,AdjPartyStk=B7,AffectGoodsInInternalChallan=B8,AffectGoodsInMatIssue=B9,AffectGoodsInMatReceipt=B10,AffectGoodsInPurchase=B11,AffectGoodsInSale=B12,AffectGoodsInStkJournal=B13,AffectGoodsInStkProduction=B14,AffectGoodsInStkTransfer=B15,AliasName=Alias,BSCalAccount=V4,BSCalculatedOn=V5,BSFedAs=V6,BSPercentAppliedOn=V7,ConsolidateBSAmt=B16,DefaultValue=V8,EnableSelectiveAcessAmt=B17,EnableSelectiveDiscAmt1=B18,EnableSelectiveDiscAmt2=B19,EnableSelectiveDiscAmt3=B20,EnableSelectiveDiscAmt4=B21,EnableSelectiveDiscAmt5=B22,EnableSelectiveItmMrp=B23,EnableSelectiveListAmt=B24,EnableSelectiveMarkAmt1=B25,EnableSelectiveMarkAmt2=B26,EnableSelectiveMarkAmt3=B27,EnableSelectiveMarkAmt4=B28,EnableSelectiveMarkAmt5=B29,EnableSelectiveNotionalAmt=B30,EnableSelectiveSurAmt=B31,EnableSelectiveTaxAmt=B32,MasterCode=Code,Name=Name,Nature=V9,OtherSideMI=V10,OtherSideRec=V11,OtherSideStk=V12,PrintName=PrintName,PrvBSNo=V13,PurAccHeadPost=V14,PurAdjustInAmt=B33,PurAdjustPartyAmt=B34,PurAffectAccounting=B35,PurPartyHeadPost=V15,PurPostOver=B36,PurSpcAccHere=B37,PurSpcPartyHere=B38,RoundOffBS=B39,RoundOffBSLimit=V16,RoundOffNearTo=V17,SaleAccHeadPost=V18,SaleAdjustInAmt=B40,SaleAdjustPartyAmt=B41,SaleAffectAccounting=B42,SalePartyHeadPost=V19,SalePostOver=B43,SaleSpcAccHere=V28,SaleSpcPartyHere=V20,SpcAccHeadMI=V21,SpcAccHeadRec=V22,SpcAccHeadStk=V23,SpcHereMI=V24,SpcHereRec=V25,SpcHereStk=V26,SubTotalHeading=T1,Type=V27";
		private const string Map_udtMasterBin = "AliasName=Alias,DefaultBin=B1,MaintainMaxQty=B2,MasterCode=Code,MaxQty=T1,Name=Name,UnderMC=V1";
		private const string Map_udtMasterContact = "Add1=T1,Add2=T2,Add3=T3,Add4=T4,AliasName=Alias,City=V1,ContactLedger=V2,ContactPerson=T5,CountryName=T6,DateOfAnniversary=T7,DateofBirth=T8,Department=V3,EMAil=T9,Fax=T10,MasterCode=Code,MobileNo=T11,Name=Name,OptFld1=T12,OptFld10=T13,OptFld11=T14,OptFld12=T15,OptFld13=T16,OptFld14=T17,OptFld15=T18,OptFld16=T19,OptFld17=T20,OptFld18=T21,OptFld19=T22,OptFld2=T23,OptFld20=T24,OptFld3=T25,OptFld4=T26,OptFld5=T27,OptFld6=T28,OptFld7=T29,OptFld8=T30,OptFld9=T31,Organisation=T32,PrintName=PrintName,Skype=T33,SpcContactLedger=B1,SpcDateOfAnniversry=B2,SpcDateofBirth=B3,StateName=T34,TelNo=T35,TradeType=V4,UnderGrp=ParentGrp,Website=T36";
		private const string Map_udtMasterContactGrp = "AliasName=Alias,DefaultMasterName=T1,MasterCode=Code,Name=Name,OptionalFldOption=V1,PrimaryGrp=B1,UnderGrp=ParentGrp";
		private const string Map_udtMasterCostCenter = "AliasName=Alias,DrCr=V1,MasterCode=Code,Name=Name,OpnBal=T1,UnderGrp=ParentGrp";
		private const string Map_udtMasterCostCenterGrp = "AliasName=Alias,MasterCode=Code,Name=Name,PrimaryGrp=B1,UnderGrp=ParentGrp";
		private const string Map_udtMasterCurrency = "CurrencyMode=V1,CurrencyString=PrintName,CurrencySubString=T1,MasterCode=Code,Name=Name";
		private const string Map_udtMasterDisStruc = "MasterCode=Code,MaxNo=T1,Name=Name";
		private const string Map_udtMasterItemCategory = "MasterCode=Code,Name=Name,SelectCatagory=V1,UnderGrp=ParentGrp";
		private const string Map_udtMasterItemGrp = "AliasName=Alias,BillRefGrpName=T1,CalcuationType=V1,CreditPur=V2,CreditSale=V3,EnableAppAllSubGrp=B1,EnableAutoAlias=B2,EnableBCN=B3,EnableHSNP1=B4,EnableHSNP2=B5,EnableHSNP3=B6,EnableHSNP4=B7,EnableHSNP5=B8,EnableImage1=B9,EnableImage2=B10,EnableImage3=B11,EnableImage4=B12,EnableImage5=B13,EnableSPCalConfig=B14,FixLength=B15,Formula1=T11,Formula2=T12,Formula3=T13,HSNCode=T4,MaintainParaGridSetting=V8,MaintainUBCBatch=V9,MasterCode=Code,Name=Name,OptionalFldOption=V10,PaddingChr=T5,ParameterCaption1=T6,ParameterCaption2=T7,ParameterCaption3=T8,ParameterCaption4=T9,ParameterCaption5=T10,ParameterChrWidth1=V17,ParameterChrWidth2=V18,ParameterChrWidth3=V19,ParameterChrWidth4=V20,ParameterChrWidth5=V21,ParameterConfigType=V22,ParameterEntryType1=V23,ParameterEntryType2=V24,ParameterEntryType3=V25,ParameterEntryType4=V26,ParameterEntryType5=V27,ParameterNoOf=V28,ParameterPredifine1=V29,ParameterPredifine2=V30,ParameterPredifine3=V31,ParameterPredifine4=V32,ParameterPredifine5=V33,Prefix=T2,PrimaryGrp=B16,ProfitBasis=V34,PurAcc=V35,PurchasePriceBasis=V36,RoundOff=V37,RoundOffNear=V38,SaleAcc=V39,SpcBillRefGrp=B17,SpcHSNCode=B18,SpcTaxCate=B19,StartNumber=V40,StkAcc=V41,Suffix=T3,TaxCate=V42,TotalLength=V43,UnderGrp=ParentGrp,Values=V44,Values1=V45,Values2=V46";
		private const string Map_udtMasterMC = "AccStkTransfer=V1,AccStkTransferYesNo=B1,Add1=T1,Add2=T2,Add3=T3,Add4=T4,AliasName=Alias,BillRefGrpName=T5,CreditPur=V2,CreditSale=V3,EnableBin=B2,Group=ParentGrp,MasterCode=Code,Name=Name,Pincode=T6,PrintName=PrintName,PurcAcc=V5,ReflectBSheet=B3,SalesAcc=V6,SpcBillRefGrp=B4,State=V7,Station=T7,StockAccount=V8";
		private const string Map_udtMasterMCGrp = "AliasName=Alias,BillRefGrpName=T1,CreditPur=T2,CreditSale=T3,MasterCode=Code,Name=Name,OptionalFldOption=V1,PrimaryGrp=B1,SpcBillRefGrp=B2,UnderGrp=ParentGrp";
		private const string Map_udtMasterMachine = "AliasName=Alias,Location=V1,MasterCode=Code,Name=Name,PurchaseDate=T1,Remarks=T2";
		private const string Map_udtMasterProcess = "AliasName=Alias,DefaultAccount=V4,DefaultMC=V3,EnableMatchQty=B1,MasterCode=Code,Name=Name,ParentCategory=ParentGrp,ProcessSquence=V1,ProcessWorkArea=V2";
		private const string Map_udtMasterProcessBOM = "AliasName=Alias,Apliedon=T1,EnableParameter=B1,ItemProduce=V1,MasterCode=Code,Name=Name,ProcessBOMCreationDate=T8,ProcessBOMParam1=T2,ProcessBOMParam2=T3,ProcessBOMParam3=T4,ProcessBOMParam4=T5,ProcessBOMParam5=T6,Qty=T7,Unit=V3";
		private const string Map_udtMasterProcessCategory = "AliasName=Alias,MasterCode=Code,Name=Name,PrimaryYN=B1,UnderCategory=V1";
		private const string Map_udtMasterSalePurchaseType = "AccInfo=V1,AdCess=T1,AdjTaxInSale=B1,CGST=T2,CalMRP=B2,CalTaxOn=V2,Cess=T3,EnableCapitalPurchase=B3,EnableTaxInvoice=B4,GoodsAcc=V3,HideTaxRate=B5,IGST=T4,InvDescription=T8,InvHeading=T9,MasterCode=Code,Name=Name,PortalName=T5,Region=V5,SGST=T6,SaleECom=B6,ServiceAcc=V7,SkipGST=B7,TaxAccAddcess=V8,TaxAccCGST=V9,TaxAccCess=V10,TaxAccIGST=V11,TaxAccSGST=V12,TaxInclu=B8,TaxMRPMode=V13,TaxRate=T7,TaxType=V4,TypeTrans=V15";
		private const string Map_udtMasterSalesMan = "Add1=T1,Add2=T2,Add3=T3,Add4=T4,AliasName=Alias,CommFrz=B1,CommMode=V1,Commision=V2,Email=T5,MasterCode=Code,MobNo=T6,Name=Name,PrintName=PrintName,SalesManAppliedOn=V3,SalesManType=V4,CommDetails=B2,Telno=T7,SalesManCreditAcc=V5,SalesManDebitPurAcc=V6,SalesManDebitPurAmt=V7,SalesManDebitSaleAcc=V8,SalesManDebitSaleAmt=V9,SalesManDebitReceiptMode=V10,SalesManDebitReceiptAcc=V11,SalesManDebitPaymentMode=V12,SalesManDebitPaymentAcc=V13";
		private const string Map_udtMasterStdNarration = "LongNarrtion1=T1,LongNarrtion2=T2,MasterCode=Code,Name=Name,ShrtNarrtion=T3,Vchtype=V1";
		private const string Map_udtMasterTDS = "Dated=T1,MasterCode=Code,Name=Name,SectionCode=T2";
		private const string Map_udtMasterTaxCategory = "ACessBasis=V1,BasisAmt=T1,BasisAppOn=V11,BasisCGST=T2,BasisCGST_ForVch=V12,BasisCondition=V13,BasisIGST=T3,BasisIGST_ForVch=V5,BasisSGST=T4,BasisSGST_ForVch=V6,CalTaxOn=T5,CessBasis=V7,EnableACess=B1,EnableCess=B2,EnableGrid=B3,MasterCode=Code,Name=Name,SpecifyACessRate=T6,SpecifyCessRate=T7,StockAccount=V8,TaxCGST=V3,TaxChange=B4,TaxIGST=V2,TaxMRPName=T10,TaxOnMRP=B5,TaxSGST=V4,Type=V9,ZeroTaxType=V10";
		private const string Map_udtMasterUnit = "MasterCode=Code,Name=Name,AliasName=Alias,PrintName=PrintName,GSTEReturn=T1,EWayBill=T2,EInvoice=T3";
		private const string Map_udtMasterWorker = "AddLine1=T1,AddLine2=T2,AddLine3=T3,AddLine4=T4,AliasName=Alias,DefaultAccount=V1,EmailID=T5,MasterCode=Code,Name=Name,ParentWorker=V2,PhoneNo=T6";
		private const string Map_udtMasterWorkerGroup = "AliasName=Alias,MasterCode=Code,Name=Name,PrimaryYN=B1,UnderWorker=V1";
		private const string Map_udtStateMaster = "MasterCode=Code,Name=Name,StateCode=V1";
		private const string Map_udtTransportMaster = "GSTTIN=T1,MasterCode=Code,Name=Name";

		// The master of MasterCode; with no such row the structure comes back empty (MasterCode 0).
		private static T LoadMaster<T>(T Master, long MasterCode, string Map)
		{
			// The code goes into the SQL as a plain number, so no quoting is needed; a code of 0
			// asks for a row with Code 0.
			string Sql = "SELECT * FROM Master1 where Code = " + Conversions.ToString(MasterCode);
			int QType = 1;
			// The filled structure comes back from FillFirst and is cast to T; the struct passed
			// in is a copy, so the caller sees the loaded fields only in the returned value.
			return (T)MasterRowIO.FillFirst(Master, GlobalConstant.C_EQ.RunSqlQueryReturn(ref Sql, ref QType), Map);
		}

		// The code of a new master a user makes: the next free code above 5000, where the program keeps the
		// user's masters (the merge deletes, and the import from an older company takes as the user's, only the
		// masters above 5000); the predefined masters a new company gets lie below.
		public static long NewMasterCode()
		{
			// Max(Code) over an empty Master1 yields no value; the result is checked for null and
			// read as 0 in that case.
			object Max = MasterRowIO.Column(GlobalConstant.KP_Query("SELECT Max(Code) as MaxCode FROM Master1", 1), "MaxCode");
			// Worked numbers: with no rows, or a highest code of 3200, the result is Max(…, 5000)
			// + 1 = 5001; with a highest code of 5123 it is 5124.
			return System.Math.Max(Max == null ? 0 : Conversions.ToLong(Max), 5000) + 1;
		}

		// Writes the master: a new row (NewMasterCode) when MasterCode is 0 or not stored yet,
		// otherwise the mapped columns of the stored row. tmpMaxCode keeps the code written, which the group forms
		// read to file the group's optional field list under it.
		private static long SaveMaster(object Master, int MasterType, string Map, long MasterCode, string CurrentUser)
		{
			int QType = 1, Refresh = 0;
			string Err = "";
			// The lookup runs even for MasterCode 0; the test below discards its result in that
			// case.
			string Sql = "SELECT Code FROM Master1 where Code = " + Conversions.ToString(MasterCode);
			ADODB.Recordset rs = GlobalConstant.C_EQ.RunSqlQueryReturn(ref Sql, ref QType);
			// Exists needs both a nonzero code and a returned row; a null recordset or an empty
			// one counts as no row, and the master is then inserted.
			bool Exists = MasterCode != 0 && rs != null && !rs.EOF;
			// Values gives the mapped columns as pairs, column name first and value text second;
			// both are pasted into the statement as they are, so the value text must already be a
			// SQL literal.
			List<string[]> Values = MasterRowIO.Values(Master, Map);
			// The Code pair is removed, ignoring case: an UPDATE must not rewrite the key, and the
			// INSERT already opens its column list with Code.
			Values.RemoveAll(v => string.Equals(v[0], "Code", StringComparison.OrdinalIgnoreCase));
			if (Exists)
			{
				// MasterType is rewritten on every update, so the row takes the type of whichever
				// Set method saved it.
				Sql = "UPDATE Master1 SET MasterType = " + Conversions.ToString(MasterType);
				foreach (string[] V in Values)
					Sql += ", " + V[0] + " = " + V[1];
				Sql += " where Code = " + Conversions.ToString(MasterCode);
			}
			else
			{
				// Code 0 takes NewMasterCode, but a nonzero code with no stored row is inserted
				// under that very code: a master carrying 7002 that is not in Master1 becomes row
				// 7002.
				if (MasterCode == 0) MasterCode = NewMasterCode();
				// The column list opens with Code and MasterType and then follows the map's pair
				// order for the rest.
				string Names = "Code,MasterType", Vals = Conversions.ToString(MasterCode) + "," + Conversions.ToString(MasterType);
				foreach (string[] V in Values)
				{
					Names += "," + V[0];
					Vals += "," + V[1];
				}
				Sql = "INSERT INTO Master1 (" + Names + ") VALUES (" + Vals + ")";
			}
			// The header is written in one statement before the check-list entry and tmpMaxCode
			// are updated.
			GlobalConstant.C_EQ.RunSqlQueryExecute(ref Sql, ref QType, ref Refresh, ref Err);
			// KP_CheckList gets 2 when an existing row was updated and 1 when a row was inserted,
			// along with the user name passed in.
			GlobalConstant.KP_CheckList(MasterCode, Exists ? 2 : 1, 1, CurrentUser);
			GlobalConstant.tmpMaxCode = MasterCode;
			// The Set methods that own lines use this return value as the key of their line rows,
			// so for a new master the lines get the code chosen here.
			return MasterCode;
		}

		/// <summary>
		/// Fields of a process BOM line against ProcessBomMaster columns; MasterCode is absent,
		/// because the key column and its value are given to LoadRows and SaveRows separately.
		/// </summary>
		private const string MapProcessBOMRow = "SrNo=Srno,AltQty=AltQty,Bin=bin,ItemCode=ItemCode,MC=MC,ModeType=ModeType,ProcessCode=processCode,Qty=Qty,Remark=remark,SubQty=SubQty,Remark1=remark1,Unit=Unit,WorkArea=WorkArea,Price=Price,Amount=Amount,MainQty=MainQty,ParamYesNo=ParamYesNo,Worker=Worker,Machine=Machine,LabourCharges=LabourCharges,Wastage=Wastage,ProcessMC=ProcessMC,ItemType=ItemType,WastageType=WastageType,BaseItem=BaseItem,CostCal=CostCal";
		/// <summary>
		/// Fields of a parameter row against ProcessBomParameter columns; its key, Mastercode, is
		/// likewise passed separately.
		/// </summary>
		private const string MapProcessBOMParam = "GridSrNo=GridSrNo,ProcessCode=ProcessCode,ItemCode=ItemCode,MCCode=MCCode,BinCode=BinCode,SrNo=Srno,P1=P1,P2=P2,P3=P3,P4=P4,P5=P5,V1=V1";

		// A process BOM with its process/item rows (ProcessBomMaster), each carrying the BOM's code, and an
		// empty row after the last (the BOM form reads rows up to it), and their parameters (ProcessBomParameter).
		public static udtMasterProcessBOM LoadProcessBOMMaster(long MasterCode, string BOMName = "")
		{
			// The header first; with no Master1 row it comes back with MasterCode 0, while the
			// lines below are still read under the code asked for.
			udtMasterProcessBOM Master = LoadMaster(new udtMasterProcessBOM(), MasterCode, Map_udtMasterProcessBOM);
			// Rows with processCode 0 are skipped, so a row stored with ProcessCode 0, as the
			// default entry appended below would be, is not returned as a line.
			udtGridDetailsRow[] Rows = MasterRowIO.LoadRows<udtGridDetailsRow>("ProcessBomMaster", "MasterCode", MasterCode, MapProcessBOMRow, "Srno", " and processCode <> 0");
			for (int i = 0; i < Rows.Length; i++) Rows[i].MasterCode = MasterCode;
			// Grows the array by one default row: three stored rows give four entries, and none
			// give one.
			Array.Resize(ref Rows, Rows.Length + 1);
			Master.udtGridDetails = Rows;
			Master.udtParamDetails = MasterRowIO.LoadRows<udtParamDetailsRow>("ProcessBomParameter", "Mastercode", MasterCode, MapProcessBOMParam, "GridSrNo, Srno");
			return Master;
		}

		/// <summary>
		/// Writes the header under ConstMasterProcessBOM, then the lines and parameters under the
		/// code SaveMaster returns, so a new BOM's rows carry the code assigned to it.
		/// </summary>
		public static void SetProcessBOMMaster(udtMasterProcessBOM Master, string CurrentUser = "")
		{
			long Code = SaveMaster(Master, GlobalConstant.ConstMasterProcessBOM, Map_udtMasterProcessBOM, Master.MasterCode, CurrentUser);
			// udtGridDetails goes to SaveRows as held, including any default entry
			// LoadProcessBOMMaster appended.
			MasterRowIO.SaveRows("ProcessBomMaster", "MasterCode", Code, Master.udtGridDetails, MapProcessBOMRow);
			MasterRowIO.SaveRows("ProcessBomParameter", "Mastercode", Code, Master.udtParamDetails, MapProcessBOMParam);
		}

		/// <summary>
		/// The *Per fields read and write the rate columns CGST, SGST, IGST, Cess and ACess, the
		/// same columns LoadSaleTypeMaster's rate filter tests.
		/// </summary>
		private const string MapMultiTax = "SrNo=SrNo,Taxtype=TaxType,CGSTPer=CGST,SGSTPer=SGST,IGSTPer=IGST,CessPer=Cess,AcessPer=ACess,Type=Type,SaleAcc=SaleAcc,CGSTAcc=CGSTAcc,SGSTAcc=SGSTAcc,IGSTAcc=IGSTAcc,CessAcc=CessAcc,AcessAcc=ACessAcc";
		private const string MapDisRow = "SrNo=srno,AccHeadPost=accheadpost,AccPost=accpost,AffCostGood=AffectCostGoods,DisCaption=discaption,NatureDis=naturedisc,ValueCalOn=ValueCalOn";

		// A sale/purchase type with its tax rows (MasterSTPTMultiTax); with a tax rate given, only
		// the rows of that rate (IGST, CGST or SGST equal to it).
		public static udtMasterSalePurchaseType LoadSaleTypeMaster(long MasterCode, double TaxRate = 0)
		{
			udtMasterSalePurchaseType Master = LoadMaster(new udtMasterSalePurchaseType(), MasterCode, Map_udtMasterSalePurchaseType);
			// TaxRate 0 leaves the filter empty and every tax row loads. TaxRate 18 adds a test of
			// IGST, CGST or SGST against the literal Literal makes of 18, so a row with CGST 9,
			// SGST 9 and IGST 18 is kept by its IGST, and one with IGST 12, CGST 6 and SGST 6 is
			// not.
			string Filter = (TaxRate == 0) ? "" : " and (IGST = " + MasterRowIO.Literal(TaxRate, typeof(double)) + " or CGST = " + MasterRowIO.Literal(TaxRate, typeof(double)) + " or SGST = " + MasterRowIO.Literal(TaxRate, typeof(double)) + ")";
			Master.stptMultitax = MasterRowIO.LoadRows<stptMultitaxRow>("MasterSTPTMultiTax", "MasterCode", MasterCode, MapMultiTax, "SrNo", Filter);
			return Master;
		}

		// The sale/purchase type as it applies to items of one IGST rate: the goods account is the
		// rate's own sale account (its tax row) when it has one.
		public static udtMasterSalePurchaseType LoadSaleTypeItmVchMaster(long MasterCode, double TaxRate)
		{
			// Loads only the rows where IGST, CGST or SGST equals TaxRate; the loop below then
			// looks at IGST alone.
			udtMasterSalePurchaseType Master = LoadSaleTypeMaster(MasterCode, TaxRate);
			// The first loaded row whose IGSTPer equals TaxRate and whose SaleAcc is set wins:
			// with rows (IGST 18, SaleAcc 0) and (IGST 18, SaleAcc 6012), GoodsAcc becomes 6012.
			// When no row qualifies, GoodsAcc keeps the type's V3 value.
			foreach (stptMultitaxRow Row in Master.stptMultitax)
				if (Row.IGSTPer == TaxRate && Row.SaleAcc != 0)
				{
					Master.GoodsAcc = Row.SaleAcc;
					// Stops at the first match, so later rows of the same rate cannot override it.
					break;
				}
			return Master;
		}

		/// <summary>
		/// MType decides whether the row is stored as a sale or a purchase type; the header goes
		/// first and the tax rows follow under the returned code.
		/// </summary>
		public static void SetSaleTypeMaster(udtMasterSalePurchaseType Master, int MType, string CurrentUser = "")
		{
			long Code = SaveMaster(Master, MType, Map_udtMasterSalePurchaseType, Master.MasterCode, CurrentUser);
			MasterRowIO.SaveRows("MasterSTPTMultiTax", "MasterCode", Code, Master.stptMultitax, MapMultiTax);
		}

		// A discount or markup structure with its rows (DisStructure); the blank row an earlier save
		// left with srno 0 is none of them.
		public static udtMasterDisStruc LoadDisStruct(long MasterCode)
		{
			// The header first; its rows are then read under the code asked for, not under the
			// loaded MasterCode.
			udtMasterDisStruc Master = LoadMaster(new udtMasterDisStruc(), MasterCode, Map_udtMasterDisStruc);
			Master.udtDisStrdetails = MasterRowIO.LoadRows<udtDisStrdetailsRow>("DisStructure", "mastercode", MasterCode, MapDisRow, "srno", " and srno > 0");
			return Master;
		}

		/// <summary>
		/// SaveMaster runs while the call's arguments are evaluated, before SaveRows, so the rows
		/// are written under the code it returns; the discount and markup variants differ only in
		/// the MasterType.
		/// </summary>
		public static void SetDiscountStructureMaster(udtMasterDisStruc Master, string CurrentUser = "") => MasterRowIO.SaveRows("DisStructure", "mastercode", SaveMaster(Master, GlobalConstant.ConstDisStructure, Map_udtMasterDisStruc, Master.MasterCode, CurrentUser), Master.udtDisStrdetails, MapDisRow);
		public static void SetMarkupStructureMaster(udtMasterDisStruc Master, string CurrentUser = "") => MasterRowIO.SaveRows("DisStructure", "mastercode", SaveMaster(Master, GlobalConstant.ConstMarkupStructure, Map_udtMasterDisStruc, Master.MasterCode, CurrentUser), Master.udtDisStrdetails, MapDisRow);

		/// <summary>
		/// Bill sundries, and the other masters below that own no lines, load with one LoadMaster
		/// call each.
		/// </summary>
		public static udtMasterBillSundry LoadBSundryMaster(long MasterCode) => LoadMaster(new udtMasterBillSundry(), MasterCode, Map_udtMasterBillSundry);
		public static udtMasterAccCategory LoadAccCateMaster(long MasterCode) => LoadMaster(new udtMasterAccCategory(), MasterCode, Map_udtMasterAccCategory);
		public static udtMasterAccGrp LoadAccGrpMaster(long MasterCode) => LoadMaster(new udtMasterAccGrp(), MasterCode, Map_udtMasterAccGrp);
		/// <summary>
		/// LoadBOMLines reads lines by the MasterCode just loaded, which is the requested code when
		/// the row exists and 0 when it does not.
		/// </summary>
		public static udtMasterBOM LoadBOMMaster(long MasterCode) => LoadBOMLines(LoadMaster(new udtMasterBOM(), MasterCode, Map_udtMasterBOM));
		public static udtMasterBin LoadBinMaster(long MasterCode) => LoadMaster(new udtMasterBin(), MasterCode, Map_udtMasterBin);
		public static udtCityMaster LoadCityMaster(long MasterCode) => LoadMaster(new udtCityMaster(), MasterCode, Map_udtCityMaster);
		public static udtMasterContact LoadContactMaster(long MasterCode, long Mode = 0) => LoadMaster(new udtMasterContact(), MasterCode, Map_udtMasterContact);
		public static udtMasterCostCenterGrp LoadCostCenterGrpMaster(long MasterCode) => LoadMaster(new udtMasterCostCenterGrp(), MasterCode, Map_udtMasterCostCenterGrp);
		public static udtMasterCostCenter LoadCostCenterMaster(long MasterCode) => LoadMaster(new udtMasterCostCenter(), MasterCode, Map_udtMasterCostCenter);
		public static udtCountryMaster LoadCountryMaster(long MasterCode) => LoadMaster(new udtCountryMaster(), MasterCode, Map_udtCountryMaster);
		public static udtMasterCurrency LoadCurrency(long MasterCode) => LoadMaster(new udtMasterCurrency(), MasterCode, Map_udtMasterCurrency);
		public static udtMasterItemGrp LoadItemGrpMaster(long MasterCode) => LoadMaster(new udtMasterItemGrp(), MasterCode, Map_udtMasterItemGrp);
		public static udtMasterItemCategory LoadItmCateMaster(long MasterCode) => LoadMaster(new udtMasterItemCategory(), MasterCode, Map_udtMasterItemCategory);
		public static udtMasterMCGrp LoadMCGrpMaster(long MasterCode) => LoadMaster(new udtMasterMCGrp(), MasterCode, Map_udtMasterMCGrp);
		public static udtMasterMC LoadMCMaster(long MasterCode) => LoadMaster(new udtMasterMC(), MasterCode, Map_udtMasterMC);
		public static udtMasterMachine LoadMachineMaster(long MasterCode) => LoadMaster(new udtMasterMachine(), MasterCode, Map_udtMasterMachine);
		public static udtMasterContactGrp LoadMasterContactGrp(long MasterCode) => LoadMaster(new udtMasterContactGrp(), MasterCode, Map_udtMasterContactGrp);
		public static udtMasterProcessCategory LoadProcessCategory(long MasterCode) => LoadMaster(new udtMasterProcessCategory(), MasterCode, Map_udtMasterProcessCategory);
		public static udtMasterProcess LoadProcessMaster(long MasterCode) => LoadMaster(new udtMasterProcess(), MasterCode, Map_udtMasterProcess);
		public static udtMasterSalesMan LoadSalesMan(long MasterCode, long RefCode = 0, bool PartyWise = false) => LoadMaster(new udtMasterSalesMan(), MasterCode, Map_udtMasterSalesMan);
		public static udtStateMaster LoadStateMaster(long MasterCode) => LoadMaster(new udtStateMaster(), MasterCode, Map_udtStateMaster);
		public static udtMasterStdNarration LoadStdNarration(long MasterCode) => LoadMaster(new udtMasterStdNarration(), MasterCode, Map_udtMasterStdNarration);
		public static udtMasterTDS LoadTDSMaster(long MasterCode) => LoadMaster(new udtMasterTDS(), MasterCode, Map_udtMasterTDS);
		public static udtMasterTaxCategory LoadTaxCategory(long MasterCode, DateTime VchDate = default(DateTime))
		{
			// The rates in force for a voucher (*_ForVch, the rates the voucher forms put on a line when no basis
			// condition applies) are the category's tax rates; the tax category form saves no others.
			udtMasterTaxCategory T = LoadMaster(new udtMasterTaxCategory(), MasterCode, Map_udtMasterTaxCategory);
			// Example: TaxIGST "18", TaxCGST "9" and TaxSGST "9" give 18, 9 and 9, whatever V5,
			// V12 and V6 held; Val reads the number at the start of each text.
			T.BasisIGST_ForVch = Conversion.Val(T.TaxIGST); T.BasisCGST_ForVch = Conversion.Val(T.TaxCGST); T.BasisSGST_ForVch = Conversion.Val(T.TaxSGST);
			return T;
		}
		public static udtTransportMaster LoadTransportMaster(long MasterCode) => LoadMaster(new udtTransportMaster(), MasterCode, Map_udtTransportMaster);
		public static udtMasterUnit LoadUnitMaster(long MasterCode) => LoadMaster(new udtMasterUnit(), MasterCode, Map_udtMasterUnit);
		public static udtMasterWorkerGroup LoadWorkerGrpMaster(long MasterCode) => LoadMaster(new udtMasterWorkerGroup(), MasterCode, Map_udtMasterWorkerGroup);
		public static udtMasterWorker LoadWorkerMaster(long MasterCode) => LoadMaster(new udtMasterWorker(), MasterCode, Map_udtMasterWorker);
		/// <summary>
		/// Masters without lines are saved with one SaveMaster call under their MasterType and map;
		/// the returned code is dropped here, and tmpMaxCode holds it for the forms.
		/// </summary>
		public static void SetAccountCategoryMaster(udtMasterAccCategory Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterAccCategory, Map_udtMasterAccCategory, Master.MasterCode, CurrentUser);
		public static void SetAccountGrpMaster(udtMasterAccGrp Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterAccGrp, Map_udtMasterAccGrp, Master.MasterCode, CurrentUser);
		public static void SetBillSundryMaster(udtMasterBillSundry Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterBSundry, Map_udtMasterBillSundry, Master.MasterCode, CurrentUser);
		public static void SetBinMaster(udtMasterBin Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterBin, Map_udtMasterBin, Master.MasterCode, CurrentUser);
		/// <summary>
		/// SaveMaster is evaluated first, and SaveBOMLines writes the lines under its code; only
		/// lines with a nonzero item code go in, so the blank entries LoadBOMLines appends are left
		/// out.
		/// </summary>
		public static void SetBomMaster(udtMasterBOM Master, string CurrentUser = "") => SaveBOMLines(Master, SaveMaster(Master, GlobalConstant.ConstMasterBOM, Map_udtMasterBOM, Master.MasterCode, CurrentUser));
		/// <summary>
		/// City masters use ConstDefF3City as their MasterType.
		/// </summary>
		public static void SetCityMaster(udtCityMaster Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstDefF3City, Map_udtCityMaster, Master.MasterCode, CurrentUser);
		public static void SetContactGrpMaster(udtMasterContactGrp Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterContactGrp, Map_udtMasterContactGrp, Master.MasterCode, CurrentUser);
		public static void SetContactMaster(udtMasterContact Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterContact, Map_udtMasterContact, Master.MasterCode, CurrentUser);
		public static void SetCostCenterGrpMaster(udtMasterCostCenterGrp Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterCostCenterGrp, Map_udtMasterCostCenterGrp, Master.MasterCode, CurrentUser);
		public static void SetCostCenterMaster(udtMasterCostCenter Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterCostCenter, Map_udtMasterCostCenter, Master.MasterCode, CurrentUser);
		public static void SetCountryMaster(udtCountryMaster Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterCountry, Map_udtCountryMaster, Master.MasterCode, CurrentUser);
		public static void SetCurrencyMaster(udtMasterCurrency Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterCurrency, Map_udtMasterCurrency, Master.MasterCode, CurrentUser);
		/// <summary>
		/// Item categories are saved under ConstMasterItemCategoryBoth.
		/// </summary>
		public static void SetItemCategoryMaster(udtMasterItemCategory Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterItemCategoryBoth, Map_udtMasterItemCategory, Master.MasterCode, CurrentUser);
		public static void SetMCGrpMaster(udtMasterMCGrp Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterMCGrp, Map_udtMasterMCGrp, Master.MasterCode, CurrentUser);
		public static void SetMCMaster(udtMasterMC Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterMC, Map_udtMasterMC, Master.MasterCode, CurrentUser);
		public static void SetMachineMaster(udtMasterMachine Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterMachine, Map_udtMasterMachine, Master.MasterCode, CurrentUser);
		public static void SetProcessCategoryMaster(udtMasterProcessCategory Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterProcessCategory, Map_udtMasterProcessCategory, Master.MasterCode, CurrentUser);
		public static void SetProcessMaster(udtMasterProcess Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterProcessMaster, Map_udtMasterProcess, Master.MasterCode, CurrentUser);
		public static void SetSaleManMaster(udtMasterSalesMan Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterSaleMan, Map_udtMasterSalesMan, Master.MasterCode, CurrentUser);
		public static void SetStandardNarrMaster(udtMasterStdNarration Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.Master_StdNarr, Map_udtMasterStdNarration, Master.MasterCode, CurrentUser);
		public static void SetStateMaster(udtStateMaster Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterState, Map_udtStateMaster, Master.MasterCode, CurrentUser);
		public static void SetTDSMaster(udtMasterTDS Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterTDSTCS, Map_udtMasterTDS, Master.MasterCode, CurrentUser);
		public static void SetTaxCategoryMaster(udtMasterTaxCategory Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterTaxCategory, Map_udtMasterTaxCategory, Master.MasterCode, CurrentUser);
		public static void SetTransportMaster(udtTransportMaster Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstTransport, Map_udtTransportMaster, Master.MasterCode, CurrentUser);
		public static void SetItemGrpMaster(udtMasterItemGrp Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterItemGrp, Map_udtMasterItemGrp, Master.MasterCode, CurrentUser);
		// Accounts (type 2): the columns the account import reads and frmAccContactCreate writes an
		// account in; TDS/TCS category V45 and TDS/TCS applicable B30 are this class' own.
		private const string Map_udtMasterAcc = NewMasterService.MapAcc + ",BillByBill=B1,ContactPerson=T6,CountryName=V2,CSTNo=T7,EMAil=T8,Fax=T9,FreezePurType=B2,FreezeSaleType=B3,GSTIN=T10,IECode=T11,ITPan=T12,OpnBal=V1,OpnBalDRCR=V6,PrvBal=V7,PrvBalDRCR=V8,SpcDefPurType=B4,SpcDefSaleType=B5,StateName=V10,Station=T13,TelNo=T14,TIN=T15,Transport=T16,TypeDealer=V11,Ward=T17,MobileNo=T18,MobileNoAlt=T19,Website=T21,AddAlt1=T24,AddAlt2=T25,AddAlt3=T26,AddAlt4=T27,TelNoAlt=T28,ContactPersonAlt=T29,EMAilAlt=T30,SkypeAlt=T31,WebsiteAlt=T32,MultiCurrency=B6,MultiOpDefCurr=V16,MultiDefCurr=V17,City=V18,MaxCrLmt=V24,TaxType=V25,HalfDepRate=V27,BalanceCompAct=V28,TDSApplicable=B9,TCSApplicable=B10,PinCode=T71,PartyPayee=V36,DateofBirth=T90,DateOfAnniversary=T91,SpcDateofBirth=B12,SpcDateOfAnniversry=B13,TDSTCSAccount=V45,TDSTCSApplicable=B30,EnableCostCenterAmt=B14,EnableCostCenterDefAccount=B15,CostCenterDefAcc=V46,CityAlt=V21,StateNameAlt=V22,CountryNameAlt=V23,ChequeFormatName=V48";
		// The budget or target (frmConfigBudgetTarget; Type 1 a budget, 2 a target) is the account's AccBudgetTarget row.
		private const string Map_AccBudgetTarget = "BudgetTargetType=Type,BudgetTargetAmount=Amount,BudgetTargetAprAmount=Apr,BudgetTargetMayAmount=May,BudgetTargetJuneAmount=June,BudgetTargetJulyAmount=July,BudgetTargetAugAmount=Aug,BudgetTargetSepAmount=Sept,BudgetTargetOctAmount=Oct,BudgetTargetNovAmount=Nov,BudgetTargetDecAmount=Dec,BudgetTargetJanAmount=Jan,BudgetTargetFebAmount=Feb,BudgetTargetMarchAmount=March";
		public static udtMasterAcc LoadAccMaster(long MasterCode, long Mode = 0)
		{
			udtMasterAcc Acc = LoadMaster(new udtMasterAcc(), MasterCode, Map_udtMasterAcc);
			// The budget or target comes from the account's AccBudgetTarget row under the same
			// code; the code is passed to KP_Query as a parameter instead of being pasted into the
			// SQL.
			Acc.udtAccBudgetTarget = (udtAccBudgetTargetInfo)MasterRowIO.FillFirst(Acc.udtAccBudgetTarget, GlobalConstant.KP_Query("Select * From AccBudgetTarget where Mastercode = ?", 1, MasterCode), Map_AccBudgetTarget);
			// Type 1 turns on EnableBudget and type 2 EnableTarget; any other value leaves both
			// off.
			Acc.EnableBudget = Acc.udtAccBudgetTarget.BudgetTargetType == 1;
			Acc.EnableTarget = Acc.udtAccBudgetTarget.BudgetTargetType == 2;
			return Acc;
		}
		// The opening and previous balances are also kept signed (V12, V13; Dr negative), as the
		// balance lookups add them up.
		public static void SetAccountMaster(udtMasterAcc Master, string CurrentUser = "")
		{
			// The account row is written first; the budget row and the signed balances below both
			// use the code it returns.
			long Code = SaveMaster(Master, GlobalConstant.ConstMasterAcc, Map_udtMasterAcc, Master.MasterCode, CurrentUser);
			// The budget or target row is passed only when EnableBudget or EnableTarget is set;
			// otherwise SaveRows receives null as the row list.
			MasterRowIO.SaveRows("AccBudgetTarget", "Mastercode", Code, Master.EnableBudget || Master.EnableTarget ? new[] { Master.udtAccBudgetTarget } : null, Map_AccBudgetTarget);
			// Example: OpnBal 500 with OpnBalDRCR 1 puts -500 in V12, and with any other DRCR
			// value it puts 500; PrvBal and PrvBalDRCR fill V13 the same way.
			GlobalConstant.KP_Query("UPDATE Master1 SET V12 = ?, V13 = ? where Code = ?", 1, Master.OpnBalDRCR == 1 ? -Master.OpnBal : Master.OpnBal, Master.PrvBalDRCR == 1 ? -Master.PrvBal : Master.PrvBal, Code);
		}
		// Items (type 6), in the columns NewMasterService reads the item master from. The serial-number
		// and batch structures are kept in their own tables (MasterSerialNumer, MasterBatch).
		public static void SetItemMaster(NewMasterService.udtMasterItem Master, udtItemSerialNoSetting SrNoSetting, udtItemBatchSetting BatchSetting, string CurrentUser = "") => PostItemOpening(SaveMaster(Master, GlobalConstant.ConstMasterItem, NewMasterService.MapItemCols, Master.MasterCode, CurrentUser), Master);
		public static void SetUnitMaster(udtMasterUnit Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterUnit, Map_udtMasterUnit, Master.MasterCode, CurrentUser);
		/// <summary>
		/// Worker groups are saved with udtMasterWorkerGroup and Map_udtMasterWorkerGroup: the
		/// parent worker goes in V1 and PrimaryYN in B1.
		/// </summary>
		public static void SetWorkerGrpMaster(udtMasterWorkerGroup Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterWorkerGroup, Map_udtMasterWorkerGroup, Master.MasterCode, CurrentUser);
		public static void SetWorkerMaster(udtMasterWorker Master, string CurrentUser = "") => SaveMaster(Master, GlobalConstant.ConstMasterWorker, Map_udtMasterWorker, Master.MasterCode, CurrentUser);
	}
}
