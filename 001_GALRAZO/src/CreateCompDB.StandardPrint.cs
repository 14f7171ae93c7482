using System;
using System.Collections.Generic;

namespace GALRAZO
{
	public partial class CreateCompDB
	{
		// The "Standard" print formats frmConfigStandardPrint opens by code: code, voucher type;
		// document formats (master type 105) then voucher formats (106).
		private static readonly int[] KP_StdDocFormats = { 1314, 2, 1315, 3, 1316, 4, 1317, 5, 1318, 6, 1319, 7, 1320, 8, 1321, 9, 1322, 10, 1323, 11, 1324, 12, 1325, 13, 1326, 14, 1327, 15, 1328, 16, 1329, 17, 1330, 18, 1331, 19, 1332, 26, 1333, 27, 1334, 28, 1335, 29, 1336, 30, 1337, 31, 1339, 33, 1340, 34, 1341, 35, 1342, 36, 1376, 12, 1377, 13, 1460, 40, 1461, 41, 1516, 42 };
		private static readonly int[] KP_StdVchFormats = { 1344, 2, 1345, 3, 1346, 5, 1350, 10, 1351, 11, 1353, 4, 1355, 14, 1356, 15, 1357, 16, 1358, 17, 1359, 18, 1360, 19, 1372, 9, 1462, 40, 1463, 41 };

		// Layout of an item voucher's Standard document, in the print format's sections (P1 header,
		// P3 item line at its taxable value, P5 sub total, P7 bill sundry, P4 the GST totals and grand total, P9 footer; {field,width,align}
		// calls the PrintFuntions field, {TEXT,text,width,align} prints text), as frmConfigInvFormat
		// saves a format.
		private static readonly string[] KP_StdItemLayout = {
			"P1", "{BOLD_ON}{Company_Name,69,C}{BOLD_OFF}|{Company_Add_Line,69,C}|{TEXT,GSTIN :,9,L}{Company_GST_Number,30,L}|{HORIZ_LINE_FULL}|{TEXT,No.     :,9,L}{Voucher_Number,30,L}{TEXT,Date :,7,L}{Voucher_Date,12,L}|{TEXT,Party   :,9,L}{Party_Name,60,L}|{TEXT,Address :,9,L}{Party_Add_Line,60,L}|{TEXT,GSTIN   :,9,L}{Party_GSTNo,30,L}|{HORIZ_LINE_FULL}|{TEXT,S.N.,4,L}{TEXT,Description of Item,22,L}{TEXT,HSN,8,L}{TEXT,Qty.,9,R}{BLANK_SPACE,1}{TEXT,Unit,5,L}{TEXT,Rate,9,R}{TEXT,Amount,11,R}|{HORIZ_LINE_FULL}",
			"P3", "{Item_SrNo,4,L}{Item_Name,22,L}{Item_HSN_Code,8,L}{Item_Qty_Main_Unit,9,R}{BLANK_SPACE,1}{Item_Main_Unit,5,L}{Item_Price,9,R}{Item_Amount_Before_Tax,11,R}",
			"P5", "{HORIZ_LINE_FULL}|{BLANK_SPACE,26}{TEXT,Total,8,L}{Quantity_Grand_Total_Main_Unit,9,R}{BLANK_SPACE,15}{Taxable_Value_Invoice,11,R}",
			"P7", "{BLANK_SPACE,29}{BS_Name,20,L}{BS_Percentage,9,R}{BS_Amount,11,R}",
			"P4", "{BLANK_SPACE,29}{TEXT,CGST,29,L}{CGST_Value_Invoice,11,R}|{BLANK_SPACE,29}{TEXT,SGST/UTGST,29,L}{SGST_Value_Invoice,11,R}|{BLANK_SPACE,29}{TEXT,IGST,29,L}{IGST_Value_Invoice,11,R}|{HORIZ_LINE_FULL}|{BLANK_SPACE,29}{BOLD_ON}{TEXT,Grand Total,29,L}{Amount_Grand_Total,11,R}{BOLD_OFF}|{TEXT,Amount in words :,17,L}|{Amount_Grand_Total_In_Words_Line1,69,L}|{Amount_Grand_Total_In_Words_Line2,69,L}|{HORIZ_LINE_FULL}",
			"P9", "{TEXT,Narration :,12,L}{Narration1,57,L}||{BLANK_SPACE,41}{TEXT,For,4,L}{Company_Print_Name,24,L}||{BLANK_SPACE,45}{TEXT,Authorised Signatory,24,L}"
		};


		// Layout of an accounting voucher's Standard document and of every Standard voucher format: one
		// row (P3) per account line of the voucher, its amount on the debit or the credit side.
		private static readonly string[] KP_StdAccLayout = {
			"P1", "{BOLD_ON}{Company_Name,69,C}{BOLD_OFF}|{Company_Add_Line,69,C}|{TEXT,GSTIN :,9,L}{Company_GST_Number,30,L}|{HORIZ_LINE_FULL}|{BOLD_ON}{Vouhcer_Type,69,C}{BOLD_OFF}|{TEXT,No.     :,9,L}{Voucher_Number,30,L}{TEXT,Date :,7,L}{Voucher_Date,12,L}|{HORIZ_LINE_FULL}|{TEXT,Particulars,43,L}{TEXT,Debit,13,R}{TEXT,Credit,13,R}|{HORIZ_LINE_FULL}",
			"P3", "{Account_Name,43,L}{Account_Debit_Amount,13,R}{Account_Credit_Amount,13,R}",
			"P4", "{HORIZ_LINE_FULL}|{BOLD_ON}{TEXT,Total,43,L}{Debit_Amount_Grand_Total,13,R}{Credit_Amount_Grand_Total,13,R}{BOLD_OFF}|{HORIZ_LINE_FULL}|{TEXT,Amount in words :,17,L}|{Amount_Grand_Total_In_Words_Line1,69,L}|{Amount_Grand_Total_In_Words_Line2,69,L}|{HORIZ_LINE_FULL}",
			"P9", "{TEXT,Narration :,12,L}{Narration1,57,L}||{BLANK_SPACE,41}{TEXT,For,4,L}{Company_Print_Name,24,L}||{BLANK_SPACE,45}{TEXT,Authorised Signatory,24,L}"
		};

		// The Standard print formats every company starts with: a Master1 row each (name
		// "Standard", V1 its voucher type; an item voucher's document gets KP_StdItemLayout with the
		// outer frame B6, the others KP_StdAccLayout, each with V2 header, V3 item and V4 footer
		// lines) and its two StandardPrintSetting
		// rows: type 1 with every font group Courier New 10 Regular (as Set Default Fonts) and the
		// columns Reset Configuration gives, type 2 with their Rate and Amount captions.
		public void InsertDefaultMaster_StandardPrint()
		{
			foreach (int[] Formats in new int[][] { KP_StdDocFormats, KP_StdVchFormats })
			{
				int Type = Formats == KP_StdDocFormats ? 105 : 106;
				for (int i = 0; i < Formats.Length; i += 2)
				{
					int VchType = Formats[i + 1];
					List<object> More = new List<object> { "V1", VchType };
					bool Item = Type == 105 && Array.IndexOf(new int[] { 14, 15, 16, 17, 18, 19 }, VchType) < 0;
					string[] Layout = Item ? KP_StdItemLayout : KP_StdAccLayout;
					for (int s = 0; s < Layout.Length; s += 2) More.AddRange(new object[] { Layout[s], Layout[s + 1].Replace("|", "\r\n") });
					More.AddRange(new object[] { "V2", Layout[1].Split('|').Length, "V3", 20, "V4", Layout[Layout.Length - 1].Split('|').Length, "B6", Item });
					KP_Master(Formats[i], Type, "Standard", More.ToArray());
					KP_InsertRow("MasterHelp", "[mastercode],[Mastertype]", Formats[i], Type);
					List<string> Cols = new List<string> { "[code]", "[Type]" };
					List<object> Values = new List<object> { Formats[i], 1 };
					for (int n = 1; n <= 22; n++)
					{
						Cols.AddRange(new[] { "[T" + (n + 7) + "]", "[T" + (n + 29) + "]", "[V" + n + "]" });
						Values.AddRange(new object[] { "Courier New", "Regular", 10 });
					}
					Cols.AddRange(new[] { "[V28]", "[V29]", "[V32]", "[V38]", "[V39]", "[V55]", "[V57]", "[T62]", "[T63]", "[T66]" });
					Values.AddRange(new object[] { 4, 40, 9, 12, 8, 9, 14, "S.N.", "Description of Item", "HSN" });
					KP_InsertRow("StandardPrintSetting", string.Join(",", Cols), Values.ToArray());
					KP_InsertRow("StandardPrintSetting", "[code],[Type],[T9],[T11]", Formats[i], 2, "Rate", "Amount");
				}
			}
		}
	}
}
