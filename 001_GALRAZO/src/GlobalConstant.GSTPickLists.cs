using System;

namespace GALRAZO
{
	sealed internal partial class GlobalConstant
	{
		// Node of the master menu rows in Setting, as CreateCompDB writes them (frmMasterAltF3 lists them).
		public const int TreeMaster = 1;

		// GST unit quantity codes (UQC) as the GST return wants them, code-description.
		private static readonly string[] KP_GSTUnits = { "BAG-BAGS", "BAL-BALE", "BDL-BUNDLES", "BKL-BUCKLES", "BOU-BILLION OF UNITS", "BOX-BOX", "BTL-BOTTLES", "BUN-BUNCHES", "CAN-CANS", "CBM-CUBIC METERS", "CCM-CUBIC CENTIMETERS", "CMS-CENTIMETERS", "CTN-CARTONS", "DOZ-DOZENS", "DRM-DRUMS", "GGK-GREAT GROSS", "GMS-GRAMMES", "GRS-GROSS", "GYD-GROSS YARDS", "KGS-KILOGRAMS", "KLR-KILOLITRE", "KME-KILOMETRE", "LTR-LITRES", "MLT-MILILITRE", "MTR-METERS", "MTS-METRIC TON", "NOS-NUMBERS", "OTH-OTHERS", "PAC-PACKS", "PCS-PIECES", "PRS-PAIRS", "QTL-QUINTAL", "ROL-ROLLS", "SET-SETS", "SQF-SQUARE FEET", "SQM-SQUARE METERS", "SQY-SQUARE YARDS", "TBS-TABLETS", "TGM-TEN GROSS", "THD-THOUSANDS", "TON-TONNES", "TUB-TUBES", "UGS-US GALLONS", "UNT-UNITS", "YDS-YARDS" };

		// Fills a lookup list with a fixed list and highlights the first entry starting with
		// SearchText, as fetchListFY does for master lists.
		private static void FillFixedList(System.Windows.Forms.ListBox ListName, string SearchText, string[] Names)
		{
			ListName.BeginUpdate();
			ListName.Items.Clear();
			ListName.Items.AddRange(Names);
			ListName.EndUpdate();
			ListName.SelectedIndex = ListName.FindString(SearchText ?? "");
		}

		// A party's GST dealer types in the order of their stored codes 0 to 3 (Master1 V11 of an
		// account, as the billing details screen saves them).
		internal static readonly string[] KP_DealerTypes = { "Un-Registered", "Registered", "Composition", "UIN Holder" };

		// **Purpose            :The fixed GST lists: "UnitGST" the unit quantity codes, "DealerType"
		//                       the party dealer types the account form offers
		public static void fetchListGSTUnitFY(System.Windows.Forms.ListBox ListName, string SearchText, string ListKind, int KeyAscii = 0)
		{
			FillFixedList(ListName, SearchText, ListKind == "UnitGST" ? KP_GSTUnits : ListKind == "DealerType" ? KP_DealerTypes : new string[0]);
		}

		// **Purpose            :"AccDealerType": a party's GST dealer types
		public static void fetchListAccDealer(System.Windows.Forms.ListBox ListName, string SearchText, string ListKind)
		{
			FillFixedList(ListName, SearchText, ListKind == "AccDealerType" ? KP_DealerTypes : new string[0]);
		}
	}
}
