using System;
using Microsoft.VisualBasic;

namespace GALRAZO
{
    // The voucher structures (udtVchSaleman, udtMasterSaleType, ...) are InventryVoucherUDT's.
    public partial class InventryVchRegenrate : InventryVoucherUDT
    {
        /// <summary>
        /// Records a rebuild problem (missing master, account or sundry) with the time, one line
        /// each, in Regenrate.txt in the program's folder, so the list remains after the prompts.
        /// </summary>
        private void genratetxtfile(ref string Message)
        {
            string FileName = System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "Regenrate.txt");
            System.IO.File.AppendAllText(FileName, Strings.Format(DateAndTime.Now, "dd-MM-yyyy HH:mm:ss") + "  " + Message + Constants.vbCrLf);
        }
    }
}
