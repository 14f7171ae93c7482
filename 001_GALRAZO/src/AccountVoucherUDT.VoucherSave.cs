using System;
using System.Reflection;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	public partial class AccountingVoucherUDT
	{
		// **Purpose            :Saves an accounting voucher as LoadCopDupVch reads it back: the Tran1
		//                       header (a new row when VchCode is 0 or not found, else that row) and
		//                       its account lines as Tran2 rows of TranType 0 in grid order, a debit
		//                       as a positive Amount and a credit as a negative one; earlier account
		//                       lines of the voucher are replaced, and so are its bill references
		//                       (OpnInfo, by SaveVchBillRefs) and cost centre allocations (each line's
		//                       CCInfo, into TranCostCenter by line SrNo). Returns the voucher's code.
		public long SaveAccVoucher(TranHeaderDetails vchData, long AccVchType, long VchCode)
		{
			ADODB.Connection Conn = GlobalConntion.KP_DBFY_Conn;
			if (Conn.State == 0) Conn.Open();
			ADODB.Command Cmd = new ADODB.Command();
			Cmd.ActiveConnection = Conn;
			Cmd.CommandText = "Select * From Tran1 where vchcode = ?";
			Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 0, VchCode));
			ADODB.Recordset rs = new ADODB.Recordset();
			rs.Open(Cmd, null, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic);
			bool Added = rs.EOF;
			if (Added) rs.AddNew();
			rs.Fields["vchtype"].Value = AccVchType;
			rs.Fields["ModificationTime"].Value = DateAndTime.Now;
			object Head = vchData;
			foreach (string Pair in Strings.Split(MapAccHeader, ","))
			{
				string[] Part = Strings.Split(Pair, "=");
				object Value = typeof(TranHeaderDetails).GetField(Part[0], BindingFlags.Public | BindingFlags.Instance).GetValue(Head);
				rs.Fields[Part[1]].Value = Value ?? (Part[0] == "amount" || Part[0] == "PDCType" ? (object)0.0 : "");
			}
			rs.Update();
			VchCode = GlobalConstant.KP_LongValue(Conversions.ToString(rs.Fields["vchcode"].Value));
			GlobalConstant.KP_CheckList(VchCode, Added ? 1 : 2, 2, vchData.UserName);
			GlobalConstant.KP_Query("Delete From Tran2 where vchcode = ? and TranType = 0", 1, VchCode);
			GlobalConstant.KP_Query("Delete From TranCostCenter where vchcode = ?", 1, VchCode);
			int SrNo = 0;
			foreach (TranAccBodyDetails Line in vchData.GridInfo ?? new System.Collections.Generic.List<TranAccBodyDetails>())
			{
				if (Line.Mastercode1 == 0) continue;
				SrNo++;
				// Amount is Dr positive; V3, which the account balances read, is Dr negative: both the line's amount
				// at the voucher's rate (the company's currency); NetAmt_MultiCurr keeps the line's own amount.
				double Amount = Line.DC_Nature == 2 ? -Line.CreditAmt : Line.DebitAmt;
				double Posted = Math.Round(Amount * (vchData.CurrencyRate > 0 ? vchData.CurrencyRate : 1), 2);
				string Columns = "vchcode,TranType,SrNo,VchType,SeriesCode,dated,Vchno,Amount,V3,NetAmt_MultiCurr";
				string Marks = "?,?,?,?,?,?,?,?,?,?";
				System.Collections.Generic.List<object> Values = new System.Collections.Generic.List<object> { VchCode, 0, SrNo, AccVchType, vchData.SeriesCode, vchData.VchDate, vchData.Vchno ?? "", Posted, -Posted, Amount };
				object Row = Line;
				foreach (string Pair in Strings.Split(MapAccLine, ","))
				{
					string[] Part = Strings.Split(Pair, "=");
					object Value = typeof(TranAccBodyDetails).GetField(Part[0], BindingFlags.Public | BindingFlags.Instance).GetValue(Row);
					if (Value is bool) Value = (bool)Value ? -1 : 0;
					Columns += "," + Part[1];
					Marks += ",?";
					Values.Add(Value ?? "");
				}
				GlobalConstant.KP_Query("Insert into Tran2 (" + Columns + ") values (" + Marks + ")", 1, Values.ToArray());
				foreach (udtCostCentreAlloc CC in Line.CCInfo ?? new udtCostCentreAlloc[0])
				{
					if (CC.CostCentre != 0) GlobalConstant.KP_Query("Insert into TranCostCenter (vchcode,SrNo,MasterCode1,MasterCode2,Amount) values (?,?,?,?,?)", 1, VchCode, SrNo, Line.Mastercode1, CC.CostCentre, CC.Amount);
				}
			}
			SaveVchBillRefs(VchCode, vchData.VchDate, vchData.OpnInfo);
			return VchCode;
		}

		// **Purpose            :A voucher's bill references (an accounting voucher's lines', a sale's or
		//                       purchase's party's), as the bill-by-bill lists read them: MasterOpening
		//                       rows of the voucher, dated with it, Amount signed (Dr positive, Cr
		//                       negative); earlier ones of the voucher are replaced.
		public static void SaveVchBillRefs(long VchCode, DateTime VchDate, udtMasterOpn[] OpnInfo)
		{
			GlobalConstant.KP_Query("Delete From MasterOpening where Vchcode = ?", 1, VchCode);
			foreach (udtMasterOpn Ref in OpnInfo ?? new udtMasterOpn[0])
			{
				if (Ref.MasterCode == 0 || Strings.Len(Strings.Trim(Ref.RefNo)) == 0) continue;
				GlobalConstant.KP_Query("Insert into MasterOpening (Vchcode,MasterCode,SrNo,refno,Amount,dc,Dated,duedate,method,Narration,OrginalBillAmt,refgrp,multiamount,currcode,CurrRate,DefCurrAmt) values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", 1,
					VchCode, Ref.MasterCode, Ref.SrNo, Strings.Trim(Ref.RefNo), Ref.Amount, GlobalConstant.MasterCode2DrCr(Ref.DC_Nature), VchDate, Ref.DueDate == default(DateTime) ? (object)DBNull.Value : Ref.DueDate,
					Ref.Method ?? "", Ref.Narration ?? "", Ref.OrgnalBillAmt, Ref.RefGrp, Ref.MiltiCurrAmt, Conversions.ToLong(Ref.MultiCur ?? 0L), Ref.CurrencyRate, Ref.DefCurrencyAmt);
			}
		}
	}
}
