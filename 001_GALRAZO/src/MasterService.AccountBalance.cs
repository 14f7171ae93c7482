using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	// Account balances and account groups. Posted amounts are Tran2.V3 on the account's lines
	// (MasterCode1), debit negative and credit positive; a balance is the account's signed
	// opening (Master1.V12) plus their sum up to a date, as the party credit limit screen reads
	// it. Account flags: B9 TDS applicable, T12 income tax PAN, V25 tax type of a duties and
	// taxes account, V36 TDS payee category. Account groups are Master1 type 1 rows chained by
	// ParentGrp up to the primary groups: 111 cash-in-hand, 112 bank accounts, 128 bank O/D,
	// 116 sundry debtors, 117 sundry creditors, 118 duties and taxes, 122 expenses (direct),
	// 123 expenses (indirect), 124 income (direct), 125 income (indirect), 126 purchase, 127 sale.
	public partial class MasterService
	{
		private static readonly long[] CashBankGrps = { 111, 112, 128 };
		private static readonly long[] BankGrps = { 112, 128 };
		private static readonly long[] BillByBillGrps = { 116, 117 };
		private static readonly long[] DutiesTaxesGrps = { 118 };
		private static readonly long[] ExpenseGrps = { 122, 123 };
		private static readonly long[] PurExpGrps = { 122, 123, 126 };
		private static readonly long[] SaleIncomeGrps = { 124, 125, 127 };

		// True when the group or one of its parent groups is one of the given codes. The walk
		// stops after 21 levels, so a loop in ParentGrp cannot hang it.
		private bool IsUnderGroup(object GroupCode, long[] Groups)
		{
			long Code = Lng(GroupCode);
			for (int Level = 0; Level <= 20 && Code > 0; Level++)
			{
				if (Array.IndexOf(Groups, Code) >= 0)
				{
					return true;
				}
				long Parent = Lng(First("Select ParentGrp From Master1 where Code = " + Conversions.ToString(Code)));
				if (Parent == Code)
				{
					break;
				}
				Code = Parent;
			}
			return false;
		}

		public bool getBillByBillAccountGrp(object GroupCode)
		{
			return IsUnderGroup(GroupCode, BillByBillGrps);
		}

		public bool getExpenseAccountGrp(object GroupCode)
		{
			return IsUnderGroup(GroupCode, ExpenseGrps);
		}

		public bool getSaleIncomeAccGrp(object GroupCode)
		{
			return IsUnderGroup(GroupCode, SaleIncomeGrps);
		}

		public bool getPurExpAccGrp(object GroupCode)
		{
			return IsUnderGroup(GroupCode, PurExpGrps);
		}

		public bool getDutiesAndTaxesAccountGrp(object GroupCode)
		{
			return IsUnderGroup(GroupCode, DutiesTaxesGrps);
		}

		public bool getCashBankAccountGrp(object GroupCode)
		{
			return IsUnderGroup(GroupCode, CashBankGrps);
		}

		public bool getCheckUnderBankGrp(object GroupCode)
		{
			return IsUnderGroup(GroupCode, BankGrps);
		}

		// **Purpose            :The given account groups with all their sub-groups, as a comma
		//                       separated list of codes, e.g. "111, 112" gives "111,112,140"
		public string getAllUnderGrp(string GroupCodes)
		{
			string All = "";
			string Level = GroupCodes;
			for (int Depth = 0; Depth <= 20 && Strings.Len(Strings.Trim(Level)) > 0; Depth++)
			{
				All = All.Length == 0 ? Level : All + "," + Level;
				ADODB.Recordset rs = Rs("Select Code From Master1 where MasterType = " + Conversions.ToString(GlobalConstant.ConstMasterAccGrp) + " and ParentGrp in (" + Level + ") and Code not in (" + All + ")");
				Level = "";
				while (!rs.EOF)
				{
					Level = (Level.Length == 0 ? "" : Level + ",") + Conversions.ToString(Lng(rs.Fields["Code"].Value));
					rs.MoveNext();
				}
			}
			return Strings.Replace(All, " ", "");
		}

		private double Opening(string AccountCond)
		{
			return Num(First("Select Sum(V12) From Master1 where Code " + AccountCond));
		}

		private double PostedSum(string AccountCond, object Dated, long ModVchCode, string Extra)
		{
			string SqlStr = "Select Sum(V3) From Tran2 where MasterCode1 " + AccountCond + Extra;
			if (!IsNothing(Dated))
			{
				SqlStr += " and Dated <= " + Dt(Dated);
			}
			if (ModVchCode != 0)
			{
				SqlStr += " and VchCode <> " + Conversions.ToString(ModVchCode);
			}
			return Num(First(SqlStr));
		}

		// **Purpose            :Balance of an account up to a date, leaving out the voucher being
		//                       edited and counting Amount (the line being entered) in. With a
		//                       currency, AccountCurrencyBalance is the balance at that currency's
		//                       rate. NetSaleBalance is the party's sales less sales returns from
		//                       FYBegin (when set) up to the date.
		public udtAccBalance GetAccountBal(object AccCode, object Dated, object Amount = null, object CurrencyCode = null, object ModVchCode = null, object FYBegin = null, string LoadDetails = "")
		{
			udtAccBalance Bal = new udtAccBalance();
			string AccCond = "= " + Conversions.ToString(Lng(AccCode));
			Bal.AccountBalance = Opening(AccCond) + PostedSum(AccCond, Dated, Lng(ModVchCode), "") + Num(Amount);
			Bal.AccountCurrencyBalance = Bal.AccountBalance;
			if (Lng(CurrencyCode) != 0)
			{
				double Rate = GetCurrencyConverRate(CurrencyCode, Dated);
				if (Rate != 0)
				{
					Bal.AccountCurrencyBalance = Bal.AccountBalance / Rate;
				}
			}
			string SaleCond = " and VchType in (" + Conversions.ToString(GlobalConstant.SALE) + "," + Conversions.ToString(GlobalConstant.SALE_RETURN) + ")";
			if (!IsNothing(FYBegin) && DateTime.Compare(AnyDate(FYBegin), DateTime.MinValue) != 0)
			{
				SaleCond += " and Dated >= " + Dt(FYBegin);
			}
			Bal.NetSaleBalance = PostedSum(AccCond, Dated, Lng(ModVchCode), SaleCond);
			return Bal;
		}

		// **Purpose            :Balance of an account up to a date, plus Amount when WithAmount;
		//                       WithoutOpening leaves the opening balance out
		public double GetAccountBalance(object AccCode, object Dated, object Amount = null, bool WithAmount = true, bool WithoutOpening = false)
		{
			string AccCond = "= " + Conversions.ToString(Lng(AccCode));
			return (WithoutOpening ? 0 : Opening(AccCond)) + PostedSum(AccCond, Dated, 0, "") + (WithAmount ? Num(Amount) : 0);
		}

		// **Purpose            :Balance of all accounts under an account group up to a date
		public udtAccBalance GetAccountGrpBal(object GroupCode, object Dated, object Amount = null, object ModVchCode = null)
		{
			udtAccBalance Bal = new udtAccBalance();
			string Groups = getAllUnderGrp(Conversions.ToString(Lng(GroupCode)));
			string AccCond = "in (Select Code From Master1 where MasterType = " + Conversions.ToString(GlobalConstant.ConstMasterAcc) + " and ParentGrp in (" + Groups + "))";
			Bal.AccountBalance = Opening(AccCond) + PostedSum(AccCond, Dated, Lng(ModVchCode), "") + Num(Amount);
			Bal.AccountCurrencyBalance = Bal.AccountBalance;
			return Bal;
		}

		public double GetAccountGrpBalance(object GroupCode, object Dated)
		{
			return GetAccountGrpBal(GroupCode, Dated).AccountBalance;
		}

		public bool MasterCode2TDSApplicable(object AccCode)
		{
			return Flag(First("Select B9 From Master1 where Code = " + Conversions.ToString(Lng(AccCode))));
		}

		// **Purpose            :Income tax PAN of an account ("" when none)
		public string CheckAccITPAN(object AccCode)
		{
			return Str(First("Select T12 From Master1 where Code = " + Conversions.ToString(Lng(AccCode))));
		}

		public long MasterCode2PayeeCategory(object AccCode)
		{
			return Lng(First("Select V36 From Master1 where Code = " + Conversions.ToString(Lng(AccCode))));
		}

		// **Purpose            :True when the named account is under duties and taxes; Nature
		//                       gets its tax type
		public bool CheckTaxDuty(string AccountName, ref int Nature)
		{
			long SubType = 0;
			long Code = MasterName2Code(AccountName, GlobalConstant.ConstMasterAcc, ref SubType);
			if (Code == 0 || !IsUnderGroup(MasterCode2ParGrpCode(Code), DutiesTaxesGrps))
			{
				return false;
			}
			Nature = checked((int)Lng(First("Select V25 From Master1 where Code = " + Conversions.ToString(Code))));
			return true;
		}

		// **Purpose            :Standard rate of a currency on the latest conversion date up to
		//                       Dated (the latest of all when no date is given); 1 when none
		public double GetCurrencyConverRate(object CurrencyCode, object Dated)
		{
			string SqlStr = "Select top 1 StdRate From CurrencyConver where MasterCode = " + Conversions.ToString(Lng(CurrencyCode));
			if (!IsNothing(Dated) && !(Dated is string && Strings.Len(Strings.Trim((string)Dated)) == 0))
			{
				SqlStr += " and [Date] <= " + Dt(Dated);
			}
			object Rate = First(SqlStr + " order by [Date] desc");
			return IsNothing(Rate) || Num(Rate) == 0 ? 1 : Num(Rate);
		}

		public bool CheckCurrenctDateExist(object Dated)
		{
			return First("Select top 1 MasterCode From CurrencyConver where [Date] = " + Dt(Dated)) != null;
		}

		// **Purpose            :Long narrations of the latest voucher of a type
		public string GetLongNarration1(object VchType)
		{
			return Str(First("Select top 1 Narration1 From Tran1 where VchType = " + Conversions.ToString(Lng(VchType)) + " order by VchCode desc"));
		}

		public string GetLongNarration2(object VchType)
		{
			return Str(First("Select top 1 Narration2 From Tran1 where VchType = " + Conversions.ToString(Lng(VchType)) + " order by VchCode desc"));
		}
	}
}
