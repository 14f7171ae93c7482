using System;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	sealed internal partial class MasterStuctures
	{
		// **Purpose            :Fills List with the serial numbers of an item still in stock (its
		//                       VchItemSerialNumer rows net to a positive main quantity) at the
		//                       material centre and bin, or at any centre with AllCentres.
		//                       NotInSrNo is the SQL list of quoted serials to leave out (those the
		//                       voucher being entered already holds).
		public static void LoadPendingItemSrNo(ListBox List, long ItemCode, long MCCode, long BinCode, string NotInSrNo = "", bool AllCentres = false)
		{
			string Sql = "Select SerialNo From VchItemSerialNumer where ItemCode = ?" + (AllCentres ? "" : " and MCCode = ? and bincode = ?");
			if (Strings.Len(NotInSrNo) > 0) Sql += " and SerialNo not in (" + NotInSrNo + ")";
			Sql += " group by SerialNo having sum(MainQty) > 0 order by SerialNo";
			ADODB.Recordset rs = AllCentres ? GlobalConstant.KP_Query(Sql, 1, ItemCode) : GlobalConstant.KP_Query(Sql, 1, ItemCode, MCCode, BinCode);
			List.Items.Clear();
			while (!rs.EOF)
			{
				List.Items.Add(Conversions.ToString(rs.Fields["SerialNo"].Value));
				rs.MoveNext();
			}
		}
	}
}
