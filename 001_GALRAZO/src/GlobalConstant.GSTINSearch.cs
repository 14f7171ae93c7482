using Microsoft.VisualBasic;

namespace GALRAZO
{
	sealed internal partial class GlobalConstant
	{
		// **Purpose            :Looks a GSTIN up on the GST network (GSTNetwork) and gives the taxpayer
		//                       record as JSON (gstin, pradr.addr.stcd, ...), or an empty string when
		//                       the number is not found
		public static string SearchGSTIN(string P_GSTIN)
		{
			return GSTNetwork.GstinSearch.Search(Strings.UCase(Strings.Trim(P_GSTIN))) ?? "";
		}
	}
}
