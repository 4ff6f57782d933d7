/*
 * Lists the tracking objects a caller places in trackObjs and lets the user change the status of
 * one at a time through frmPickUpStatus. Each row keeps its TrackObj in Tag, so a status chosen in
 * the dialog is written straight to the shared object, and the list is then rebuilt from
 * trackObjs. Confirm closes with OK and Exit with Cancel, but neither undoes status changes
 * already written.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using LorreTro.Properties;
using NorleRio;

namespace LorreTro
{
    //----------------------------------------------------------
    public class frmPickUpUpdate : Form
    {
        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.MainMenu mainMenu1;
        private System.Windows.Forms.ListView listView;
        private System.Windows.Forms.ColumnHeader colTrack;
        private System.Windows.Forms.ColumnHeader colAccount;
        private PictureButton btnConfirm;
        private System.Windows.Forms.Button btnRefuseReason;
        private PictureButton btnExit;
        private PictureButton btnHelp;
        private System.Windows.Forms.PictureBox picTitle;
        private System.Windows.Forms.ColumnHeader colCode;
        /// <summary>
        /// Must be filled before the form loads, since Load rebuilds the list from it.
        /// </summary>
        public ListBox.ObjectCollection trackObjs;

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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmPickUpUpdate));
            this.mainMenu1 = new System.Windows.Forms.MainMenu();
            this.listView = new System.Windows.Forms.ListView();
            this.colTrack = new System.Windows.Forms.ColumnHeader();
            this.colAccount = new System.Windows.Forms.ColumnHeader();
            this.colCode = new System.Windows.Forms.ColumnHeader();
            this.btnRefuseReason = new System.Windows.Forms.Button();
            this.picTitle = new System.Windows.Forms.PictureBox();
            this.btnHelp = new LorreTro.PictureButton();
            this.btnExit = new LorreTro.PictureButton();
            this.btnConfirm = new LorreTro.PictureButton();
            this.SuspendLayout();
            // 
            // listView
            // 
            this.listView.Activation = System.Windows.Forms.ItemActivation.TwoClick;
            this.listView.Columns.Add(this.colTrack);
            this.listView.Columns.Add(this.colAccount);
            this.listView.Columns.Add(this.colCode);
            this.listView.Location = new System.Drawing.Point(10, 90);
            this.listView.Name = "listView";
            this.listView.Size = new System.Drawing.Size(220, 145);
            this.listView.TabIndex = 4;
            this.listView.View = System.Windows.Forms.View.Details;
            // 
            // colTrack
            // 
            this.colTrack.Text = "TRACK NO.";
            this.colTrack.Width = 85;
            // 
            // colAccount
            // 
            this.colAccount.Text = "ACCOUNT";
            this.colAccount.Width = 70;
            // 
            // colCode
            // 
            this.colCode.Text = "";
            this.colCode.Width = 60;
            // 
            // btnRefuseReason
            // 
            this.btnRefuseReason.Location = new System.Drawing.Point(10, 60);
            this.btnRefuseReason.Name = "btnRefuseReason";
            this.btnRefuseReason.Size = new System.Drawing.Size(220, 20);
            this.btnRefuseReason.TabIndex = 41;
            this.btnRefuseReason.Text = "REASON FOR REFUSING";
            this.btnRefuseReason.Click += new System.EventHandler(this.btnRefuseReason_Click);
            // 
            // picTitle
            // 
            this.picTitle.Location = new System.Drawing.Point(11, 7);
            this.picTitle.Name = "picTitle";
            this.picTitle.Size = new System.Drawing.Size(25, 25);
            this.picTitle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            // 
            // btnHelp
            // 
            this.btnHelp.Image = ((System.Drawing.Image)(resources.GetObject("btnHelp.Image")));
            this.btnHelp.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnHelp.ImageDisabled")));
            this.btnHelp.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnHelp.ImagePressed")));
            this.btnHelp.Location = new System.Drawing.Point(171, 7);
            this.btnHelp.Name = "btnHelp";
            this.btnHelp.Size = new System.Drawing.Size(25, 25);
            this.btnHelp.TabIndex = 186;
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
            this.btnExit.TabIndex = 45;
            this.btnExit.Click += new System.EventHandler(this.btnExit_Click);
            // 
            // btnConfirm
            // 
            this.btnConfirm.Image = ((System.Drawing.Image)(resources.GetObject("btnConfirm.Image")));
            this.btnConfirm.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnConfirm.ImageDisabled")));
            this.btnConfirm.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnConfirm.ImagePressed")));
            this.btnConfirm.Location = new System.Drawing.Point(205, 260);
            this.btnConfirm.Name = "btnConfirm";
            this.btnConfirm.Size = new System.Drawing.Size(25, 25);
            this.btnConfirm.TabIndex = 37;
            this.btnConfirm.Click += new System.EventHandler(this.btnConfirm_Click);
            // 
            // frmPickUpUpdate
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            this.AutoScroll = true;
            this.ClientSize = new System.Drawing.Size(240, 294);
            this.ControlBox = false;
            this.Controls.Add(this.picTitle);
            this.Controls.Add(this.btnHelp);
            this.Controls.Add(this.btnExit);
            this.Controls.Add(this.btnRefuseReason);
            this.Controls.Add(this.btnConfirm);
            this.Controls.Add(this.listView);
            this.Name = "frmPickUpUpdate";
            this.Text = "PARCEL COUNTER";
            this.Load += new System.EventHandler(this.frmPickUpUpdate_Load);
            this.ResumeLayout(false);

		}

		#endregion

		//-------------------------------------------------------------
		public frmPickUpUpdate()
		{
			// Column captions come from resources after the designer setup; the third column's
			// caption stays empty.
			InitializeComponent();
			listView.FullRowSelect	=  true;
			listView.Columns[0].Text = Resources.lblColTrackNo;
			listView.Columns[1].Text = Resources.lblColAccount;

			btnRefuseReason.Text = Resources.lblRefuseReason;
		}
		//-------------------------------------------------------------
		private void frmPickUpUpdate_Load(object sender, EventArgs e)
		{
			picTitle.Image 		= new Bitmap(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("LorreTro.Images.CustomerOut.png"));
			
			RefreshList();
		}
		//-------------------------------------------------------------
		private void btnConfirm_Click(object sender, EventArgs e)
		{
			DialogResult = DialogResult.OK;
		}
		//-------------------------------------------------------------
		private void btnRefuseReason_Click(object sender, EventArgs e)
		{
			// Does nothing without a selection, and only the first selected index is edited.
			if (listView.SelectedIndices.Count > 0)
			{
				frmPickUpStatus frmReason = new frmPickUpStatus();
				ListViewItem item = listView.Items[listView.SelectedIndices[0]];

				TrackObj trackObj = (TrackObj)item.Tag;
				// The dialog opens with the current status preset, and the object changes only
				// when the dialog returns OK.
				frmReason.statusCode = trackObj.Status;
				if (frmReason.ShowDialog() == DialogResult.OK)
				    trackObj.Status = frmReason.statusCode;
				frmReason.Dispose();
				frmReason = null;

                Global.FormBringToFront(this);
				RefreshList();
			}
		}
		//-------------------------------------------------------------
		private void RefreshList()
		{
			// Clears and rebuilds every row so edited statuses show; the code column comes from
			// Global.GetScanCode for each status.
			listView.Items.Clear();
			foreach(TrackObj trackObj in trackObjs)
			{
				ListViewItem item= new ListViewItem();
				item.Tag		= trackObj;
				item.Text		= trackObj.TrackNo;
                // A tracking number starting with "1Z" is shown as "Z" plus the ten characters
                // from index 8, e.g. an 18-character number becomes 11 characters.
                if (item.Text.Substring(0, 2) == "1Z")
                    item.Text = "Z" + item.Text.Substring(8, 10);
				item.SubItems.Add(trackObj.AcctNo);
				item.SubItems.Add(Global.GetScanCode(trackObj.Status, true));
				listView.Items.Add(item);
			}
		}
		//-------------------------------------------------------------
		private void btnHelp_Click(object sender, EventArgs e)
		{
			Global.DisplayHelp(this, Resources.msgHelpPickupUpdate);
		}
		//-------------------------------------------------------------
		private void btnExit_Click(object sender, EventArgs e)
		{
			DialogResult = DialogResult.Cancel;
		}
	}
}
