/*
 * Runs the main menu form. On load it disables the picture buttons and shows a splash dialog. It
 * then moves a pending updater file into place and hands off to the updater if .cab files are
 * waiting; only after that does it enable buttons from the Commissioned setting. Each button opens
 * a modal dialog, disposes it and brings this form back to front, and the four scan buttons set
 * Global.ScanMode around the shared package-scan form. Closing the form disconnects
 * Global.BluetoothPrinter.
 */
using System;
using System.Windows.Forms;
using NorleRio;
using System.IO;
using System.Diagnostics;
using System.Threading;

namespace LorreTro
{
    public partial class frmMain : System.Windows.Forms.Form
    {
        public frmMain()
        {
            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();
        }

        #region Local Controls

        private void frmMain_Closed(object sender, System.EventArgs e)
        {
            Global.BluetoothPrinter.Disconnect();
        }

        #endregion

		#region UI Event methods

		private void frmMain_Load(object sender, System.EventArgs e)
		{
			Global.KillExistingInstance();

			// Every picture button starts disabled, so nothing can be clicked while the splash,
			// update and cab checks run; they are enabled only when the load path reaches its end.
			btnDriverDelivery.Enabled = false;
			btnDriverPickup.Enabled = false;
			btnCustomerPickup.Enabled = false;
			btnCustomerDropOff.Enabled = false;
			btnReports.Enabled = false;
			btnCommunication.Enabled = false;
			btnConfiguration.Enabled = false;
			btnExit.Enabled = false;
			
			frmSplash SF = new frmSplash();	// Show Splash screen
			DialogResult dr = SF.ShowDialog();
			SF.Dispose();
			SF = null;
			// Any splash result other than OK ends the application; the return is needed because
			// Application.Exit does not stop the rest of this method from running.
			if (dr != DialogResult.OK) { Application.Exit(); return; }

			// Check if TundraUpdate.new exist
			String targetfname = String.Format("{0}\\TundraUpdate.exe", NorleRio.FileUtil.ApplicationPath());
			// The .new file is moved over the .exe below, so it acts as a pending replacement for
			// the updater executable in the application folder.
			String updatefname = String.Format("{0}\\TundraUpdate.new", NorleRio.FileUtil.ApplicationPath());
			if (File.Exists(updatefname))
			{
				// Waits 2000 ms before replacing the file. Each step swallows its own exception,
				// so if the delete fails the move also fails, and the .new file stays for the next
				// load.
				System.Threading.Thread.Sleep(2000);
				try { File.Delete(targetfname); } catch { }
				try { File.Move(updatefname, targetfname); } catch { }
			}

			// Check if update cabs exist in the rcv folder
			String[] fileList = Directory.GetFiles(@"\application\tpdr\rcv\", "*.cab");

			// Any .cab file in the receive folder starts the updater and exits before the buttons
			// are enabled.
			if (fileList.Length > 0)
			{
				Process.Start(targetfname, "");
				Application.Exit();
				return;
			}

			// If commissioned, enable commissioning-based buttons
			btnDriverDelivery.Enabled = MyAppSettings.Default.Commissioned;
			btnDriverPickup.Enabled = MyAppSettings.Default.Commissioned;
			btnCustomerPickup.Enabled = MyAppSettings.Default.Commissioned;
			btnCustomerDropOff.Enabled = MyAppSettings.Default.Commissioned;
			btnReports.Enabled = MyAppSettings.Default.Commissioned;
			btnCommunication.Enabled = MyAppSettings.Default.Commissioned;
			// Configuration and Exit are enabled regardless of the Commissioned setting, so an
			// uncommissioned device can still be configured or closed.
			btnConfiguration.Enabled = true;
			btnExit.Enabled = true;
			Global.FormBringToFront(this);
		}

		// Exit buttons
		private void btnExit_Click(object sender, System.EventArgs e) { Application.Exit(); }

		// Driver buttons
		private void btnDriver_Click(object sender, System.EventArgs e)
		{
			// Shows the dialog modally, disposes it once it closes, then raises this form again;
			// the other menu handlers below repeat this pattern.
			frmDriverMenu frmDriver = new frmDriverMenu();
			frmDriver.ShowDialog();
			frmDriver.Dispose();
			frmDriver = null;
			Global.FormBringToFront(this);
		}

		// Customer buttons
		private void btnCustomer_Click(object sender, System.EventArgs e)
		{
			frmCustomerMenu frmCustomer = new frmCustomerMenu();
			frmCustomer.ShowDialog();
            frmCustomer.Dispose();
            frmCustomer = null;
			Global.FormBringToFront(this);
		}

		// Communications button
		private void btnCommunication_Click(object sender, System.EventArgs e)
		{
			// Checks the Commissioned setting again here, in addition to the button's Enabled
			// state.
			if (MyAppSettings.Default.Commissioned) { Global.Communicate(); }
		}

		// Configuration button
		private void btnConfiguration_Click(object sender, System.EventArgs e)
		{
			frmConfiguration frmConfig = new frmConfiguration();
			frmConfig.ShowDialog();
			frmConfig.Dispose();
            frmConfig = null;
			Global.FormBringToFront(this);
		}

		// Setup button
		private void btnSetup_Click(object sender, System.EventArgs e)
		{
			frmBluetoothSetup frmBluetooth = new frmBluetoothSetup();
			frmBluetooth.ShowDialog();
			frmBluetooth.Dispose();
			frmBluetooth = null;
			Global.FormBringToFront(this);
		}

		// Reports button
		private void btnReports_Click(object sender, System.EventArgs e)
		{
			frmRptReturn frmRpt = new frmRptReturn();
			frmRpt.ShowDialog();
			frmRpt.Dispose();
			frmRpt = null;
			Global.FormBringToFront(this);
		}

		private void btnCustomerDropOff_Click(object sender, System.EventArgs e)
		{
			// Global.ScanMode is set before the package-scan form is created and reset to NONE
			// after it closes; the four scan handlers differ only in this value.
			Global.ScanMode = Global.ModeType.CUSTOMER_INBOUND;
			frmPkgScan frmPkgScan = new frmPkgScan();
			frmPkgScan.ShowDialog();
			frmPkgScan.Dispose();
			frmPkgScan = null;
			Global.ScanMode = Global.ModeType.NONE;
			Global.FormBringToFront(this);
		}

		private void btnCustomerPickup_Click(object sender, System.EventArgs e)
		{
			Global.ScanMode = Global.ModeType.CUSTOMER_OUTBOUND;
			frmPkgScan frmPkgScan = new frmPkgScan();
			frmPkgScan.ShowDialog();
			frmPkgScan.Dispose();
			frmPkgScan = null;
			Global.ScanMode = Global.ModeType.NONE;
			Global.FormBringToFront(this);
		}

		private void btnDriverDelivery_Click(object sender, System.EventArgs e)
		{
			Global.ScanMode = Global.ModeType.DRIVER_INBOUND;
			frmPkgScan frmPkgScan = new frmPkgScan();
			frmPkgScan.ShowDialog();
			frmPkgScan.Dispose();
			frmPkgScan = null;
			Global.ScanMode = Global.ModeType.NONE;
			Global.FormBringToFront(this);
		}

		private void btnDriverPickup_Click(object sender, System.EventArgs e)
		{
			Global.ScanMode = Global.ModeType.DRIVER_OUTBOUND;
			frmPkgScan frmPkgScan = new frmPkgScan();
			frmPkgScan.ShowDialog();
			frmPkgScan.Dispose();
			frmPkgScan = null;
			Global.ScanMode = Global.ModeType.NONE;
			Global.FormBringToFront(this);
		}
		#endregion
    }
}
