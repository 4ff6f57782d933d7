namespace LorreTro
{
    partial class frmPackages
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmPackages));
            this.mainMenu = new System.Windows.Forms.MainMenu();
            this.lblShipmentInfo = new System.Windows.Forms.Label();
            this.lblTotalPackages = new System.Windows.Forms.Label();
            this.btnBack = new System.Windows.Forms.Button();
            this.btnNext = new System.Windows.Forms.Button();
            this.panelBox = new LorreTro.PanelBox();
            this.lblCurrentIndex = new System.Windows.Forms.Label();
            this.btnRightPic = new LorreTro.PictureButton();
            this.btnLeftPic = new LorreTro.PictureButton();
            this.btnAdd = new System.Windows.Forms.Button();
            this.btnDelete = new System.Windows.Forms.Button();
            this.cboPackageType = new System.Windows.Forms.ComboBox();
            this.lblPackageType = new System.Windows.Forms.Label();
            this.cboCountry = new System.Windows.Forms.ComboBox();
            this.lblCountry = new System.Windows.Forms.Label();
            this.lblShipTo = new System.Windows.Forms.Label();
            this.panelBox.SuspendLayout();
            this.SuspendLayout();
            // 
            // lblShipmentInfo
            // 
            this.lblShipmentInfo.Font = new System.Drawing.Font("Tahoma", 11F, System.Drawing.FontStyle.Bold);
            this.lblShipmentInfo.Location = new System.Drawing.Point(3, 5);
            this.lblShipmentInfo.Name = "lblShipmentInfo";
            this.lblShipmentInfo.Size = new System.Drawing.Size(123, 24);
            this.lblShipmentInfo.Text = "Shipment Info";
            // 
            // lblTotalPackages
            // 
            this.lblTotalPackages.Font = new System.Drawing.Font("Tahoma", 10F, System.Drawing.FontStyle.Regular);
            this.lblTotalPackages.Location = new System.Drawing.Point(100, 214);
            this.lblTotalPackages.Name = "lblTotalPackages";
            this.lblTotalPackages.Size = new System.Drawing.Size(129, 20);
            this.lblTotalPackages.Text = "TOTAL PKGS: 3";
            // 
            // btnBack
            // 
            this.btnBack.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnBack.Location = new System.Drawing.Point(8, 245);
            this.btnBack.Name = "btnBack";
            this.btnBack.Size = new System.Drawing.Size(72, 20);
            this.btnBack.TabIndex = 4;
            this.btnBack.Text = "Back";
            // 
            // btnNext
            // 
            this.btnNext.Location = new System.Drawing.Point(158, 245);
            this.btnNext.Name = "btnNext";
            this.btnNext.Size = new System.Drawing.Size(72, 20);
            this.btnNext.TabIndex = 5;
            this.btnNext.Text = "Next";
            this.btnNext.Click += new System.EventHandler(this.btnNext_Click);
            // 
            // panelBox
            // 
            this.panelBox.Controls.Add(this.lblCurrentIndex);
            this.panelBox.Controls.Add(this.btnRightPic);
            this.panelBox.Controls.Add(this.btnLeftPic);
            this.panelBox.Controls.Add(this.btnAdd);
            this.panelBox.Controls.Add(this.btnDelete);
            this.panelBox.Controls.Add(this.cboPackageType);
            this.panelBox.Controls.Add(this.lblPackageType);
            this.panelBox.Location = new System.Drawing.Point(7, 84);
            this.panelBox.Name = "panelBox";
            this.panelBox.Size = new System.Drawing.Size(225, 127);
            // 
            // lblCurrentIndex
            // 
            this.lblCurrentIndex.Font = new System.Drawing.Font("Tahoma", 20F, System.Drawing.FontStyle.Regular);
            this.lblCurrentIndex.Location = new System.Drawing.Point(98, 87);
            this.lblCurrentIndex.Name = "lblCurrentIndex";
            this.lblCurrentIndex.Size = new System.Drawing.Size(25, 33);
            this.lblCurrentIndex.Text = "1";
            // 
            // btnRightPic
            // 
            this.btnRightPic.Image = ((System.Drawing.Image)(resources.GetObject("btnRightPic.Image")));
            this.btnRightPic.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnRightPic.ImageDisabled")));
            this.btnRightPic.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnRightPic.ImagePressed")));
            this.btnRightPic.Location = new System.Drawing.Point(129, 87);
            this.btnRightPic.Name = "btnRightPic";
            this.btnRightPic.Size = new System.Drawing.Size(33, 33);
            this.btnRightPic.TabIndex = 11;
            this.btnRightPic.Click += new System.EventHandler(this.btnRightPic_Click);
            // 
            // btnLeftPic
            // 
            this.btnLeftPic.Image = ((System.Drawing.Image)(resources.GetObject("btnLeftPic.Image")));
            this.btnLeftPic.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnLeftPic.ImageDisabled")));
            this.btnLeftPic.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnLeftPic.ImagePressed")));
            this.btnLeftPic.Location = new System.Drawing.Point(59, 87);
            this.btnLeftPic.Name = "btnLeftPic";
            this.btnLeftPic.Size = new System.Drawing.Size(33, 33);
            this.btnLeftPic.TabIndex = 10;
            this.btnLeftPic.Click += new System.EventHandler(this.btnLeftPic_Click);
            // 
            // btnAdd
            // 
            this.btnAdd.Location = new System.Drawing.Point(139, 61);
            this.btnAdd.Name = "btnAdd";
            this.btnAdd.Size = new System.Drawing.Size(72, 20);
            this.btnAdd.TabIndex = 9;
            this.btnAdd.Text = "Add";
            this.btnAdd.Click += new System.EventHandler(this.btnAdd_Click);
            // 
            // btnDelete
            // 
            this.btnDelete.Location = new System.Drawing.Point(13, 61);
            this.btnDelete.Name = "btnDelete";
            this.btnDelete.Size = new System.Drawing.Size(72, 20);
            this.btnDelete.TabIndex = 8;
            this.btnDelete.Text = "Delete";
            this.btnDelete.Click += new System.EventHandler(this.btnDelete_Click);
            // 
            // cboPackageType
            // 
            this.cboPackageType.Location = new System.Drawing.Point(92, 8);
            this.cboPackageType.Name = "cboPackageType";
            this.cboPackageType.Size = new System.Drawing.Size(129, 22);
            this.cboPackageType.TabIndex = 1;
            // 
            // lblPackageType
            // 
            this.lblPackageType.Location = new System.Drawing.Point(4, 10);
            this.lblPackageType.Name = "lblPackageType";
            this.lblPackageType.Size = new System.Drawing.Size(82, 20);
            this.lblPackageType.Text = "Package Type";
            // 
            // cboCountry
            // 
            this.cboCountry.Location = new System.Drawing.Point(68, 56);
            this.cboCountry.Name = "cboCountry";
            this.cboCountry.Size = new System.Drawing.Size(169, 22);
            this.cboCountry.TabIndex = 10;
            this.cboCountry.SelectedIndexChanged += new System.EventHandler(this.cboCountry_SelectedIndexChanged_1);
            // 
            // lblCountry
            // 
            this.lblCountry.Location = new System.Drawing.Point(4, 58);
            this.lblCountry.Name = "lblCountry";
            this.lblCountry.Size = new System.Drawing.Size(58, 20);
            this.lblCountry.Text = "Country";
            // 
            // lblShipTo
            // 
            this.lblShipTo.Location = new System.Drawing.Point(20, 28);
            this.lblShipTo.Name = "lblShipTo";
            this.lblShipTo.Size = new System.Drawing.Size(60, 20);
            this.lblShipTo.Text = "Ship To:";
            // 
            // frmPackages
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            this.AutoScroll = true;
            this.ClientSize = new System.Drawing.Size(240, 268);
            this.Controls.Add(this.lblShipTo);
            this.Controls.Add(this.cboCountry);
            this.Controls.Add(this.lblCountry);
            this.Controls.Add(this.btnNext);
            this.Controls.Add(this.btnBack);
            this.Controls.Add(this.lblTotalPackages);
            this.Controls.Add(this.lblShipmentInfo);
            this.Controls.Add(this.panelBox);
            this.Menu = this.mainMenu;
            this.Name = "frmPackages";
            this.Text = "Customer Shipment";
            this.Load += new System.EventHandler(this.frmPackages_Load);
            this.panelBox.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        #endregion

        private System.Windows.Forms.MainMenu mainMenu;
        private PanelBox panelBox;
        public System.Windows.Forms.Label lblShipmentInfo;
        private System.Windows.Forms.Label lblPackageType;
        private System.Windows.Forms.ComboBox cboPackageType;
        private System.Windows.Forms.Button btnAdd;
        private System.Windows.Forms.Button btnDelete;
        private System.Windows.Forms.Label lblCurrentIndex;
        private PictureButton btnRightPic;
        private PictureButton btnLeftPic;
        private System.Windows.Forms.Label lblTotalPackages;
        private System.Windows.Forms.Button btnBack;
        private System.Windows.Forms.Button btnNext;
        public System.Windows.Forms.ComboBox cboCountry;
        private System.Windows.Forms.Label lblCountry;
        private System.Windows.Forms.Label lblShipTo;
    }
}
