namespace LorreTro
{
    using NorleRio;
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Reflection;
    using System.Windows.Forms;
    using LorreTro.Properties;

    public class frmEnterAccount : Form
    {
        /// <summary>
        /// Stays empty unless Confirm passes validation.
        /// </summary>
        public string account = "";
        private PictureButton btnConfirm;
        private IContainer components;
        private Label lblDescription;
        private Label lblEnterAccount;
        private Keypop keybd;
        private MainMenu mainMenu1;
        private PictureBox picTitle;
        private MyTextBox txtAccount;

        public frmEnterAccount()
        {
            this.InitializeComponent();
            this.keybd = new Keypop();
            this.keybd.Add(this.txtAccount, Resources.msgUPSAccount);
            this.lblEnterAccount.Text = Resources.lblEnterAccount;
            this.lblDescription.Text = Resources.msgEnterUPSAccount;
        }

        private void btnConfirm_Click(object sender, EventArgs e)
        {
            // Only the trimmed length is checked here; the key handlers below limit which
            // characters get in and force upper case.
            if (this.txtAccount.Text.Trim().Length != 6)
            {
                Global.PlayAlarm(Global.SoundTypes.ERROR);
                MessageBox.Show(Resources.msgInvalidAccount, Resources.msgInvalidEntry, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1);
                // Pulls this form back to the front after the message box closes.
                Global.FormBringToFront(this);
            }
            else
            {
                // Holds the trimmed value, so padding typed around the six characters never
                // reaches the caller.
                this.account = this.txtAccount.Text.Trim();
                // Setting DialogResult closes the form when it is shown modally.
                base.DialogResult = DialogResult.OK;
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void frmEnterAccount_Load(object sender, EventArgs e)
        {
            this.picTitle.Image = new Bitmap(Assembly.GetExecutingAssembly().GetManifestResourceStream("LorreTro.Images.CustomerOut.png"));
        }

        private void InitializeComponent()
        {
            ComponentResourceManager resources = new ComponentResourceManager(typeof(frmEnterAccount));
            this.mainMenu1 = new MainMenu();
            this.lblDescription = new Label();
            this.lblEnterAccount = new Label();
            this.picTitle = new PictureBox();
            this.txtAccount = new MyTextBox();
            this.btnConfirm = new PictureButton();
            base.SuspendLayout();
            this.lblDescription.Location = new Point(10, 0x4c);
            this.lblDescription.Name = "lblDescription";
            this.lblDescription.Size = new Size(0xdf, 40);
            this.lblDescription.Text = "Please enter the shipper’s UPS Account Number as it appears on this package  ";
            this.lblEnterAccount.Font = new Font("Tahoma", 11f, FontStyle.Bold);
            this.lblEnterAccount.Location = new Point(10, 40);
            this.lblEnterAccount.Name = "lblEnterAccount";
            this.lblEnterAccount.Size = new Size(0xcf, 0x12);
            this.lblEnterAccount.Text = "Enter Shipper Number";
            this.picTitle.Location = new Point(11, 7);
            this.picTitle.Name = "picTitle";
            this.picTitle.Size = new Size(0x19, 0x19);
            this.picTitle.SizeMode = PictureBoxSizeMode.StretchImage;
            this.txtAccount.Location = new Point(50, 140);
            this.txtAccount.Name = "txtAccount";
            this.txtAccount.Size = new Size(0x88, 0x15);
            this.txtAccount.TabIndex = 0xaf;
            this.txtAccount.KeyPress += new KeyPressEventHandler(this.txtAccount_KeyPress);
            this.txtAccount.KeyUp += new KeyEventHandler(this.txtAccount_KeyUp);
            this.btnConfirm.Image = (Image) resources.GetObject("btnConfirm.Image");
            this.btnConfirm.ImageDisabled = (Image) resources.GetObject("btnConfirm.ImageDisabled");
            this.btnConfirm.ImagePressed = (Image) resources.GetObject("btnConfirm.ImagePressed");
            this.btnConfirm.Location = new Point(0xcd, 260);
            this.btnConfirm.Name = "btnConfirm";
            this.btnConfirm.Size = new Size(0x19, 0x19);
            this.btnConfirm.TabIndex = 14;
            this.btnConfirm.Text = "CONFIRM";
            this.btnConfirm.Click += new EventHandler(this.btnConfirm_Click);
            base.AutoScaleDimensions = new SizeF(96f, 96f);
            base.AutoScaleMode = AutoScaleMode.Dpi;
            base.AutoScroll = true;
            base.ClientSize = new Size(240, 0x126);
            base.ControlBox = false;
            base.Controls.Add(this.picTitle);
            base.Controls.Add(this.txtAccount);
            base.Controls.Add(this.btnConfirm);
            base.Controls.Add(this.lblDescription);
            base.Controls.Add(this.lblEnterAccount);
            base.Name = "frmEnterAccount";
            this.Text = "UPS RETAIL";
            base.Load += new EventHandler(this.frmEnterAccount_Load);
            base.ResumeLayout(false);
        }

        private void txtAccount_KeyPress(object sender, KeyPressEventArgs e)
        {
            Global.AlphaNumOnly(e);
        }

        private void txtAccount_KeyUp(object sender, KeyEventArgs e)
        {
            Global.TextBoxToUpper((TextBox) sender);
        }
    }

    public class frmConsignee : Form
    {
        private Button btnBack;
        private Button btnMainMenu;
        private Button btnNext;
        public ComboBox cboCountry;
        public ComboBox cboProv;
        private IContainer components;
        private Label lblAddr1;
        public Label lblConsignee;
        private Label lblCity;
        private Label lblCountry;
        private Label lblName;
        private Label lblPhone;
        private Label lblPostalCode;
        private Label lblProv;
        private MainMenu mainMenu;
        public TextBox txtAddr1;
        public TextBox txtAttn;
        private Label lblAttn;
        public TextBox txtCity;
        public TextBox txtName;
        public TextBox txtPhone;
        public TextBox txtPostalCode;

        public frmConsignee()
        {
            this.InitializeComponent();
            // The SelectedIndexChanged handler is already attached here, so a selection change
            // made by this binding also reloads the provinces.
            this.cboCountry.DataSource = Global.validCountries;
        }

        private void btnNext_Click(object sender, EventArgs e)
        {
            // The && chain stops at the first empty field, so only that field's message shows, and
            // the order here sets which one the user sees first. Postal code and province are not
            // checked.
            if (((Global.IsControlPopulated(this.txtName, Resources.msgInvalidName) && Global.IsControlPopulated(this.txtAttn, Resources.msgInvalidAttn)) && (Global.IsControlPopulated(this.txtAddr1, Resources.msgInvalidAddress) && Global.IsControlPopulated(this.txtCity, Resources.msgInvalidCity))) && (Global.IsControlPopulated(this.cboCountry, Resources.msgInvalidCountry) && Global.IsControlPopulated(this.txtPhone, Resources.msgInvalidPhone)))
            {
                base.DialogResult = DialogResult.OK;
            }
        }

        private void cboCountry_SelectedIndexChanged_1(object sender, EventArgs e)
        {
            CountryObj selectedItem = (CountryObj) this.cboCountry.SelectedItem;
            // Province is enabled only when the country requires it, but its list is reloaded
            // either way.
            this.lblProv.Enabled = selectedItem.ProvRequired;
            this.cboProv.Enabled = selectedItem.ProvRequired;
            this.cboProv.DataSource = Classes.LoadProvinces(selectedItem.Code);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.mainMenu = new MainMenu();
            this.lblConsignee = new Label();
            this.lblName = new Label();
            this.txtName = new TextBox();
            this.lblAddr1 = new Label();
            this.txtAddr1 = new TextBox();
            this.lblCity = new Label();
            this.txtCity = new TextBox();
            this.lblProv = new Label();
            this.lblPostalCode = new Label();
            this.txtPostalCode = new TextBox();
            this.lblPhone = new Label();
            this.txtPhone = new TextBox();
            this.btnBack = new Button();
            this.btnMainMenu = new Button();
            this.btnNext = new Button();
            this.txtAttn = new TextBox();
            this.lblAttn = new Label();
            this.cboProv = new ComboBox();
            this.cboCountry = new ComboBox();
            this.lblCountry = new Label();
            base.SuspendLayout();
            this.lblConsignee.Font = new Font("Tahoma", 11f, FontStyle.Bold);
            this.lblConsignee.Location = new Point(3, 5);
            this.lblConsignee.Name = "lblConsignee";
            this.lblConsignee.Size = new Size(0x69, 0x18);
            this.lblConsignee.Text = "Consignee";
            this.lblName.Location = new Point(3, 30);
            this.lblName.Name = "lblName";
            this.lblName.Size = new Size(0x3e, 20);
            this.lblName.Text = "Name";
            this.txtName.Location = new Point(0x54, 0x1d);
            this.txtName.Name = "txtName";
            this.txtName.Size = new Size(0x99, 0x15);
            this.txtName.TabIndex = 4;
            this.lblAddr1.Location = new Point(3, 0x54);
            this.lblAddr1.Name = "lblAddr1";
            this.lblAddr1.Size = new Size(0x3e, 20);
            this.lblAddr1.Text = "Address";
            this.txtAddr1.Location = new Point(0x54, 0x53);
            this.txtAddr1.Name = "txtAddr1";
            this.txtAddr1.Size = new Size(0x99, 0x15);
            this.txtAddr1.TabIndex = 10;
            this.lblCity.Location = new Point(3, 0x6f);
            this.lblCity.Name = "lblCity";
            this.lblCity.Size = new Size(0x3e, 20);
            this.lblCity.Text = "City";
            this.txtCity.Location = new Point(0x54, 110);
            this.txtCity.Name = "txtCity";
            this.txtCity.Size = new Size(0x99, 0x15);
            this.txtCity.TabIndex = 13;
            this.lblProv.Location = new Point(3, 0xa6);
            this.lblProv.Name = "lblProv";
            this.lblProv.Size = new Size(0x3e, 20);
            this.lblProv.Text = "Province";
            this.lblPostalCode.Location = new Point(3, 0xc1);
            this.lblPostalCode.Name = "lblPostalCode";
            this.lblPostalCode.Size = new Size(0x4b, 20);
            this.lblPostalCode.Text = "Postal Code";
            this.txtPostalCode.Location = new Point(0x54, 0xc0);
            this.txtPostalCode.Name = "txtPostalCode";
            this.txtPostalCode.Size = new Size(0x99, 0x15);
            this.txtPostalCode.TabIndex = 0x13;
            this.lblPhone.Location = new Point(3, 220);
            this.lblPhone.Name = "lblPhone";
            this.lblPhone.Size = new Size(0x4b, 20);
            this.lblPhone.Text = "Phone";
            this.txtPhone.Location = new Point(0x54, 0xdb);
            this.txtPhone.Name = "txtPhone";
            this.txtPhone.Size = new Size(0x99, 0x15);
            this.txtPhone.TabIndex = 0x19;
            this.btnBack.DialogResult = DialogResult.Retry;
            this.btnBack.Location = new Point(0x11, 0xf5);
            this.btnBack.Name = "btnBack";
            this.btnBack.Size = new Size(0x48, 20);
            this.btnBack.TabIndex = 0x1a;
            this.btnBack.Text = "Back";
            this.btnMainMenu.DialogResult = DialogResult.Abort;
            this.btnMainMenu.Location = new Point(0x87, 3);
            this.btnMainMenu.Name = "btnMainMenu";
            this.btnMainMenu.Size = new Size(0x5b, 20);
            this.btnMainMenu.TabIndex = 0x1b;
            this.btnMainMenu.Text = "Main Menu";
            this.btnNext.Location = new Point(0x9a, 0xf5);
            this.btnNext.Name = "btnNext";
            this.btnNext.Size = new Size(0x48, 20);
            this.btnNext.TabIndex = 0x1c;
            this.btnNext.Text = "Next";
            this.btnNext.Click += new EventHandler(this.btnNext_Click);
            this.txtAttn.Location = new Point(0x54, 0x38);
            this.txtAttn.Name = "txtAttn";
            this.txtAttn.Size = new Size(0x99, 0x15);
            this.txtAttn.TabIndex = 6;
            this.lblAttn.Location = new Point(3, 0x39);
            this.lblAttn.Name = "lblAttn";
            this.lblAttn.Size = new Size(0x3e, 20);
            this.lblAttn.Text = "Attention";
            this.cboProv.DropDownStyle = ComboBoxStyle.DropDownList;
            this.cboProv.Location = new Point(0x54, 0xa4);
            this.cboProv.Name = "cboProv";
            this.cboProv.Size = new Size(0x99, 0x16);
            this.cboProv.TabIndex = 0x10;
            this.cboCountry.Location = new Point(0x54, 0x88);
            this.cboCountry.Name = "cboCountry";
            this.cboCountry.Size = new Size(0x99, 0x16);
            this.cboCountry.TabIndex = 15;
            this.cboCountry.SelectedIndexChanged += new EventHandler(this.cboCountry_SelectedIndexChanged_1);
            this.lblCountry.Location = new Point(3, 0x8a);
            this.lblCountry.Name = "lblCountry";
            this.lblCountry.Size = new Size(0x4b, 20);
            this.lblCountry.Text = "Country";
            base.AutoScaleDimensions = new SizeF(96f, 96f);
            base.AutoScaleMode = AutoScaleMode.Dpi;
            base.AutoScroll = true;
            base.ClientSize = new Size(240, 0x10c);
            base.Controls.Add(this.cboCountry);
            base.Controls.Add(this.lblCountry);
            base.Controls.Add(this.cboProv);
            base.Controls.Add(this.lblAttn);
            base.Controls.Add(this.txtAttn);
            base.Controls.Add(this.btnNext);
            base.Controls.Add(this.btnMainMenu);
            base.Controls.Add(this.btnBack);
            base.Controls.Add(this.txtPhone);
            base.Controls.Add(this.lblPhone);
            base.Controls.Add(this.txtPostalCode);
            base.Controls.Add(this.lblPostalCode);
            base.Controls.Add(this.lblProv);
            base.Controls.Add(this.txtCity);
            base.Controls.Add(this.lblCity);
            base.Controls.Add(this.txtAddr1);
            base.Controls.Add(this.lblAddr1);
            base.Controls.Add(this.txtName);
            base.Controls.Add(this.lblName);
            base.Controls.Add(this.lblConsignee);
            base.Menu = this.mainMenu;
            base.Name = "frmConsignee";
            this.Text = "Customer";
            base.ResumeLayout(false);
        }
    }
}
