using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	sealed internal partial class MasterStuctures
	{
		// Bill-by-bill references live in MasterOpening: a "New Ref." (or "Advance") row opens a
		// reference (MasterCode, refno), later rows with the same refno adjust or append to it;
		// Amount is signed (Dr positive, Cr negative), so a reference's pending amount is the sum of
		// its rows. A reference's code is the first MasterOpening row (rowid) holding its refno.

		// **Purpose            :Code of a reference number (0 when no row holds it)
		public static long GetRefNo2RefCode(string DatabasePath, object RefNo, long Kind)
		{
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select min(rowid) as c From MasterOpening where refno = ?", 1, Conversions.ToString(RefNo ?? ""));
			return rs.EOF ? 0 : (long)Val(rs.Fields["c"].Value);
		}

		// **Purpose            :The account's references pending on the side other than DC (the side
		//                       of the entry that adjusts them), dated up to Dated, other than the
		//                       codes in ExcludeCodes (comma list) and not counting voucher VchCode's (0: none)
		//                       rows, into List one line each: ref. no. (1-52), pending (53-63),
		//                       Dr/Cr (64-65), original amount (68-79), due date (88-97) and, for a
		//                       reference in another currency than CurrCode, its symbol (139-168).
		//                       CheckOnly leaves List alone. True when there is one.
		public static bool LoadPendingAdjust(System.Windows.Forms.ListBox List, long MasterCode, string DC, long CurrCode, string ExcludeCodes, DateTime Dated, bool CheckOnly, long VchCode)
		{
			return LoadBillRefs(List, MasterCode, Strings.Left(Strings.Trim(DC), 1) == "D" ? -1 : 1, false, CurrCode, ExcludeCodes, Dated, CheckOnly, VchCode);
		}

		// **Purpose            :As LoadPendingAdjust, the references on DC's own side that an entry
		//                       can append to; with WithCleared also those already fully adjusted
		public static bool LoadAppendAdjust(System.Windows.Forms.ListBox List, long MasterCode, string DC, long CurrCode, string ExcludeCodes, DateTime Dated, bool CheckOnly, long VchCode, bool WithCleared)
		{
			return LoadBillRefs(List, MasterCode, Strings.Left(Strings.Trim(DC), 1) == "D" ? 1 : -1, WithCleared, CurrCode, ExcludeCodes, Dated, CheckOnly, VchCode);
		}

		private static bool LoadBillRefs(System.Windows.Forms.ListBox List, long MasterCode, int Side, bool WithCleared, long CurrCode, string ExcludeCodes, DateTime Dated, bool CheckOnly, long VchCode)
		{
			HashSet<long> Exclude = new HashSet<long>();
			foreach (string Part in Strings.Split(ExcludeCodes ?? "", ","))
			{
				long Code;
				if (long.TryParse(Strings.Trim(Part), out Code)) Exclude.Add(Code);
			}
			bool ByDate = Dated.Year > 1900 && Dated.Year < 9999;
			List<object> Args = new List<object> { VchCode, MasterCode, VchCode };
			string NotVch = VchCode != 0 ? " and a.Vchcode <> ?" : "";
			if (VchCode == 0) Args = new List<object> { MasterCode };
			if (ByDate) Args.Add(Dated.Date);
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select r.refno & '' as rno, r.duedate, r.currcode, r.OrginalBillAmt, r.Amount, (Select min(x.rowid) From MasterOpening as x where x.refno = r.refno) as refcode, " +
				"(Select sum(a.Amount) From MasterOpening as a where a.MasterCode = r.MasterCode and a.refno = r.refno" + NotVch + ") as pen, (Select Name From Master1 where Code = r.currcode) as cur " +
				"From MasterOpening as r where r.MasterCode = ? and r.method in ('New Ref.', 'Advance')" + NotVch.Replace("a.", "r.") + (ByDate ? " and (r.Dated is null or r.Dated <= ?)" : "") + " order by r.duedate, r.refno", 1, Args.ToArray());
			bool Found = false;
			if (!CheckOnly && List != null) List.Items.Clear();
			while (!rs.EOF)
			{
				double Pending = Math.Round(Val(rs.Fields["pen"].Value), 2);
				if (!Exclude.Contains((long)Val(rs.Fields["refcode"].Value)) && (Math.Sign(Pending) == Side || (WithCleared && Pending == 0)))
				{
					Found = true;
					if (CheckOnly || List == null) return true;
					double Original = Val(rs.Fields["OrginalBillAmt"].Value);
					if (Original == 0) Original = Val(rs.Fields["Amount"].Value);
					string Due = Information.IsDate(rs.Fields["duedate"].Value) ? Conversions.ToDate(rs.Fields["duedate"].Value).ToString("dd-MM-yyyy") : "";
					string Line = Strings.Left(Conversions.ToString(rs.Fields["rno"].Value ?? "").Trim(), 52).PadRight(52) + Math.Abs(Pending).ToString("0.00").PadLeft(11) +
						(Pending < 0 ? "Cr" : "Dr") + "  " + Math.Abs(Original).ToString("0.00").PadLeft(12) + new string(' ', 8) + Due.PadRight(10);
					long Curr = (long)Val(rs.Fields["currcode"].Value);
					string Symbol = Strings.Trim(Conversions.ToString(rs.Fields["cur"].Value is DBNull ? "" : rs.Fields["cur"].Value));
					if (Curr != 0 && Curr != CurrCode && Symbol.Length > 0) Line = Line.PadRight(138) + Strings.Left(Symbol, 30);
					List.Items.Add(Line);
				}
				rs.MoveNext();
			}
			return Found;
		}
	}
}
