/*
 * When the form loads it lists nearby Bluetooth devices. On OK it pairs the selected device with
 * the typed PIN, connects it through the shared Global.BluetoothPrinter, and saves its address and
 * name. The list box and the devices array share indexes, which is how the selected row finds its
 * device. Any failure plays the fail sound, shows a message and leaves the form open.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using InTheHand.Net.Sockets;
using LorreTro.Properties;

namespace LorreTro
{
	/// <summary>
	/// Finds the Bluetooth devices in range, pairs the chosen one with the PIN typed in, connects
	/// it as the printer and keeps it in the settings.
	/// </summary>
	public class frmBluetoothSetup : Form
	{
		private System.ComponentModel.IContainer components = null;
		private System.Windows.Forms.Label lblTitle;
		private System.Windows.Forms.ListBox lstDevices;
		private System.Windows.Forms.Label lblPin;
		private System.Windows.Forms.TextBox txtPin;
		private PictureButton btnOK;
		private PictureButton btnExit;
		/// <summary>
		/// Starts empty so that if Discover throws, the array is still zero-length and the load
		/// handler reports an error instead of failing on null.
		/// </summary>
		private BluetoothDeviceInfo[] devices = new BluetoothDeviceInfo[0];

		public frmBluetoothSetup()
		{
			InitializeComponent();
		}

		/// <summary>
		/// Without a radio, discovery throws or finds nothing; both show the error.
		/// </summary>
		private void frmBluetoothSetup_Load(object sender, EventArgs e)
		{
			Cursor.Current = Cursors.WaitCursor;
			try { devices = Global.BluetoothPrinter.Discover(); }
			catch { }
			Cursor.Current = Cursors.Default;

			// Rows are added in array order, so row i names devices[i]; btnOK_Click depends on
			// this to map SelectedIndex back to a device.
			foreach (BluetoothDeviceInfo device in devices)
				lstDevices.Items.Add(device.DeviceName);
			if (devices.Length == 0)
				ShowError(Resources.msgBluetoothError);
		}

		private void btnOK_Click(object sender, EventArgs e)
		{
			if (lstDevices.SelectedIndex < 0)
				return;
			BluetoothDeviceInfo device = devices[lstDevices.SelectedIndex];

			// The PIN is placed on the shared printer object before Pair is called.
			Global.BluetoothPrinter.Pin = txtPin.Text;
			bool paired = false;
			try { paired = Global.BluetoothPrinter.Pair(device); }
			catch { }
			if (!paired)
			{
				ShowError(Resources.msgBluetoothPairingException);
				return;
			}

			try { Global.BluetoothPrinter.Connect(device.DeviceAddress.ToInt64(), device.DeviceName); }
			catch
			{
				ShowError(Resources.msgBluetoothError);
				return;
			}

			// Address and Name are read back from the printer only after Connect succeeds, so only
			// a connected device is ever saved.
			MyAppSettings.Default.BluetoothPrinterAddr = Global.BluetoothPrinter.Address;
			MyAppSettings.Default.BluetoothPrinterName = Global.BluetoothPrinter.Name;
			MyAppSettings.Default.Save();
			DialogResult = DialogResult.OK;
		}

		private void ShowError(string message)
		{
			Global.PlayAlarm(Global.SoundTypes.FAIL);
			MessageBox.Show(message, Resources.msgError, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1);
			Global.FormBringToFront(this);
		}

		private void btnExit_Click(object sender, EventArgs e)
		{
			DialogResult = DialogResult.Cancel;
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

		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmBluetoothSetup));
			this.lblTitle = new System.Windows.Forms.Label();
			this.lstDevices = new System.Windows.Forms.ListBox();
			this.lblPin = new System.Windows.Forms.Label();
			this.txtPin = new System.Windows.Forms.TextBox();
			this.btnOK = new LorreTro.PictureButton();
			this.btnExit = new LorreTro.PictureButton();
			this.SuspendLayout();
			// 
			// lblTitle
			// 
			this.lblTitle.Font = new System.Drawing.Font("Tahoma", 10F, System.Drawing.FontStyle.Bold);
			this.lblTitle.Location = new System.Drawing.Point(11, 10);
			this.lblTitle.Name = "lblTitle";
			this.lblTitle.Size = new System.Drawing.Size(185, 20);
			this.lblTitle.Text = "BLUETOOTH";
			// 
			// lstDevices
			// 
			this.lstDevices.Location = new System.Drawing.Point(10, 40);
			this.lstDevices.Name = "lstDevices";
			this.lstDevices.Size = new System.Drawing.Size(220, 160);
			this.lstDevices.TabIndex = 0;
			// 
			// lblPin
			// 
			this.lblPin.Font = new System.Drawing.Font("Tahoma", 10F, System.Drawing.FontStyle.Bold);
			this.lblPin.Location = new System.Drawing.Point(10, 217);
			this.lblPin.Name = "lblPin";
			this.lblPin.Size = new System.Drawing.Size(81, 18);
			this.lblPin.Text = "PIN";
			// 
			// txtPin
			// 
			this.txtPin.Location = new System.Drawing.Point(96, 215);
			this.txtPin.Name = "txtPin";
			this.txtPin.Size = new System.Drawing.Size(134, 21);
			this.txtPin.TabIndex = 1;
			// 
			// btnOK
			// 
			this.btnOK.Image = ((System.Drawing.Image)(resources.GetObject("btnOK.Image")));
			this.btnOK.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnOK.ImageDisabled")));
			this.btnOK.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnOK.ImagePressed")));
			this.btnOK.Location = new System.Drawing.Point(205, 260);
			this.btnOK.Name = "btnOK";
			this.btnOK.Size = new System.Drawing.Size(25, 25);
			this.btnOK.TabIndex = 2;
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
			this.btnExit.TabIndex = 3;
			this.btnExit.Click += new System.EventHandler(this.btnExit_Click);
			// 
			// frmBluetoothSetup
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
			this.AutoScroll = true;
			this.ClientSize = new System.Drawing.Size(240, 294);
			this.ControlBox = false;
			this.Controls.Add(this.btnExit);
			this.Controls.Add(this.btnOK);
			this.Controls.Add(this.txtPin);
			this.Controls.Add(this.lblPin);
			this.Controls.Add(this.lstDevices);
			this.Controls.Add(this.lblTitle);
			this.Name = "frmBluetoothSetup";
			this.Text = "PARCEL COUNTER";
			this.Load += new System.EventHandler(this.frmBluetoothSetup_Load);
			this.ResumeLayout(false);

		}

		#endregion
	}
}
