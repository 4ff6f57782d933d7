/*
 * Runs a five-step modal wizard that rates a shipment, lets the user pick a service, a shipper and
 * a consignee, books the shipment and prints its labels. One loop shows the dialog for the current
 * step and moves on the dialog's result: OK goes forward, Retry goes back, Abort ends the wizard,
 * and any other result shows the same step again. The five forms are created once and reused, so
 * their entries survive when the user steps back. Rater carries the destination country between
 * the first rating of all services and the later rating of the chosen one.
 */
using System;
using System.Windows.Forms;
using LorreTro.Properties;
using LorreTro.ShipWebReference;

namespace LorreTro
{
    class RateNShip
    {
        /// <summary>
        /// Returns only when a step ends with Abort. That happens when a dialog itself returns
        /// Abort, or when step 4 sets it after a shipment succeeds. The forms are disposed
        /// afterwards.
        /// </summary>
        public static void Process()
        {
            frmServices ServicesForm = new frmServices();
            frmShipper ShipperForm = new frmShipper();
            frmConsignee ConsigneeForm = new frmConsignee();
            frmPackages PackagesForm = new frmPackages();
            frmOverview OverviewForm = new frmOverview();

            RateEngine Rater = new RateEngine();
            // SelectedRate is set at step 2 from the list, replaced by the recalculated rate at
            // step 3, and its Code is what step 4 ships with.
            RateObject SelectedRate = null;
            DialogResult Result = DialogResult.OK;

            string Message;
            string ErrorTitle;
            // Province is filled at step 3 and read at step 4, so it always reflects the last
            // consignee dialog confirmed.
            string Province = "";
            // Step runs from 0 to 4. Only the counter after the switch moves it, except for the
            // reset in step 4's failure path.
            int Step = 0;

            while (Result != DialogResult.Abort)
            {
                switch (Step)
                {
                    case 0:
                        //Select shipment settings
                        Result = PackagesForm.ShowDialog();

                        if (Result == DialogResult.OK)
                        {
                            //Calculate all services
                            Cursor.Current = Cursors.WaitCursor;
                            // The consignee form starts on the same destination because the index
                            // is copied over. That only gives the same country if both combo boxes
                            // list countries in the same order.
                            ConsigneeForm.cboCountry.SelectedIndex = PackagesForm.cboCountry.SelectedIndex;
                            Rater.Country = (CountryObj)PackagesForm.cboCountry.SelectedItem;
                            // All services are rated for every package at once. When the result is
                            // null, Message holds the error text shown below.
                            RateObject[] Results = Rater.CalculateAllServices(PackagesForm.packages.ToArray(), out Message);
                            Cursor.Current = Cursors.Default;

                            if (Results != null)
                            {
                                ServicesForm.AddToRateList(Results);
                                ServicesForm.txtAddress.Text = Rater.Country.ToString();
                            }
                            else
                            {
                                MyMessageBox.Show(Message, Resources.msgRatingProblem);
                                // Ignore leaves Step at 0, so the packages dialog opens again for
                                // the user to correct the input.
                                Result = DialogResult.Ignore;
                            }
                        }

                        break;
                    case 1:
                        //Select service
                        Result = ServicesForm.ShowDialog();
                        break;
                    case 2:
                        //Select shipper
                        SelectedRate = (RateObject)ServicesForm.lstDetails.Items[ServicesForm.lstDetails.SelectedIndices[0]].Tag;
                        Result = ShipperForm.ShowDialog();
                        break;
                    case 3:
                        //Select consignee
                        Result = ConsigneeForm.ShowDialog();
                        if (Result == DialogResult.OK)
                        {
                            //Calculate rate
                            Cursor.Current = Cursors.WaitCursor;
                            // From here on the destination comes from the consignee form, which
                            // may differ from the country rated at step 0.
                            Rater.Country = (CountryObj)ConsigneeForm.cboCountry.SelectedItem;

                            OverviewForm.lblFromName.Text = ShipperForm.txtName.Text;
                            OverviewForm.lblFromAttn.Text = ShipperForm.txtAttn.Text;
                            OverviewForm.lblFromPhone.Text = ShipperForm.txtPhone.Text;
                            // The sender country label is a fixed literal and is not taken from
                            // the shipper form.
                            OverviewForm.lblFromCountry.Text = "Germany - DE";

                            OverviewForm.lblToName.Text = ConsigneeForm.txtName.Text;
                            OverviewForm.lblToAddress.Text = ConsigneeForm.txtAddr1.Text;
                            OverviewForm.lblToCity.Text = ConsigneeForm.txtCity.Text;
                            // Postal code and country code are joined with a space. For example,
                            // postal code 12345 and code DE show as "12345 DE".
                            OverviewForm.lblToCountry.Text = string.Format("{0} {1}", ConsigneeForm.txtPostalCode.Text, Rater.Country.Code);

                            // If an entry was picked from the list, its Code is used. Otherwise
                            // the typed text is used, which may be empty.
                            if (ConsigneeForm.cboProv.SelectedIndex != -1)
                            {
                                Province = ((ProvinceObj)ConsigneeForm.cboProv.SelectedItem).Code;
                            }
                            else
                            {
                                Province = ConsigneeForm.cboProv.Text;
                            }

                            // The rate is recalculated for the chosen service code only, now with
                            // the consignee's country. On success it replaces SelectedRate, so
                            // step 4 ships at this rate.
                            RateObject CalculatedRate = Rater.CalculateRate(PackagesForm.packages.ToArray(), SelectedRate.Code, out Message);
                            Cursor.Current = Cursors.Default;

                            if (CalculatedRate != null)
                            {
                                SelectedRate = CalculatedRate;
                                OverviewForm.AddToRate(SelectedRate);
                            }
                            else
                            {
                                MyMessageBox.Show(Message, Resources.msgRatingProblem);
                                // Ignore keeps Step at 3, so the consignee dialog reopens.
                                Result = DialogResult.Ignore;
                            }
                        }

                        break;
                    case 4:
                        //Overview
                        Result = OverviewForm.ShowDialog();
                        if (Result == DialogResult.OK)
                        {
                            //Ship!

                            ShipFromType ShipFrom = ShipAPI.BuildShipFrom(ShipperForm.txtName.Text, ShipperForm.txtAttn.Text, "123 Test St.", "Unknown", "1234", "", "DE", ShipperForm.txtPhone.Text);
                            ShipToType ShipTo = ShipAPI.BuildShipToType(ConsigneeForm.txtName.Text, ConsigneeForm.txtAttn.Text, ConsigneeForm.txtAddr1.Text, ConsigneeForm.txtCity.Text, ConsigneeForm.txtPostalCode.Text, Province, ConsigneeForm.txtPhone.Text, ((CountryObj)ConsigneeForm.cboCountry.SelectedItem).Code);
                            ShipmentResponse Response;

                            // A false return means the call itself failed, with ErrorTitle and
                            // Message already filled for the message box below.
                            bool ShipSuccess = ShipAPI.ProcessShipment(ShipTo, ShipFrom, PackagesForm.packages.ToArray(), SelectedRate.Code, ShipperForm.txtDesc.Text, out Response, out ErrorTitle, out Message);
                            if (ShipSuccess)
                            {
                                // A completed call still counts as success only if the response
                                // status code is "1". Otherwise the status description is shown
                                // under the exception title.
                                ErrorTitle = Resources.msgException;
                                Message = Response.Response.ResponseStatus.Description;
                                ShipSuccess = (Response.Response.ResponseStatus.Code == "1");
                            }
                            if (ShipSuccess)
                            {
                                // Each package result carries one label image, which is decoded
                                // from base64 and sent to the printer as raw bytes.
                                foreach (PackageResultsType PackageResult in Response.ShipmentResults.PackageResults)
                                {
                                    bool Retry = true;
                                    while (Retry)
                                    {
                                        // The label is decoded again on every retry. Only failures
                                        // of the printer write are caught below.
                                        byte[] Image = Convert.FromBase64String(PackageResult.ShippingLabel.GraphicImage);
                                        try
                                        {
                                            Global.BluetoothPrinter.Write(Image, 0, Image.Length);
                                            Retry = false;
                                        }
                                        catch (Exception ex)
                                        {
                                            // Retry sends the same label again. Cancel skips this
                                            // label and continues with the next package.
                                            if (MessageBox.Show(ex.Message, Resources.msgException, MessageBoxButtons.RetryCancel,
                                                                MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) == DialogResult.Cancel)
                                            {
                                                Retry = false;
                                            }
                                        }
                                    }
                                }

                                // Abort ends the loop after all labels were handled, even if some
                                // were skipped with Cancel.
                                Result = DialogResult.Abort;
                            }
                            else
                            {
                                Result = DialogResult.Ignore;
                                // Step is reset to 3 and Result set to Ignore, so the counter
                                // below leaves Step at 3 and the consignee dialog opens next.
                                Step = 3;
                                MessageBox.Show(Message, ErrorTitle, MessageBoxButtons.OK,
                                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1);
                            }
                        }
                        break;
                }

                // Results other than OK and Retry, such as Cancel or Ignore, leave Step unchanged
                // and repeat the same dialog.
                if (Result == DialogResult.OK)
                {
                    Step++;
                }
                else if (Result == DialogResult.Retry)
                {
                    Step--;
                }

            }

            // The forms are disposed only here, once the loop has ended, because they are shared
            // by all steps of the run.
            ServicesForm.Dispose();
            ShipperForm.Dispose();
            ConsigneeForm.Dispose();
            PackagesForm.Dispose();
            OverviewForm.Dispose();

        }
    }
}
