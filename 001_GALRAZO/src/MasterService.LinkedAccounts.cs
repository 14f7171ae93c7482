using System;
using System.Runtime.InteropServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	public partial class MasterService
	{
		// **Purpose            :The account last saved on a voucher type on the debit ("D...") or
		//                       credit side; debits are the negative Tran2.V3 amounts
		public long GetLastSavedAct(object VchType, object DrCr)
		{
			string Side = Strings.UCase(Strings.Left(Strings.Trim(Str(DrCr)), 1)) == "D" ? " and V3 < 0" : " and V3 > 0";
			return Lng(First("Select top 1 MasterCode1 From Tran2 where VchType = " + Conversions.ToString(Lng(VchType)) + Side + " and MasterCode1 in (Select Code From Master1 where MasterType = " + Conversions.ToString(GlobalConstant.ConstMasterAcc) + ") order by VchCode desc, SrNo"));
		}

		// **Purpose            :The posting accounts (AccHeadPost) of the lines of a discount or
		//                       markup structure, in line order from index 1; Nothing when the
		//                       structure has no lines
		public udtDiscountMarkupAccounts GetAllDiscountMarkupAccounts(object StructureCode)
		{
			udtDiscountMarkupAccounts Accounts = new udtDiscountMarkupAccounts();
			ADODB.Recordset rs = Rs("Select AccHeadPost From DisStructure where MasterCode = " + Conversions.ToString(Lng(StructureCode)) + " order by Srno");
			if (rs.EOF)
			{
				return Accounts;
			}
			Accounts.AccountHeadPost = new string[rs.RecordCount + 1];
			int i = 1;
			while (!rs.EOF && i < Accounts.AccountHeadPost.Length)
			{
				Accounts.AccountHeadPost[i] = Conversions.ToString(Lng(rs.Fields["AccHeadPost"].Value));
				i++;
				rs.MoveNext();
			}
			return Accounts;
		}

		// **Purpose            :The account a worker (V1) or a process (V4) posts to, the columns
		//                       the account merge screen re-points
		public long MasterWorkerCode2AccountCode(object WorkerCode)
		{
			return Lng(First("Select V1 From Master1 where Code = " + Conversions.ToString(Lng(WorkerCode))));
		}

		public long MasterProcessCode2AccountCode(object ProcessCode)
		{
			return Lng(First("Select V4 From Master1 where Code = " + Conversions.ToString(Lng(ProcessCode))));
		}

		// **Purpose            :Item details for a voucher line, as NewMasterService.LoadItemInfo_Vch
		//                       loads them (the tracking screens reach it through C_MS)
		public NewMasterService.udtMasterItem LoadItemInfo_Vch(long ItemCode, [Optional, DefaultParameterValue("")] ref string RefNo, [Optional, DefaultParameterValue(false)] ref bool FillFromRegister, [Optional, DefaultParameterValue(0L)] ref long PartyCode, [Optional, DefaultParameterValue(0L)] ref long VchType, [Optional] ref DateTime Dated, [Optional, DefaultParameterValue(0)] ref int CF, [Optional, DefaultParameterValue(false)] ref bool MultiRate, [Optional, DefaultParameterValue(0L)] ref long Printing, [Optional, DefaultParameterValue(false)] ref bool Prebook, [Optional, DefaultParameterValue(false)] ref bool BookingCode, [Optional, DefaultParameterValue(0L)] ref long MCCode, [Optional, DefaultParameterValue("")] ref string CompCode, [Optional, DefaultParameterValue("")] ref string BRCode, [Optional, DefaultParameterValue("")] ref string FirmCode, [Optional, DefaultParameterValue(0)] ref int Launch_Timer)
		{
			return NewMasterService.LoadItemInfo_Vch(ItemCode, ref RefNo, ref FillFromRegister, ref PartyCode, ref VchType, ref Dated, ref CF, ref MultiRate, ref Printing, ref Prebook, ref BookingCode, ref MCCode, ref CompCode, ref BRCode, ref FirmCode, ref Launch_Timer);
		}
	}
}
