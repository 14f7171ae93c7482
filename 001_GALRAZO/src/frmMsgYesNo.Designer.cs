using System;
using System.Drawing;
using System.Windows.Forms;

namespace GALRAZO
{
	internal partial class frmMsgYesNo
	{
		private System.ComponentModel.IContainer components = null;
		internal Button cmdCancel;
		internal Label lblTitle;
		internal Label lblClose;
		internal Label lblMsg;
		internal PictureBox MsgImg;
		internal Button cmdOk;
		internal PictureBox PictureBox1;
		internal PictureBox TopPic;

		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null) components.Dispose();
			base.Dispose(disposing);
		}

		private void InitializeComponent()
		{
			Color Title = Color.FromArgb(37, 67, 119);
			cmdCancel = new Button(); lblTitle = new Label(); lblClose = new Label(); lblMsg = new Label();
			MsgImg = new PictureBox(); cmdOk = new Button(); PictureBox1 = new PictureBox(); TopPic = new PictureBox();
			((System.ComponentModel.ISupportInitialize)MsgImg).BeginInit();
			((System.ComponentModel.ISupportInitialize)PictureBox1).BeginInit();
			((System.ComponentModel.ISupportInitialize)TopPic).BeginInit();
			SuspendLayout();
			cmdCancel.AutoSize = true;
			cmdCancel.Font = new Font("Microsoft Sans Serif", 8.25f, FontStyle.Bold, GraphicsUnit.Point, 0);
			cmdCancel.Location = new Point(311, 149);
			cmdCancel.Name = "cmdCancel";
			cmdCancel.Size = new Size(131, 26);
			cmdCancel.TabIndex = 22;
			cmdCancel.Text = "Cancel";
			cmdCancel.UseVisualStyleBackColor = true;
			cmdCancel.Click += cmdCancel_Click;
			cmdCancel.GotFocus += Button_GotFocus;
			cmdCancel.LostFocus += Button_LostFocus;
			lblTitle.BackColor = Title;
			lblTitle.Font = new Font("Arial", 12f, FontStyle.Bold, GraphicsUnit.Point, 0);
			lblTitle.ForeColor = Color.White;
			lblTitle.Location = new Point(8, 3);
			lblTitle.Name = "lblTitle";
			lblTitle.Size = new Size(417, 18);
			lblTitle.TabIndex = 21;
			lblTitle.Text = "lblTitle";
			lblClose.BorderStyle = BorderStyle.FixedSingle;
			lblClose.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Bold, GraphicsUnit.Point, 0);
			lblClose.Location = new Point(433, 3);
			lblClose.Name = "lblClose";
			lblClose.Size = new Size(18, 18);
			lblClose.TabIndex = 20;
			lblClose.Text = "X";
			lblClose.TextAlign = ContentAlignment.MiddleCenter;
			lblClose.Click += cmdCancel_Click;
			lblMsg.Font = new Font("Arial", 12f, FontStyle.Bold, GraphicsUnit.Point, 0);
			lblMsg.Location = new Point(66, 40);
			lblMsg.Name = "lblMsg";
			lblMsg.Size = new Size(376, 106);
			lblMsg.TabIndex = 19;
			lblMsg.Text = "Msg";
			MsgImg.Location = new Point(12, 39);
			MsgImg.Name = "MsgImg";
			MsgImg.Size = new Size(48, 39);
			MsgImg.SizeMode = PictureBoxSizeMode.StretchImage;
			MsgImg.TabIndex = 18;
			MsgImg.TabStop = false;
			cmdOk.AutoSize = true;
			cmdOk.Font = new Font("Microsoft Sans Serif", 8.25f, FontStyle.Bold, GraphicsUnit.Point, 0);
			cmdOk.Location = new Point(137, 149);
			cmdOk.Name = "cmdOk";
			cmdOk.Size = new Size(148, 26);
			cmdOk.TabIndex = 17;
			cmdOk.Text = "Ok";
			cmdOk.UseVisualStyleBackColor = true;
			cmdOk.Click += cmdOk_Click;
			cmdOk.GotFocus += Button_GotFocus;
			cmdOk.LostFocus += Button_LostFocus;
			PictureBox1.BorderStyle = BorderStyle.FixedSingle;
			PictureBox1.Dock = DockStyle.Fill;
			PictureBox1.Location = new Point(0, 24);
			PictureBox1.Name = "PictureBox1";
			PictureBox1.Size = new Size(458, 163);
			PictureBox1.TabIndex = 16;
			PictureBox1.TabStop = false;
			TopPic.BackColor = Title;
			TopPic.BorderStyle = BorderStyle.FixedSingle;
			TopPic.Dock = DockStyle.Top;
			TopPic.Location = new Point(0, 0);
			TopPic.Name = "TopPic";
			TopPic.Size = new Size(458, 24);
			TopPic.TabIndex = 15;
			TopPic.TabStop = false;
			AutoScaleDimensions = new SizeF(6f, 13f);
			AutoScaleMode = AutoScaleMode.Font;
			ClientSize = new Size(458, 187);
			Controls.Add(MsgImg); Controls.Add(cmdCancel); Controls.Add(lblTitle); Controls.Add(lblClose);
			Controls.Add(lblMsg); Controls.Add(cmdOk); Controls.Add(PictureBox1); Controls.Add(TopPic);
			FormBorderStyle = FormBorderStyle.None;
			KeyPreview = true;
			Name = "frmMsgYesNo";
			ShowInTaskbar = false;
			StartPosition = FormStartPosition.CenterScreen;
			Text = "frmMsgYesNo";
			KeyDown += frmMsgYesNo_KeyDown;
			((System.ComponentModel.ISupportInitialize)MsgImg).EndInit();
			((System.ComponentModel.ISupportInitialize)PictureBox1).EndInit();
			((System.ComponentModel.ISupportInitialize)TopPic).EndInit();
			ResumeLayout(false);
			PerformLayout();
		}
	}
}
