using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	// Prices, serial numbers, MRP-wise stock, labour rates, references and gate passes.
	public partial class MasterService
	{
		// Latest item-wise date price row (DateWisePriceStracture Type 1) up to a date for the
		// sale (0) or purchase (1) list; Column is v2 (sale or purchase price) or v3 (minimum
		// sale or self-evaluation price).
		private object DatePrice(long ItemCode, object Dated, int PriceType, string Column)
		{
			string SqlStr = "Select top 1 " + Column + " From DateWisePriceStracture where Type = 1 and ItemCode = " + Conversions.ToString(ItemCode) + " and VchType = " + Conversions.ToString(PriceType) + " and PriceListType = 0";
			if (!IsNothing(Dated))
			{
				SqlStr += " and Dated <= " + Dt(Dated);
			}
			return First(SqlStr + " order by Dated desc");
		}

		// **Purpose            :Minimum sale price of an item on a date: the date-wise price list,
		//                       else the item master's minimum price for its sale unit (V16 picks
		//                       V28, V29 or V30)
		public double GetItemMinimumSalePrice(object ItemCode, object Dated = null)
		{
			object Price = DatePrice(Lng(ItemCode), Dated, 0, "v3");
			if (!IsNothing(Price))
			{
				return Num(Price);
			}
			ADODB.Recordset rs = Rs("Select V16, V28, V29, V30 From Master1 where Code = " + Conversions.ToString(Lng(ItemCode)));
			if (rs.EOF)
			{
				return 0;
			}
			long Unit = Lng(rs.Fields["V16"].Value);
			return Num(rs.Fields[Unit == 1 ? "V29" : (Unit == 2 ? "V30" : "V28")].Value);
		}

		// **Purpose            :Purchase price of an item on a date, the floor a sale may not go
		//                       under: the date-wise purchase list, else the item master's price
		//                       for its purchase unit (V17 picks V22, V23 or V24)
		public double GetItemMinimumPurchasePrice(object ItemCode, object Dated = null)
		{
			object Price = DatePrice(Lng(ItemCode), Dated, 1, "v2");
			if (!IsNothing(Price))
			{
				return Num(Price);
			}
			ADODB.Recordset rs = Rs("Select V17, V22, V23, V24 From Master1 where Code = " + Conversions.ToString(Lng(ItemCode)));
			if (rs.EOF)
			{
				return 0;
			}
			long Unit = Lng(rs.Fields["V17"].Value);
			return Num(rs.Fields[Unit == 1 ? "V23" : (Unit == 2 ? "V24" : "V22")].Value);
		}

		// **Purpose            :Labour rate of an item for a worker and process on a date. The
		//                       most specific rate wins: worker + item (Type 1), worker + item
		//                       group (2), item (3), item group (4), worker (5), worker group (6);
		//                       within a kind the latest one dated up to the date.
		public double Labourcharges(object ItemCode, object WorkerCode, object ProcessCode, object Dated)
		{
			long Item = Lng(ItemCode);
			long Worker = Lng(WorkerCode);
			long ItemGrp = MasterCode2ParGrpCode(Item);
			long WorkerGrp = MasterCode2ParGrpCode(Worker);
			string[] Keys = {
				"Type = 1 and WorkerCode = " + Conversions.ToString(Worker) + " and ItemCode = " + Conversions.ToString(Item),
				"Type = 2 and WorkerCode = " + Conversions.ToString(Worker) + " and ItemCode = " + Conversions.ToString(ItemGrp),
				"Type = 3 and ItemCode = " + Conversions.ToString(Item),
				"Type = 4 and ItemCode = " + Conversions.ToString(ItemGrp),
				"Type = 5 and WorkerCode = " + Conversions.ToString(Worker),
				"Type = 6 and WorkerCode = " + Conversions.ToString(WorkerGrp)
			};
			foreach (string Key in Keys)
			{
				object Price = First("Select top 1 Price From LabourChargesStracture where " + Key + " and ProcessCode = " + Conversions.ToString(Lng(ProcessCode)) + " and Dated <= " + Dt(Dated) + " order by Dated desc");
				if (!IsNothing(Price))
				{
					return Num(Price);
				}
			}
			return 0;
		}

		// **Purpose            :True when the item already has this serial number on record
		public bool SerialNumberIsExist(object ItemCode, string SerialNo)
		{
			return First("Select top 1 SerialNo From ItemSerialNumer where ItemCode = " + Conversions.ToString(Lng(ItemCode)) + " and SerialNo = " + MasterStuctures.KP_StringValue(SerialNo)) != null;
		}

		// **Purpose            :True when the serial number of the item is in stock on the date
		//                       and is not among the serials already taken on this voucher
		//                       (ExceptSerials: quoted, comma separated, e.g. "'A1','A2'")
		public bool GetBarcodeSerialNumberIfExist(object ItemCode, string SerialNo, object Dated, string ExceptSerials = "")
		{
			string SqlStr = "Select Sum(MainQty) From ItemSerialNumer where ItemCode = " + Conversions.ToString(Lng(ItemCode)) + " and SerialNo = " + MasterStuctures.KP_StringValue(SerialNo) + " and Dated <= " + Dt(Dated);
			if (Strings.Len(Strings.Trim(ExceptSerials)) > 0)
			{
				SqlStr += " and SerialNo not in (" + ExceptSerials + ")";
			}
			return Num(First(SqlStr)) > 0;
		}

		// **Purpose            :True when the item has MRP-wise stock rows for this MRP and these
		//                       sale prices at the material centre (and bin unless AllBins);
		//                       MRPMainQty gets that MRP's stock, leaving out the voucher
		public bool CheckMRPRowCount(object ItemCode, object MCCode, object BinCode, object Vchcode, bool AllBins, double MRP, double SalePrice1, double SalePrice2, double SalePrice3, ref double MRPMainQty)
		{
			string SqlStr = "Select Count(*) as N, Sum(MainQty) as Q From ItemMRPWiseDetails where ItemCode = " + Conversions.ToString(Lng(ItemCode)) + " and MasterCode1 = " + Conversions.ToString(Lng(MCCode)) + " and MRP = " + Conversions.ToString(MRP) + " and SalePrice1 = " + Conversions.ToString(SalePrice1) + " and SalePrice2 = " + Conversions.ToString(SalePrice2) + " and SalePrice3 = " + Conversions.ToString(SalePrice3) + " and VchCode <> " + Conversions.ToString(Lng(Vchcode));
			if (!AllBins)
			{
				SqlStr += " and BinCode = " + Conversions.ToString(Lng(BinCode));
			}
			ADODB.Recordset rs = Rs(SqlStr);
			if (rs.EOF || Num(rs.Fields["N"].Value) == 0)
			{
				MRPMainQty = 0;
				return false;
			}
			MRPMainQty = Num(rs.Fields["Q"].Value);
			return true;
		}

		// **Purpose            :Message naming the voucher that has adjusted a reference made by
		//                       this voucher (item references, and gate pass references when
		//                       GatePass is set), or "" when nothing refers to it
		public string RistrictRefModify(object Vchcode, bool GatePass = false)
		{
			long Code = Lng(Vchcode);
			ADODB.Recordset rs = Rs("Select top 1 VchCode From VchItemRef where Method = 2 and VchCode <> " + Conversions.ToString(Code) + " and RefCode in (Select RefCode From VchItemRef where Method = 1 and VchCode = " + Conversions.ToString(Code) + ")");
			if (rs.EOF && GatePass)
			{
				rs = Rs("Select top 1 VchCode From VchGatePassRef where VchCode <> " + Conversions.ToString(Code) + " and RefCode in (Select RefCode From VchGatePassRef where VchCode = " + Conversions.ToString(Code) + ")");
			}
			if (rs.EOF)
			{
				return "";
			}
			ADODB.Recordset Vch = Rs("Select VchNo, Dated, VchType From Tran1 where VchCode = " + Conversions.ToString(Lng(rs.Fields["VchCode"].Value)));
			if (Vch.EOF)
			{
				return "References of this voucher are adjusted in another voucher.";
			}
			return "References of this voucher are adjusted in " + Vchtype2LongName(Vch.Fields["VchType"].Value) + " Vch. No. " + Strings.Trim(Str(Vch.Fields["VchNo"].Value)) + " dated " + Strings.Format(Conversions.ToDate(Vch.Fields["Dated"].Value), "dd-MM-yyyy") + ".";
		}

		// **Purpose            :Message naming the gate pass that already carries this party
		//                       document number, or ""
		public string GetCheckDuplicateGatePassDocNo(string DocNo, object ModVchCode)
		{
			ADODB.Recordset rs = Rs("Select top 1 VchNo, Dated From VchGatePassRef where PartyDocNo = " + MasterStuctures.KP_StringValue(Strings.Trim(DocNo)) + " and VchCode <> " + Conversions.ToString(Lng(ModVchCode)));
			if (rs.EOF)
			{
				return "";
			}
			return "Party Doc. No. " + Strings.Trim(DocNo) + " already exists in Vch. No. " + Strings.Trim(Str(rs.Fields["VchNo"].Value)) + " dated " + Strings.Format(Conversions.ToDate(rs.Fields["Dated"].Value), "dd-MM-yyyy") + ".";
		}

		// Latest gate pass reference column of a voucher type.
		private string LastGatePass(object VchType, string Column)
		{
			return Str(First("Select top 1 " + Column + " From VchGatePassRef where VchCode in (Select VchCode From Tran1 where VchType = " + Conversions.ToString(Lng(VchType)) + ") order by VchCode desc"));
		}

		public string GetGatePassPartyDoc(object VchType)
		{
			return LastGatePass(VchType, "PartyDocNo");
		}

		public string GetGatePassItemDescription(object VchType)
		{
			return LastGatePass(VchType, "ItemDesc");
		}

		// **Purpose            :True once any saved voucher line carries a free quantity (v66)
		public bool GetFreeQtyExistinVch()
		{
			return First("Select top 1 VchCode From Tran2 where TranType = 1 and V66 <> 0") != null;
		}

		// **Purpose            :True when a predefined parameter value is used on saved voucher
		//                       lines (for items of the group, unless GrpCode is -1)
		public bool GetParameterUsed(long ParaMasterCode, int ParameterSrno, long GrpCode = -1)
		{
			string SqlStr = "Select top 1 VchCode From ItemParameterDetails where Para" + Conversions.ToString(ParameterSrno) + " = " + MasterStuctures.KP_StringValue(CodePrefix + Conversions.ToString(ParaMasterCode));
			if (GrpCode != -1)
			{
				SqlStr += " and ItemCode in (Select Code From Master1 where ParentGrp = " + Conversions.ToString(GrpCode) + ")";
			}
			return First(SqlStr) != null;
		}
	}
}
