/*
 * Modal dialog that lists pick-up status codes from the local statuscodes table and returns the
 * one chosen. A caller may set statusCode before showing it to preselect the matching row. After
 * an OK result, statusCode holds the Tag of the selected row. Exit returns Cancel and leaves
 * statusCode as it was.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Reflection;
using NorleRio;

namespace LorreTro
{
	public class frmPickUpStatus : System.Windows.Forms.Form
	{
		private System.ComponentModel.IContainer components;

		private System.Windows.Forms.MainMenu mainMenu1;
		private System.Windows.Forms.Label lblSelectStatus;
        private System.Windows.Forms.ColumnHeader columnHeader1;
        public System.Windows.Forms.ListView listView;
        public PictureButton btnConfirm;
        private PictureButton btnExit;
        private PictureButton btnHelp;
        private PictureBox picTitle;
        /// <summary>
        /// Works as both input and output: it is compared against each row's Tag on load and
        /// overwritten on confirm.
        /// </summary>
        public string statusCode;

		/// <summary> 
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}
		
		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmPickUpStatus));
            this.mainMenu1 = new System.Windows.Forms.MainMenu();
            this.lblSelectStatus = new System.Windows.Forms.Label();
            this.listView = new System.Windows.Forms.ListView();
            this.columnHeader1 = new System.Windows.Forms.ColumnHeader();
            this.btnHelp = new LorreTro.PictureButton();
            this.btnExit = new LorreTro.PictureButton();
            this.btnConfirm = new LorreTro.PictureButton();
            this.picTitle = new System.Windows.Forms.PictureBox();
            this.SuspendLayout();
            // 
            // lblSelectStatus
            // 
            this.lblSelectStatus.Font = new System.Drawing.Font("Tahoma", 11F, System.Drawing.FontStyle.Bold);
            this.lblSelectStatus.Location = new System.Drawing.Point(10, 40);
            this.lblSelectStatus.Name = "lblSelectStatus";
            this.lblSelectStatus.Size = new System.Drawing.Size(216, 20);
            this.lblSelectStatus.Text = "Select Status";
            // 
            // listView
            // 
            this.listView.Activation = System.Windows.Forms.ItemActivation.TwoClick;
            this.listView.Columns.Add(this.columnHeader1);
            this.listView.Location = new System.Drawing.Point(10, 62);
            this.listView.Name = "listView";
            this.listView.Size = new System.Drawing.Size(220, 188);
            this.listView.TabIndex = 3;
            this.listView.View = System.Windows.Forms.View.Details;
            this.listView.ItemActivate += new System.EventHandler(this.listView_ItemActivate);
            // 
            // columnHeader1
            // 
            this.columnHeader1.Text = "DESCRIPTION";
            this.columnHeader1.Width = 200;
            // 
            // btnHelp
            // 
            this.btnHelp.Image = ((System.Drawing.Image)(resources.GetObject("btnHelp.Image")));
            this.btnHelp.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnHelp.ImageDisabled")));
            this.btnHelp.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnHelp.ImagePressed")));
            this.btnHelp.Location = new System.Drawing.Point(171, 7);
            this.btnHelp.Name = "btnHelp";
            this.btnHelp.Size = new System.Drawing.Size(25, 25);
            this.btnHelp.TabIndex = 185;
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
            this.btnExit.TabIndex = 6;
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
            this.btnConfirm.TabIndex = 5;
            this.btnConfirm.Text = "CONFIRM";
            this.btnConfirm.Click += new System.EventHandler(this.btnConfirm_Click);
            // 
            // picTitle
            // 
            this.picTitle.Location = new System.Drawing.Point(11, 7);
            this.picTitle.Name = "picTitle";
            this.picTitle.Size = new System.Drawing.Size(25, 25);
            this.picTitle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            // 
            // frmPickUpStatus
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            this.AutoScroll = true;
            this.ClientSize = new System.Drawing.Size(240, 294);
            this.ControlBox = false;
            this.Controls.Add(this.picTitle);
            this.Controls.Add(this.btnHelp);
            this.Controls.Add(this.lblSelectStatus);
            this.Controls.Add(this.btnExit);
            this.Controls.Add(this.btnConfirm);
            this.Controls.Add(this.listView);
            this.Name = "frmPickUpStatus";
            this.Text = "PARCEL RETAIL";
            this.Load += new System.EventHandler(this.frmPickUpStatus_Load);
            this.ResumeLayout(false);

		}
		#endregion

        public frmPickUpStatus()
        {
            InitializeComponent();
            listView.FullRowSelect = true;
            // Header and label text come from localized resources, replacing the designer strings.
            listView.Columns[0].Text = Properties.Resources.lblColDescription;
            lblSelectStatus.Text = Properties.Resources.lblSelectStatus;
        }

        private void btnConfirm_Click(object sender, System.EventArgs e)
        {
            // Without a selection the dialog stays open with an error sound and message. OK is
            // therefore only returned with statusCode taken from a row.
            if (listView.SelectedIndices.Count > 0)
            {
                statusCode = (string)listView.Items[listView.SelectedIndices[0]].Tag;
                DialogResult = DialogResult.OK;
            }
            else
            {
                Global.PlayAlarm(Global.SoundTypes.ERROR);
                MessageBox.Show(Properties.Resources.msgInvalidStatus,
                    Properties.Resources.msgInvalidEntry, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1);
                Global.FormBringToFront(this);
            }                		
        }

        private void listView_ItemActivate(object sender, EventArgs e)
        {
            // With TwoClick activation, activating a row confirms it through the same path as the
            // Confirm button.
            btnConfirm_Click(sender, e);
        }

        private void frmPickUpStatus_Load(object sender, EventArgs e)
        {
            picTitle.Image = new Bitmap(Assembly.GetExecutingAssembly().GetManifestResourceStream("LorreTro.Images.CustomerOut.png"));

            SqlStmt stmt = new SqlStmt();
            // Only rows with dropdown 11 are listed, sorted by disporder. The developcode column
            // is kept in Tag and the description is shown as the row text.
            stmt.Execute("SELECT * FROM statuscodes WHERE dropdown = 11 ORDER BY disporder");
            listView.Items.Clear();
            while (stmt.Read())
            {
                ListViewItem item = new ListViewItem();
                item.Tag = stmt.fetchFull("developcode");
                // The preselect compares as strings, so a null or unmatched statusCode leaves no
                // row selected.
                if ((string)item.Tag == statusCode)
                {
                    item.Selected = true;
                }
                item.Text = stmt.fetch("description");
                listView.Items.Add(item);
            }
            stmt.Close();                 
        }

        private void btnHelp_Click(object sender, EventArgs e)
        {
            Global.DisplayHelp(this, Properties.Resources.msgHelpPickupStatus);
        }

        private void btnExit_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
        }

    }
}
