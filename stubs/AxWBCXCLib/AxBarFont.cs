// Stand-in for the AxBarFont ActiveX control that FrmPrintFromExcel's designer places (hidden, never
// called): a plain control that keeps the saved ActiveX state the designer hands it.
using System.ComponentModel;
using System.Windows.Forms;

namespace AxWBCXCLib
{
    public class AxBarFont : Control, ISupportInitialize
    {
        public AxHost.State OcxState { get; set; }
        public void BeginInit() => SuspendLayout();
        public void EndInit() => ResumeLayout();
    }
}
