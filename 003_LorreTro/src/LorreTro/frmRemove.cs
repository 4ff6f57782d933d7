/*
 * Collects tracking numbers from a Symbol barcode scanner or a keypad entry into a list on this
 * form. The shared reader in bc is started when the form is activated, stopped when it is
 * deactivated and shut down when it closes. Each successful read or keypad entry goes through
 * AddBarcode, which checks it with Global.UPSCheckSum before listing it. Load picks the mode label
 * and title image from Global.ScanMode. Confirm and Exit end the form by setting DialogResult to
 * OK or Cancel.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Data.SqlServerCe;
using System.Web.Services.Protocols;
using Symbol.Barcode;
using NorleRio;
using LorreTro;

namespace LorreTro
{
	/// <summary>
	/// Summary description for frmRemove.
	/// </summary>
	public class frmRemove : System.Windows.Forms.Form
	{
		private PanelBox pnlBox;
		private System.Windows.Forms.Label lblScanMode;
		private System.Windows.Forms.Label lblRemove;
		private System.Windows.Forms.ListBox lstTracking;
		private System.Windows.Forms.Label lblPkgCount;
		private PictureButton btnConfirm;
		private PictureButton btnKey;
		private PictureButton btnHelp;
		private PictureButton btnExit;

		/// <summary>
		/// One reader wrapper is shared by the constructor, the activation handlers and the closing
		/// handler, so all of them act on the same scanner session.
		/// </summary>
		private BarCode bc = new BarCode();
		public int stopID = -1;
		private System.Windows.Forms.PictureBox picTitle;

		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.IContainer components = null;
		
		/// <summary>
		/// Constructor
		/// </summary>
		public frmRemove()
		{
			// Controls are created first because reads handled by BarcodeRead write into
			// lstTracking and lblPkgCount.
			InitializeComponent();

			// Init barcode object
			bc.InitReader(new System.EventHandler(BarcodeRead));
		} // End Constructor

		// Called when the scanner detects a barcode
		private void BarcodeRead(object sender , System.EventArgs evh)
		{
			// Get data from barcode reader
			ReaderData readerData = bc.MyReader.GetNextReaderData();
			
			// Check to see if scanner was successful
			if(readerData.Result == Symbol.Results.SUCCESS)
			{
				// Add barcode to listbox
				AddBarcode(readerData.Text);
			
				// restart the automatic scanning because it is a one-shot scan reader
				bc.StartRead(new System.EventHandler(BarcodeRead));
			}
		} // End BarcodeRead()

		// Add barcode to pending packages
		private void AddBarcode(string trackno)
		{		
			// A number that fails the checksum sounds an alarm, is reported and is not listed.
			// There is no duplicate check, so the same number scanned twice is listed twice and
			// counted twice. For example, after three valid scans the newest is at index 0 and the
			// label ends in 3.
			if(Global.UPSCheckSum(trackno) == false)
			{
				// Play Alarm
				Global.PlayAlarm(Global.SoundTypes.ERROR);

				// Pop message box
				MessageBox.Show(Properties.Resources.msgReScanBarcode,Properties.Resources.msgInvalidEntry);

				// Bring Form back to front
				Global.FormBringToFront(this);
			}
			else
			{		
				// Add barcode to listbox
				lstTracking.Items.Insert(0,trackno);

				// Update label
				lblPkgCount.Text = String.Format("{0} {1}",Properties.Resources.msgPackagesRemoved,lstTracking.Items.Count);
			}
		} // End AddBarcode()

		/// <summary>
		/// Activated also fires again after a keypad dialog or message box closes, so scanning
		/// resumes then. Deactivate pauses it while that other window is in front.
		/// </summary>
		private void frmRemove_Activated(object sender, System.EventArgs e)
		{
			// Start barcode reader
			bc.StartRead(new System.EventHandler(BarcodeRead));
		} // End frmRemove_Activated()

		private void frmRemove_Deactivate(object sender, System.EventArgs e)
		{
			// Stop barcode reader
			bc.StopRead();
		} // End frmRemove_Deactivate()

		private void frmRemove_Closing(object sender, System.ComponentModel.CancelEventArgs e)
		{
			// Releases the reader when the form closes, including the close caused by setting
			// DialogResult in the Exit or Confirm handlers.
			bc.ShutDown();
		} // End frmRemove_Closing()

		private void frmRemove_Load(object sender, System.EventArgs e)
		{
			// A mode not matched here leaves the designer text "CUSTOMER DROP-OFF" and no title
			// image.
			switch(Global.ScanMode)
			{
				case Global.ModeType.DRIVER_INBOUND:
					lblScanMode.Text = Properties.Resources.msgScanType_DriverDropOff;
					// The stream name must match an embedded resource name exactly; otherwise no
					// stream is returned and building the Bitmap throws.
					picTitle.Image = new Bitmap(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("LorreTro.Images.DriverIn.png"));
					break;
				case Global.ModeType.DRIVER_OUTBOUND:
					lblScanMode.Text = Properties.Resources.msgScanType_DriverPickUp;
					picTitle.Image = new Bitmap(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("LorreTro.Images.DriverOut.png"));
					break;
				case Global.ModeType.CUSTOMER_INBOUND:
					lblScanMode.Text = Properties.Resources.msgScanType_CustDropOff;
					picTitle.Image = new Bitmap(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("LorreTro.Images.CustomerIn.png"));
					break;
				case Global.ModeType.CUSTOMER_OUTBOUND:
					lblScanMode.Text = Properties.Resources.msgScanType_CustPickUp;
					picTitle.Image = new Bitmap(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("LorreTro.Images.CustomerOut.png"));
					break;
			}
		} // End frmRemove_Load()

		private void btnKey_Click(object sender, System.EventArgs e)
		{
			// Open frmKeyPad
			frmKeyPad frmKeyPad = new frmKeyPad();

			// Get and set dialog result
			frmKeyPad.SetCaption("Enter Tracking no.");
			// The entry is read after ShowDialog returns but before Dispose. It is read even on
			// cancel, but it is only used when the result is OK.
			DialogResult dlgResult = frmKeyPad.ShowDialog();

			// Get number enterd
			string trackno = frmKeyPad.txtEntry.Text;

			// Dispose of dialog
			frmKeyPad.Dispose();
			frmKeyPad = null;

			// Bring Form back to front
			Global.FormBringToFront(this);

			// Check to see if valid no. entered
			if(dlgResult == DialogResult.OK) AddBarcode(trackno);
		} // End btnKey_Click()

		private void btnHelp_Click(object sender, System.EventArgs e)
		{
			Global.DisplayHelp(this,Properties.Resources.msgHelpRemove);
		}

		private void btnExit_Click(object sender, System.EventArgs e)
		{
			// Setting DialogResult on a modally shown form closes it, so Closing then runs and
			// shuts down the reader.
			this.DialogResult = DialogResult.Cancel;
		} // End btnExit_Click()

		private void btnConfirm_Click(object sender, System.EventArgs e)
		{
			// Differs from Exit only in the result returned to the code that showed this form.
			this.DialogResult = DialogResult.OK;
		} // End btnConfirm_Click()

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
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmRemove));
			this.lblRemove = new System.Windows.Forms.Label();
			this.lblPkgCount = new System.Windows.Forms.Label();
			this.lstTracking = new System.Windows.Forms.ListBox();
			this.btnHelp = new LorreTro.PictureButton();
			this.btnExit = new LorreTro.PictureButton();
			this.btnConfirm = new LorreTro.PictureButton();
			this.btnKey = new LorreTro.PictureButton();
			this.pnlBox = new LorreTro.PanelBox();
			this.lblScanMode = new System.Windows.Forms.Label();
			this.picTitle = new System.Windows.Forms.PictureBox();
			this.pnlBox.SuspendLayout();
			this.SuspendLayout();
			// 
			// lblRemove
			// 
			this.lblRemove.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold);
			this.lblRemove.ForeColor = System.Drawing.Color.Red;
			this.lblRemove.Location = new System.Drawing.Point(10, 105);
			this.lblRemove.Name = "lblRemove";
			this.lblRemove.Size = new System.Drawing.Size(145, 18);
			this.lblRemove.Text = "SCAN TO REMOVE";
			// 
			// lblPkgCount
			// 
			this.lblPkgCount.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold);
			this.lblPkgCount.Location = new System.Drawing.Point(10, 220);
			this.lblPkgCount.Name = "lblPkgCount";
			this.lblPkgCount.Size = new System.Drawing.Size(196, 17);
			this.lblPkgCount.Text = "PACKAGES REMOVED: 0";
			// 
			// lstTracking
			// 
			this.lstTracking.ForeColor = System.Drawing.Color.Red;
			this.lstTracking.Location = new System.Drawing.Point(10, 125);
			this.lstTracking.Name = "lstTracking";
			this.lstTracking.Size = new System.Drawing.Size(220, 86);
			this.lstTracking.TabIndex = 6;
			// 
			// btnHelp
			// 
			this.btnHelp.Image = ((System.Drawing.Image)(resources.GetObject("btnHelp.Image")));
			this.btnHelp.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnHelp.ImageDisabled")));
			this.btnHelp.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnHelp.ImagePressed")));
			this.btnHelp.Location = new System.Drawing.Point(171, 7);
			this.btnHelp.Name = "btnHelp";
			this.btnHelp.Size = new System.Drawing.Size(25, 25);
			this.btnHelp.TabIndex = 23;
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
			this.btnExit.TabIndex = 22;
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
			this.btnConfirm.TabIndex = 10;
			this.btnConfirm.Click += new System.EventHandler(this.btnConfirm_Click);
			// 
			// btnKey
			// 
			this.btnKey.Image = ((System.Drawing.Image)(resources.GetObject("btnKey.Image")));
			this.btnKey.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnKey.ImageDisabled")));
			this.btnKey.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnKey.ImagePressed")));
			this.btnKey.Location = new System.Drawing.Point(11, 260);
			this.btnKey.Name = "btnKey";
			this.btnKey.Size = new System.Drawing.Size(25, 25);
			this.btnKey.TabIndex = 9;
			this.btnKey.Click += new System.EventHandler(this.btnKey_Click);
			// 
			// pnlBox
			// 
			this.pnlBox.Controls.Add(this.lblScanMode);
			this.pnlBox.Location = new System.Drawing.Point(10, 45);
			this.pnlBox.Name = "pnlBox";
			this.pnlBox.Size = new System.Drawing.Size(220, 22);
			// 
			// lblScanMode
			// 
			this.lblScanMode.Location = new System.Drawing.Point(4, 4);
			this.lblScanMode.Name = "lblScanMode";
			this.lblScanMode.Size = new System.Drawing.Size(196, 15);
			this.lblScanMode.Text = "CUSTOMER DROP-OFF";
			// 
			// picTitle
			// 
			this.picTitle.Location = new System.Drawing.Point(11, 7);
			this.picTitle.Name = "picTitle";
			this.picTitle.Size = new System.Drawing.Size(25, 25);
			this.picTitle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
			// 
			// frmRemove
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
			this.AutoScroll = true;
			this.ClientSize = new System.Drawing.Size(240, 294);
			this.ControlBox = false;
			this.Controls.Add(this.picTitle);
			this.Controls.Add(this.btnHelp);
			this.Controls.Add(this.btnExit);
			this.Controls.Add(this.lblPkgCount);
			this.Controls.Add(this.btnConfirm);
			this.Controls.Add(this.btnKey);
			this.Controls.Add(this.lstTracking);
			this.Controls.Add(this.lblRemove);
			this.Controls.Add(this.pnlBox);
			this.Name = "frmRemove";
			this.Text = "SHIP CENTER";
			this.Deactivate += new System.EventHandler(this.frmRemove_Deactivate);
			this.Load += new System.EventHandler(this.frmRemove_Load);
			this.Activated += new System.EventHandler(this.frmRemove_Activated);
			this.Closing += new System.ComponentModel.CancelEventHandler(this.frmRemove_Closing);
			this.pnlBox.ResumeLayout(false);
			this.ResumeLayout(false);
		}
		#endregion
	}
}
