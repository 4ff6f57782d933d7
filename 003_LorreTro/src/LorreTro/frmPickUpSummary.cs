/*
 * Data passes through public fields rather than parameters. The caller fills trackObjs before
 * showing the form and afterwards reads txtName, txtID and _signature. Load copies trackObjs into
 * the list box, so it must be set before the form loads. Help shows a resource text through
 * Global.DisplayHelp.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using LorreTro.Properties;

namespace LorreTro
{
	/// <summary>
	/// Customer pick-up summary: lists the packages in trackObjs and takes the customer's name,
	/// ID and signature. Confirm returns Yes once something is signed; Exit returns Cancel.
	/// </summary>
	public class frmPickUpSummary : System.Windows.Forms.Form
	{
		public ListBox.ObjectCollection trackObjs;
		public System.Windows.Forms.TextBox txtName;
		public System.Windows.Forms.TextBox txtID;
		public NorleRio.Signature _signature;
		private System.Windows.Forms.ListBox lstTracking;
		private System.Windows.Forms.Label lblName;
		private System.Windows.Forms.Label lblID;
		private System.Windows.Forms.Label lblSignature;
		private System.Windows.Forms.PictureBox picTitle;
		private PictureButton btnHelp;
		private PictureButton btnExit;
		private PictureButton btnConfirm;

		public frmPickUpSummary()
		{
			InitializeComponent();

			lblName.Text = Resources.lblPickupName;
			lblID.Text = Resources.lblPickupID;
			lblSignature.Text = Resources.lblSignature;
		}

		private void frmPickUpSummary_Load(object sender, EventArgs e)
		{
			picTitle.Image = Global.LoadImage("CustomerOut.png");
			// AddRange copies the items at load time, so later changes to trackObjs do not appear
			// in the list.
			lstTracking.Items.AddRange(trackObjs);
		}

		private void btnConfirm_Click(object sender, EventArgs e)
		{
			// Only the signature is checked here. An empty name or ID still lets Confirm return
			// Yes.
			if (_signature.SignatureBits.Length == 0)
			{
				Global.PlayAlarm(Global.SoundTypes.ERROR);
				MessageBox.Show(Resources.msgIncompleteSignature, Resources.msgInvalidEntry, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1);
				Global.FormBringToFront(this);
			}
			else
			{
				// A confirmed pick-up returns Yes, not OK, so callers must test for Yes.
				this.DialogResult = DialogResult.Yes;
			}
		}

		private void btnHelp_Click(object sender, EventArgs e)
		{
			Global.DisplayHelp(this, Resources.msgHelpPickupSummary);
		}

		private void btnExit_Click(object sender, EventArgs e)
		{
			this.DialogResult = DialogResult.Cancel;
		}

		#region Windows Form Designer generated code
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmPickUpSummary));
			this.picTitle = new System.Windows.Forms.PictureBox();
			this.btnHelp = new LorreTro.PictureButton();
			this.btnExit = new LorreTro.PictureButton();
			this.lstTracking = new System.Windows.Forms.ListBox();
			this.lblName = new System.Windows.Forms.Label();
			this.txtName = new System.Windows.Forms.TextBox();
			this.lblID = new System.Windows.Forms.Label();
			this.txtID = new System.Windows.Forms.TextBox();
			this.lblSignature = new System.Windows.Forms.Label();
			this._signature = new NorleRio.Signature();
			this.btnConfirm = new LorreTro.PictureButton();
			this.SuspendLayout();
			// 
			// picTitle
			// 
			this.picTitle.Location = new System.Drawing.Point(11, 7);
			this.picTitle.Name = "picTitle";
			this.picTitle.Size = new System.Drawing.Size(25, 25);
			// 
			// btnHelp
			// 
			this.btnHelp.Image = ((System.Drawing.Image)(resources.GetObject("btnHelp.Image")));
			this.btnHelp.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnHelp.ImageDisabled")));
			this.btnHelp.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnHelp.ImagePressed")));
			this.btnHelp.Location = new System.Drawing.Point(171, 7);
			this.btnHelp.Name = "btnHelp";
			this.btnHelp.Size = new System.Drawing.Size(25, 25);
			this.btnHelp.TabIndex = 6;
			this.btnHelp.Click += new System.EventHandler(this.btnHelp_Click);
			// 
			// btnExit
			// 
			this.btnExit.Image = ((System.Drawing.Image)(resources.GetObject("btnExit.Image")));
			this.btnExit.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnExit.ImageDisabled")));
			this.btnExit.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnExit.ImagePressed")));
			this.btnExit.Location = new System.Drawing.Point(205, 7);
			this.btnExit.Name = "btnExit";
			this.btnExit.Size = new System.Drawing.Size(25, 25);
			this.btnExit.TabIndex = 7;
			this.btnExit.Click += new System.EventHandler(this.btnExit_Click);
			// 
			// lstTracking
			// 
			this.lstTracking.Location = new System.Drawing.Point(10, 40);
			this.lstTracking.Name = "lstTracking";
			this.lstTracking.Size = new System.Drawing.Size(220, 70);
			this.lstTracking.TabIndex = 0;
			// 
			// lblName
			// 
			this.lblName.Location = new System.Drawing.Point(10, 120);
			this.lblName.Name = "lblName";
			this.lblName.Size = new System.Drawing.Size(70, 18);
			// 
			// txtName
			// 
			this.txtName.Location = new System.Drawing.Point(80, 117);
			this.txtName.MaxLength = 15;
			this.txtName.Name = "txtName";
			this.txtName.Size = new System.Drawing.Size(150, 21);
			this.txtName.TabIndex = 1;
			// 
			// lblID
			// 
			this.lblID.Location = new System.Drawing.Point(10, 146);
			this.lblID.Name = "lblID";
			this.lblID.Size = new System.Drawing.Size(70, 18);
			// 
			// txtID
			// 
			this.txtID.Location = new System.Drawing.Point(80, 143);
			this.txtID.MaxLength = 15;
			this.txtID.Name = "txtID";
			this.txtID.Size = new System.Drawing.Size(150, 21);
			this.txtID.TabIndex = 2;
			// 
			// lblSignature
			// 
			this.lblSignature.Location = new System.Drawing.Point(10, 170);
			this.lblSignature.Name = "lblSignature";
			this.lblSignature.Size = new System.Drawing.Size(220, 16);
			// 
			// _signature
			// 
			this._signature.BackColor = System.Drawing.Color.White;
			this._signature.Location = new System.Drawing.Point(10, 188);
			this._signature.Name = "_signature";
			this._signature.Size = new System.Drawing.Size(220, 66);
			this._signature.TabIndex = 3;
			// 
			// btnConfirm
			// 
			this.btnConfirm.Image = ((System.Drawing.Image)(resources.GetObject("btnConfirm.Image")));
			this.btnConfirm.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnConfirm.ImageDisabled")));
			this.btnConfirm.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnConfirm.ImagePressed")));
			this.btnConfirm.Location = new System.Drawing.Point(205, 260);
			this.btnConfirm.Name = "btnConfirm";
			this.btnConfirm.Size = new System.Drawing.Size(25, 25);
			this.btnConfirm.TabIndex = 4;
			this.btnConfirm.Click += new System.EventHandler(this.btnConfirm_Click);
			// 
			// frmPickUpSummary
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
			this.ClientSize = new System.Drawing.Size(240, 294);
			this.ControlBox = false;
			this.Controls.Add(this.picTitle);
			this.Controls.Add(this.btnHelp);
			this.Controls.Add(this.btnExit);
			this.Controls.Add(this.lstTracking);
			this.Controls.Add(this.lblName);
			this.Controls.Add(this.txtName);
			this.Controls.Add(this.lblID);
			this.Controls.Add(this.txtID);
			this.Controls.Add(this.lblSignature);
			this.Controls.Add(this._signature);
			this.Controls.Add(this.btnConfirm);
			this.Name = "frmPickUpSummary";
			this.Text = "SHIP CENTER";
			this.Load += new System.EventHandler(this.frmPickUpSummary_Load);
			this.ResumeLayout(false);
		}
		#endregion
	}
}
