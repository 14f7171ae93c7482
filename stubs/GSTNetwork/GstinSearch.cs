// Stand-in for the GST network's GSTIN search. The network cannot be reached, so the reply holds
// only what the number itself gives: a GSTIN of the standard 15-character form, with a known
// state code and a right check character, comes back as {"gstin", "pradr":{"addr":{"stcd"}}}
// (stcd is the state's name, as the network gives it); any other number is "not found" (Nothing).
using System.Collections.Generic;
using System.Text.RegularExpressions;

namespace GSTNetwork
{
    public static class GstinSearch
    {
        private const string Chars = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ";

        private static readonly Dictionary<string, string> States = new Dictionary<string, string>
        {
            {"01","Jammu and Kashmir"},{"02","Himachal Pradesh"},{"03","Punjab"},{"04","Chandigarh"},{"05","Uttarakhand"},
            {"06","Haryana"},{"07","Delhi"},{"08","Rajasthan"},{"09","Uttar Pradesh"},{"10","Bihar"},{"11","Sikkim"},
            {"12","Arunachal Pradesh"},{"13","Nagaland"},{"14","Manipur"},{"15","Mizoram"},{"16","Tripura"},{"17","Meghalaya"},
            {"18","Assam"},{"19","West Bengal"},{"20","Jharkhand"},{"21","Odisha"},{"22","Chhattisgarh"},{"23","Madhya Pradesh"},
            {"24","Gujarat"},{"25","Daman and Diu"},{"26","Dadra and Nagar Haveli"},{"27","Maharashtra"},{"29","Karnataka"},
            {"30","Goa"},{"31","Lakshadweep"},{"32","Kerala"},{"33","Tamil Nadu"},{"34","Puducherry"},
            {"35","Andaman and Nicobar Islands"},{"36","Telangana"},{"37","Andhra Pradesh"},{"38","Ladakh"},
            {"97","Other Territory"}
        };

        // 2-digit state code, the holder's PAN (5 letters, 4 digits, 1 letter), entity number, 'Z', check character.
        private static readonly Regex Form = new Regex("^[0-9]{2}[A-Z]{5}[0-9]{4}[A-Z][1-9A-Z]Z[0-9A-Z]$");

        public static string Search(string gstin)
        {
            if (gstin == null || !Form.IsMatch(gstin) || !States.TryGetValue(gstin.Substring(0, 2), out string state)) return null;
            if (CheckChar(gstin.Substring(0, 14)) != gstin[14]) return null;
            return "{\"gstin\":\"" + gstin + "\",\"pradr\":{\"addr\":{\"stcd\":\"" + state + "\"}}}";
        }

        // The GSTIN check character: characters weighted 1,2,1,2,... in base 36, digits of each product summed.
        private static char CheckChar(string first14)
        {
            int sum = 0;
            for (int i = 0; i < 14; i++)
            {
                int p = Chars.IndexOf(first14[i]) * (i % 2 == 0 ? 1 : 2);
                sum += p / 36 + p % 36;
            }
            return Chars[(36 - sum % 36) % 36];
        }
    }
}
