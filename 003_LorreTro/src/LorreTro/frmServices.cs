/*
 * Lets the user pick one shipping service for a quick quote. The caller fills the public address
 * box and calls AddToRateList, then shows the form modally. Confirm closes it with OK only when a
 * row is selected; otherwise a message box asks for a choice and the form stays open. Back closes
 * it with Retry.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace LorreTro
{
	/// <summary>
	/// Summary description for frmServices.
	/// </summary>
	public class frmServices : System.Windows.Forms.Form
	{
		private System.ComponentModel.IContainer components;
		private System.Windows.Forms.Label lblTO;
		private System.Windows.Forms.ColumnHeader colService;	
		private System.Windows.Forms.ColumnHeader colDelivery;
		private System.Windows.Forms.ColumnHeader colEstimate;	
		private System.Windows.Forms.Button btnBack;
		private System.Windows.Forms.Button btnConfirm;
		public System.Windows.Forms.ListView lstDetails;
		public System.Windows.Forms.Label lblQQDetails;
		public System.Windows.Forms.TextBox txtAddress;
		public System.Windows.Forms.Label lblPleaseSelect;

		public frmServices()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
		}

		/// <summary>
		/// Clears the list, then adds one row per rate in the same layout as the overview form. An
		/// empty array leaves the list empty, so Confirm can then only show the message.
		/// </summary>
		public void AddToRateList(RateObject[] rates)
		{
			lstDetails.Items.Clear();
			foreach(RateObject r in rates)
			{
				ListViewItem listItem = new ListViewItem(r.Name);
				listItem.Tag = r;
				listItem.SubItems.Add("");
				double value = r.NetPrice + r.Vat;
				listItem.SubItems.Add(value.ToString("C"));
				lstDetails.Items.Add(listItem);
			}
		}

		/// <summary>
		/// Every key press is marked handled, so typed characters are dropped and the shown address
		/// does not change.
		/// </summary>
		private void txtAddress_KeyPress(object sender, KeyPressEventArgs e)
		{
			e.Handled = true;
		}



		/// <summary>
		/// Confirm has no DialogResult of its own, so setting the form's DialogResult here is what
		/// closes it.
		/// </summary>
		private void btnAccept_Click(object sender, System.EventArgs e)
		{
			if(lstDetails.SelectedIndices.Count > 0)
			{
				DialogResult = DialogResult.OK;
			}
			else
			{
                MyMessageBox.Show(Properties.Resources.msgInvalidService, Properties.Resources.msgSelectService);
			}
		}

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
            this.lblQQDetails = new System.Windows.Forms.Label();
            this.lblTO = new System.Windows.Forms.Label();
            this.txtAddress = new System.Windows.Forms.TextBox();
            this.lblPleaseSelect = new System.Windows.Forms.Label();
            this.lstDetails = new System.Windows.Forms.ListView();
            this.colService = new System.Windows.Forms.ColumnHeader();
            this.colDelivery = new System.Windows.Forms.ColumnHeader();
            this.colEstimate = new System.Windows.Forms.ColumnHeader();
            this.btnBack = new System.Windows.Forms.Button();
            this.btnConfirm = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // lblQQDetails
            // 
            this.lblQQDetails.Font = new System.Drawing.Font("Tahoma", 11F, System.Drawing.FontStyle.Bold);
            this.lblQQDetails.Location = new System.Drawing.Point(3, 5);
            this.lblQQDetails.Name = "lblQQDetails";
            this.lblQQDetails.Size = new System.Drawing.Size(234, 24);
            this.lblQQDetails.Text = "Quick Quote";
            // 
            // lblTO
            // 
            this.lblTO.Font = new System.Drawing.Font("Tahoma", 11F, System.Drawing.FontStyle.Regular);
            this.lblTO.Location = new System.Drawing.Point(3, 29);
            this.lblTO.Name = "lblTO";
            this.lblTO.Size = new System.Drawing.Size(34, 20);
            this.lblTO.Text = "TO";
            // 
            // txtAddress
            // 
            this.txtAddress.Location = new System.Drawing.Point(43, 29);
            this.txtAddress.Multiline = true;
            this.txtAddress.Name = "txtAddress";
            this.txtAddress.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal;
            this.txtAddress.Size = new System.Drawing.Size(194, 27);
            this.txtAddress.TabIndex = 3;
            this.txtAddress.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtAddress_KeyPress);
            // 
            // lblPleaseSelect
            // 
            this.lblPleaseSelect.Location = new System.Drawing.Point(3, 96);
            this.lblPleaseSelect.Name = "lblPleaseSelect";
            this.lblPleaseSelect.Size = new System.Drawing.Size(234, 22);
            this.lblPleaseSelect.Text = "Please select a service";
            // 
            // lstDetails
            // 
            this.lstDetails.Columns.Add(this.colService);
            this.lstDetails.Columns.Add(this.colDelivery);
            this.lstDetails.Columns.Add(this.colEstimate);
            this.lstDetails.FullRowSelect = true;
            this.lstDetails.Location = new System.Drawing.Point(0, 121);
            this.lstDetails.Name = "lstDetails";
            this.lstDetails.Size = new System.Drawing.Size(240, 122);
            this.lstDetails.TabIndex = 5;
            this.lstDetails.View = System.Windows.Forms.View.Details;
            // 
            // colService
            // 
            this.colService.Text = "Service";
            this.colService.Width = 90;
            // 
            // colDelivery
            // 
            this.colDelivery.Text = "Delivery";
            this.colDelivery.Width = 80;
            // 
            // colEstimate
            // 
            this.colEstimate.Text = "Cost";
            this.colEstimate.Width = 67;
            // 
            // btnBack
            // 
            this.btnBack.DialogResult = System.Windows.Forms.DialogResult.Retry;
            this.btnBack.Location = new System.Drawing.Point(9, 260);
            this.btnBack.Name = "btnBack";
            this.btnBack.Size = new System.Drawing.Size(72, 20);
            this.btnBack.TabIndex = 6;
            this.btnBack.Text = "Back";
            // 
            // btnConfirm
            // 
            this.btnConfirm.Location = new System.Drawing.Point(161, 260);
            this.btnConfirm.Name = "btnConfirm";
            this.btnConfirm.Size = new System.Drawing.Size(72, 20);
            this.btnConfirm.TabIndex = 8;
            this.btnConfirm.Text = "Confirm";
            this.btnConfirm.Click += new System.EventHandler(this.btnAccept_Click);
            // 
            // frmServices
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            this.AutoScroll = true;
            this.ClientSize = new System.Drawing.Size(240, 294);
            this.ControlBox = false;
            this.Controls.Add(this.btnConfirm);
            this.Controls.Add(this.btnBack);
            this.Controls.Add(this.lstDetails);
            this.Controls.Add(this.lblPleaseSelect);
            this.Controls.Add(this.txtAddress);
            this.Controls.Add(this.lblTO);
            this.Controls.Add(this.lblQQDetails);
            this.Name = "frmServices";
            this.Text = "Customer Shipment";
            this.ResumeLayout(false);

		}
		#endregion
	}
}
