using System;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	public partial class MasterService
	{
		// **Purpose            :The GST details of an (expense) account for a B2B register row: its
		//                       ITC eligibility as the register's list text, HSN/SAC, tax category
		//                       and that category's IGST, CGST and SGST rates. False (nothing set)
		//                       for an unknown account, or one not marked GST applicable unless
		//                       ForceApplicable.
		public bool IsGStApplicableDET(string AccountName, bool ForceApplicable, ref string ITC, ref string HSNCode, ref long TaxCategory, ref double TaxPer, ref double CGSTRate, ref double SGSTRate)
		{
			long SubType = 0;
			long Code = MasterName2Code(AccountName, GlobalConstant.ConstMasterAcc, ref SubType);
			if (Code == 0) return false;
			MasterConfig.udtMasterAcc Acc = MasterConfig.LoadAccMaster(Code);
			if (!Acc.GSTApplicaple && !ForceApplicable) return false;
			string[] ITCTexts = { "Input Goods", "Input Services", "Capital Goods", "None" };
			int ITCIndex = (int)Acc.ITCEligibilty;
			ITC = ITCIndex >= 0 && ITCIndex < ITCTexts.Length ? ITCTexts[ITCIndex] : "None";
			HSNCode = Acc.HSNCode ?? "";
			TaxCategory = (long)Acc.GSTCate;
			MasterStuctures.udtMasterTaxCategory Tax = MasterStuctures.LoadTaxCategory(TaxCategory, DateTime.Today);
			TaxPer = Tax.TaxIGST;
			CGSTRate = Tax.TaxCGST;
			SGSTRate = Tax.TaxSGST;
			return true;
		}
	}
}
