using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	// Voucher series and voucher numbers. A series is a Master1 row of type 21 (V1 = voucher
	// type, Alias = the series tag); its numbering settings are the columns the voucher
	// configuration screen writes: V3 number type (0 automatic, 1 manual, 2 not required),
	// V6 renumbering (0 daily, 1 monthly, 2 yearly, 3 continuous yearly), V7 date part
	// (0 none, 1 as prefix, 2 as suffix), T1 date separator, T2 prefix, T3 suffix, T40 padding
	// character, V9 starting number, V13 total length. Tran1 keeps VchNo right-aligned in 20.
	public partial class MasterService
	{
		private const string NoVchFound = "NOVchFound";

		// A date from a Date value or from text in dd-MM-yyyy, dd.MM.yyyy or dd/MM/yyyy form.
		private static DateTime AnyDate(object Dated)
		{
			if (IsNothing(Dated))
			{
				return DateTime.MinValue;
			}
			if (Dated is DateTime)
			{
				return (DateTime)Dated;
			}
			string Text = Strings.Trim(Conversions.ToString(Dated));
			DateTime d;
			if (DateTime.TryParseExact(Text, new string[] { "dd-MM-yyyy", "dd.MM.yyyy", "dd/MM/yyyy", "d-M-yyyy", "d.M.yyyy", "d/M/yyyy", "dd-MMM-yyyy" }, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, out d))
			{
				return d;
			}
			return Conversions.ToDate(Text);
		}

		private static string Pad20(string VchNo)
		{
			return VchNo.PadLeft(20, ' ');
		}

		// **Purpose            :Numbering type of a series (0 automatic, 1 manual, 2 not required)
		public int GetVchNo_Type(object SeriesCode)
		{
			return checked((int)Lng(First("Select V3 From Master1 where Code = " + Conversions.ToString(Lng(SeriesCode)))));
		}

		// **Purpose            :The next automatic number of a series for a voucher date, counted
		//                       within the series' renumbering period, and its text with the
		//                       prefix, suffix, date part and padding of the series
		public udtVchSetting GetVchNumber(object SeriesCode, object VchDate, string CurrentVchNo, object BooksFrom)
		{
			udtVchSetting Setting = new udtVchSetting();
			long Series = Lng(SeriesCode);
			ADODB.Recordset rs = Rs("Select * From Master1 where Code = " + Conversions.ToString(Series));
			if (rs.EOF)
			{
				Setting.VchNo = CurrentVchNo;
				return Setting;
			}
			DateTime Dated = AnyDate(VchDate);
			long Renum = Lng(rs.Fields["V6"].Value);
			string Cond = "SeriesCode = " + Conversions.ToString(Series);
			if (Renum == 0)
			{
				Cond += " and Dated = " + Dt(Dated);
			}
			else if (Renum == 1)
			{
				Cond += " and Dated >= " + Dt(DateAndTime.DateSerial(Dated.Year, Dated.Month, 1)) + " and Dated <= " + Dt(DateAndTime.DateSerial(Dated.Year, Dated.Month + 1, 0));
			}
			else if (Renum == 2 && !IsNothing(BooksFrom))
			{
				Cond += " and Dated >= " + Dt(BooksFrom);
			}
			object Last = First("Select Max(AutoVchNo) From Tran1 where " + Cond);
			if (IsNothing(Last))
			{
				Setting.AutoVchNo = Math.Max(Lng(rs.Fields["V9"].Value), 1);
			}
			else
			{
				Setting.AutoVchNo = Lng(Last) + 1;
			}
			Setting.VchNo = VchNoText(rs, Setting.AutoVchNo, Dated);
			return Setting;
		}

		// The voucher number text for an automatic number, e.g. prefix "S/", number 7, suffix
		// "/24" and numeric part length 4 with padding "0" give "S/0007/24".
		private static string VchNoText(ADODB.Recordset Series, long AutoVchNo, DateTime Dated)
		{
			string Prefix = Str(Series.Fields["T2"].Value);
			string Suffix = Str(Series.Fields["T3"].Value);
			long Renum = Lng(Series.Fields["V6"].Value);
			long DatePart = Lng(Series.Fields["V7"].Value);
			string Sep = Str(Series.Fields["T1"].Value);
			string DateText = Renum == 0 ? Strings.Format(Dated, "ddMMyyyy") : (Renum == 1 ? Strings.Format(Dated, "MMMyyyy") : Strings.Format(Dated, "yyyy"));
			if (DatePart == 1)
			{
				Prefix = DateText + Sep;
			}
			else if (DatePart == 2)
			{
				Suffix = Sep + DateText;
			}
			string Number = Conversions.ToString(AutoVchNo);
			string PadChr = Str(Series.Fields["T40"].Value);
			int TotalLen = checked((int)Lng(Series.Fields["V13"].Value));
			if (PadChr.Length > 0 && TotalLen > Number.Length)
			{
				Number = Number.PadLeft(TotalLen, PadChr[0]);
			}
			return Prefix + Number + Suffix;
		}

		// **Purpose            :Gives one voucher of a series the running number VchCount (the
		//                       renumbering screen walks the series in date order)
		public void ReVchNumbering(long SeriesCode, object Vchcode, long VchCount, string Dated)
		{
			ADODB.Recordset rs = Rs("Select * From Master1 where Code = " + Conversions.ToString(SeriesCode));
			if (rs.EOF)
			{
				return;
			}
			string VchNo = VchNoText(rs, VchCount, AnyDate(Dated));
			Exec("Update Tran1 set AutoVchNo = " + Conversions.ToString(VchCount) + ", VchNo = " + MasterStuctures.KP_StringValue(Pad20(VchNo)) + " where VchCode = " + Conversions.ToString(Lng(Vchcode)));
		}

		// **Purpose            :Deletes a series master with its series settings
		public void SeriesCodeDelete(long SeriesCode)
		{
			Exec("Delete From Master1 where MasterType = 21 and Code = " + Conversions.ToString(SeriesCode));
		}

		// **Purpose            :Number of the latest voucher of a series, without the padding
		public string GetLastVchNo(object SeriesCode)
		{
			return Strings.Trim(Str(First("Select top 1 VchNo From Tran1 where SeriesCode = " + Conversions.ToString(Lng(SeriesCode)) + " order by Dated desc, AutoVchNo desc, VchCode desc")));
		}

		// **Purpose            :Date (dd-MM-yyyy) of the latest voucher of a series (0 = of any
		//                       series); BooksFrom when there is none
		public string GetLastVchDate(object SeriesCode, object BooksFrom)
		{
			string Cond = Lng(SeriesCode) == 0 ? "" : " where SeriesCode = " + Conversions.ToString(Lng(SeriesCode));
			object Last = First("Select top 1 Dated From Tran1" + Cond + " order by Dated desc");
			return Strings.Format(IsNothing(Last) ? AnyDate(BooksFrom) : Conversions.ToDate(Last), "dd-MM-yyyy");
		}

		// **Purpose            :Date (dd-MM-yyyy) of the latest voucher of any kind, or BooksFrom
		public string GetLastTransReportDate(object BooksFrom)
		{
			return GetLastVchDate(0, BooksFrom);
		}

		public long GetVchCode2SeriesCode(object Vchcode)
		{
			return Lng(First("Select SeriesCode From Tran1 where VchCode = " + Conversions.ToString(Lng(Vchcode))));
		}

		public bool CheckVchExist(object Vchcode)
		{
			return First("Select VchCode From Tran1 where VchCode = " + Conversions.ToString(Lng(Vchcode))) != null;
		}

		// **Purpose            :The question shown before pasting a copied voucher
		public string GetCopiedVchInfo(object Vchcode)
		{
			ADODB.Recordset rs = Rs("Select VchNo, Dated, SeriesCode From Tran1 where VchCode = " + Conversions.ToString(Lng(Vchcode)));
			if (rs.EOF)
			{
				return "";
			}
			return "Paste Voucher No. : " + Strings.Trim(Str(rs.Fields["VchNo"].Value)) + " , Date : " + Strings.Format(Conversions.ToDate(rs.Fields["Dated"].Value), "dd-MM-yyyy") + " , Series : " + MasterCode2Name(rs.Fields["SeriesCode"].Value) + " ?";
		}

		// **Purpose            :Full name of a voucher type from the voucher captions
		public string Vchtype2LongName(object VchType)
		{
			return Str(First("Select FullName From VchMasterCaption where MasterType = 21 and Vchtype = " + Conversions.ToString(Lng(VchType))));
		}

		// **Purpose            :Stored number of the latest voucher of a type and series, or
		//                       "NOVchFound"
		public string GetLastVchNo_Series(int VchType, object SeriesCode, object DateFormat = null, object DateSeparator = null, object BooksFrom = null)
		{
			object Last = First("Select top 1 VchNo From Tran1 where VchType = " + Conversions.ToString(VchType) + " and SeriesCode = " + Conversions.ToString(Lng(SeriesCode)) + " order by Dated desc, AutoVchNo desc, VchCode desc");
			return IsNothing(Last) ? NoVchFound : Conversions.ToString(Last);
		}

		// **Purpose            :Date (dd-MM-yyyy) of a voucher by type, series and number, or
		//                       "NOVchFound"
		public string GetLastDate_Series(int VchType, object SeriesCode, string VchNo, object DateFormat = null, object DateSeparator = null, object NepaliCompany = null, object CompanyDateType = null, object BooksFrom = null)
		{
			object Last = First("Select top 1 Dated From Tran1 where VchType = " + Conversions.ToString(VchType) + " and SeriesCode = " + Conversions.ToString(Lng(SeriesCode)) + " and VchNo = " + MasterStuctures.KP_StringValue(Pad20(Strings.Trim(VchNo))) + " order by Dated desc");
			return IsNothing(Last) ? NoVchFound : Strings.Format(Conversions.ToDate(Last), "dd-MM-yyyy");
		}

		// **Purpose            :Code (as text) of a voucher by type, series, number and date, or
		//                       "NOVchFound"
		public string GetVchCode_Series(int VchType, object SeriesCode, string VchNo, object Dated, object BooksFrom = null)
		{
			object Code = First("Select VchCode From Tran1 where VchType = " + Conversions.ToString(VchType) + " and SeriesCode = " + Conversions.ToString(Lng(SeriesCode)) + " and VchNo = " + MasterStuctures.KP_StringValue(Pad20(Strings.Trim(VchNo))) + " and Dated = " + Dt(Dated));
			return IsNothing(Code) ? NoVchFound : Conversions.ToString(Code);
		}

		// **Purpose            :"NOVchFound" when no voucher of the series has this number on
		//                       this date, else the voucher's code
		public string GetCheckValidDate_ForModify(int VchType, object SeriesCode, string VchNo, object Dated)
		{
			return GetVchCode_Series(VchType, SeriesCode, VchNo, Dated);
		}

		// **Purpose            :Message naming another voucher of the series with the same
		//                       number, or "" when the number is free
		public string GetCheckDuplicateVch(int VchType, object SeriesCode, string VchNo, object ModVchCode, object DuplicateVch, object BooksFrom, object NepaliCompany)
		{
			ADODB.Recordset rs = Rs("Select top 1 VchCode, Dated From Tran1 where VchType = " + Conversions.ToString(VchType) + " and SeriesCode = " + Conversions.ToString(Lng(SeriesCode)) + " and VchNo = " + MasterStuctures.KP_StringValue(Pad20(Strings.Trim(VchNo))) + " and VchCode <> " + Conversions.ToString(Lng(ModVchCode)));
			if (rs.EOF)
			{
				return "";
			}
			return "Voucher No. " + Strings.Trim(VchNo) + " already exists (Date : " + Strings.Format(Conversions.ToDate(rs.Fields["Dated"].Value), "dd-MM-yyyy") + ").";
		}
	}
}
