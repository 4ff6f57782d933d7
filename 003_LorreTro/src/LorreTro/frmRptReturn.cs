/*
 * Fills a three-column details list through Global.GetRetailInventoryReport when the form loads.
 * Tapping a header re-sorts the list through Global.ListViewSort, which receives the column index
 * and a direction computed from that column's ascending flag.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using LorreTro.Properties;

namespace LorreTro
{
	/// <summary>
	/// The packages held at this location, with their age in days; the oldest come first.
	/// </summary>
	public class frmRptReturn : Form
	{
		private System.ComponentModel.IContainer components = null;
		private System.Windows.Forms.ListView listView;
		private ColHeader colAge;
		private ColHeader colTrackingNum;
		private ColHeader colDescription;
		private System.Windows.Forms.PictureBox picTitle;
		private PictureButton btnHelp;
		private PictureButton btnExit;

		public frmRptReturn()
		{
			InitializeComponent();
			// Set here so that tapping any cell selects the whole row.
			listView.FullRowSelect = true;
			colAge.Text = Resources.lblColAge;
			colTrackingNum.Text = Resources.lblColTrackingNum;
			colDescription.Text = Resources.lblColDescription;
		}

		private void frmRptReturn_Load(object sender, EventArgs e)
		{
			Global.GetRetailInventoryReport(listView);
		}

		/// <summary>
		/// A tapped column sorts the list by itself, in the order opposite to its last one.
		/// </summary>
		private void listView_ColumnClick(object sender, ColumnClickEventArgs e)
		{
			// The cast succeeds because every column added in InitializeComponent is a ColHeader.
			// A plain ColumnHeader would throw InvalidCastException.
			ColHeader col = (ColHeader)listView.Columns[e.Column];
			// Nothing in this method updates col.ascending, so a second tap reverses the order
			// only if ListViewSort records the new direction.
			Global.ListViewSort(listView, e.Column, !col.ascending);
		}

		private void btnHelp_Click(object sender, EventArgs e)
		{
			Global.DisplayHelp(this, Resources.msgHelpRptReturn);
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
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmRptReturn));
			this.listView = new System.Windows.Forms.ListView();
			this.colAge = new LorreTro.ColHeader();
			this.colTrackingNum = new LorreTro.ColHeader();
			this.colDescription = new LorreTro.ColHeader();
			this.picTitle = new System.Windows.Forms.PictureBox();
			this.btnHelp = new LorreTro.PictureButton();
			this.btnExit = new LorreTro.PictureButton();
			this.SuspendLayout();
			// 
			// listView
			// 
			this.listView.Columns.Add(this.colAge);
			this.listView.Columns.Add(this.colTrackingNum);
			this.listView.Columns.Add(this.colDescription);
			this.listView.Location = new System.Drawing.Point(10, 40);
			this.listView.Name = "listView";
			this.listView.Size = new System.Drawing.Size(220, 245);
			this.listView.TabIndex = 0;
			this.listView.View = System.Windows.Forms.View.Details;
			this.listView.ColumnClick += new System.Windows.Forms.ColumnClickEventHandler(this.listView_ColumnClick);
			// 
			// colAge
			// 
			this.colAge.Text = "AGE";
			this.colAge.Width = 35;
			// 
			// colTrackingNum
			// 
			this.colTrackingNum.Text = "TRACKING #";
			this.colTrackingNum.Width = 110;
			// 
			// colDescription
			// 
			this.colDescription.Text = "DESCRIPTION";
			this.colDescription.Width = 110;
			// 
			// picTitle
			// 
			this.picTitle.Image = ((System.Drawing.Image)(resources.GetObject("picTitle.Image")));
			this.picTitle.Location = new System.Drawing.Point(11, 7);
			this.picTitle.Name = "picTitle";
			this.picTitle.Size = new System.Drawing.Size(25, 25);
			this.picTitle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
			// 
			// btnHelp
			// 
			this.btnHelp.Image = ((System.Drawing.Image)(resources.GetObject("btnHelp.Image")));
			this.btnHelp.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnHelp.ImageDisabled")));
			this.btnHelp.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnHelp.ImagePressed")));
			this.btnHelp.Location = new System.Drawing.Point(171, 7);
			this.btnHelp.Name = "btnHelp";
			this.btnHelp.Size = new System.Drawing.Size(25, 25);
			this.btnHelp.TabIndex = 1;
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
			this.btnExit.TabIndex = 2;
			this.btnExit.Click += new System.EventHandler(this.btnExit_Click);
			// 
			// frmRptReturn
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
			this.AutoScroll = true;
			this.ClientSize = new System.Drawing.Size(240, 294);
			this.ControlBox = false;
			this.Controls.Add(this.picTitle);
			this.Controls.Add(this.btnHelp);
			this.Controls.Add(this.btnExit);
			this.Controls.Add(this.listView);
			this.Name = "frmRptReturn";
			this.Text = "PARCEL COUNTER";
			this.Load += new System.EventHandler(this.frmRptReturn_Load);
			this.ResumeLayout(false);

		}

		#endregion
	}
}
