/*
 * Package scanning screen that collects tracking numbers from the barcode reader or a keypad into
 * a list and writes them to the local database on confirm. Global.ScanMode chooses the title, the
 * help text, the status stamped on each package, and the save path. Customer pick-ups go through a
 * signature summary dialog and are saved as one stop row plus package rows; every other mode is
 * saved as scan rows. The shared reader is armed while the form is active, stopped when it loses
 * focus, and shut down around each modal dialog and on close.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Data;
using System.Reflection;
using NorleRio;


namespace LorreTro
{
    public class frmPkgScan : System.Windows.Forms.Form
    {        
        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.Label lblScanToAdd;
        private System.Windows.Forms.Label lblPkgCount;
        private System.Windows.Forms.ListBox lstTracking;
        private PictureButton btnRemove;
        private PictureButton btnKey;
        private PictureButton btnPrint;
        private PictureButton btnConfirm;
        private PictureButton btnExit;
        private PictureButton btnHelp;
        private System.Windows.Forms.CheckBox chkIDChecked;
        private System.Windows.Forms.Label lblScanMode;
        private System.Windows.Forms.PictureBox picTitle;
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
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmPkgScan));
			PanelBox pnlBox = new PanelBox();
			this.lblScanMode = new System.Windows.Forms.Label();
			this.lblScanToAdd = new System.Windows.Forms.Label();
			this.lstTracking = new System.Windows.Forms.ListBox();
			this.lblPkgCount = new System.Windows.Forms.Label();
			this.chkIDChecked = new System.Windows.Forms.CheckBox();
			this.picTitle = new System.Windows.Forms.PictureBox();
			this.btnHelp = new LorreTro.PictureButton();
			this.btnExit = new LorreTro.PictureButton();
			this.btnConfirm = new LorreTro.PictureButton();
			this.btnPrint = new LorreTro.PictureButton();
			this.btnKey = new LorreTro.PictureButton();
			this.btnRemove = new LorreTro.PictureButton();
			pnlBox.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlBox
			// 
			pnlBox.Controls.Add(this.lblScanMode);
			resources.ApplyResources(pnlBox, "pnlBox");
			pnlBox.Name = "pnlBox";
			// 
			// lblScanMode
			// 
			resources.ApplyResources(this.lblScanMode, "lblScanMode");
			this.lblScanMode.Name = "lblScanMode";
			// 
			// lblScanToAdd
			// 
			resources.ApplyResources(this.lblScanToAdd, "lblScanToAdd");
			this.lblScanToAdd.Name = "lblScanToAdd";
			// 
			// lstTracking
			// 
			resources.ApplyResources(this.lstTracking, "lstTracking");
			this.lstTracking.Name = "lstTracking";
			// 
			// lblPkgCount
			// 
			resources.ApplyResources(this.lblPkgCount, "lblPkgCount");
			this.lblPkgCount.Name = "lblPkgCount";
			// 
			// chkIDChecked
			// 
			resources.ApplyResources(this.chkIDChecked, "chkIDChecked");
			this.chkIDChecked.Name = "chkIDChecked";
			this.chkIDChecked.Click += new System.EventHandler(this.chkIDChecked_Click);
			// 
			// picTitle
			// 
			resources.ApplyResources(this.picTitle, "picTitle");
			this.picTitle.Name = "picTitle";
			// 
			// btnHelp
			// 
			this.btnHelp.Image = ((System.Drawing.Image)(resources.GetObject("btnHelp.Image")));
			this.btnHelp.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnHelp.ImageDisabled")));
			this.btnHelp.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnHelp.ImagePressed")));
			resources.ApplyResources(this.btnHelp, "btnHelp");
			this.btnHelp.Name = "btnHelp";
			this.btnHelp.Click += new System.EventHandler(this.btnHelp_Click);
			// 
			// btnExit
			// 
			this.btnExit.Image = ((System.Drawing.Image)(resources.GetObject("btnExit.Image")));
			this.btnExit.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnExit.ImageDisabled")));
			this.btnExit.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnExit.ImagePressed")));
			resources.ApplyResources(this.btnExit, "btnExit");
			this.btnExit.Name = "btnExit";
			this.btnExit.Click += new System.EventHandler(this.btnExit_Click);
			// 
			// btnConfirm
			// 
			this.btnConfirm.Image = ((System.Drawing.Image)(resources.GetObject("btnConfirm.Image")));
			this.btnConfirm.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnConfirm.ImageDisabled")));
			this.btnConfirm.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnConfirm.ImagePressed")));
			resources.ApplyResources(this.btnConfirm, "btnConfirm");
			this.btnConfirm.Name = "btnConfirm";
			this.btnConfirm.Click += new System.EventHandler(this.btnConfirm_Click);
			// 
			// btnPrint
			// 
			this.btnPrint.Image = ((System.Drawing.Image)(resources.GetObject("btnPrint.Image")));
			this.btnPrint.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnPrint.ImageDisabled")));
			this.btnPrint.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnPrint.ImagePressed")));
			resources.ApplyResources(this.btnPrint, "btnPrint");
			this.btnPrint.Name = "btnPrint";
			this.btnPrint.Click += new System.EventHandler(this.btnPrint_Click);
			// 
			// btnKey
			// 
			this.btnKey.Image = ((System.Drawing.Image)(resources.GetObject("btnKey.Image")));
			this.btnKey.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnKey.ImageDisabled")));
			this.btnKey.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnKey.ImagePressed")));
			resources.ApplyResources(this.btnKey, "btnKey");
			this.btnKey.Name = "btnKey";
			this.btnKey.Click += new System.EventHandler(this.btnKey_Click);
			// 
			// btnRemove
			// 
			this.btnRemove.Image = ((System.Drawing.Image)(resources.GetObject("btnRemove.Image")));
			this.btnRemove.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnRemove.ImageDisabled")));
			this.btnRemove.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnRemove.ImagePressed")));
			resources.ApplyResources(this.btnRemove, "btnRemove");
			this.btnRemove.Name = "btnRemove";
			this.btnRemove.Click += new System.EventHandler(this.btnRemove_Click);
			// 
			// frmPkgScan
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
			resources.ApplyResources(this, "$this");
			this.ControlBox = false;
			this.Controls.Add(this.picTitle);
			this.Controls.Add(this.btnHelp);
			this.Controls.Add(this.chkIDChecked);
			this.Controls.Add(this.btnExit);
			this.Controls.Add(this.lblPkgCount);
			this.Controls.Add(this.btnConfirm);
			this.Controls.Add(this.btnPrint);
			this.Controls.Add(this.btnKey);
			this.Controls.Add(this.lstTracking);
			this.Controls.Add(this.btnRemove);
			this.Controls.Add(this.lblScanToAdd);
			this.Controls.Add(pnlBox);
			this.Name = "frmPkgScan";
			this.Deactivate += new System.EventHandler(this.frmPkgScan_Deactivate);
			this.Load += new System.EventHandler(this.frmPkgScan_Load);
			this.Activated += new System.EventHandler(this.frmPkgScan_Activated);
			this.Closing += new System.ComponentModel.CancelEventHandler(this.frmPkgScan_Closing);
			pnlBox.ResumeLayout(false);
			this.ResumeLayout(false);

		}
		#endregion



        #region Member Variables
        /// <summary>
        /// One reader instance serves the form's whole lifetime. Every InitReader and StartRead
        /// call passes BarcodeRead as the handler.
        /// </summary>
        private BarCode bc = new BarCode();
        #endregion

        public frmPkgScan()
        {
            InitializeComponent();
            // The reader is set up in the constructor, but reading only starts once Activated
            // fires.
            bc.InitReader(new System.EventHandler(this.BarcodeRead));

            lblScanToAdd.Text = Properties.Resources.lblScanToAdd;
        }
          

        #region Member Functions
        private void BarcodeRead(object sender, System.EventArgs evh)
        {
            // Each notification delivers one read. Only a successful result is added and re-arms
            // the reader with StartRead for the next scan.
            Symbol.Barcode.ReaderData readerData = bc.MyReader.GetNextReaderData();
            if (readerData.Result == Symbol.Results.SUCCESS)
            {
                AddBarcode(readerData.Text);
                bc.StartRead(new EventHandler(this.BarcodeRead));
            }
        }        

        private void AddBarcode(string trackno)
        {
            string Account="";
            // A number that fails the checksum is rejected before anything changes: the error
            // sound plays and the list stays as it is.
            if (!Global.UPSCheckSum(trackno))
            {
                Global.PlayAlarm(Global.SoundTypes.ERROR);
                MessageBox.Show(Properties.Resources.msgReScanBarcode, 
                    Properties.Resources.msgInvalidEntry, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1);
                Global.FormBringToFront(this);
                return;
            }
            Global.PlayAlarm(Global.SoundTypes.SUCCESS);

            string status = "";
            // The status string is fixed per mode and stored with each package. A mode outside
            // these four leaves it empty.
            switch (Global.ScanMode)
            {
                case Global.ModeType.DRIVER_INBOUND:
                    status = "ZP  TZ";
                    break;
                case Global.ModeType.DRIVER_OUTBOUND:
                    status = "ZO  TZ";
                    break;
                case Global.ModeType.CUSTOMER_INBOUND:
                    status = "VN";
                    break;
                case Global.ModeType.CUSTOMER_OUTBOUND:
                    status = "KB";
                    break;
            }

            // Customer pick-ups whose number lacks the 1Z prefix need the account typed in. The
            // reader is shut down while the modal dialog is open and re-initialized afterwards, as
            // around every dialog on this form.
            if (Global.ScanMode == Global.ModeType.CUSTOMER_OUTBOUND && trackno.Substring(0,2) != "1Z")
            {
                bc.ShutDown();
                frmEnterAccount dlg = new frmEnterAccount();
                dlg.ShowDialog();
                Account = dlg.account;
                dlg.Dispose();
                dlg = null;
                bc.InitReader(new System.EventHandler(this.BarcodeRead));
                Global.FormBringToFront(this);
            }

            // A number with this prefix supplies its own account: the six characters after the
            // prefix, so 1ZA1B2C3... yields A1B2C3. The dialog above never runs for these numbers.
            if (trackno.Substring(0, 2) == "1Z")
            {
                Account = trackno.Substring(2, 6);
                
            }

            bool found = false;
            // Duplicates are found by comparing TrackNo across the whole list and are dropped
            // silently, after the success sound has already played.
            foreach (TrackObj trackObj in lstTracking.Items)
            {
                if (trackObj.TrackNo == trackno)
                {
                    found = true;
                    break;
                }
            }
            if (!found)
            {                
                TrackObj item = new TrackObj(trackno, Account, status);
                // Inserting at index 0 keeps the newest scan at the top.
                lstTracking.Items.Insert(0, item);
                UpdateCount();
            }          
        }

        private void UpdateCount()
        {
            // Shows the resource text followed by the row count; for example, three rows show the
            // text and 3.
            lblPkgCount.Text = string.Format("{0}  {1}", Properties.Resources.msgPackagesScanned, lstTracking.Items.Count);
        }        

        private void frmPkgScan_Activated(object sender, System.EventArgs e)
        {            
            // Reading runs only while this form has focus.
            bc.StartRead(new EventHandler(this.BarcodeRead));
        }

        private void frmPkgScan_Deactivate(object sender, System.EventArgs e)
        {
            // Stops the reader when another window takes focus; Activated restarts it.
            bc.StopRead();
        }

        private void frmPkgScan_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            // Releases the reader on close, whatever the dialog result.
            bc.ShutDown();            
        }

        private void btnRemove_Click(object sender, System.EventArgs e)
        {
            if (lstTracking.SelectedItem != null)
            {
                // Nothing happens without a selection; otherwise the row is removed and the count
                // refreshed.
                lstTracking.Items.Remove(lstTracking.SelectedItem);
                UpdateCount();
            }
        }
        #endregion

        private void frmPkgScan_Load(object sender, EventArgs e)
        {
            switch (Global.ScanMode)
            {
                case Global.ModeType.DRIVER_OUTBOUND:
                    lblScanMode.Text = Properties.Resources.msgScanType_DriverPickUp;
                    picTitle.Image = new Bitmap(Assembly.GetExecutingAssembly().GetManifestResourceStream("LorreTro.Images.DriverOut.png"));
                    break;
                case Global.ModeType.DRIVER_INBOUND:
                    lblScanMode.Text = Properties.Resources.msgScanType_DriverDropOff;
                    picTitle.Image = new Bitmap(Assembly.GetExecutingAssembly().GetManifestResourceStream("LorreTro.Images.DriverIn.png"));
                    break;
                case Global.ModeType.CUSTOMER_OUTBOUND:
                    lblScanMode.Text = Properties.Resources.msgScanType_CustPickUp;
                    picTitle.Image = new Bitmap(Assembly.GetExecutingAssembly().GetManifestResourceStream("LorreTro.Images.CustomerOut.png"));
                    // For customer pick-ups, Confirm leads to the summary dialog, so its images
                    // are swapped for the Next images from embedded resources.
                    btnConfirm.Image = new Bitmap(Assembly.GetExecutingAssembly().GetManifestResourceStream("LorreTro.Images.Next.png"));
                    btnConfirm.ImageDisabled = new Bitmap(Assembly.GetExecutingAssembly().GetManifestResourceStream("LorreTro.Images.NextPressed.png"));
                    btnConfirm.ImagePressed = new Bitmap(Assembly.GetExecutingAssembly().GetManifestResourceStream("LorreTro.Images.NextPressed.png"));
                    break;
                case Global.ModeType.CUSTOMER_INBOUND:
                    lblScanMode.Text = Properties.Resources.msgScanType_CustDropOff;
                    picTitle.Image = new Bitmap(Assembly.GetExecutingAssembly().GetManifestResourceStream("LorreTro.Images.CustomerIn.png"));
                    // Only customer drop-off enables btnPrint, btnConfirm, btnKey and btnRemove
                    // here. Other modes keep the state the designer resources gave these buttons.
                    enableEntry();
                    break;
            }
            UpdateCount();
        }

        private void btnConfirm_Click(object sender, EventArgs e)
        {
            // With an empty list, Confirm does nothing.
            if (lstTracking.Items.Count > 0)
            {
                bool OKtoContinue = true;
                frmPickUpSummary dlg = null;

                // A customer pick-up first needs the summary dialog, which must return Yes. Any
                // other result skips the save and keeps the form open with its packages.
                if (Global.ScanMode == Global.ModeType.CUSTOMER_OUTBOUND)
                {
                    bc.ShutDown();
                    dlg = new frmPickUpSummary();
                    dlg.trackObjs = lstTracking.Items;
                    if (dlg.ShowDialog() != System.Windows.Forms.DialogResult.Yes)
                    {
                        OKtoContinue = false;
                    }
                    bc.InitReader(new System.EventHandler(this.BarcodeRead));
                    Global.FormBringToFront(this);
                }

                if (OKtoContinue)
                {
                    // One timestamp is taken, so the stop row and every package or scan row share
                    // the same eventtime.
                    DateTime dt = DateTime.Now;
                    string table = "scan";
                    SqlHelper helper = new SqlHelper();
                    SqlStmt stmt = new SqlStmt();
                    int insertedStopID = -1;
                    string IDRemarks = "";

                    if (Global.ScanMode == Global.ModeType.CUSTOMER_OUTBOUND)
                    {
                        table = "package";
                        System.Data.SqlServerCe.SqlCeConnection conn = DbFunc.CreateConnection();
                        System.Data.SqlServerCe.SqlCeCommand cmd = conn.CreateCommand();

                        try
                        {
                            helper.Add ("eventtime", dt);
                            // The points column gets the parameter name @sig instead of a literal
                            // value. The command parameter then supplies the signature bytes as
                            // binary.
                            helper.Add ("points", "@sig", false);
                            cmd.Parameters.Add (new System.Data.SqlServerCe.SqlCeParameter ("@sig",
                                System.Data.SqlDbType.Binary));
                            cmd.Parameters["@sig"].Value = dlg._signature.SignatureBits;
                            helper.Add ("sigconfirm", dlg.txtName.Text.Trim());
                            // The stop insert runs on its own command so the binary parameter can
                            // be attached. The per-package inserts below go through stmt.
                            cmd.CommandText = helper.BuildInsert ("INSERT INTO stop");
                            cmd.ExecuteNonQuery();

                            // The new stop's ID is read back as the highest stopid. If no row is
                            // read, insertedStopID stays -1, and that value is written into each
                            // package row.
                            stmt.Execute ("SELECT * FROM stop ORDER BY stopid DESC");
                            if (stmt.Read())
                            {
                                insertedStopID = stmt.fetchInt ("stopid");
                            }

                            IDRemarks = dlg.txtID.Text.Trim();
                        }
                        finally
                        {
                            // The command is disposed even if the insert throws. The exception
                            // then leaves the method before any package row is written.
                            cmd.Dispose();
                        }
                    }

                    foreach (TrackObj trackObj in lstTracking.Items)
                    {
                        // The helper is reused, so it is cleared for each package; this also drops
                        // the stop columns added above.
                        helper.Clear();
                        helper.Add("trackno", trackObj.TrackNo);
                        helper.Add("eventtime", dt);
                        helper.Add("status", trackObj.Status, true, false);
                        // Package rows also carry the stop ID, the account set in AddBarcode, and
                        // the ID text from the summary dialog as remarks.
                        if (Global.ScanMode == Global.ModeType.CUSTOMER_OUTBOUND)
                        {
                            helper.Add("stopid", insertedStopID);
                            helper.Add("account", trackObj.AcctNo);
                            helper.Add("remarks", IDRemarks);
                        }
                        
                        // The target table is package for customer pick-ups and scan otherwise.
                        stmt.ExecuteNonQuery(helper.BuildInsert(string.Format("INSERT INTO {0}", table)));
                    }
                    stmt.Close();

                    Global.Communicate();                                      
                    DialogResult = DialogResult.OK;
                }

                // The summary dialog is disposed only here, after its signature, name and ID
                // fields were read. It is also disposed when the answer was not Yes.
                if (dlg != null) dlg.Dispose();
            }
        }

        private void btnKey_Click(object sender, EventArgs e)
        {
            bc.ShutDown();
            frmKeyPad KeyPad = new frmKeyPad();
            KeyPad.SetCaption(Properties.Resources.msgEnterTrackNo);
            DialogResult result = KeyPad.ShowDialog();
            // The typed text is read before Dispose. It is used only on OK, and then passes the
            // same checksum, account and duplicate checks as a scan.
            string trackno = KeyPad.txtEntry.Text;
            KeyPad.Dispose();
            KeyPad = null;
            bc.InitReader(new System.EventHandler(this.BarcodeRead));
            Global.FormBringToFront(this);
            
            if (result == DialogResult.OK)
            {
                AddBarcode(trackno);
            }
        }

        private void disableEntry()
        {
            btnPrint.Enabled = false;
            btnConfirm.Enabled = false;
            btnKey.Enabled = false;
            btnRemove.Enabled = false;
            bc.ShutDown();
        }

        private void enableEntry()
        {
            btnPrint.Enabled = true;
            btnConfirm.Enabled = true;
            btnKey.Enabled = true;
            btnRemove.Enabled = true;
        }

        private void chkIDChecked_Click(object sender, EventArgs e)
        {
            
        }

        private void btnHelp_Click(object sender, EventArgs e)
        {
            string helpMsg = "";

            switch (Global.ScanMode)
            {                
                case Global.ModeType.DRIVER_OUTBOUND:
                    // Both driver modes share one help text. Every mode prefixes the common
                    // msgScanPkg text, and an unmatched mode shows an empty message.
                    helpMsg = Properties.Resources.msgScanPkg + Properties.Resources.msgScanPkg_Driver;
                    break;               
                case Global.ModeType.DRIVER_INBOUND:
                    helpMsg = Properties.Resources.msgScanPkg + Properties.Resources.msgScanPkg_Driver;
                    break;
                case Global.ModeType.CUSTOMER_OUTBOUND:
                    helpMsg = Properties.Resources.msgScanPkg + Properties.Resources.msgScanPkg_CustPickUp;
                    break;
                case Global.ModeType.CUSTOMER_INBOUND:
                    helpMsg = Properties.Resources.msgScanPkg + Properties.Resources.msgScanPkg_CustDropOff;
                    break;
            }

            Global.DisplayHelp(this, helpMsg);
        }

        private void btnPrint_Click(object sender, EventArgs e)
        {
            
        }

        private void btnExit_Click(object sender, EventArgs e)
        {
            // Cancel closes the form without writing anything to the database.
            DialogResult = DialogResult.Cancel;
        }
    }
}
