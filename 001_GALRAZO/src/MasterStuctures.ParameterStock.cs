using System;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	sealed internal partial class MasterStuctures
	{
		// Parameter stock of an item (ItemParameterDetails rows net by Para1..Para5) at the material centre and bin
		// (any centre with AllCentres), dated up to VchDate, leaving out voucher VchCode's own lines and the
		// combinations ParaFilter excludes (the callers' SQL condition on Para1..Para5 built from the rows already
		// entered). Only the first NoOfParameter parameters are told apart. With WithBCN the barcode and MRP are
		// told apart too. The Para2..Para5 value lists the callers also build are contained in ParaFilter.
		private static ADODB.Recordset ParameterStock(long ItemCode, int NoOfParameter, long VchCode, string ParaFilter, DateTime VchDate, bool AllCentres, long MCCode, long BinCode, bool WithBCN)
		{
			string Cols = "";
			for (int i = 1; i <= 5; i++) Cols += (i > 1 ? "," : "") + (i <= NoOfParameter ? "Para" + i : "'' as Para" + i);
			string Grp = "ItemCode";
			for (int i = 1; i <= Math.Min(NoOfParameter, 5); i++) Grp += ",Para" + i;
			if (WithBCN) { Cols += ",BCN,MRP"; Grp += ",BCN,MRP"; }
			string Sql = "Select " + Cols + ", sum(MainQty) as BalQty From ItemParameterDetails where vchcode <> ? and ItemCode = ?" + (AllCentres ? "" : " and MasterCode1 = ? and BinCode = ?") + " and VchDate <= " + GlobalConstant.C_MS.getLongDate(VchDate);
			if (Strings.Len(Strings.Trim(ParaFilter)) > 0) Sql += " and " + ParaFilter;
			Sql += " group by " + Grp + " having sum(MainQty) > 0 order by " + Grp;
			return AllCentres ? GlobalConstant.KP_Query(Sql, 1, VchCode, ItemCode) : GlobalConstant.KP_Query(Sql, 1, VchCode, ItemCode, MCCode, BinCode);
		}

		private static string Fld(object Value, int Width)
		{
			return Strings.Left(GlobalConstant.C_MS.MasterParameterCode2Name(Value) + Strings.Space(Width), Width);
		}

		// **Purpose            :Fills List with the item's parameter combinations in stock: five 10-character
		//                       fields Para1..Para5 (names of predefined values), then the balance and unit.
		//                       The voucher forms read the five parameters back from those positions.
		public static void LoadAdjustParameter(ListBox List, long ItemCode, int NoOfParameter, long VchCode, string UnitName, string ParaFilter, string Para2List, string Para3List, string Para4List, string Para5List, DateTime VchDate, bool AllCentres = false, long MCCode = 0, long BinCode = 0, int GridSrNo = 0)
		{
			ADODB.Recordset rs = ParameterStock(ItemCode, NoOfParameter, VchCode, ParaFilter, VchDate, AllCentres, MCCode, BinCode, false);
			List.Items.Clear();
			while (!rs.EOF)
			{
				List.Items.Add(Fld(rs.Fields["Para1"].Value, 10) + Fld(rs.Fields["Para2"].Value, 10) + Fld(rs.Fields["Para3"].Value, 10) + Fld(rs.Fields["Para4"].Value, 10) + Fld(rs.Fields["Para5"].Value, 10) + "  " + Conversions.ToString(Conversions.ToDouble(rs.Fields["BalQty"].Value)) + " " + UnitName);
				rs.MoveNext();
			}
			if (List.Items.Count > 0) List.SelectedIndex = 0;
		}

		// **Purpose            :As LoadAdjustParameter, one line per barcode: the barcode (what the user types
		//                       to find a line), the parameters, MRP and balance. Line i's barcode, parameters
		//                       and MRP go into slot TagStart + i of the ParaTag arrays, from which the forms
		//                       fill the row. StkVchType (every caller passes 9, sale) does not change the list:
		//                       it is the stock in hand either way.
		public static void LoadAdjustParameter_BCN(ListBox List, long ItemCode, int NoOfParameter, long VchCode, string UnitName, string ParaFilter, string Para2List, string Para3List, string Para4List, string Para5List, DateTime VchDate, bool AllCentres, long MCCode, long BinCode, int GridSrNo, long StkVchType, int TagStart, ref string[] ParaTag_Search, ref string[] ParaTag_BCN, ref string[] ParaTag_Par1, ref string[] ParaTag_Par2, ref string[] ParaTag_Par3, ref string[] ParaTag_Par4, ref string[] ParaTag_Par5, ref string[] ParaTag_MRP)
		{
			ADODB.Recordset rs = ParameterStock(ItemCode, NoOfParameter, VchCode, ParaFilter, VchDate, AllCentres, MCCode, BinCode, true);
			List.Items.Clear();
			int i = TagStart;
			while (!rs.EOF && i <= Information.UBound(ParaTag_Search))
			{
				string BCN = rs.Fields["BCN"].Value + "";
				ParaTag_Search[i] = BCN;
				ParaTag_BCN[i] = BCN;
				ParaTag_Par1[i] = GlobalConstant.C_MS.MasterParameterCode2Name(rs.Fields["Para1"].Value);
				ParaTag_Par2[i] = GlobalConstant.C_MS.MasterParameterCode2Name(rs.Fields["Para2"].Value);
				ParaTag_Par3[i] = GlobalConstant.C_MS.MasterParameterCode2Name(rs.Fields["Para3"].Value);
				ParaTag_Par4[i] = GlobalConstant.C_MS.MasterParameterCode2Name(rs.Fields["Para4"].Value);
				ParaTag_Par5[i] = GlobalConstant.C_MS.MasterParameterCode2Name(rs.Fields["Para5"].Value);
				ParaTag_MRP[i] = Conversions.ToString(Conversion.Val(rs.Fields["MRP"].Value + ""));
				List.Items.Add(Fld(BCN, 15) + Fld(ParaTag_Par1[i], 10) + Fld(ParaTag_Par2[i], 10) + Fld(ParaTag_Par3[i], 10) + Fld(ParaTag_Par4[i], 10) + Fld(ParaTag_Par5[i], 10) + Fld(ParaTag_MRP[i], 10) + Conversions.ToString(Conversions.ToDouble(rs.Fields["BalQty"].Value)) + " " + UnitName);
				i++;
				rs.MoveNext();
			}
			if (List.Items.Count > 0) List.SelectedIndex = 0;
		}
	}
}
