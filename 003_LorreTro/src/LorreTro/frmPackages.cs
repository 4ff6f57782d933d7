/*
 * Lets the user pick a destination country and then edit a list of packages one at a time.
 * Choosing a country hands it to the rate engine, rebinds the package-type list from the engine,
 * and resets the list to one package. The arrow buttons step through the list, saving the shown
 * package before moving. currNdx marks the package on screen and must stay a valid index into
 * packages. Next checks the country, saves the shown package and closes with OK.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace LorreTro
{
    public partial class frmPackages : Form
    {
        private RateEngine rateEngine = new RateEngine();
        public List<Package> packages = new List<Package>();
        public bool IsInternational;
        private int currNdx;

        public frmPackages()
        {
            InitializeComponent();
        }

        private void frmPackages_Load(object sender, EventArgs e)
        {
            cboCountry.DataSource = Global.validCountries;
            // Falls back to the first listed country when no country has code "DE".
            CountryObj currentCountry = (CountryObj)cboCountry.Items[0];
            foreach (CountryObj cntry in this.cboCountry.Items)
            {
                if (cntry.Code == "DE")
                {
                    currentCountry = cntry;
                    break;
                }
            }
            // SelectedIndexChanged fires only if this index differs from the current one, and that
            // handler rebuilds the package list.
            cboCountry.SelectedIndex = cboCountry.Items.IndexOf(currentCountry);
        }

        /// <summary>
        /// Shows the package at currNdx, e.g. with 3 packages at index 2 the label reads 3, left is
        /// enabled and right is disabled.
        /// </summary>
        private void RefreshScreen()
        {
            int i = this.cboPackageType.Items.IndexOf(packages[currNdx].PackingType);
            this.cboPackageType.SelectedIndex = i;
            this.lblTotalPackages.Text = String.Format("TOTAL PKGS: {0}", packages.Count);
            this.lblCurrentIndex.Text = String.Format("{0}", currNdx + 1);
            this.btnLeftPic.Enabled = (currNdx > 0);
            this.btnRightPic.Enabled = (currNdx < packages.Count - 1);
        }

        /// <summary>
        /// Must run before currNdx changes, or the type picked for the shown package is lost; the
        /// declared value is always reset to 0.
        /// </summary>
        private void Save()
        {
            packages[currNdx].PackingType = (PackType)this.cboPackageType.SelectedItem;
            packages[currNdx].DeclaredValue = 0.0;
        }

        private void btnAdd_Click(object sender, EventArgs e)
        {
            Save();
            // The new package starts with the type currently selected.
            packages.Add(new Package((PackType)this.cboPackageType.SelectedItem, String.Empty, 0.0));
            this.currNdx = this.packages.Count - 1;
            RefreshScreen();
        }

        private void btnDelete_Click(object sender, EventArgs e)
        {
            // Never removes the last package; deleting index 2 of 3 moves currNdx back to 1.
            if (this.packages.Count > 1)
            {
                this.packages.RemoveAt(this.currNdx);
                if (this.currNdx > this.packages.Count - 1)
                {
                    this.currNdx = this.packages.Count - 1;
                }
                RefreshScreen();
            }
        }

        private void btnLeftPic_Click(object sender, EventArgs e)
        {
            if (this.currNdx > 0)
            {
                Save();
                this.currNdx = this.currNdx - 1;
                RefreshScreen();
            }
        }

        private void btnRightPic_Click(object sender, EventArgs e)
        {
            if (this.currNdx < this.packages.Count - 1)
            {
                Save();
                this.currNdx = this.currNdx + 1;
                RefreshScreen();
            }
        }

        private void btnNext_Click(object sender, EventArgs e)
        {
            // Stays open unless the country box passes the check.
            if (Global.IsControlPopulated(cboCountry, LorreTro.Properties.Resources.msgInvalidCountry))
            {
                Save();
                this.DialogResult = DialogResult.OK;
            }
        }

        private void cboCountry_SelectedIndexChanged_1(object sender, EventArgs e)
        {
            rateEngine.Country = (CountryObj)this.cboCountry.SelectedItem;

            // Rebinding replaces the type choices, so packages built for the old country are
            // cleared below.
            this.cboPackageType.DataSource = rateEngine.PackTypes;

            //Reset packages
            packages.Clear();
            this.cboPackageType.SelectedIndex = 0;
            packages.Add(new Package((PackType)this.cboPackageType.SelectedItem, String.Empty, 0.0));
            // Reset before RefreshScreen, because the old index may exceed the new count of one.
            currNdx = 0;
            RefreshScreen();
        }
    }
}
