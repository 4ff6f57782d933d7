namespace LorreTro
{
    partial class frmMain
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose( bool disposing )
        {
            if ( disposing && ( components != null ) )
            {
                components.Dispose();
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmMain));
            this.btnDriverOld = new System.Windows.Forms.Button();
            this.btnCustomerOld = new System.Windows.Forms.Button();
            this.btnReportsOld = new System.Windows.Forms.Button();
            this.btnCommunicationOld = new System.Windows.Forms.Button();
            this.btnConfigurationOld = new System.Windows.Forms.Button();
            this.btnExitOld = new System.Windows.Forms.Button();
            this.lblCopyRight = new System.Windows.Forms.Label();
            this.btnSetup = new System.Windows.Forms.Button();
            this.btnCustomerDropOff = new LorreTro.PictureButton();
            this.btnExit = new LorreTro.PictureButton();
            this.btnConfiguration = new LorreTro.PictureButton();
            this.btnCommunication = new LorreTro.PictureButton();
            this.btnReports = new LorreTro.PictureButton();
            this.btnDriverPickup = new LorreTro.PictureButton();
            this.btnDriverDelivery = new LorreTro.PictureButton();
            this.btnCustomerPickup = new LorreTro.PictureButton();
            this.SuspendLayout();
            // 
            // btnDriverOld
            // 
            this.btnDriverOld.Enabled = false;
            this.btnDriverOld.Location = new System.Drawing.Point(30, 37);
            this.btnDriverOld.Name = "btnDriverOld";
            this.btnDriverOld.Size = new System.Drawing.Size(173, 25);
            this.btnDriverOld.TabIndex = 1;
            this.btnDriverOld.Text = "DRIVER";
            this.btnDriverOld.Visible = false;
            this.btnDriverOld.Click += new System.EventHandler(this.btnDriver_Click);
            // 
            // btnCustomerOld
            // 
            this.btnCustomerOld.Enabled = false;
            this.btnCustomerOld.Location = new System.Drawing.Point(30, 68);
            this.btnCustomerOld.Name = "btnCustomerOld";
            this.btnCustomerOld.Size = new System.Drawing.Size(173, 25);
            this.btnCustomerOld.TabIndex = 2;
            this.btnCustomerOld.Text = "CUSTOMER";
            this.btnCustomerOld.Visible = false;
            this.btnCustomerOld.Click += new System.EventHandler(this.btnCustomer_Click);
            // 
            // btnReportsOld
            // 
            this.btnReportsOld.Enabled = false;
            this.btnReportsOld.Location = new System.Drawing.Point(30, 99);
            this.btnReportsOld.Name = "btnReportsOld";
            this.btnReportsOld.Size = new System.Drawing.Size(173, 25);
            this.btnReportsOld.TabIndex = 3;
            this.btnReportsOld.Text = "REPORTS";
            this.btnReportsOld.Visible = false;
            this.btnReportsOld.Click += new System.EventHandler(this.btnReports_Click);
            // 
            // btnCommunicationOld
            // 
            this.btnCommunicationOld.Enabled = false;
            this.btnCommunicationOld.Location = new System.Drawing.Point(30, 130);
            this.btnCommunicationOld.Name = "btnCommunicationOld";
            this.btnCommunicationOld.Size = new System.Drawing.Size(173, 25);
            this.btnCommunicationOld.TabIndex = 4;
            this.btnCommunicationOld.Text = "COMMUNICATION";
            this.btnCommunicationOld.Visible = false;
            this.btnCommunicationOld.Click += new System.EventHandler(this.btnCommunication_Click);
            // 
            // btnConfigurationOld
            // 
            this.btnConfigurationOld.Enabled = false;
            this.btnConfigurationOld.Location = new System.Drawing.Point(30, 161);
            this.btnConfigurationOld.Name = "btnConfigurationOld";
            this.btnConfigurationOld.Size = new System.Drawing.Size(173, 25);
            this.btnConfigurationOld.TabIndex = 5;
            this.btnConfigurationOld.Text = "CONFIGURATION";
            this.btnConfigurationOld.Visible = false;
            this.btnConfigurationOld.Click += new System.EventHandler(this.btnConfiguration_Click);
            // 
            // btnExitOld
            // 
            this.btnExitOld.Enabled = false;
            this.btnExitOld.Location = new System.Drawing.Point(30, 223);
            this.btnExitOld.Name = "btnExitOld";
            this.btnExitOld.Size = new System.Drawing.Size(173, 25);
            this.btnExitOld.TabIndex = 8;
            this.btnExitOld.Text = "EXIT";
            this.btnExitOld.Visible = false;
            this.btnExitOld.Click += new System.EventHandler(this.btnExit_Click);
            // 
            // lblCopyRight
            // 
            this.lblCopyRight.Location = new System.Drawing.Point(41, 271);
            this.lblCopyRight.Name = "lblCopyRight";
            this.lblCopyRight.Size = new System.Drawing.Size(162, 20);
            this.lblCopyRight.Text = "Copyright © 2011 Parcelco Inc.";
            // 
            // btnSetup
            // 
            this.btnSetup.Enabled = false;
            this.btnSetup.Location = new System.Drawing.Point(30, 192);
            this.btnSetup.Name = "btnSetup";
            this.btnSetup.Size = new System.Drawing.Size(173, 25);
            this.btnSetup.TabIndex = 6;
            this.btnSetup.Text = "BLUETOOTH SETUP";
            this.btnSetup.Visible = false;
            this.btnSetup.Click += new System.EventHandler(this.btnSetup_Click);
            // 
            // btnCustomerDropOff
            // 
            this.btnCustomerDropOff.Image = ((System.Drawing.Image)(resources.GetObject("btnCustomerDropOff.Image")));
            this.btnCustomerDropOff.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnCustomerDropOff.ImageDisabled")));
            this.btnCustomerDropOff.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnCustomerDropOff.ImagePressed")));
            this.btnCustomerDropOff.Location = new System.Drawing.Point(34, 118);
            this.btnCustomerDropOff.Name = "btnCustomerDropOff";
            this.btnCustomerDropOff.Size = new System.Drawing.Size(80, 80);
            this.btnCustomerDropOff.TabIndex = 24;
            this.btnCustomerDropOff.Click += new System.EventHandler(this.btnCustomerDropOff_Click);
            // 
            // btnExit
            // 
            this.btnExit.Image = ((System.Drawing.Image)(resources.GetObject("btnExit.Image")));
            this.btnExit.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnExit.ImageDisabled")));
            this.btnExit.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnExit.ImagePressed")));
            this.btnExit.Location = new System.Drawing.Point(169, 208);
            this.btnExit.Name = "btnExit";
            this.btnExit.Size = new System.Drawing.Size(35, 35);
            this.btnExit.TabIndex = 23;
            this.btnExit.Click += new System.EventHandler(this.btnExit_Click);
            // 
            // btnConfiguration
            // 
            this.btnConfiguration.Image = ((System.Drawing.Image)(resources.GetObject("btnConfiguration.Image")));
            this.btnConfiguration.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnConfiguration.ImageDisabled")));
            this.btnConfiguration.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnConfiguration.ImagePressed")));
            this.btnConfiguration.Location = new System.Drawing.Point(124, 208);
            this.btnConfiguration.Name = "btnConfiguration";
            this.btnConfiguration.Size = new System.Drawing.Size(35, 35);
            this.btnConfiguration.TabIndex = 22;
            this.btnConfiguration.Click += new System.EventHandler(this.btnConfiguration_Click);
            // 
            // btnCommunication
            // 
            this.btnCommunication.Image = ((System.Drawing.Image)(resources.GetObject("btnCommunication.Image")));
            this.btnCommunication.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnCommunication.ImageDisabled")));
            this.btnCommunication.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnCommunication.ImagePressed")));
            this.btnCommunication.Location = new System.Drawing.Point(79, 208);
            this.btnCommunication.Name = "btnCommunication";
            this.btnCommunication.Size = new System.Drawing.Size(35, 35);
            this.btnCommunication.TabIndex = 21;
            this.btnCommunication.Click += new System.EventHandler(this.btnCommunication_Click);
            // 
            // btnReports
            // 
            this.btnReports.Image = ((System.Drawing.Image)(resources.GetObject("btnReports.Image")));
            this.btnReports.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnReports.ImageDisabled")));
            this.btnReports.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnReports.ImagePressed")));
            this.btnReports.Location = new System.Drawing.Point(35, 208);
            this.btnReports.Name = "btnReports";
            this.btnReports.Size = new System.Drawing.Size(35, 35);
            this.btnReports.TabIndex = 20;
            this.btnReports.Click += new System.EventHandler(this.btnReports_Click);
            // 
            // btnDriverPickup
            // 
            this.btnDriverPickup.Image = ((System.Drawing.Image)(resources.GetObject("btnDriverPickup.Image")));
            this.btnDriverPickup.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnDriverPickup.ImageDisabled")));
            this.btnDriverPickup.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnDriverPickup.ImagePressed")));
            this.btnDriverPickup.Location = new System.Drawing.Point(124, 118);
            this.btnDriverPickup.Name = "btnDriverPickup";
            this.btnDriverPickup.Size = new System.Drawing.Size(80, 80);
            this.btnDriverPickup.TabIndex = 19;
            this.btnDriverPickup.Click += new System.EventHandler(this.btnDriverPickup_Click);
            // 
            // btnDriverDelivery
            // 
            this.btnDriverDelivery.Image = ((System.Drawing.Image)(resources.GetObject("btnDriverDelivery.Image")));
            this.btnDriverDelivery.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnDriverDelivery.ImageDisabled")));
            this.btnDriverDelivery.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnDriverDelivery.ImagePressed")));
            this.btnDriverDelivery.Location = new System.Drawing.Point(124, 28);
            this.btnDriverDelivery.Name = "btnDriverDelivery";
            this.btnDriverDelivery.Size = new System.Drawing.Size(80, 80);
            this.btnDriverDelivery.TabIndex = 17;
            this.btnDriverDelivery.Click += new System.EventHandler(this.btnDriverDelivery_Click);
            // 
            // btnCustomerPickup
            // 
            this.btnCustomerPickup.Image = ((System.Drawing.Image)(resources.GetObject("btnCustomerPickup.Image")));
            this.btnCustomerPickup.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnCustomerPickup.ImageDisabled")));
            this.btnCustomerPickup.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnCustomerPickup.ImagePressed")));
            this.btnCustomerPickup.Location = new System.Drawing.Point(34, 28);
            this.btnCustomerPickup.Name = "btnCustomerPickup";
            this.btnCustomerPickup.Size = new System.Drawing.Size(80, 80);
            this.btnCustomerPickup.TabIndex = 14;
            this.btnCustomerPickup.Click += new System.EventHandler(this.btnCustomerPickup_Click);
            // 
            // frmMain
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            this.AutoScroll = true;
            this.ClientSize = new System.Drawing.Size(240, 294);
            this.ControlBox = false;
            this.Controls.Add(this.btnCustomerDropOff);
            this.Controls.Add(this.btnExit);
            this.Controls.Add(this.btnConfiguration);
            this.Controls.Add(this.btnCommunication);
            this.Controls.Add(this.btnReports);
            this.Controls.Add(this.btnDriverPickup);
            this.Controls.Add(this.btnDriverDelivery);
            this.Controls.Add(this.btnCustomerPickup);
            this.Controls.Add(this.btnSetup);
            this.Controls.Add(this.lblCopyRight);
            this.Controls.Add(this.btnExitOld);
            this.Controls.Add(this.btnConfigurationOld);
            this.Controls.Add(this.btnCommunicationOld);
            this.Controls.Add(this.btnReportsOld);
            this.Controls.Add(this.btnCustomerOld);
            this.Controls.Add(this.btnDriverOld);
            this.Name = "frmMain";
            this.Text = "PARCELCO RETAIL";
            this.Load += new System.EventHandler(this.frmMain_Load);
            this.Closed += new System.EventHandler(this.frmMain_Closed);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Button btnDriverOld;
        private System.Windows.Forms.Button btnCustomerOld;
        private System.Windows.Forms.Button btnReportsOld;
        private System.Windows.Forms.Button btnCommunicationOld;
        private System.Windows.Forms.Button btnConfigurationOld;
        private System.Windows.Forms.Button btnExitOld;
        private System.Windows.Forms.Label lblCopyRight;
        private System.Windows.Forms.Button btnSetup;
        public LorreTro.PictureButton btnDriverDelivery;
        public LorreTro.PictureButton btnDriverPickup;
        public LorreTro.PictureButton btnReports;
        public LorreTro.PictureButton btnCommunication;
        public LorreTro.PictureButton btnConfiguration;
        public LorreTro.PictureButton btnExit;
        public LorreTro.PictureButton btnCustomerPickup;
        public LorreTro.PictureButton btnCustomerDropOff;
    }
}
