/*
 * Holds the application's numeric codes for document types, master record kinds, bill sundry
 * natures and tax modes, plus mutable static fields and service instances that the rest of the
 * program reads and writes as global state. The static initializers create the service objects and
 * read the assembly version once, when the class is first used. Three helpers turn user-entered
 * strings into a double, a long or a Yes/No integer, and they return zero instead of throwing when
 * conversion fails.
 */
using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	// Class Name		: GlobalConstant
	// Created Date		: 03-July-2006
	// Description		: This Module handles all the constant related to applications
	[Microsoft.VisualBasic.CompilerServices.StandardModule]
	sealed internal partial class GlobalConstant
	{
		// Document Type
		public const int SALE_ORDER = 12;
		/// <summary>
		/// Document type codes are not in numeric order in this list. Every document code in this
		/// class is distinct, including 39 to 42 further down, so a new type needs a number that is
		/// not already used.
		/// </summary>
		public const int CR_NOTE = 18;
		public const int QCMATERIAL_OUT = 34;
		public const int QCMATERIAL_IN = 33;
		public const int PURCHASE_REQUISITION = 32;
		public const int INDENT = 31;
		public const int WORK_ORDER = 30;
		public const int GATE_PASS_OUT = 29;
		public const int GATE_PASS_IN = 28;
		public const int PURCHASE_QUOTATION = 27;
		public const int SALE_QUOTATION = 26;
		
		public const int PAYMENT = 19;
		public const int PACKING_LIST = 35;
		public const int SALE = 9;
		public const int PURCHASE = 2;
		public const int SALE_RETURN = 3;
		public const int MATERIAL_RECEIPT = 4;
		public const int STOCK_TRANSFER = 5;
		public const int PRODUCTION = 6;
		public const int RECEIPT = 14;
		public const int STOCK_JOURNAL = 8;
		public const int DR_NOTE = 17;
		
		public const int PURCHASE_RETURN = 10;
		public const int MATERIAL_ISSUE = 11;
		public const int PSTK_VERIFICATION = 36;
		
		public const int PURCHASE_ORDER = 13;
		public const int CONTRA = 15;
		public const int JOURNAL = 16;
		
		public const int UNASSEMBLE = 7;
		public const int UNASSEMBLEPURCHASE = 700;
		/// <summary>
		/// PageNo, SaveAfterVchcode and YesNoClick are writable statics shared by every caller in
		/// the process, so one caller's write is seen by all the others.
		/// </summary>
		public static int PageNo;
		public static ConfigurationInfo.udtVoucherSeriesConfig ConfVoucherSeries;
		
		public static UserControl.udtUserControl ConfUserControl;
		public const string Acc_DB_Password = "YOUR_DB_PASSWORD";
		
		public static long SaveAfterVchcode;
		
		/// <summary>
		/// Master record codes form their own numbering and can overlap document codes:
		/// ConstDisStructure is 30, and so is WORK_ORDER.
		/// </summary>
		public const int ConstMasterAcc = 2;
		public const int ConstMasterAccGrp = 1;
		public const int ConstMasterItem = 6;
		public const int ConstMasterItemGrp = 5;
		public const int ConstMasterMC = 11;
		public const int ConstMasterMCGrp = 10;
		public const int ConstMasterCostCenter = 4;
		public const int ConstMasterCostCenterGrp = 3;
		public const int ConstMasterUnit = 8;
		public const int ConstMasterBSundry = 9;
		public const int ConstMasterSale_Type = 13;
		public const int ConstMasterPurc_Type = 14;
		public const int ConstMasterTaxCategory = 25;
		public const int ConstMasterAccCategory = 101;
		public const int ConstMasterItemCategoryBoth = 121;
		
		public const int ConstMasterSaleMan = 19;
		
		public const int ConstMasterTDSTCS = 201;
		public const int ConstMasterContact = 109;
		public const int ConstMasterContactGrp = 110;
		public const int ConstMasterCurrency = 7;
		
		public const int ConstMasterBOM = 15;
		public const int ConstMasterProcessMaster = 206;
		public const int ConstMasterProcessCategory = 207;
		public const int ConstMasterProcessBOM = 208;
		public const int ConstMasterWorker = 210;
		
		public const int ConstMasterWorkerGroup = 209;
		
		public const int ConstMasterMachine = 211;
		
		public const int ConstDisStructure = 30;
		public const int ConstMarkupStructure = 31;
		
		
		/// <summary>
		/// These values are read from the assembly version once, at type initialization, and stay
		/// fixed for the rest of the process.
		/// </summary>
		public static long CurrentMajorVer = GALRAZO.My.MyProject.Application.Info.Version.Major;
		public static long CurrentMinnorVer = GALRAZO.My.MyProject.Application.Info.Version.Minor;
		public static long CurrentBuildVer = GALRAZO.My.MyProject.Application.Info.Version.Build;
		public static long CurrentRevisionVer = GALRAZO.My.MyProject.Application.Info.Version.Revision;
		
		// ver.1.6.8 New master
		public const int ConstMasterState = 56;
		public const int ConstMasterCountry = 55;
		public const int ConstTransport = 70;
		public const int ConstMasterBin = 130;
		public const int ConstDefF3City = 114;
		public const int Master_StdNarr = 116;
		
		/// <summary>
		/// These instances are created once and shared by every caller, so any state they keep is
		/// process-wide.
		/// </summary>
		public static ConfigurationInfo c_config = new ConfigurationInfo();
		public static GALRAZO.MasterService C_MS = new GALRAZO.MasterService();
		public static CompanyInfo C_CI = new CompanyInfo();
		public static UserControl C_User = new UserControl();
		public static ConfigurationInfo.udtAccountConfiguration ConfAcctVij;
		public static ConfigurationInfo.udtDefaultInfoConfiguration ConfDefaultInfoVij;
		public static ConfigurationInfo.udtGeneralConfiguration ConfGeneralVij;
		public static ConfigurationInfo.udtGSTInfoConfiguration ConfGSTVij;
		public static ConfigurationInfo.udtTDSTCSConfiguration ConfTDSTCSVij;
		public static ConfigurationInfo.udtInventoryConfiguration ConfInventoryVij;
		public static ConfigurationInfo.udtWarningAlarm ConfWarningVij;
		public static ConfigurationInfo.udtAccountMasterOpFldConfig ConfAccMasterOpnFldVij;
		public static ConfigurationInfo.udtItemMasterOpFldConfig ConfItmMasterOpnFldVij;
		public static ConfigurationInfo.udtMCMasterOpFldConfig ConfMCMasterOpnFldVij;
		public static ConfigurationInfo.udtContactMasterOpFldConfig ConfContactMasterOpnFldVij;
		public static ConfigurationInfo.udtHardwareConfig ConfHardwareVij;
		
		public static ConfigurationInfo.udtConfigAccountSlab ConfAccSlabVij;
		public static ConfigurationInfo.udtConfigItemSlab ConfItmSlabVij;
		public static ConfigurationInfo.udtConfigReportFontSize ConfReportFontSizeVij;
		public static ConfigurationInfo.udtLoyalityPoints ConfLoyalityPointsVij;
		
		public static CreateCompDB C_DB = new CreateCompDB();
		public static ExecuteQuery C_EQ = new ExecuteQuery();
		
		/// <summary>
		/// These groups are static int fields, not const, so code can reassign them at runtime, and
		/// they cannot be used as switch case labels or default parameter values.
		/// </summary>
		public static int BarcodeFormat_AlphaNumeric = 0;
		public static int BarcodeFormat_Numeric = 1;
		public static int BarcodeFormat_Continuous_Mode = 2;
		
		/// <summary>
		/// Bill sundry nature codes run consecutively from 0 to 20.
		/// </summary>
		public static int BSNature_Others = 0;
		public static int BSNature_VAT = 1;
		public static int BSNature_CST = 2;
		public static int BSNature_AddTaxSchgonVAT = 3;
		public static int BSNature_CGST = 4;
		public static int BSNature_SGST = 5;
		public static int BSNature_IGST = 6;
		public static int BSNature_CessonGST = 7;
		public static int BSNature_AddCessonGST = 8;
		public static int BSNature_BED = 9;
		public static int BSNature_OED = 10;
		public static int BSNature_EduCessonExcise = 11;
		public static int BSNature_SHECessonExcise = 12;
		public static int BSNature_ServiceTax = 13;
		public static int BSNature_SBConServiceTax = 14;
		public static int BSNature_KKConServiceTax = 15;
		public static int BSNature_EduCessonServiceTax = 16;
		public static int BSNature_SHECessonServiceTax = 17;
		public static int BSNature_Discount = 18;
		public static int BSNature_CostofProduction = 19;
		public static int BSNature_TCS = 20;
		
		public static int BSPerAppOn_NettBillAmount = 0;
		public static int BSPerAppOn_ItemsBasicAmount = 1;
		public static int BSPerAppOn_MRPGrandtotal = 2;
		public static int BSPerAppOn_TaxableAmount = 3;
		public static int BSPerAppOn_PreviousBSunAmount = 4;
		public static int BSPerAppOn_OtherBillSundry = 5;
		public static int BSPerAppOn_NotionalAmount = 6;
		public static int BSPerAppOn_Selective = 7;
		
		public const int STPTTaxMRPMode_Inclusive = 0;
		public const int STPTTaxMRPMode_OverAbove = 1;
		
		/// <summary>
		/// Some names share a code: ReverseCharge and UnRegRCM are both 5, and ZeroRated and
		/// TaxFree are both 6. A stored 5 or 6 therefore matches either name.
		/// </summary>
		public const int STPTTaxationType_SingleTaxVchWise = 0;
		public const int STPTTaxationType_MultiTaxVchWise = 1;
		public const int STPTTaxationType_MultiTaxItemWise = 2;
		public const int STPTTaxationType_Exempt = 3;
		public const int STPTTaxationType_NonGST = 4;
		public const int STPTTaxationType_ReverseCharge = 5;
		public const int STPTTaxationType_UnRegRCM = 5;
		public const int STPTTaxationType_ZeroRated = 6;
		public const int STPTTaxationType_TaxFree = 6;
		public const int STPTTaxationType_NilRated = 7;
		public const int STPTTaxationType_TaxPaid = 8;
		public const int STPTTaxationType_LumpSumDealer = 9;
		
		/// <summary>
		/// InterState, Export and Import all equal 1, so comparing against any of them gives the
		/// same result.
		/// </summary>
		public const int STPTTypesRegion_Local = 0;
		public const int STPTTypesRegion_InterState = 1;
		
		public const int STPTTypesRegion_Export = 1;
		public const int STPTTypesRegion_Import = 1;
		
		public const int STPTTypeTrans_StockTransfer = 0;
		public const int STPTTypeTrans_Others = 1;
		public const int STPTTypeTrans_ExportNormal = 2;
		public const int STPTTypeTrans_DeemedExport = 3;
		public const int STPTTypeTrans_SezUnit = 4;
		public const int STPTTypeTrans_ImportNormal = 5;
		
		/// <summary>
		/// ZeroTax codes are numbered separately from STPTTaxationType: Exempt is 0 here but 3
		/// there, so a value from one set must not be compared with the other.
		/// </summary>
		public const int ZeroTax_Exempt = 0;
		public const int ZeroTax_ZeroRated = 1;
		public const int ZeroTax_NilRated = 2;
		public const int ZeroTax_NonGST = 3;
		public const int ZeroTax_Taxable = 4;
		public const int ZeroTax_ReverseCharge = 5;
		public const int ZeroTax_UnRegRCM = 6;
		
		public const int JOB_WORK_TRANSFER = 39;
		
		public const int INTERNAL_CHALLAN_OUT = 40;
		public const int INTERNAL_CHALLAN_IN = 41;
		
		public const int Job_Card_No = 42;
		
		/// <summary>
		/// Returns the double value of tmpDoubleValue, rounded to NumDeci decimals when NumDeci is
		/// not 0. An empty string, null or "NaN" gives 0, and any string that fails to convert also
		/// gives 0.0 rather than throwing.
		/// </summary>
		public static double KP_DoubleValue(string tmpDoubleValue, int NumDeci = 0)
		{
			// Clears the VB Err state first, so callers that inspect Err afterwards do not see an
			// error left over from earlier code.
			Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
			
			double functionReturnValue;
			try
			{
				// CompareString treats null as equal to "", so null input also becomes "0" here.
				// The non-short-circuit | evaluates all three tests.
				if ((Operators.CompareString(tmpDoubleValue, "", false) == 0) | (Operators.CompareString(tmpDoubleValue, "NaN", false) == 0) | (Strings.Len(tmpDoubleValue) == 0))
					{
						tmpDoubleValue = Conversions.ToString(0);
					}
				if (NumDeci == 0)
				{
					functionReturnValue = Conversions.ToDouble(tmpDoubleValue);
				}
				else
				{
					// FormatNumber rounds the text before it is parsed back. For example,
					// "3.14159" with NumDeci 2 becomes "3.14", which gives 3.14.
					functionReturnValue = Conversions.ToDouble(Strings.FormatNumber(tmpDoubleValue, NumDeci, Microsoft.VisualBasic.TriState.UseDefault, Microsoft.VisualBasic.TriState.UseDefault, Microsoft.VisualBasic.TriState.UseDefault));
				}
			}
			catch (Exception exc)
			{
				// The error is recorded in Err and then cleared immediately, so a failed
				// conversion leaves no pending error and the method returns 0.0.
				Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(exc);
				functionReturnValue = 0.0;
				Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
			}
			
			return functionReturnValue;
        }
		
		/// <summary>
		/// Returns tmpLongValue as a long, rounded from its leading numeric part. Empty or null
		/// input gives 0, and overflow also gives 0.
		/// </summary>
		public static long KP_LongValue(string tmpLongValue)
		{
			Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();

			long functionReturnValue = new long();
			
			try
			{
                if ((Operators.CompareString(tmpLongValue, "", false) == 0) | (Strings.Len(tmpLongValue) == 0))
                {
                    tmpLongValue = Conversions.ToString(0);
                }

				// Val reads only the leading number and stops at the first character it cannot
				// parse, giving 0 when there is none. For example, "12.6kg" gives 12.6, which
				// rounds to 13. Math.Round rounds halves to even, so "12.5" gives 12. A value
				// beyond the long range makes the checked cast throw, and the catch below turns
				// that into 0.
				functionReturnValue = checked((long) (Math.Round(Conversion.Val(tmpLongValue))));
			}
			catch (Exception exc)
			{
				Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(exc);
				functionReturnValue = 0;
				Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
			}

			return functionReturnValue;
		}
		
		/// <summary>
		/// Any casing of "Y" returns -1, the VB numeric value of True, which matches what
		/// MasterStuctures.KP_TrueFalse stores for true. Every other input, including "N", returns
		/// 0.
		/// </summary>
		public static int KP_YesNoValue(string YesNo)
		{
			return ((Operators.CompareString(Strings.UCase(YesNo), "Y", false) == 0) ? -1 : ((Operators.CompareString(Strings.UCase(YesNo), "N", false) == 0) ? 0 : 0));
		}
		public static int YesNoClick = 0;
    }
}
