/*
 * Checks an item line's parameter quantities against its references. Both sides are summed per
 * Para1..Para5 combination into a text key, and the item totals go into a dictionary. Each
 * reference total must find an equal entry, which is then removed. A reference combination that is
 * missing or off by more than 1e-7 is reported first; any item combination left over is reported
 * after that.
 */
using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	sealed internal partial class MasterStuctures
	{
		// **Purpose            :True (with Msg) when an item line's parameter quantities (its working
		//                       VchItemParameterDetails rows of voucher VchCode and type VchType, only
		//                       SrNo ParaSrno when given) differ, per parameter combination, from what
		//                       the line's references (working VchItemRef rows of the voucher) carry
		public static bool CheckMisMatch_Parameter(ref string Msg, long ItemSrno, long VchCode, long ParaSrno, long VchType)
		{
			// Maps each key to the absolute item total; the sign is ignored on both sides, so 5
			// against -5 matches.
			Dictionary<string, double> Q = new Dictionary<string, double>();
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select Para1, Para2, Para3, Para4, Para5, sum(MainQty) as mq From VchItemParameterDetails where VchCode = ? and vchtype = ? and ItemSrno = ?" + (ParaSrno > 0 ? " and SrNo = ?" : "") + " group by Para1, Para2, Para3, Para4, Para5", 2, ParaSrno > 0 ? new object[] { VchCode, VchType, ItemSrno, ParaSrno } : new object[] { VchCode, VchType, ItemSrno });
			while (!rs.EOF)
			{
				// A null total reads as 0 through Val, and the group by yields each key once.
				Q[ParaKey(rs)] = Math.Abs(Conversion.Val(Convert.ToString(rs.Fields["mq"].Value)));
				rs.MoveNext();
			}
			rs = GlobalConstant.KP_Query("Select Para1, Para2, Para3, Para4, Para5, sum(MainQty) as mq From VchItemRef where vchcode = ? and VchType = ? and ItemSrno = ? group by Para1, Para2, Para3, Para4, Para5", 2, VchCode, VchType, ItemSrno);
			while (!rs.EOF)
			{
				string K = ParaKey(rs);
				double V = Math.Abs(Conversion.Val(Convert.ToString(rs.Fields["mq"].Value)));
				if (!Q.ContainsKey(K) || Math.Abs(Q[K] - V) > 0.0000001)
				{
					// The key is shown with its bars turned into spaces and its ends trimmed, so
					// Red|XL||| becomes Red XL.
					Msg = "Parameter Qty. of the references does not match the item's parameters (" + Strings.Trim(K.Replace("|", " ")) + ")";
					return true;
				}
				Q.Remove(K);
				rs.MoveNext();
			}
			// When both sides are empty this returns False and leaves Msg untouched.
			if (Q.Count == 0) return false;
			Msg = "Parameter Qty. of the item is not adjusted against references";
			return true;
		}

		private static string ParaKey(ADODB.Recordset rs)
		{
			return Convert.ToString(rs.Fields["Para1"].Value) + "|" + Convert.ToString(rs.Fields["Para2"].Value) + "|" + Convert.ToString(rs.Fields["Para3"].Value) + "|" + Convert.ToString(rs.Fields["Para4"].Value) + "|" + Convert.ToString(rs.Fields["Para5"].Value);
		}
	}
}
