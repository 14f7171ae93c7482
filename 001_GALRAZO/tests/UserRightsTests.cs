/*
 * Checks how UserControl.LoadUserControl turns a user's C1 string into rights flags. The test
 * makes a throwaway company in a fresh temp folder and opens it through CompanyInfo. It creates
 * the UserControl table there and writes two users whose C1 strings are built by C1. Both are then
 * loaded, and their granted, refused and general flags are asserted. The last load is also
 * expected to become GlobalConstant.ConfUserControl.
 */
using System;
using System.IO;
using Xunit;

namespace GALRAZO.Tests
{
	public class UserRightsTests
	{
		// C1 as frmUsers and frmSuperUser write it: "Æ", then "M" N "T" or "F" and "Æ" for N = 1 to 6000.
		static string C1(params int[] Refused)
		{
			string s = "\u00C6";
			// Example: C1(2) begins "ÆM1TÆM2FÆM3TÆ". Every number from 1 to 6000 appears once,
			// marked F only if it is in Refused.
			for (int i = 1; i <= 6000; i++) s += "M" + i + (Array.IndexOf(Refused, i) >= 0 ? "F" : "T") + "\u00C6";
			return s;
		}

		[Fact]
		public void UserControlRow_GivesTheRightsItsC1Numbers()
		{
			// The folder name comes from a new GUID, so repeated or parallel runs do not share
			// files.
			string dir = Path.Combine(Path.GetTempPath(), "COMP" + Guid.NewGuid().ToString("N").Substring(0, 8));
			Directory.CreateDirectory(dir);
			File.WriteAllBytes(Path.Combine(dir, "db.dds"), new byte[0]);
			File.WriteAllBytes(Path.Combine(dir, "db2024.dds"), new byte[0]);
			string Jet(string f) => "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=" + GlobalConstant.Acc_DB_Password + ";Data source = " + dir + "\\" + f;
			new CompanyInfo().ActiveDatase(Jet("db.dds"), Jet("db2024.dds"), "Acc_Model");
			// Only the table LoadUserControl reads is created. C1 is a MEMO column because 6000
			// entries are far too long for a TEXT column.
			GlobalConntion.KP_Conn.Execute("CREATE TABLE UserControl ([Name] TEXT(50), [C1] MEMO)");
			// The super user as frmSuperUser saves it, and a user whose Sales, Sales View, Item Delete, User
			// Modify, Unassemble List and Show Reports boxes frmUsers left unticked.
			GlobalConntion.KP_Conn.Execute("INSERT INTO UserControl ([Name],[C1]) VALUES ('ADMIN','" + C1(2301, 2302, 2305, 2306, 2313, 2314, 2316, 2317) + "')");
			GlobalConntion.KP_Conn.Execute("INSERT INTO UserControl ([Name],[C1]) VALUES ('CLERK','" + C1(1079, 1084, 28, 2029, 1314, 2501) + "')");

			UserControl.udtUserControl Admin = UserControl.LoadUserControl("ADMIN");
			Assert.True(Admin.MasterDetails.MasterPermission && Admin.TransactionDetails.TransactionPermission && Admin.ReportDetails.ReportPermission && Admin.AdminDetails.AdminPermission);
			Assert.True(Admin.MasterDetails.Account_Add && Admin.TransactionDetails.Sales_View && Admin.AdminDetails.UserAdd && Admin.GeneralDetails.AllowToCreateNewFY);
			Assert.False(Admin.GeneralDetails.Hide_Item_Value_Vch);

			UserControl.udtUserControl Clerk = UserControl.LoadUserControl("CLERK");
			// The loaded rights are also expected in GlobalConstant.ConfUserControl, so the user
			// loaded last becomes the current one.
			Assert.Equal(Clerk, GlobalConstant.ConfUserControl);
			Assert.False(Clerk.TransactionDetails.Sales || Clerk.TransactionDetails.Sales_View || Clerk.MasterDetails.Item_Delete || Clerk.AdminDetails.UserModify);
			Assert.False(Clerk.TransactionDetails.Unassemble_List || Clerk.ReportDetails.ReportPermission);
			// Hide_Item_Value_Vch is expected true for this user and false for ADMIN, whose string
			// refuses a different set of numbers.
			Assert.True(Clerk.GeneralDetails.Hide_Item_Value_Vch);
			Assert.True(Clerk.TransactionDetails.Sales_Add && Clerk.TransactionDetails.Sales_List && Clerk.MasterDetails.Item_Modify && Clerk.AdminDetails.UserList);
			Assert.True(Clerk.TransactionDetails.Unassemble_View && Clerk.MasterDetails.AccountCategoryGroup_Add && Clerk.TransactionDetails.Internal_Challan_In_List);
			// Closes the throwaway company's databases again.
			new CompanyInfo().DeActiveDatase();
		}
	}
}
