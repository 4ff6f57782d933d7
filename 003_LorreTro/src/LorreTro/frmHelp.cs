/*
 * Shows help text in a read-only, scrolling box. The caller sets HelpText, Load copies it into the
 * text box, and the exit button closes the dialog with Cancel.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using LorreTro.Properties;

namespace LorreTro
{
	public class frmHelp : Form
	{
		private System.ComponentModel.IContainer components = null;
		private System.Windows.Forms.Label lblTitle;
		private System.Windows.Forms.TextBox txtHelp;
		private PictureButton btnExit;
		/// <summary>
		/// Set by the caller before the form is shown; it is copied into the text box on Load.
		/// </summary>
		public string HelpText;

		public frmHelp()
		{
			InitializeComponent();
			// Runs after InitializeComponent so the resource string replaces the designer title.
			lblTitle.Text = Resources.lblHelpTitle;
		}

		private void frmHelp_Load(object sender, EventArgs e)
		{
			txtHelp.Text = HelpText;
		}

		private void btnExit_Click(object sender, EventArgs e)
		{
			DialogResult = DialogResult.Cancel;
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Windows Form Designer generated code

		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmHelp));
			this.lblTitle = new System.Windows.Forms.Label();
			this.txtHelp = new System.Windows.Forms.TextBox();
			this.btnExit = new LorreTro.PictureButton();
			this.SuspendLayout();
			// 
			// lblTitle
			// 
			this.lblTitle.Font = new System.Drawing.Font("Tahoma", 10F, System.Drawing.FontStyle.Bold);
			this.lblTitle.Location = new System.Drawing.Point(11, 10);
			this.lblTitle.Name = "lblTitle";
			this.lblTitle.Size = new System.Drawing.Size(185, 20);
			this.lblTitle.Text = "HELP";
			// 
			// txtHelp
			// 
			this.txtHelp.Location = new System.Drawing.Point(10, 40);
			this.txtHelp.Multiline = true;
			this.txtHelp.Name = "txtHelp";
			this.txtHelp.ReadOnly = true;
			this.txtHelp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
			this.txtHelp.Size = new System.Drawing.Size(220, 245);
			this.txtHelp.TabIndex = 1;
			// 
			// btnExit
			// 
			this.btnExit.Image = ((System.Drawing.Image)(resources.GetObject("btnExit.Image")));
			this.btnExit.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnExit.ImageDisabled")));
			this.btnExit.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnExit.ImagePressed")));
			this.btnExit.Location = new System.Drawing.Point(205, 7);
			this.btnExit.Name = "btnExit";
			this.btnExit.Size = new System.Drawing.Size(25, 25);
			this.btnExit.TabIndex = 0;
			this.btnExit.Click += new System.EventHandler(this.btnExit_Click);
			// 
			// frmHelp
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
			this.AutoScroll = true;
			this.ClientSize = new System.Drawing.Size(240, 294);
			this.ControlBox = false;
			this.Controls.Add(this.btnExit);
			this.Controls.Add(this.txtHelp);
			this.Controls.Add(this.lblTitle);
			this.Name = "frmHelp";
			this.Text = "PARCEL COUNTER";
			this.Load += new System.EventHandler(this.frmHelp_Load);
			this.ResumeLayout(false);

		}

		#endregion
	}
}
