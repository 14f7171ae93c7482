using System;
using System.Drawing;
using System.Windows.Forms;

namespace GALRAZO
{
	// GALRAZO's copy of the program's Yes/No box: Ok sets GlobalConstant.YesNoClick to 1, Cancel and
	// the X to 0, Escape to 27. Alt+S or F2 presses the button that has focus.
	internal partial class frmMsgYesNo : Form
	{
		public frmMsgYesNo()
		{
			InitializeComponent();
		}

		private void frmMsgYesNo_KeyDown(object sender, KeyEventArgs e)
		{
			if (e.KeyCode == Keys.Escape)
			{
				GlobalConstant.YesNoClick = 27;
				Close();
			}
			bool Press = (e.KeyCode == Keys.S && e.Alt) || e.KeyCode == Keys.F2;
			if (Press && ActiveControl.Name == "cmdOk") cmdOk_Click(sender, e);
			if (Press && ActiveControl.Name == "cmdCancel") cmdCancel_Click(sender, e);
		}

		private void cmdOk_Click(object sender, EventArgs e)
		{
			GlobalConstant.YesNoClick = 1;
			Close();
		}

		private void cmdCancel_Click(object sender, EventArgs e)
		{
			GlobalConstant.YesNoClick = 0;
			Close();
		}

		// The tint shows which button F2 or Alt+S would press.
		private void Button_GotFocus(object sender, EventArgs e)
		{
			((Button)sender).BackColor = Color.FromArgb(199, 209, 225);
		}

		private void Button_LostFocus(object sender, EventArgs e)
		{
			((Button)sender).BackColor = Control.DefaultBackColor;
		}
	}
}
