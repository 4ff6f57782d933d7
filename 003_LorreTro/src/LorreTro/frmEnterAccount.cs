/*
 * Collects a six-character account number in a modal dialog. Keystrokes in the text box are
 * filtered as they are pressed and upper-cased as each key is released. Confirm either rejects the
 * entry with an alarm and a message or stores the trimmed text in account and returns OK. The
 * title image is loaded from an embedded resource when the form loads, not in the designer code.
 */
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
            // keybd is created only after InitializeComponent, because it is handed txtAccount,
            // which is still null before that call.
            this.keybd = new Keypop();
            this.keybd.Add(this.txtAccount, Resources.msgUPSAccount);
            // These run after InitializeComponent so the resource strings replace the designer
            // texts of both labels.
            this.lblEnterAccount.Text = Resources.lblEnterAccount;
            this.lblDescription.Text = Resources.msgEnterUPSAccount;
        }

        /// <summary>
        /// For example, " AB12C3 " trims to six characters and is accepted as "AB12C3", while
        /// "AB12" fails the check.
        /// </summary>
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
                this.DialogResult = DialogResult.OK;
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
            // GetManifestResourceStream returns null when no embedded resource has exactly this
            // name.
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
            this.SuspendLayout();
            this.lblDescription.Location = new Point(10, 76);
            this.lblDescription.Name = "lblDescription";
            this.lblDescription.Size = new Size(223, 40);
            this.lblDescription.Text = "Please enter the shipper’s UPS Account Number as it appears on this package  ";
            this.lblEnterAccount.Font = new Font("Tahoma", 11f, FontStyle.Bold);
            this.lblEnterAccount.Location = new Point(10, 40);
            this.lblEnterAccount.Name = "lblEnterAccount";
            this.lblEnterAccount.Size = new Size(207, 18);
            this.lblEnterAccount.Text = "Enter Shipper Number";
            this.picTitle.Location = new Point(11, 7);
            this.picTitle.Name = "picTitle";
            this.picTitle.Size = new Size(25, 25);
            this.picTitle.SizeMode = PictureBoxSizeMode.StretchImage;
            this.txtAccount.Location = new Point(50, 140);
            this.txtAccount.Name = "txtAccount";
            this.txtAccount.Size = new Size(136, 21);
            this.txtAccount.TabIndex = 175;
            this.txtAccount.KeyPress += new KeyPressEventHandler(this.txtAccount_KeyPress);
            this.txtAccount.KeyUp += new KeyEventHandler(this.txtAccount_KeyUp);
            this.btnConfirm.Image = (Image) resources.GetObject("btnConfirm.Image");
            this.btnConfirm.ImageDisabled = (Image) resources.GetObject("btnConfirm.ImageDisabled");
            this.btnConfirm.ImagePressed = (Image) resources.GetObject("btnConfirm.ImagePressed");
            this.btnConfirm.Location = new Point(205, 260);
            this.btnConfirm.Name = "btnConfirm";
            this.btnConfirm.Size = new Size(25, 25);
            this.btnConfirm.TabIndex = 14;
            this.btnConfirm.Text = "CONFIRM";
            this.btnConfirm.Click += new EventHandler(this.btnConfirm_Click);
            this.AutoScaleDimensions = new SizeF(96f, 96f);
            this.AutoScaleMode = AutoScaleMode.Dpi;
            this.AutoScroll = true;
            this.ClientSize = new Size(240, 294);
            this.ControlBox = false;
            this.Controls.Add(this.picTitle);
            this.Controls.Add(this.txtAccount);
            this.Controls.Add(this.btnConfirm);
            this.Controls.Add(this.lblDescription);
            this.Controls.Add(this.lblEnterAccount);
            this.Name = "frmEnterAccount";
            this.Text = "UPS RETAIL";
            this.Load += new EventHandler(this.frmEnterAccount_Load);
            this.ResumeLayout(false);
        }

        private void txtAccount_KeyPress(object sender, KeyPressEventArgs e)
        {
            // KeyPress fires before the typed character is inserted into the box.
            Global.AlphaNumOnly(e);
        }

        private void txtAccount_KeyUp(object sender, KeyEventArgs e)
        {
            // KeyUp fires after the character is already in the text, so the conversion also
            // covers the key just entered.
            Global.TextBoxToUpper((TextBox) sender);
        }
    }
}
