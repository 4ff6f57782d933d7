/*
 * Shows the stored location, address, OS and app versions, device ID and a masked TOD key, and
 * lets an administrator change the location and commission the device through the web service.
 * Load reads MyAppSettings, and the Commissioned flag decides whether the location box and
 * commission button start usable. An admin login is needed to unlock them again. SaveParams checks
 * the location and saves it. Commissioning calls SaveParams first, so the request and the stored
 * setting carry the same location. A successful commission stores the returned key and sets
 * Commissioned, so later loads keep the button hidden.
 */
using System;
using System.Data.SqlServerCe;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Reflection;
using Microsoft.Win32;
using Symbol.Barcode;
using NorleRio;
using InTheHand.Net;
using LorreTro.TODWebReference;

namespace LorreTro
{
	public class frmConfiguration : Form
	{
		private Keypop keybd = null;
		private System.ComponentModel.IContainer components = null;
		private System.Windows.Forms.MainMenu mainMenu1;
		private System.Windows.Forms.Label lblLocation;
		private NorleRio.MyTextBox txtLocation;
		private System.Windows.Forms.Label lblAddress;
		private System.Windows.Forms.Label lblAddrName;
		private System.Windows.Forms.Label lblAddrLine1;
		private System.Windows.Forms.Label lblAddrCity;
		private System.Windows.Forms.Label lblAddrPostal;
		private System.Windows.Forms.Label lblOSVersion;
		private System.Windows.Forms.Label lblOSVerValue;
		private System.Windows.Forms.Label lblDeviceID;
		private System.Windows.Forms.Label lblTODKey;
		private System.Windows.Forms.Label lblDevice;
		private System.Windows.Forms.Label lblCommissionID;
		private System.Windows.Forms.Button btnCommission;
		private PictureButton btnEdit;
		private PictureButton btnOK;
		private PictureButton btnExit;
		private PictureButton btnHelp;
		private System.Windows.Forms.PictureBox picTitle;
		private System.Windows.Forms.Label lblVersion;
		private System.Windows.Forms.Label lblVersionValue;
		//--------------------------------------------------------------------
		public frmConfiguration()
		{
			InitializeComponent();
			keybd = new Keypop();
			keybd.Add(txtLocation, Properties.Resources.msgLocation);
			lblLocation.Text = Properties.Resources.msgLocation;
			lblAddress.Text = Properties.Resources.lblAddress;
			lblOSVersion.Text = Properties.Resources.lblOSVersion;
			lblDevice.Text = Properties.Resources.lblDevice;
			lblVersion.Text = Properties.Resources.lblVersion;
			lblTODKey.Text = Properties.Resources.lblTODKey;
			btnCommission.Text = Properties.Resources.lblCommission;
		}
		//--------------------------------------------------------------------
		private void btnEdit_Click(object sender, EventArgs e)
		{
			// Only an OK result from the admin login unlocks editing; the login dialog is disposed
			// and this form brought back to the front either way.
			frmAdminLogin frmLogin = new frmAdminLogin();
			DialogResult result = frmLogin.ShowDialog();
			if (result == DialogResult.OK)
			{
				//Allow editing
				txtLocation.Enabled = true;
				// The commission button is enabled only while it is visible, which Load limits to
				// devices not yet commissioned.
				if(btnCommission.Visible)
					btnCommission.Enabled = true;
			}
			frmLogin.Dispose();
			frmLogin = null;
			Global.FormBringToFront(this);
		}
		//--------------------------------------------------------------------
		private void frmConfiguration_Load(object sender, EventArgs e)
		{
			txtLocation.Text = MyAppSettings.Default.Location;
            // The key is shown masked as its first six characters plus "***", e.g. "ABC123XYZ"
            // shows as "ABC123***"; an empty key leaves the label as it is.
            if (MyAppSettings.Default.TODKey != "")
                lblCommissionID.Text = MyAppSettings.Default.TODKey.Substring(0, 6) + "***";

			lblDeviceID.Text =	Global.GetRegDeviceID();
			lblOSVerValue.Text	= System.Environment.OSVersion.Version.ToString();
			lblVersionValue.Text = Assembly.GetExecutingAssembly().GetName().Version.ToString();

			lblAddrName.Text	= MyAppSettings.Default.LocationName;
			lblAddrLine1.Text	= MyAppSettings.Default.AddressLine1;
			lblAddrCity.Text	= MyAppSettings.Default.AddressCity + ", " + MyAppSettings.Default.AddressProvince;
			lblAddrPostal.Text	= MyAppSettings.Default.AddressCountry + " " + MyAppSettings.Default.AddressPostal;

			// A commissioned device hides the commission button and locks the location box, so
			// only an admin login can reopen the location for editing.
			btnCommission.Visible = !MyAppSettings.Default.Commissioned;
			if (!MyAppSettings.Default.Commissioned)
				btnCommission.Enabled = true;

			txtLocation.Enabled	= !MyAppSettings.Default.Commissioned;
		}
		//--------------------------------------------------------------------
		private void btnOK_Click(object sender, EventArgs e)
		{
			//Save and Return
			if (SaveParams())
				DialogResult = DialogResult.OK;
		}
		//--------------------------------------------------------------------
		private bool SaveParams()
		{
			bool completed = false;

			//--- Validate User Entry
			if (txtLocation.Text.Trim().Length < 2)
			{
				// The trimmed location must have at least two characters; " A " trims to "A",
				// length 1, and is rejected with an alarm and a message, which also stops OK and
				// commissioning.
				Global.PlayAlarm(Global.SoundTypes.ERROR);
				MessageBox.Show(Properties.Resources.msgInvalidLocation, Properties.Resources.msgInvalidEntry, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1);
				Global.FormBringToFront(this);
				return completed;
			}

			// The location is written only while the box is enabled, so a locked box leaves the
			// stored value untouched, yet Save still runs.
			if (txtLocation.Enabled)
				MyAppSettings.Default.Location = txtLocation.Text.Trim();
            
            MyAppSettings.Default.Save();

			completed = true;
			return completed;
		}
		//--------------------------------------------------------------------
		private void btnCommission_Click(object sender, EventArgs e)
		{
			// Validating and saving first means a rejected location stops commissioning before any
			// request is sent.
			if (!SaveParams())
				return;

			// The button stays disabled during the service calls and is re-enabled at the end only
			// if it is still visible, that is, if commissioning did not succeed.
			btnCommission.Enabled = false;
			Cursor.Current = Cursors.WaitCursor;

			string errorMessage = "";
			CommissionResponse response = null;
			// Tries up to MAX_RETRIES times and stops at the first non-null response; an exception
			// leaves response null and moves on to the next attempt.
			for (int ndx = 0; ndx < Global.Const.MAX_RETRIES; ndx++)
			{
				// Cleared on each pass, so only the last attempt's exception text can be reported.
				errorMessage = "";
                try
                {
                    CommissionRequest req = new CommissionRequest();
                    req.appAbbr = "RET";
                    req.key = "YOUR-COMMISSION-KEY";
                    req.locCode = txtLocation.Text.Trim();
                    req.model = DbFunc.GetOEMInfo();
                    req.os = System.Environment.OSVersion.Version.ToString();
                    req.serialNum = Global.GetRegDeviceID();
                    response = Global.webTODService.Commission(req);
                }
                catch (Exception ex)
                {
                    errorMessage = "Exception! " + ex.Message;
                }

				if (response != null)
					break;
			}
			Cursor.Current = Cursors.Default;

			//--- Check for Communication Failure
			if (response == null && errorMessage != "")
			{
				Global.PlayAlarm(Global.SoundTypes.FAIL);
				MessageBox.Show(errorMessage, Properties.Resources.msgCommunicationProblem, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1);
			}

			//--- Save Settings
			if (response != null)
			{
				if (response.success)
				{
					// The returned key and the Commissioned flag are saved together, so the next
					// Load hides the button and locks the location.
					MyAppSettings.Default.TODKey = response.key;
					MyAppSettings.Default.Commissioned = true;
					MyAppSettings.Default.Save();
                    lblCommissionID.Text = MyAppSettings.Default.TODKey.Substring(0, 6) + "***";
					// Hiding the button keeps the final check from re-enabling it, and the update
					// check runs only after a successful commission.
					btnCommission.Visible = false;
					//Check if update available
					Global.CheckForUpdate(true);
				}
				else if (!response.success)
				{
					// A refusal from the service shows its reason text and leaves the button
					// available for another try.
					Global.PlayAlarm(Global.SoundTypes.FAIL);
					MessageBox.Show(response.error.reason, Properties.Resources.msgError, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1);
				}
			}

			if (btnCommission.Visible)
				btnCommission.Enabled = true;
		}
		//--------------------------------------------------------------------
		private void btnHelp_Click(object sender, EventArgs e)
		{
			Global.DisplayHelp(this, Properties.Resources.msgHelpConfiguration);
		}
		//--------------------------------------------------------------------
		private void btnExit_Click(object sender, EventArgs e)
		{
			DialogResult = DialogResult.Cancel;
		}
		//--------------------------------------------------------------------
		private void txtLocation_KeyUp(object sender, KeyEventArgs e)
		{
			// Runs after every key release, so the location text stays upper case as it is typed.
			Global.TextBoxToUpper((TextBox)sender);
		}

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
		/// Lays out a 240 by 294 client area; txtLocation and btnCommission start disabled, and
		/// Load decides whether to enable them.
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmConfiguration));
			this.mainMenu1 = new System.Windows.Forms.MainMenu();
			this.lblLocation = new System.Windows.Forms.Label();
			this.lblAddress = new System.Windows.Forms.Label();
			this.lblAddrName = new System.Windows.Forms.Label();
			this.lblAddrLine1 = new System.Windows.Forms.Label();
			this.lblAddrCity = new System.Windows.Forms.Label();
			this.lblAddrPostal = new System.Windows.Forms.Label();
			this.lblOSVersion = new System.Windows.Forms.Label();
			this.lblOSVerValue = new System.Windows.Forms.Label();
			this.lblDeviceID = new System.Windows.Forms.Label();
			this.lblTODKey = new System.Windows.Forms.Label();
			this.lblDevice = new System.Windows.Forms.Label();
			this.lblCommissionID = new System.Windows.Forms.Label();
			this.btnCommission = new System.Windows.Forms.Button();
			this.picTitle = new System.Windows.Forms.PictureBox();
			this.lblVersion = new System.Windows.Forms.Label();
			this.lblVersionValue = new System.Windows.Forms.Label();
			this.btnHelp = new LorreTro.PictureButton();
			this.btnOK = new LorreTro.PictureButton();
			this.btnExit = new LorreTro.PictureButton();
			this.txtLocation = new NorleRio.MyTextBox();
			this.btnEdit = new LorreTro.PictureButton();
			this.SuspendLayout();
			// 
			// lblLocation
			// 
			this.lblLocation.Font = new System.Drawing.Font("Tahoma", 10F, System.Drawing.FontStyle.Bold);
			this.lblLocation.Location = new System.Drawing.Point(10, 42);
			this.lblLocation.Name = "lblLocation";
			this.lblLocation.Size = new System.Drawing.Size(81, 18);
			this.lblLocation.Text = "LOCATION";
			// 
			// lblAddress
			// 
			this.lblAddress.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold);
			this.lblAddress.Location = new System.Drawing.Point(10, 64);
			this.lblAddress.Name = "lblAddress";
			this.lblAddress.Size = new System.Drawing.Size(76, 18);
			this.lblAddress.Text = "ADDRESS";
			// 
			// lblAddrName
			// 
			this.lblAddrName.Location = new System.Drawing.Point(10, 84);
			this.lblAddrName.Name = "lblAddrName";
			this.lblAddrName.Size = new System.Drawing.Size(220, 18);
			// 
			// lblAddrLine1
			// 
			this.lblAddrLine1.Location = new System.Drawing.Point(10, 104);
			this.lblAddrLine1.Name = "lblAddrLine1";
			this.lblAddrLine1.Size = new System.Drawing.Size(220, 18);
			// 
			// lblAddrCity
			// 
			this.lblAddrCity.Location = new System.Drawing.Point(10, 124);
			this.lblAddrCity.Name = "lblAddrCity";
			this.lblAddrCity.Size = new System.Drawing.Size(220, 18);
			// 
			// lblAddrPostal
			// 
			this.lblAddrPostal.Location = new System.Drawing.Point(10, 144);
			this.lblAddrPostal.Name = "lblAddrPostal";
			this.lblAddrPostal.Size = new System.Drawing.Size(220, 18);
			// 
			// lblOSVersion
			// 
			this.lblOSVersion.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold);
			this.lblOSVersion.Location = new System.Drawing.Point(10, 173);
			this.lblOSVersion.Name = "lblOSVersion";
			this.lblOSVersion.Size = new System.Drawing.Size(83, 18);
			this.lblOSVersion.Text = "O/S VER";
			// 
			// lblOSVerValue
			// 
			this.lblOSVerValue.Location = new System.Drawing.Point(100, 173);
			this.lblOSVerValue.Name = "lblOSVerValue";
			this.lblOSVerValue.Size = new System.Drawing.Size(135, 18);
			// 
			// lblDeviceID
			// 
			this.lblDeviceID.Location = new System.Drawing.Point(100, 193);
			this.lblDeviceID.Name = "lblDeviceID";
			this.lblDeviceID.Size = new System.Drawing.Size(135, 18);
			// 
			// lblTODKey
			// 
			this.lblTODKey.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold);
			this.lblTODKey.Location = new System.Drawing.Point(10, 233);
			this.lblTODKey.Name = "lblTODKey";
			this.lblTODKey.Size = new System.Drawing.Size(83, 18);
			this.lblTODKey.Text = "TOD KEY";
			// 
			// lblDevice
			// 
			this.lblDevice.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold);
			this.lblDevice.Location = new System.Drawing.Point(10, 193);
			this.lblDevice.Name = "lblDevice";
			this.lblDevice.Size = new System.Drawing.Size(83, 18);
			this.lblDevice.Text = "DEVICE ID";
			// 
			// lblCommissionID
			// 
			this.lblCommissionID.Location = new System.Drawing.Point(101, 233);
			this.lblCommissionID.Name = "lblCommissionID";
			this.lblCommissionID.Size = new System.Drawing.Size(135, 18);
			// 
			// btnCommission
			// 
			this.btnCommission.Enabled = false;
			this.btnCommission.Location = new System.Drawing.Point(60, 265);
			this.btnCommission.Name = "btnCommission";
			this.btnCommission.Size = new System.Drawing.Size(120, 20);
			this.btnCommission.TabIndex = 177;
			this.btnCommission.Text = "COMMISSION";
			this.btnCommission.Click += new System.EventHandler(this.btnCommission_Click);
			// 
			// picTitle
			// 
			this.picTitle.Image = ((System.Drawing.Image)(resources.GetObject("picTitle.Image")));
			this.picTitle.Location = new System.Drawing.Point(11, 7);
			this.picTitle.Name = "picTitle";
			this.picTitle.Size = new System.Drawing.Size(25, 25);
			this.picTitle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
			// 
			// lblVersion
			// 
			this.lblVersion.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold);
			this.lblVersion.Location = new System.Drawing.Point(10, 213);
			this.lblVersion.Name = "lblVersion";
			this.lblVersion.Size = new System.Drawing.Size(83, 18);
			this.lblVersion.Text = "VERSION";
			// 
			// lblVersionValue
			// 
			this.lblVersionValue.Location = new System.Drawing.Point(100, 213);
			this.lblVersionValue.Name = "lblVersionValue";
			this.lblVersionValue.Size = new System.Drawing.Size(135, 18);
			// 
			// btnHelp
			// 
			this.btnHelp.Image = ((System.Drawing.Image)(resources.GetObject("btnHelp.Image")));
			this.btnHelp.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnHelp.ImageDisabled")));
			this.btnHelp.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnHelp.ImagePressed")));
			this.btnHelp.Location = new System.Drawing.Point(171, 7);
			this.btnHelp.Name = "btnHelp";
			this.btnHelp.Size = new System.Drawing.Size(25, 25);
			this.btnHelp.TabIndex = 206;
			this.btnHelp.Click += new System.EventHandler(this.btnHelp_Click);
			// 
			// btnOK
			// 
			this.btnOK.Image = ((System.Drawing.Image)(resources.GetObject("btnOK.Image")));
			this.btnOK.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnOK.ImageDisabled")));
			this.btnOK.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnOK.ImagePressed")));
			this.btnOK.Location = new System.Drawing.Point(205, 260);
			this.btnOK.Name = "btnOK";
			this.btnOK.Size = new System.Drawing.Size(25, 25);
			this.btnOK.TabIndex = 192;
			this.btnOK.Text = "OK";
			this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
			// 
			// btnExit
			// 
			this.btnExit.Image = ((System.Drawing.Image)(resources.GetObject("btnExit.Image")));
			this.btnExit.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnExit.ImageDisabled")));
			this.btnExit.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnExit.ImagePressed")));
			this.btnExit.Location = new System.Drawing.Point(205, 7);
			this.btnExit.Name = "btnExit";
			this.btnExit.Size = new System.Drawing.Size(25, 25);
			this.btnExit.TabIndex = 178;
			this.btnExit.Click += new System.EventHandler(this.btnExit_Click);
			// 
			// txtLocation
			// 
			this.txtLocation.Enabled = false;
			this.txtLocation.Location = new System.Drawing.Point(96, 41);
			this.txtLocation.Name = "txtLocation";
			this.txtLocation.Size = new System.Drawing.Size(134, 21);
			this.txtLocation.TabIndex = 174;
			this.txtLocation.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txtLocation_KeyUp);
			// 
			// btnEdit
			// 
			this.btnEdit.Image = ((System.Drawing.Image)(resources.GetObject("btnEdit.Image")));
			this.btnEdit.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnEdit.ImageDisabled")));
			this.btnEdit.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnEdit.ImagePressed")));
			this.btnEdit.Location = new System.Drawing.Point(11, 260);
			this.btnEdit.Name = "btnEdit";
			this.btnEdit.Size = new System.Drawing.Size(25, 25);
			this.btnEdit.TabIndex = 172;
			this.btnEdit.Text = "EDIT";
			this.btnEdit.Click += new System.EventHandler(this.btnEdit_Click);
			// 
			// frmConfiguration
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
			this.AutoScroll = true;
			this.ClientSize = new System.Drawing.Size(240, 294);
			this.ControlBox = false;
			this.Controls.Add(this.lblVersionValue);
			this.Controls.Add(this.lblVersion);
			this.Controls.Add(this.picTitle);
			this.Controls.Add(this.btnHelp);
			this.Controls.Add(this.btnOK);
			this.Controls.Add(this.btnExit);
			this.Controls.Add(this.btnCommission);
			this.Controls.Add(this.lblCommissionID);
			this.Controls.Add(this.lblDevice);
			this.Controls.Add(this.lblTODKey);
			this.Controls.Add(this.lblDeviceID);
			this.Controls.Add(this.lblOSVerValue);
			this.Controls.Add(this.lblOSVersion);
			this.Controls.Add(this.lblAddrPostal);
			this.Controls.Add(this.lblAddrCity);
			this.Controls.Add(this.lblAddrLine1);
			this.Controls.Add(this.lblAddrName);
			this.Controls.Add(this.lblAddress);
			this.Controls.Add(this.txtLocation);
			this.Controls.Add(this.btnEdit);
			this.Controls.Add(this.lblLocation);
			this.Name = "frmConfiguration";
			this.Text = "PARCEL COUNTER";
			this.Load += new System.EventHandler(this.frmConfiguration_Load);
			this.ResumeLayout(false);

		}

		#endregion
	}
}
