/*
 * Runs the scanner communication screen, with its labels and buttons retitled from resource
 * strings after the designer layout is built. Pressing sync writes a check-update message into the
 * list box and then calls Global.CheckForUpdate(false). The help button shows the communication
 * help text, and the exit button ends the dialog with Cancel. The sync button starts disabled and
 * both status labels start hidden.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using LorreTro.Properties;

namespace LorreTro
{
    public class frmCommunication : System.Windows.Forms.Form
    {
        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.MainMenu mainMenu1;
        private System.Windows.Forms.Label lblConn;
        private System.Windows.Forms.Label lblUpload;
        private System.Windows.Forms.ListBox lstInfo;
        private System.Windows.Forms.Button btnSync;
        private PictureButton btnExit;
        private PictureButton btnHelp;
        private System.Windows.Forms.PictureBox picTitle;

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmCommunication));
            this.mainMenu1 = new System.Windows.Forms.MainMenu();
            this.lblConn = new System.Windows.Forms.Label();
            this.lblUpload = new System.Windows.Forms.Label();
            this.lstInfo = new System.Windows.Forms.ListBox();
            this.btnSync = new System.Windows.Forms.Button();
            this.btnHelp = new LorreTro.PictureButton();
            this.btnExit = new LorreTro.PictureButton();
            this.picTitle = new System.Windows.Forms.PictureBox();
            this.SuspendLayout();
            // 
            // lblConn
            // 
            this.lblConn.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold);
            this.lblConn.ForeColor = System.Drawing.Color.ForestGreen;
            this.lblConn.Location = new System.Drawing.Point(11, 264);
            this.lblConn.Name = "lblConn";
            this.lblConn.Size = new System.Drawing.Size(219, 20);
            this.lblConn.Text = "Connection Detected";
            this.lblConn.Visible = false;
            // 
            // lblUpload
            // 
            this.lblUpload.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold);
            this.lblUpload.ForeColor = System.Drawing.Color.Red;
            this.lblUpload.Location = new System.Drawing.Point(11, 240);
            this.lblUpload.Name = "lblUpload";
            this.lblUpload.Size = new System.Drawing.Size(219, 20);
            this.lblUpload.Text = "Please upload scan data!";
            this.lblUpload.Visible = false;
            // 
            // lstInfo
            // 
            this.lstInfo.Location = new System.Drawing.Point(10, 90);
            this.lstInfo.Name = "lstInfo";
            this.lstInfo.Size = new System.Drawing.Size(220, 142);
            this.lstInfo.TabIndex = 12;
            // 
            // btnSync
            // 
            this.btnSync.Enabled = false;
            this.btnSync.Location = new System.Drawing.Point(10, 60);
            this.btnSync.Name = "btnSync";
            this.btnSync.Size = new System.Drawing.Size(220, 21);
            this.btnSync.TabIndex = 11;
            this.btnSync.Text = "SYNC SCANNER";
            this.btnSync.Click += new System.EventHandler(this.btnSync_Click);
            // 
            // btnHelp
            // 
            this.btnHelp.Image = ((System.Drawing.Image)(resources.GetObject("btnHelp.Image")));
            this.btnHelp.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnHelp.ImageDisabled")));
            this.btnHelp.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnHelp.ImagePressed")));
            this.btnHelp.Location = new System.Drawing.Point(171, 7);
            this.btnHelp.Name = "btnHelp";
            this.btnHelp.Size = new System.Drawing.Size(25, 25);
            this.btnHelp.TabIndex = 184;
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
            this.btnExit.TabIndex = 179;
            this.btnExit.Click += new System.EventHandler(this.btnExit_Click);
            // 
            // picTitle
            // 
            this.picTitle.Image = ((System.Drawing.Image)(resources.GetObject("picTitle.Image")));
            this.picTitle.Location = new System.Drawing.Point(11, 7);
            this.picTitle.Name = "picTitle";
            this.picTitle.Size = new System.Drawing.Size(25, 25);
            this.picTitle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            // 
            // frmCommunication
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            this.AutoScroll = true;
            this.ClientSize = new System.Drawing.Size(240, 294);
            this.ControlBox = false;
            this.Controls.Add(this.picTitle);
            this.Controls.Add(this.btnHelp);
            this.Controls.Add(this.btnExit);
            this.Controls.Add(this.lblConn);
            this.Controls.Add(this.lblUpload);
            this.Controls.Add(this.lstInfo);
            this.Controls.Add(this.btnSync);
            this.Name = "frmCommunication";
            this.Text = "PARCELHUB RETAIL";
            this.ResumeLayout(false);

        }
        #endregion

        #region My Code
        public frmCommunication()
        {
            InitializeComponent();

            // InitializeComponent must run first, because it creates these controls; the resource
            // text then replaces the designer's literal text.
            btnSync.Text = Resources.lblSyncScanner;
            lblConn.Text = Resources.lblConn;
            lblUpload.Text = Resources.lblUpload;
        }
        private void btnSync_Click(object sender, EventArgs e)
        {
            UpdateInfo(Resources.msgCheckUpdate);
            Global.CheckForUpdate(false);
        }
        /// <summary>
        /// Trims msg and appends it to the end of the list in pieces of at most 35 characters, so
        /// an 80-character message adds lines of 35, 35 and 10. An empty or all-space message adds
        /// nothing, and a null msg throws at Trim.
        /// </summary>
        private void UpdateInfo(string msg)
        {
            string m = msg.Trim();

            int w = 35;

            while (m != "")
            {
                if (m.Length > w)
                {
                    lstInfo.Items.Insert(lstInfo.Items.Count, m.Substring(0, w));
                    m = m.Substring(w);
                }
                else
                {
                    lstInfo.Items.Insert(lstInfo.Items.Count, m);
                    m = "";
                }
            }

            this.lstInfo.Refresh();
            // Selecting the last item brings the newest line into view; on an empty list this sets
            // -1, which means no selection.
            this.lstInfo.SelectedIndex = lstInfo.Items.Count - 1;
        }

        private void btnHelp_Click(object sender, EventArgs e)
        {
            Global.DisplayHelp(this, Resources.msgHelpCommunication);
        }

        private void btnExit_Click(object sender, EventArgs e)
        {
            // On a form shown with ShowDialog, setting DialogResult closes the form and returns
            // Cancel.
            this.DialogResult = DialogResult.Cancel;
        } 
        #endregion
    }
}
