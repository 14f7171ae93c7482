// Stand-in for Shell.Application (Shell32.Shell): ToggleDesktop hides the program's windows, and the
// next call brings them back as they were. Other programs' windows cannot be reached from here.
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace Shell32
{
    [ComVisible(true), ProgId("Shell.Application")]
    public class Shell
    {
        private static List<KeyValuePair<Form, FormWindowState>> hidden;

        public void ToggleDesktop()
        {
            if (hidden == null)
            {
                hidden = new List<KeyValuePair<Form, FormWindowState>>();
                foreach (Form f in Application.OpenForms)
                    if (f.Visible && f.WindowState != FormWindowState.Minimized && f.TopLevel)
                        hidden.Add(new KeyValuePair<Form, FormWindowState>(f, f.WindowState));
                foreach (var p in hidden) p.Key.WindowState = FormWindowState.Minimized;
            }
            else
            {
                foreach (var p in hidden) if (!p.Key.IsDisposed) p.Key.WindowState = p.Value;
                hidden = null;
            }
        }
    }
}
