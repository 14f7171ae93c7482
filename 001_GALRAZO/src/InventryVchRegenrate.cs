/*
 * Declares one part of a partial class with public fields for a stop flag (initially false), a
 * currency rate and salesman detail, plus private error text and company info.
 */
namespace GALRAZO
{
    using Microsoft.VisualBasic;
    using Microsoft.VisualBasic.CompilerServices;
    using Microsoft.VisualBasic.Logging;
    using System.Diagnostics;
    using System.Windows.Forms;

    public partial class InventryVchRegenrate
    {
        public bool StopRegenarateProcess = false;
        private string RegenrateErrorString;
        public double tmpCurrencyConRate;
        private CompanyInfo.udtCompanyInfo CompanyInfoVij;
        public InventryVchRegenrate.udtVchSaleman udtVchSalemanDetail;

        [DebuggerNonUserCode]
        public InventryVchRegenrate()
        {
            // Each new instance starts with company info set to its type's default value.
            CompanyInfoVij = default(CompanyInfo.udtCompanyInfo);
        }
    }
}
