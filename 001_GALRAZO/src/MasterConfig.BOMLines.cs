using System;
using System.Collections.Generic;

namespace GALRAZO
{
	public partial class MasterConfig
	{
		// A BOM's lines in BomMaster, keyed by the BOM's code as ProcessBomMaster is: Type 1 raw material,
		// 2 by-product, 3 bill sundry. Each list is read back with one blank entry after its rows, as
		// the readers loop to UBound - 1 and stop at a zero item code.
		private const string MapBOMRow = "SrNo=Srno,Type=Type,MasterCode=ItemCode,Qty=Qty,Unit=Unit,YesNo=YesNo,SubBom=SubBom,ParamYesNo=ParamYesNo,Param1=Param1,Param2=Param2,Param3=Param3,Param4=Param4,Param5=Param5,BomType=BomType,WastageQty=WastageQty,WastageUnit=WastageUnit,BSFedAsOn=BSFedAsOn";

		private static T[] LoadBOMRows<T>(long Code, int Type) where T : new()
		{
			List<T> Rows = new List<T>(MasterRowIO.LoadRows<T>("BomMaster", "MasterCode", Code, MapBOMRow, "Srno", " and Type = " + Type));
			Rows.Add(new T());
			return Rows.ToArray();
		}

		private static udtMasterBOM LoadBOMLines(udtMasterBOM Master)
		{
			Master.udtMasterBOMRawConsumedDetails = LoadBOMRows<udtMasterBOMRawConsumedDetailsRow>(Master.MasterCode, 1);
			Master.udtMasterBOMByProductDetails = LoadBOMRows<udtMasterBOMByProductDetailsRow>(Master.MasterCode, 2);
			Master.udtMasterBOMBillSundryDetails = LoadBOMRows<udtMasterBOMBillSundryDetailsRow>(Master.MasterCode, 3);
			return Master;
		}

		private static void SaveBOMLines(udtMasterBOM Master, long Code)
		{
			List<object> Rows = new List<object>();
			foreach (Array Lines in new Array[] { Master.udtMasterBOMRawConsumedDetails, Master.udtMasterBOMByProductDetails, Master.udtMasterBOMBillSundryDetails })
				if (Lines != null)
					foreach (object Row in Lines)
						if (Convert.ToInt64(Row.GetType().GetField("MasterCode").GetValue(Row)) != 0) Rows.Add(Row);
			MasterRowIO.SaveRows("BomMaster", "MasterCode", Code, Rows.ToArray(), MapBOMRow);
		}
	}
}
