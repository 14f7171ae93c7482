using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	// Class Name		: MasterStuctures
	// Created Date		: 23-Feb-200
	// Description		: This Module handles all the structures for Master Selection
	[Microsoft.VisualBasic.CompilerServices.StandardModule]
	sealed internal partial class MasterStuctures
	{
		
		public static bool QueryTest;
		
		// **Syntax
		// **Purpose            :Convert String to Number for DB. If It is -1 Then Set Else Reset
		// **Arguments          :String Value
		// **Return value       :Number Value
		//****************************************************
		public static int KP_TrueFalse(bool tmpStringValue)
		{
			// Returns -1 for true and 0 for false, the same integer form that KP_YesNoValue
			// produces.
			int functionReturnValue = 0;
			if (tmpStringValue)
			{
				functionReturnValue = -1;
			}
			if (!tmpStringValue)
			{
				functionReturnValue = 0;
			}
			
			return functionReturnValue;
		}
		
		// **Syntax
		// **Purpose            :Convert Date value to For database
		// **Arguments          :String Value
		// **Return value       :date value for sql server
		//****************************************************
		public static string KP_DateQry(ref DateTime KPDate, int dbtype = 0)
		{
			string functionReturnValue = "";
			// An unset date (DateTime.MinValue) is stored as 01-Apr-1900. Because KPDate is passed
			// by ref, the caller's variable is changed as well.
			if (DateTime.Compare(KPDate, DateTime.MinValue) == 0)
			{
				KPDate = Conversions.ToDate("01-Apr-1900");
			}
			
			// For the "Acc_Model" connection the date is wrapped in # marks. Otherwise it is
			// wrapped in single quotes. Month names in dd-MMM-yyyy follow the current culture.
			if (Operators.CompareString(GlobalConntion.KP_Model, "Acc_Model", false) == 0)
			{
				functionReturnValue = " #" + Strings.Format(KPDate, "dd-MMM-yyyy") + "# ";
			}
			else
			{
				functionReturnValue = " '" + Strings.Format(KPDate, "dd-MMM-yyyy") + "' ";
			}
			return functionReturnValue;
		}
		
		// **Syntax
		// **Purpose            :Convert String to string for DB.
		// **Arguments          :String Value
		// **Return value       :String Value
		//****************************************************
		public static string KP_StringValue(string tmpStringValue)
		{
			Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
			
			string functionReturnValue = "";
			try
			{
				
				// Null or empty text becomes the empty literal ''.
				if ((Operators.CompareString(tmpStringValue, null, false) == 0) | (Strings.Len(tmpStringValue) == 0))
					tmpStringValue = "";
				// Each single quote is doubled inside the quoted result, e.g. it's becomes
				// 'it''s'.
				functionReturnValue = "'" + Strings.Replace(tmpStringValue, "'", "''", 1, - 1, Microsoft.VisualBasic.CompareMethod.Binary) + "'";
			}
			catch (Exception exc)
			{
				Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(exc);
				functionReturnValue = "";
				Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
			}
			
			return functionReturnValue;
		}
		public class Galaxy
		{
			public Galaxy(string ColumnName, string ColumnValue)
			{
				this.ColumnName = ColumnName;
				this.ColumnValue = ColumnValue;
			}
			
			public string ColumnName { get; set; }
			public string ColumnValue { get; set; }
		}
		
		public struct udtAccBalance
		{
			public double AccountBalance;
			public double AccountCurrBalance;
		}
		
		public static udtAccBalance udtAccBalanceDetails;
	}
}
