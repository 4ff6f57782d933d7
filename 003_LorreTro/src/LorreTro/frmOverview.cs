/*
 * Shows a summary of one shipment before printing. The caller fills the public To and From address
 * labels and calls AddToRate with the chosen rate. The form has no close box: Back ends a modal
 * showing with Retry and the button captioned Print ends it with OK, so the caller acts on the
 * returned DialogResult.
 */
using System.Drawing;
using System.Windows.Forms;

namespace LorreTro
{
	/// <summary>
	/// Summary description for frmOverview.
	/// </summary>
	public class frmOverview : System.Windows.Forms.Form
	{
		private System.ComponentModel.IContainer components;
		public System.Windows.Forms.Label lblShipmentOverview;
		private System.Windows.Forms.Label lblTo;
		private LorreTro.PanelBox panelBox1;
		private LorreTro.PanelBox panelBox2;
		private System.Windows.Forms.Label lblFrom;
		public System.Windows.Forms.ListView lstDetails;
		private System.Windows.Forms.ColumnHeader colService;	
		private System.Windows.Forms.ColumnHeader colDelivery;
		private System.Windows.Forms.ColumnHeader colEstimate;
		public System.Windows.Forms.Label lblToCountry;
		public System.Windows.Forms.Label lblToCity;
		public System.Windows.Forms.Label lblToAddress;
		public System.Windows.Forms.Label lblToName;
		public System.Windows.Forms.Label lblFromName;
		public System.Windows.Forms.Label lblFromPhone;
		public System.Windows.Forms.Label lblFromAttn;
		public System.Windows.Forms.Label lblFromCountry;
		private System.Windows.Forms.Button btnBack;
		private System.Windows.Forms.Button btnSign;
	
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
            this.lblShipmentOverview = new System.Windows.Forms.Label();
            this.lblTo = new System.Windows.Forms.Label();
            this.panelBox1 = new LorreTro.PanelBox();
            this.lblToCountry = new System.Windows.Forms.Label();
            this.lblToCity = new System.Windows.Forms.Label();
            this.lblToAddress = new System.Windows.Forms.Label();
            this.lblToName = new System.Windows.Forms.Label();
            this.panelBox2 = new LorreTro.PanelBox();
            this.lblFromCountry = new System.Windows.Forms.Label();
            this.lblFromPhone = new System.Windows.Forms.Label();
            this.lblFromAttn = new System.Windows.Forms.Label();
            this.lblFromName = new System.Windows.Forms.Label();
            this.lblFrom = new System.Windows.Forms.Label();
            this.lstDetails = new System.Windows.Forms.ListView();
            this.colService = new System.Windows.Forms.ColumnHeader();
            this.colDelivery = new System.Windows.Forms.ColumnHeader();
            this.colEstimate = new System.Windows.Forms.ColumnHeader();
            this.btnBack = new System.Windows.Forms.Button();
            this.btnSign = new System.Windows.Forms.Button();
            this.panelBox1.SuspendLayout();
            this.panelBox2.SuspendLayout();
            this.SuspendLayout();
            // 
            // lblShipmentOverview
            // 
            this.lblShipmentOverview.Font = new System.Drawing.Font("Tahoma", 11F, System.Drawing.FontStyle.Bold);
            this.lblShipmentOverview.Location = new System.Drawing.Point(3, 5);
            this.lblShipmentOverview.Name = "lblShipmentOverview";
            this.lblShipmentOverview.Size = new System.Drawing.Size(190, 24);
            this.lblShipmentOverview.Text = "Shipment Overview";
            // 
            // lblTo
            // 
            this.lblTo.Font = new System.Drawing.Font("Tahoma", 10F, System.Drawing.FontStyle.Bold);
            this.lblTo.Location = new System.Drawing.Point(3, 38);
            this.lblTo.Name = "lblTo";
            this.lblTo.Size = new System.Drawing.Size(32, 22);
            this.lblTo.Text = "To";
            // 
            // panelBox1
            // 
            this.panelBox1.Controls.Add(this.lblToCountry);
            this.panelBox1.Controls.Add(this.lblToCity);
            this.panelBox1.Controls.Add(this.lblToAddress);
            this.panelBox1.Controls.Add(this.lblToName);
            this.panelBox1.Location = new System.Drawing.Point(41, 36);
            this.panelBox1.Name = "panelBox1";
            this.panelBox1.Size = new System.Drawing.Size(198, 68);
            // 
            // lblToCountry
            // 
            this.lblToCountry.Location = new System.Drawing.Point(3, 49);
            this.lblToCountry.Name = "lblToCountry";
            this.lblToCountry.Size = new System.Drawing.Size(193, 15);
            this.lblToCountry.Text = "lblToCountry";
            // 
            // lblToCity
            // 
            this.lblToCity.Location = new System.Drawing.Point(2, 34);
            this.lblToCity.Name = "lblToCity";
            this.lblToCity.Size = new System.Drawing.Size(193, 15);
            this.lblToCity.Text = "lblToCity";
            // 
            // lblToAddress
            // 
            this.lblToAddress.Location = new System.Drawing.Point(2, 19);
            this.lblToAddress.Name = "lblToAddress";
            this.lblToAddress.Size = new System.Drawing.Size(193, 15);
            this.lblToAddress.Text = "lblToAddress";
            // 
            // lblToName
            // 
            this.lblToName.Location = new System.Drawing.Point(3, 4);
            this.lblToName.Name = "lblToName";
            this.lblToName.Size = new System.Drawing.Size(193, 15);
            this.lblToName.Text = "lblToName";
            // 
            // panelBox2
            // 
            this.panelBox2.Controls.Add(this.lblFromCountry);
            this.panelBox2.Controls.Add(this.lblFromPhone);
            this.panelBox2.Controls.Add(this.lblFromAttn);
            this.panelBox2.Controls.Add(this.lblFromName);
            this.panelBox2.Location = new System.Drawing.Point(41, 110);
            this.panelBox2.Name = "panelBox2";
            this.panelBox2.Size = new System.Drawing.Size(198, 68);
            // 
            // lblFromCountry
            // 
            this.lblFromCountry.Location = new System.Drawing.Point(3, 49);
            this.lblFromCountry.Name = "lblFromCountry";
            this.lblFromCountry.Size = new System.Drawing.Size(193, 15);
            this.lblFromCountry.Text = "lblFromCountry";
            // 
            // lblFromPhone
            // 
            this.lblFromPhone.Location = new System.Drawing.Point(2, 34);
            this.lblFromPhone.Name = "lblFromPhone";
            this.lblFromPhone.Size = new System.Drawing.Size(193, 15);
            this.lblFromPhone.Text = "lblFromPhone";
            // 
            // lblFromAttn
            // 
            this.lblFromAttn.Location = new System.Drawing.Point(2, 19);
            this.lblFromAttn.Name = "lblFromAttn";
            this.lblFromAttn.Size = new System.Drawing.Size(193, 15);
            this.lblFromAttn.Text = "lblFromAttn";
            // 
            // lblFromName
            // 
            this.lblFromName.Location = new System.Drawing.Point(3, 4);
            this.lblFromName.Name = "lblFromName";
            this.lblFromName.Size = new System.Drawing.Size(193, 15);
            this.lblFromName.Text = "lblFromName";
            // 
            // lblFrom
            // 
            this.lblFrom.Font = new System.Drawing.Font("Tahoma", 10F, System.Drawing.FontStyle.Bold);
            this.lblFrom.Location = new System.Drawing.Point(0, 110);
            this.lblFrom.Name = "lblFrom";
            this.lblFrom.Size = new System.Drawing.Size(40, 22);
            this.lblFrom.Text = "From";
            // 
            // lstDetails
            // 
            this.lstDetails.Columns.Add(this.colService);
            this.lstDetails.Columns.Add(this.colDelivery);
            this.lstDetails.Columns.Add(this.colEstimate);
            this.lstDetails.FullRowSelect = true;
            this.lstDetails.Location = new System.Drawing.Point(0, 193);
            this.lstDetails.Name = "lstDetails";
            this.lstDetails.Size = new System.Drawing.Size(240, 53);
            this.lstDetails.TabIndex = 7;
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
            this.btnBack.Location = new System.Drawing.Point(12, 261);
            this.btnBack.Name = "btnBack";
            this.btnBack.Size = new System.Drawing.Size(72, 20);
            this.btnBack.TabIndex = 8;
            this.btnBack.Text = "Back";
            // 
            // btnSign
            // 
            this.btnSign.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.btnSign.Location = new System.Drawing.Point(153, 261);
            this.btnSign.Name = "btnSign";
            this.btnSign.Size = new System.Drawing.Size(72, 20);
            this.btnSign.TabIndex = 9;
            this.btnSign.Text = "Print";
            // 
            // frmOverview
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            this.AutoScroll = true;
            this.ClientSize = new System.Drawing.Size(240, 294);
            this.ControlBox = false;
            this.Controls.Add(this.btnSign);
            this.Controls.Add(this.btnBack);
            this.Controls.Add(this.lstDetails);
            this.Controls.Add(this.lblFrom);
            this.Controls.Add(this.panelBox2);
            this.Controls.Add(this.panelBox1);
            this.Controls.Add(this.lblTo);
            this.Controls.Add(this.lblShipmentOverview);
            this.Name = "frmOverview";
            this.Text = "Shipment";
            this.panelBox1.ResumeLayout(false);
            this.panelBox2.ResumeLayout(false);
            this.ResumeLayout(false);

		}
		#endregion

		public frmOverview()
		{
			InitializeComponent();
		}

		/// <summary>
		/// Replaces whatever the list holds with exactly one row: the service name, an empty
		/// Delivery cell and the cost. The RateObject is stored in Tag so it can be read back from
		/// the item.
		/// </summary>
		public void AddToRate(RateObject r)
		{
			lstDetails.Items.Clear();
			ListViewItem listItem = new ListViewItem(r.Name);
			listItem.Tag = r;
			listItem.SubItems.Add("");
			// For example, NetPrice 10.5 and Vat 2.1 give 12.6, which "C" formats in the current
			// culture's currency.
			double value = r.NetPrice + r.Vat;
			listItem.SubItems.Add(value.ToString("C"));
			lstDetails.Items.Add(listItem);
		}
	}
}
