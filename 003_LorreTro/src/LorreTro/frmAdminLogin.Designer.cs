using System;

namespace LorreTro {
    // =================================================================================
    // class: frmAdminLogin
    //
    // descr: This form allows user to login as admin before attempting pricechange etc.
    // =================================================================================

    public partial class frmAdminLogin {

		// Object wide variables
		//
		private System.Windows.Forms.MainMenu mainMenu1;
		private System.Windows.Forms.Label lblAdminLogin;
		private System.Windows.Forms.Label lblEnterPwd;

		private NorleRio.MyTextBox txtAdminPwd;

		private PictureButton btnOK;
		private PictureButton btnCancel;

		// Standard globals
		//
		private System.ComponentModel.IContainer components;

		
        protected override void Dispose(bool disposing) {
			if (disposing) {
				if (components != null) {
					components.Dispose();
				}
			}
			base.Dispose(disposing);
		}

		private void InitializeComponent() {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmAdminLogin));
            this.mainMenu1 = new System.Windows.Forms.MainMenu();
            this.lblAdminLogin = new System.Windows.Forms.Label();
            this.lblEnterPwd = new System.Windows.Forms.Label();
            this.btnCancel = new LorreTro.PictureButton();
            this.txtAdminPwd = new NorleRio.MyTextBox();
            this.btnOK = new LorreTro.PictureButton();
            this.SuspendLayout();
            // 
            // lblAdminLogin
            // 
            resources.ApplyResources(this.lblAdminLogin, "lblAdminLogin");
            this.lblAdminLogin.Name = "lblAdminLogin";
            // 
            // lblEnterPwd
            // 
            resources.ApplyResources(this.lblEnterPwd, "lblEnterPwd");
            this.lblEnterPwd.Name = "lblEnterPwd";
            // 
            // btnCancel
            // 
            this.btnCancel.Image = ((System.Drawing.Image)(resources.GetObject("btnCancel.Image")));
            this.btnCancel.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnCancel.ImageDisabled")));
            this.btnCancel.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnCancel.ImagePressed")));
            resources.ApplyResources(this.btnCancel, "btnCancel");
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // txtAdminPwd
            // 
            resources.ApplyResources(this.txtAdminPwd, "txtAdminPwd");
            this.txtAdminPwd.Name = "txtAdminPwd";
            // 
            // btnOK
            // 
            this.btnOK.Image = ((System.Drawing.Image)(resources.GetObject("btnOK.Image")));
            this.btnOK.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnOK.ImageDisabled")));
            this.btnOK.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnOK.ImagePressed")));
            resources.ApplyResources(this.btnOK, "btnOK");
            this.btnOK.Name = "btnOK";
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            // 
            // frmAdminLogin
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            resources.ApplyResources(this, "$this");
            this.ControlBox = false;
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnOK);
            this.Controls.Add(this.txtAdminPwd);
            this.Controls.Add(this.lblEnterPwd);
            this.Controls.Add(this.lblAdminLogin);
            this.MinimizeBox = false;
            this.Name = "frmAdminLogin";
            this.ResumeLayout(false);

        }
	}
}
