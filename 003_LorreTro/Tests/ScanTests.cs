/*
 * Tests the package scan screen across scan modes: keyed numbers are checked and listed,
 * confirming saves scans, and a customer pick-up saves a stop with its signature and packages.
 * Each test prepares the database through Ready and opens the screen in a mode with Open. Numbers
 * are entered through Key, whose Dialogs answer fills the keypad and passes any other window to
 * the test. Once the form is closed, the saved rows are read back with SqlStmt. One test feeds
 * numbers through the file named by SCANNER_INPUT instead of the keypad.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Windows.Forms;
using NorleRio;
using Xunit;

namespace LorreTro.Tests
{
    public class ScanTests
    {
        /// <summary>The stem with the check digit Global.UPSCheckSum accepts.</summary>
        static string Valid(string stem)
        {
            // Tries check digits from '0' upward and returns the stem with the first one the
            // checksum accepts.
            for (char c = '0'; ; c++)
                if (Global.UPSCheckSum(stem + c)) return stem + c;
        }

        /// <summary>
        /// OneZ is a 1Z number and Other is not; the pick-up test relies on only the second one
        /// asking for an account.
        /// </summary>
        static readonly string OneZ = Valid("1Z12345E020527168"), Other = Valid("1234567890");

        /// <summary>Database ready and cleared; the web services at a closed loopback port, so
        /// Communicate fails at once and leaves the rows.</summary>
        static SqlStmt Ready()
        {
            // Port 0 lets the system pick a free port, and stopping the listener leaves nothing on
            // it, so connections to both URLs are refused.
            var port = new TcpListener(IPAddress.Loopback, 0);
            port.Start();
            MyAppSettings.Default.URL = MyAppSettings.Default.TODurl = "http://127.0.0.1:" + ((IPEndPoint)port.LocalEndpoint).Port + "/";
            port.Stop();
            StartupTests.RunSplash();
            return new SqlStmt();
        }

        static frmPkgScan Open(Global.ModeType mode)
        {
            // The mode is set before the form is created and shown, so the form starts in that
            // mode.
            Global.ScanMode = mode;
            var form = new frmPkgScan();
            form.Show();
            return form;
        }

        static ListBox.ObjectCollection Listed(frmPkgScan form)
        {
            return Dialogs.Field<ListBox>(form, "lstTracking").Items;
        }

        /// <summary>Types the number on the keypad and answers OK; other forms of the program go to
        /// answer (posted, so the message boxes they open are closed too). Returns what was shown.</summary>
        static List<string> Key(frmPkgScan form, string trackno, Action<Form> answer = null)
        {
            // Answers run from the watcher's timer while the keypad is modal. Other forms are
            // answered through BeginInvoke, so the timer keeps running and can close the message
            // boxes they open.
            using (var d = new Dialogs(f =>
            {
                if (f is frmKeyPad pad)
                {
                    pad.txtEntry.Text = trackno;
                    pad.DialogResult = DialogResult.OK;
                }
                else f.BeginInvoke((Action)(() => answer(f)));
            }))
            {
                Dialogs.Call(form, "btnKey_Click");
                return d.Seen;
            }
        }

        static void Stroke(Control box, params Point[] points)
        {
            // The first point presses the mouse and the rest move it with the button held; no
            // mouse up is sent, and the next stroke starts with its own mouse down.
            for (int i = 0; i < points.Length; i++)
                typeof(Control).GetMethod(i == 0 ? "OnMouseDown" : "OnMouseMove", BindingFlags.NonPublic | BindingFlags.Instance)
                    .Invoke(box, new object[] { new MouseEventArgs(MouseButtons.Left, 1, points[i].X, points[i].Y, 0) });
        }

        [Theory]
        [InlineData("CUSTOMER_INBOUND", "VN")]
        [InlineData("DRIVER_INBOUND", "ZP  TZ")]
        [InlineData("DRIVER_OUTBOUND", "ZO  TZ")]
        public void KeyedNumberIsListedAndSavedAsScan(string mode, string status)
        {
            var stmt = Ready();
            using (var form = Open((Global.ModeType)Enum.Parse(typeof(Global.ModeType), mode)))
            {
                // In each mode, every control must be visible, have a width and lie inside the
                // form's client area.
                foreach (Control c in form.Controls)
                    Assert.True(c.Visible && c.Width > 0 && form.ClientRectangle.Contains(c.Bounds), c.Name);
                Key(form, OneZ);
                Assert.Equal(OneZ, Listed(form)[0].ToString());
                using (new Dialogs())
                    Dialogs.Call(form, "btnConfirm_Click");
            }
            stmt.Execute("SELECT * FROM scan");
            Assert.True(stmt.Read());
            Assert.Equal(OneZ, stmt.fetch("trackno"));
            // Each mode saves its own status code, as given by the inline data.
            Assert.Equal(status, stmt.fetchFull("status"));
            Assert.False(stmt.Read());
            stmt.Close();
        }

        [Fact]
        public void CustomerPickUpSavesStopWithSignatureAndPackages()
        {
            var stmt = Ready();
            bool stayedUnsigned = false;
            using (var form = Open(Global.ModeType.CUSTOMER_OUTBOUND))
            {
                Key(form, OneZ);
                // Not a 1Z number: the shipper's account is asked, and must have six characters.
                List<string> seen = Key(form, Other, f =>
                {
                    var account = Dialogs.Field<TextBox>(f, "txtAccount");
                    account.Text = "AB12";
                    Dialogs.Call(f, "btnConfirm_Click");
                    // The second confirm is the one that gets through, after the first has shown
                    // the invalid-account message recorded in seen.
                    account.Text = "XY9876";
                    Dialogs.Call(f, "btnConfirm_Click");
                });
                Assert.Contains(seen, s => s.Contains(Properties.Resources.msgInvalidAccount));

                // Leaving the summary keeps the scan screen open with its packages, unsaved.
                using (new Dialogs(f => f.BeginInvoke((Action)(() => Dialogs.Call(f, "btnExit_Click")))))
                    Dialogs.Call(form, "btnConfirm_Click");
                Assert.Equal(DialogResult.None, form.DialogResult);
                Assert.Equal(2, Listed(form).Count);

                // The summary's first confirm, with no name, ID or signature, must leave it open;
                // the summary is then filled in, given two strokes and confirmed.
                using (var d = new Dialogs(f => f.BeginInvoke((Action)(() =>
                {
                    var summary = (frmPickUpSummary)f;
                    Dialogs.Call(summary, "btnConfirm_Click");
                    stayedUnsigned = summary.Visible && summary.DialogResult == DialogResult.None;
                    summary.txtName.Text = "Ann Lee";
                    summary.txtID.Text = "DL 42";
                    Stroke(summary._signature, new Point(10, 12), new Point(11, 14));
                    Stroke(summary._signature, new Point(40, 20), new Point(41, 22));
                    Dialogs.Call(summary, "btnConfirm_Click");
                }))))
                {
                    Dialogs.Call(form, "btnConfirm_Click");
                    // The incomplete-signature message comes from the first, unsigned confirm.
                    Assert.Contains(d.Seen, s => s.Contains(Properties.Resources.msgIncompleteSignature));
                }
            }
            Assert.True(stayedUnsigned);

            stmt.Execute("SELECT * FROM stop");
            Assert.True(stmt.Read());
            int stopid = stmt.fetchInt("stopid");
            Assert.Equal("Ann Lee", stmt.fetch("sigconfirm"));
            byte[] bsig = new byte[1024];
            Assert.True(stmt.fetchBinary("points", bsig, 0, bsig.Length) > 0);
            // Points are written as x,y, separated by spaces within a stroke and by semicolons
            // between strokes: two strokes of two points give 10,12 11,14;40,20 41,22.
            Assert.Equal("10,12 11,14;40,20 41,22", SignatureData.GetUPSFormat(new SignatureData(bsig).Lines));
            Assert.False(stmt.Read());

            stmt.Execute("SELECT * FROM package ORDER BY trackno");
            // Ordered by trackno, Other comes before OneZ because its second character, a digit,
            // sorts before Z; for the 1Z number the expected account is its six characters after
            // 1Z, 12345E.
            foreach (string[] row in new[] { new[] { Other, "XY9876" }, new[] { OneZ, "12345E" } })
            {
                Assert.True(stmt.Read());
                Assert.Equal(row, new[] { stmt.fetch("trackno"), stmt.fetch("account") });
                // Both packages share the stop's status, carry the keyed ID as their remarks and
                // point to the one stop row.
                Assert.Equal(new object[] { "KB", "DL 42", stopid }, new object[] { stmt.fetchFull("status"), stmt.fetch("remarks"), stmt.fetchInt("stopid") });
            }
            Assert.False(stmt.Read());
            stmt.Close();
        }

        [Fact]
        public void BadChecksumIsRefusedRepeatListedOnceRemoveTakesItOut()
        {
            // Adds one to the last digit, wrapping 9 to 0, so the number differs from OneZ only in
            // its check digit.
            string bad = OneZ.Substring(0, 17) + (char)('0' + (OneZ[17] - '0' + 1) % 10);
            using (var form = Open(Global.ModeType.CUSTOMER_INBOUND))
            {
                Assert.Contains(Key(form, bad), s => s.Contains(Properties.Resources.msgReScanBarcode));
                Assert.Empty(Listed(form));
                Key(form, OneZ);
                // Keying the same number a second time must not list it again.
                Key(form, OneZ);
                Assert.Single(Listed(form));
                Dialogs.Field<ListBox>(form, "lstTracking").SelectedIndex = 0;
                Dialogs.Call(form, "btnRemove_Click");
                Assert.Empty(Listed(form));
            }
        }

        /// <summary>Lines appended to the reader's file are scans, and the reader reads again after
        /// the keypad has closed.</summary>
        [Fact]
        public void LinesAppendedToScannerInputAreListed()
        {
            string file = Path.GetTempFileName(), keyed = Valid("1Z000000000000001"), last = Valid("1Z000000000000002");
            Environment.SetEnvironmentVariable("SCANNER_INPUT", file);
            try
            {
                using (var form = Open(Global.ModeType.DRIVER_INBOUND))
                {
                    // Appends lines to the file, then pumps window messages every 20 ms until the
                    // list reaches count or ten seconds pass.
                    Action<string, int> scan = (lines, count) =>
                    {
                        File.AppendAllText(file, lines);
                        for (DateTime end = DateTime.Now.AddSeconds(10); Listed(form).Count < count && DateTime.Now < end; System.Threading.Thread.Sleep(20))
                            Application.DoEvents();
                    };
                    // Activation starts the reader on the file.
                    Dialogs.Call(form, "frmPkgScan_Activated");
                    scan(Other + "\n" + OneZ + "\n", 2);
                    // After the keypad closes, the reader must pick up the next line as well,
                    // bringing the list to four.
                    Key(form, keyed);
                    scan(last + "\n", 4);
                    // The newest number is at the top of the list.
                    Assert.Equal(new[] { last, keyed, OneZ, Other }, new[] { Listed(form)[0].ToString(), Listed(form)[1].ToString(), Listed(form)[2].ToString(), Listed(form)[3].ToString() });
                    form.Close();
                }
            }
            finally
            {
                // Clearing the variable keeps later scan screens off this file.
                Environment.SetEnvironmentVariable("SCANNER_INPUT", null);
                File.Delete(file);
            }
        }
    }
}
