using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	// Class Name		: NumToWords
	// Description		: Amounts in words (Indian system: crore, lakh, thousand) and currency text
	sealed internal class NumToWords
	{
		private static readonly string[] Ones = { "", "One", "Two", "Three", "Four", "Five", "Six", "Seven", "Eight", "Nine", "Ten", "Eleven", "Twelve", "Thirteen", "Fourteen", "Fifteen", "Sixteen", "Seventeen", "Eighteen", "Nineteen" };
		private static readonly string[] Tens = { "", "", "Twenty", "Thirty", "Forty", "Fifty", "Sixty", "Seventy", "Eighty", "Ninety" };

		// 0 to 99.
		private static string TwoDigits(long n)
		{
			return n < 20 ? Ones[n] : Strings.Trim(Tens[n / 10] + " " + Ones[n % 10]);
		}

		// Whole number in words, e.g. 12000005 gives "One Crore Twenty Lakh and Five"; the crores are read the same way.
		private static string Words(long n)
		{
			string s = "";
			if (n >= 10000000) { s = Words(n / 10000000) + " Crore "; n %= 10000000; }
			if (n >= 100000) { s += TwoDigits(n / 100000) + " Lakh "; n %= 100000; }
			if (n >= 1000) { s += TwoDigits(n / 1000) + " Thousand "; n %= 1000; }
			if (n >= 100) { s += Ones[n / 100] + " Hundred "; n %= 100; }
			if (n > 0) s += (s.Length > 0 ? "and " : "") + TwoDigits(n);
			return Strings.Trim(s);
		}

		// The sign is dropped: 1250.5 and -1250.5 both give "Rupees One Thousand Two Hundred and Fifty and Paise Fifty Only".
		// Paise are the amount rounded to two places; an amount under one rupee gives "Paise ... Only", zero gives "Rupees Zero Only".
		public static string AmtInWord(decimal Amount)
		{
			Amount = Math.Round(Math.Abs(Amount), 2);
			long Rupees = checked((long)Math.Truncate(Amount));
			long Paise = checked((long)((Amount - Rupees) * 100));
			string Text = Rupees > 0 ? "Rupees " + Words(Rupees) : "";
			if (Paise > 0) Text += (Text.Length > 0 ? " and " : "") + "Paise " + TwoDigits(Paise);
			if (Text.Length == 0) Text = "Rupees Zero";
			return Text + " Only";
		}

		// The amount with NumDeci decimal places and digit grouping, e.g. 1234567.5 with 2 gives "1,234,567.50".
		public static string KPCurrencyFormat(double Amount, int NumDeci)
		{
			return Strings.FormatNumber(Amount, NumDeci, TriState.True, TriState.UseDefault, TriState.True);
		}
	}
}
