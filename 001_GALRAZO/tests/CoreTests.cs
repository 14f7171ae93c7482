using System;
using System.Globalization;
using System.IO;
using System.Threading;
using Xunit;

// The tests share the open company (GlobalConntion), so they run one at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace GALRAZO.Tests
{
	public class CoreTests
	{
		static string Jet(string path) => "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=" + GlobalConstant.Acc_DB_Password + ";Data source = " + path;

		[Fact]
		public void ExecuteQuery_WritesAndReadsBackThroughTheOpenCompany()
		{
			// A company folder as CompInfo lays it out: <data path>\<code>\db.dds and the year's db2024.dds.
			string dir = Path.Combine(Path.GetTempPath(), "COMP" + Guid.NewGuid().ToString("N").Substring(0, 8));
			Directory.CreateDirectory(dir);
			File.WriteAllBytes(Path.Combine(dir, "db.dds"), new byte[0]);
			File.WriteAllBytes(Path.Combine(dir, "db2024.dds"), new byte[0]);
			new CompanyInfo().ActiveDatase(Jet(dir + "\\db.dds"), Jet(dir + "\\db2024.dds"), "Acc_Model");
			ExecuteQuery EQ = new ExecuteQuery();
			int Fy = 1, Comp = 0, Refresh = 0;
			string Err = "", Sql = "CREATE TABLE Master1 ([Code] long, [Name] TEXT(50))";
			EQ.RunSqlQueryExecute(ref Sql, ref Fy, ref Refresh, ref Err);
			Sql = "INSERT INTO Master1 ([Code],[Name]) VALUES (7, " + MasterStuctures.KP_StringValue("Ram's Shop") + ")";
			EQ.RunSqlQueryExecute(ref Sql, ref Fy, ref Refresh, ref Err);
			Assert.Equal("", Err);
			Sql = "CREATE TABLE UserControl ([Name] TEXT(50))";
			EQ.RunSqlQueryExecute(ref Sql, ref Comp, ref Refresh, ref Err);

			new CompanyInfo().DeActiveDatase();   // closed; the next query opens it again
			Sql = "SELECT [Name] FROM Master1 WHERE [Code] = 7";
			ADODB.Recordset rs = EQ.RunSqlQueryReturn(ref Sql, ref Fy);
			Assert.Equal(1, rs.RecordCount);
			Assert.Equal("Ram's Shop", rs.Fields["Name"].Value);

			// Query type 0 is db.dds: the year's table is not there, and the failure comes back in ErrorString.
			Sql = "DELETE FROM Master1";
			Assert.Null(EQ.RunSqlQueryExecute(ref Sql, ref Comp, ref Refresh, ref Err));
			Assert.NotEqual("", Err);
			new CompanyInfo().DeActiveDatase();
		}

		[Fact]
		public void KP_DateQry_QuotesByModel_AndUnsetDateBecomes1900()
		{
			Thread.CurrentThread.CurrentCulture = new CultureInfo("en-US");
			DateTime d = new DateTime(2020, 3, 5);
			GlobalConntion.KP_Model = "Acc_Model";
			Assert.Equal(" #05-Mar-2020# ", MasterStuctures.KP_DateQry(ref d));
			GlobalConntion.KP_Model = "SQL_Model";
			Assert.Equal(" '05-Mar-2020' ", MasterStuctures.KP_DateQry(ref d));
			DateTime unset = DateTime.MinValue;
			Assert.Equal(" '01-Apr-1900' ", MasterStuctures.KP_DateQry(ref unset));
			Assert.Equal(new DateTime(1900, 4, 1), unset);
			Assert.Equal("'it''s'", MasterStuctures.KP_StringValue("it's"));
			Assert.Equal("''", MasterStuctures.KP_StringValue(null));
		}
	}
}
