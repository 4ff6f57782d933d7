using System;
using System.Windows.Forms;
using LorreTro.Properties;
using NorleRio;

namespace LorreTro {
    // =================================================================================
    // class: frmAdminLogin
    //
    // descr: This form allows user to login as admin before attempting pricechange etc.
    // =================================================================================

    public partial class frmAdminLogin : Form {

        // Constructor/Destructor
        //
        public frmAdminLogin() {
            InitializeComponent();

            keybd = new Keypop();
            keybd.Add(txtAdminPwd, Resources.msgAdminPwd, true);

            // translate the text on the form
            lblAdminLogin.Text = Properties.Resources.lblAdminLogin;
            lblEnterPwd.Text = Properties.Resources.lblEnterPwd;
        }

        // OK button click event
        //
        private void btnOK_Click(object sender, EventArgs e) {
            // password is global for 2-WAY, kept in the settings
            if (txtAdminPwd.Text.ToUpper().Trim() == MyAppSettings.Default.AdminPassword.ToUpper()) {
                DialogResult = DialogResult.OK;
            } else {
                Global.PlayAlarm(Global.SoundTypes.ERROR);
                MessageBox.Show(
                    Resources.msgInvalidPassword,
                    Resources.msgInvalidEntry,
                    MessageBoxButtons.OK,
                    MessageBoxIcon.None,
                    MessageBoxDefaultButton.Button1);
            }
        }

        // Cancel button click event
        // 
        private void btnCancel_Click(object sender, EventArgs e) {
            DialogResult = DialogResult.Cancel;
        }

        // Member variables
        //
        private Keypop keybd;
    }
}
