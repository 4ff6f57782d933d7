/*
 * Collects a consignee's name, attention, address, city, country, province, postal code and phone
 * in public controls, which the calling code reads after the form closes. Next closes the form
 * with OK only when the required fields are filled. Back returns Retry and Main Menu returns Abort
 * through their DialogResult settings. Choosing a country enables or disables the province box and
 * reloads its list for that country.
 */
namespace LorreTro
{
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Windows.Forms;
    using LorreTro.Properties;

    public class frmConsignee : Form
    {
        private Button btnBack;
        private Button btnMainMenu;
        private Button btnNext;
        /// <summary>
        /// Public so the caller can read the chosen country and province after ShowDialog returns.
        /// </summary>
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
                this.DialogResult = DialogResult.OK;
            }
        }

        private void cboCountry_SelectedIndexChanged_1(object sender, EventArgs e)
        {
            // The cast relies on the country list holding CountryObj items, as bound from
            // Global.validCountries in the constructor.
            CountryObj selectedItem = (CountryObj) this.cboCountry.SelectedItem;
            // Province is enabled only when the country requires it, but its list is reloaded
            // either way.
            this.lblProv.Enabled = selectedItem.ProvRequired;
            this.cboProv.Enabled = selectedItem.ProvRequired;
            // Binding a new list replaces the previous country's provinces, so any province picked
            // earlier is lost when the country changes.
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

        /// <summary>
        /// cboProv is a DropDownList, so only listed provinces can be chosen. cboCountry keeps the
        /// default style and also accepts typed text.
        /// </summary>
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
            this.SuspendLayout();
            this.lblConsignee.Font = new Font("Tahoma", 11f, FontStyle.Bold);
            this.lblConsignee.Location = new Point(3, 5);
            this.lblConsignee.Name = "lblConsignee";
            this.lblConsignee.Size = new Size(105, 24);
            this.lblConsignee.Text = "Consignee";
            this.lblName.Location = new Point(3, 30);
            this.lblName.Name = "lblName";
            this.lblName.Size = new Size(62, 20);
            this.lblName.Text = "Name";
            this.txtName.Location = new Point(84, 29);
            this.txtName.Name = "txtName";
            this.txtName.Size = new Size(153, 21);
            this.txtName.TabIndex = 4;
            this.lblAddr1.Location = new Point(3, 84);
            this.lblAddr1.Name = "lblAddr1";
            this.lblAddr1.Size = new Size(62, 20);
            this.lblAddr1.Text = "Address";
            this.txtAddr1.Location = new Point(84, 83);
            this.txtAddr1.Name = "txtAddr1";
            this.txtAddr1.Size = new Size(153, 21);
            this.txtAddr1.TabIndex = 10;
            this.lblCity.Location = new Point(3, 111);
            this.lblCity.Name = "lblCity";
            this.lblCity.Size = new Size(62, 20);
            this.lblCity.Text = "City";
            this.txtCity.Location = new Point(84, 110);
            this.txtCity.Name = "txtCity";
            this.txtCity.Size = new Size(153, 21);
            this.txtCity.TabIndex = 13;
            this.lblProv.Location = new Point(3, 166);
            this.lblProv.Name = "lblProv";
            this.lblProv.Size = new Size(62, 20);
            this.lblProv.Text = "Province";
            this.lblPostalCode.Location = new Point(3, 193);
            this.lblPostalCode.Name = "lblPostalCode";
            this.lblPostalCode.Size = new Size(75, 20);
            this.lblPostalCode.Text = "Postal Code";
            this.txtPostalCode.Location = new Point(84, 192);
            this.txtPostalCode.Name = "txtPostalCode";
            this.txtPostalCode.Size = new Size(153, 21);
            this.txtPostalCode.TabIndex = 19;
            this.lblPhone.Location = new Point(3, 220);
            this.lblPhone.Name = "lblPhone";
            this.lblPhone.Size = new Size(75, 20);
            this.lblPhone.Text = "Phone";
            this.txtPhone.Location = new Point(84, 219);
            this.txtPhone.Name = "txtPhone";
            this.txtPhone.Size = new Size(153, 21);
            this.txtPhone.TabIndex = 25;
            this.btnBack.DialogResult = DialogResult.Retry;
            this.btnBack.Location = new Point(17, 245);
            this.btnBack.Name = "btnBack";
            this.btnBack.Size = new Size(72, 20);
            this.btnBack.TabIndex = 26;
            this.btnBack.Text = "Back";
            this.btnMainMenu.DialogResult = DialogResult.Abort;
            this.btnMainMenu.Location = new Point(135, 3);
            this.btnMainMenu.Name = "btnMainMenu";
            this.btnMainMenu.Size = new Size(91, 20);
            this.btnMainMenu.TabIndex = 27;
            this.btnMainMenu.Text = "Main Menu";
            this.btnNext.Location = new Point(154, 245);
            this.btnNext.Name = "btnNext";
            this.btnNext.Size = new Size(72, 20);
            this.btnNext.TabIndex = 28;
            this.btnNext.Text = "Next";
            this.btnNext.Click += new EventHandler(this.btnNext_Click);
            this.txtAttn.Location = new Point(84, 56);
            this.txtAttn.Name = "txtAttn";
            this.txtAttn.Size = new Size(153, 21);
            this.txtAttn.TabIndex = 6;
            this.lblAttn.Location = new Point(3, 57);
            this.lblAttn.Name = "lblAttn";
            this.lblAttn.Size = new Size(62, 20);
            this.lblAttn.Text = "Attention";
            this.cboProv.DropDownStyle = ComboBoxStyle.DropDownList;
            this.cboProv.Location = new Point(84, 164);
            this.cboProv.Name = "cboProv";
            this.cboProv.Size = new Size(153, 22);
            this.cboProv.TabIndex = 16;
            this.cboCountry.Location = new Point(84, 136);
            this.cboCountry.Name = "cboCountry";
            this.cboCountry.Size = new Size(153, 22);
            this.cboCountry.TabIndex = 15;
            this.cboCountry.SelectedIndexChanged += new EventHandler(this.cboCountry_SelectedIndexChanged_1);
            this.lblCountry.Location = new Point(3, 138);
            this.lblCountry.Name = "lblCountry";
            this.lblCountry.Size = new Size(75, 20);
            this.lblCountry.Text = "Country";
            this.AutoScaleDimensions = new SizeF(96f, 96f);
            this.AutoScaleMode = AutoScaleMode.Dpi;
            this.AutoScroll = true;
            this.ClientSize = new Size(240, 268);
            this.Controls.Add(this.cboCountry);
            this.Controls.Add(this.lblCountry);
            this.Controls.Add(this.cboProv);
            this.Controls.Add(this.lblAttn);
            this.Controls.Add(this.txtAttn);
            this.Controls.Add(this.btnNext);
            this.Controls.Add(this.btnMainMenu);
            this.Controls.Add(this.btnBack);
            this.Controls.Add(this.txtPhone);
            this.Controls.Add(this.lblPhone);
            this.Controls.Add(this.txtPostalCode);
            this.Controls.Add(this.lblPostalCode);
            this.Controls.Add(this.lblProv);
            this.Controls.Add(this.txtCity);
            this.Controls.Add(this.lblCity);
            this.Controls.Add(this.txtAddr1);
            this.Controls.Add(this.lblAddr1);
            this.Controls.Add(this.txtName);
            this.Controls.Add(this.lblName);
            this.Controls.Add(this.lblConsignee);
            this.Menu = this.mainMenu;
            this.Name = "frmConsignee";
            this.Text = "Customer";
            this.ResumeLayout(false);
        }
    }
}
