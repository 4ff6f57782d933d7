/*
 * Offers customer drop-off and pick-up. Each opens the package scan form modally under a matching
 * Global.ScanMode, which is reset to NONE once the scan form closes.
 */
using System;
using System.Drawing;
using System.Windows.Forms;


namespace LorreTro
{
    public class frmCustomerMenu : Form
    {
        private System.ComponentModel.IContainer components = null;
        private Button btnExit;
        private Button btnPickUp;
        private Button btnDropOff;
        private Label lblMainMenu;

        public frmCustomerMenu()
        {
            InitializeComponent();
        }

        private void btnPickUp_Click(object sender, EventArgs e)
        {
            // The mode is set before the scan form is constructed and stays set only while that
            // form is open.
            Global.ScanMode = Global.ModeType.CUSTOMER_OUTBOUND;
            frmPkgScan f = new frmPkgScan();
            f.ShowDialog();
            // A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            // explicitly.
            f.Dispose();
            f = null;
            Global.ScanMode = Global.ModeType.NONE;
            // Puts this menu back in front once the scan form has closed.
            Global.FormBringToFront(this);
        }

        private void btnDropOff_Click(object sender, EventArgs e)
        {
            Global.ScanMode = Global.ModeType.CUSTOMER_INBOUND;
            frmPkgScan f = new frmPkgScan();
            f.ShowDialog();
            f.Dispose();
            f = null;
            Global.ScanMode = Global.ModeType.NONE;
            Global.FormBringToFront(this);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// btnExit has no Click handler; its DialogResult closes this form when it is shown with
        /// ShowDialog.
        /// </summary>
        private void InitializeComponent()
        {
            this.btnExit = new Button();
            this.btnPickUp = new Button();
            this.btnDropOff = new Button();
            this.lblMainMenu = new Label();
            this.SuspendLayout();
            // 
            // btnExit
            // 
            this.btnExit.DialogResult = DialogResult.OK;
            this.btnExit.Location = new Point(30, 165);
            this.btnExit.Name = "btnExit";
            this.btnExit.Size = new Size(180, 25);
            this.btnExit.TabIndex = 2;
            this.btnExit.Text = "MAIN MENU";
            // 
            // btnPickUp
            // 
            this.btnPickUp.Location = new Point(30, 115);
            this.btnPickUp.Name = "btnPickUp";
            this.btnPickUp.Size = new Size(180, 25);
            this.btnPickUp.TabIndex = 1;
            this.btnPickUp.Text = "CUSTOMER PICK-UP";
            this.btnPickUp.Click += new EventHandler(this.btnPickUp_Click);
            // 
            // btnDropOff
            // 
            this.btnDropOff.Location = new Point(30, 65);
            this.btnDropOff.Name = "btnDropOff";
            this.btnDropOff.Size = new Size(180, 25);
            this.btnDropOff.TabIndex = 0;
            this.btnDropOff.Text = "CUSTOMER DROP-OFF";
            this.btnDropOff.Click += new EventHandler(this.btnDropOff_Click);
            // 
            // lblMainMenu
            // 
            this.lblMainMenu.Font = new Font("Tahoma", 14F, FontStyle.Bold);
            this.lblMainMenu.Location = new Point(4, 4);
            this.lblMainMenu.Name = "lblMainMenu";
            this.lblMainMenu.Size = new Size(200, 24);
            this.lblMainMenu.Text = "Customer Menu";
            // 
            // frmCustomerMenu
            // 
            this.AutoScaleDimensions = new SizeF(96F, 96F);
            this.AutoScaleMode = AutoScaleMode.Dpi;
            this.AutoScroll = true;
            this.ClientSize = new Size(240, 294);
            this.ControlBox = false;
            this.Controls.Add(this.btnExit);
            this.Controls.Add(this.btnPickUp);
            this.Controls.Add(this.btnDropOff);
            this.Controls.Add(this.lblMainMenu);
            this.Name = "frmCustomerMenu";
            this.Text = "PARCEL COUNTER";
            this.ResumeLayout(false);
        }
    }
}
