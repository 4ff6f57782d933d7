/*
 * Tests single screens through their private handlers: the return report's numeric age sort, the
 * help window, the customer menu's scan modes, Bluetooth setup without an adapter, and the
 * consignee main-menu button. The windows these screens open are answered or closed by a Dialogs
 * watcher.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using LorreTro.Properties;
using Xunit;

namespace LorreTro.Tests
{
    public class ScreenTests
    {
        /// <summary>
        /// Joins the first-column text of each row, so the order can be compared as one string.
        /// </summary>
        static string Ages(ListView lv)
        {
            return string.Join(" ", lv.Items.Cast<ListViewItem>().Select(i => i.Text));
        }

        static void Tap(ListView lv, int column)
        {
            typeof(ListView).GetMethod("OnColumnClick", BindingFlags.NonPublic | BindingFlags.Instance)
                .Invoke(lv, new object[] { new ColumnClickEventArgs(column) });
        }

        [Fact]
        public void ReportSortsAgesAsNumbersOldestFirstAndTogglesOnTap()
        {
            using (var f = new frmRptReturn())
            {
                var lv = Dialogs.Field<ListView>(f, "listView");
                // Sorted as text, the ages would run 9, 2, 10; sorted as numbers in descending
                // order, they give 10 9 2.
                foreach (string age in new[] { "9", "10", "2" })
                    lv.Items.Add(new ListViewItem(new[] { age, "1Z" + age, "" }));
                Global.ListViewSort(lv, 0, false);
                Assert.Equal("10 9 2", Ages(lv));
                // Each tap on the same column reverses the order: first ascending, then back to
                // descending.
                Tap(lv, 0);
                Assert.Equal("2 9 10", Ages(lv));
                Tap(lv, 0);
                Assert.Equal("10 9 2", Ages(lv));
            }
        }

        [Fact]
        public void HelpShowsItsTextAndClosesOnExit()
        {
            bool closed = false;
            // The answer presses Exit, notes whether that set a dialog result, and then closes the
            // window itself.
            var d = new Dialogs(f =>
            {
                Dialogs.Call(f, "btnExit_Click");
                closed = f.DialogResult != DialogResult.None;
                f.Close();
            });
            using (d)
            using (var owner = new Form())
                Global.DisplayHelp(owner, "Scan each parcel.");
            Assert.True(closed);
            // Single also asserts that exactly one window opened.
            Assert.Contains(Resources.lblHelpTitle, d.Seen.Single());
            Assert.Contains("Scan each parcel.", d.Seen.Single());
        }

        [Fact]
        public void CustomerMenuOpensScanInEachModeAndResetsIt()
        {
            var opened = new List<string>();
            // The mode is read when the scan form appears, before the menu resets it.
            using (new Dialogs(f => { opened.Add(f.Name + " " + Global.ScanMode); f.Close(); }))
            using (var menu = new frmCustomerMenu())
            {
                Dialogs.Call(menu, "btnPickUp_Click");
                Assert.Equal(Global.ModeType.NONE, Global.ScanMode);
                Dialogs.Call(menu, "btnDropOff_Click");
                Assert.Equal(Global.ModeType.NONE, Global.ScanMode);
            }
            Assert.Equal(new[] { "frmPkgScan CUSTOMER_OUTBOUND", "frmPkgScan CUSTOMER_INBOUND" }, opened);
        }

        [Fact]
        public void BluetoothSetupWithoutAdapterShowsTheError()
        {
            using (var d = new Dialogs())
            using (var f = new frmBluetoothSetup())
            {
                Dialogs.Call(f, "frmBluetoothSetup_Load");
                Assert.Contains(d.Seen, s => s.Contains(Resources.msgBluetoothError));
            }
        }

        [Fact]
        public void ConsigneeMainMenuEndsTheWizard()
        {
            using (var f = new frmConsignee())
            {
                f.Show();
                // PerformClick does nothing unless the button can be selected, which is why the
                // form is shown first.
                Dialogs.Field<Button>(f, "btnMainMenu").PerformClick();
                Assert.Equal(DialogResult.Abort, f.DialogResult);
            }
        }
    }
}
