/*
 * Runs Global's commissioning, upload, report and update paths against a TPDServer listening on a
 * loopback port, with its data in a temp folder. The static constructor builds the server folder
 * and starts the server once. Each test's constructor points both URLs at the server and runs
 * RunSplash again. Commission, Communicate and Report work inside a Dialogs watcher, and
 * Communicate and Report fail if any window appears. Two tests look at the server folder directly:
 * one reads state.txt, the other places an update there.
 */
using System;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using System.Windows.Forms;
using NorleRio;
using Xunit;

namespace LorreTro.Tests
{
    /// <summary>
    /// Commissioning, communication, the report and the update, through the proxies against the
    /// stand-in server, which runs in this process on a free loopback port.
    /// </summary>
    public class ServerTests
    {
        static readonly string ServerDir = Path.Combine(Path.GetTempPath(), "LorreTroServerTests");
        static readonly string Url;

        static ServerTests()
        {
            // The folder is recreated empty on each run, holding only an update subfolder and a
            // copy of the program's locations.txt for the server.
            if (Directory.Exists(ServerDir)) Directory.Delete(ServerDir, true);
            Directory.CreateDirectory(Path.Combine(ServerDir, "update"));
            File.Copy(Path.Combine(FileUtil.ApplicationPath(), "locations.txt"), Path.Combine(ServerDir, "locations.txt"));
            // Port 0 picks a free port, which is released so the server can listen on it.
            var probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            int port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();
            new TPDServer.Server(ServerDir).Start(port);
            Url = string.Format("http://127.0.0.1:{0}/", port);
        }

        public ServerTests()
        {
            MyAppSettings.Default.URL = Url;
            MyAppSettings.Default.TODurl = Url;
            // The URLs are set first, then RunSplash runs start-up again for each test.
            StartupTests.RunSplash();
        }

        /// <summary>Commissions on the Configuration screen; returns the messages shown.</summary>
        static string Commission(string location, out string label)
        {
            using (var form = new frmConfiguration())
            {
                form.Show();
                using (var d = new Dialogs())
                {
                    Dialogs.Field<TextBox>(form, "txtLocation").Text = location;
                    Dialogs.Call(form, "btnCommission_Click");
                    // The commission button stays visible exactly while the device is not
                    // commissioned.
                    Assert.Equal(!MyAppSettings.Default.Commissioned, Dialogs.Field<Button>(form, "btnCommission").Visible);
                    label = Dialogs.Field<Label>(form, "lblCommissionID").Text;
                    return string.Join("\n", d.Seen);
                }
            }
        }

        static void Commission(string location)
        {
            string label;
            // A successful commission shows no message at all.
            Assert.Equal("", Commission(location, out label));
        }

        static void Scan(string trackno, string status, DateTime when)
        {
            var helper = new SqlHelper();
            helper.Add("trackno", trackno);
            helper.Add("status", status, true, false);
            helper.Add("eventtime", when);
            new SqlStmt().ExecuteNonQuery(helper.BuildInsert("INSERT INTO scan"));
        }

        static void Communicate()
        {
            using (var d = new Dialogs())
            {
                Global.Communicate();
                Assert.Empty(d.Seen);
            }
        }

        /// <summary>The retail inventory report, as the report screen fills its list.</summary>
        static ListViewItem Report(string trackno)
        {
            using (var d = new Dialogs())
            using (var list = new ListView())
            {
                // Three columns are added before filling, and rows are matched by SubItems[1], the
                // tracking number.
                for (int i = 0; i < 3; i++)
                    list.Columns.Add(new ColHeader());
                Global.GetRetailInventoryReport(list);
                Assert.Empty(d.Seen);
                // Returns null when the report lists no such number.
                return list.Items.Cast<ListViewItem>().FirstOrDefault(item => item.SubItems[1].Text == trackno);
            }
        }

        [Fact]
        public void CommissioningIssuesAKeyForAKnownLocationOnly()
        {
            string label;
            // An unknown code leaves the device uncommissioned and names the code in the message.
            Assert.Contains("Unknown location code ZZ99", Commission("ZZ99", out label));
            Assert.False(MyAppSettings.Default.Commissioned);

            Assert.Equal("", Commission("RT0001", out label));
            Assert.True(MyAppSettings.Default.Commissioned);
            // The label shows the first six characters of the issued key followed by three
            // asterisks.
            Assert.Equal(MyAppSettings.Default.TODKey.Substring(0, 6) + "***", label);
        }

        [Fact]
        public void ConfirmedDropOffShowsInTheReportWithItsAgeUntilPickedUp()
        {
            Commission("RT0002");
            // Cleared so the assertion below shows Communicate filling it in again from the
            // server.
            MyAppSettings.Default.AddressCountry = "";
            Scan("1Z0000000000000011", "VN", DateTime.Now.AddDays(-3));
            Communicate();
            // Scans that were sent are deleted from the local table.
            Assert.Equal(0, new SqlStmt().ExecuteScalar("SELECT count(*) FROM scan"));
            Assert.Equal("Harbour Lane Pharmacy", MyAppSettings.Default.LocationName);
            Assert.Equal("CA", MyAppSettings.Default.AddressCountry);

            ListViewItem item = Report("1Z0000000000000011");
            // The scan was made three days ago, so the report's age column shows 3.
            Assert.Equal("3", item.Text);
            Assert.Equal("Customer Drop Off", item.SubItems[2].Text);
            Assert.NotEqual(Color.Red, item.ForeColor);

            // A later outbound scan of the same number takes it out of the report.
            Scan("1Z0000000000000011", "ZO  TZ", DateTime.Now);
            Communicate();
            Assert.Null(Report("1Z0000000000000011"));
        }

        [Fact]
        public void CustomerPickUpStopIsUploadedWithItsSignatureAndTakesThePackageOut()
        {
            Commission("RT0003");
            Scan("1Z0000000000000022", "ZP  TZ", DateTime.Now.AddDays(-1));
            Communicate();
            Assert.NotNull(Report("1Z0000000000000022"));

            var stmt = new SqlStmt();
            var helper = new SqlHelper();
            helper.Add("eventtime", DateTime.Now);
            helper.Add("sigconfirm", "JANE ROE");
            stmt.ExecuteNonQuery(helper.BuildInsert("INSERT INTO stop"));
            // After the row is inserted, the signature bytes are written with a separate command
            // as an Image parameter.
            var cmd = DbFunc.CreateConnection().CreateCommand();
            cmd.CommandText = "UPDATE stop SET points = @sig";
            cmd.Parameters.Add(new System.Data.SqlServerCe.SqlCeParameter("@sig", System.Data.SqlDbType.Image));
            cmd.Parameters["@sig"].Value = new byte[] { 2, 10, 20, 30, 40 };  // one stroke of two points
            cmd.ExecuteNonQuery();
            // The highest stopid is taken as the row just inserted, so the package can be linked
            // to it.
            int stopid = stmt.ExecuteScalar("SELECT max(stopid) FROM stop");
            helper.Clear();
            helper.Add("trackno", "1Z0000000000000022");
            helper.Add("stopid", stopid);
            helper.Add("eventtime", DateTime.Now);
            helper.Add("status", "KB");
            helper.Add("account", "A1B2C3");
            helper.Add("remarks", "ID DRIVER LIC");
            stmt.ExecuteNonQuery(helper.BuildInsert("INSERT INTO package"));

            Communicate();
            Assert.Equal(0, stmt.ExecuteScalar("SELECT count(*) FROM stop"));
            Assert.Equal(0, stmt.ExecuteScalar("SELECT count(*) FROM package"));
            Assert.Null(Report("1Z0000000000000022"));
            // The server records the upload as one tab-separated line that starts with E, the
            // location, the number and the status. It ends with the account, the remarks with
            // spaces as %20, and the signature points escaped the same way, so the two stored
            // points become 10,20 30,40.
            Assert.Contains(File.ReadAllLines(Path.Combine(ServerDir, "state.txt")),
                l => l.StartsWith("E\tRT0003\t1Z0000000000000022\tKB\t") && l.EndsWith("\tA1B2C3\tID%20DRIVER%20LIC\t" + Uri.EscapeDataString("10,20 30,40")));
        }

        [Fact]
        public void ScansGoUpInBlocksAndAreDeleted()
        {
            Commission("RT0003");
            // The loop runs SCAN_BLOCK_SIZE plus one times, so the scans need a second block; with
            // 1000 as the first number, the first scan is 1Z0000000000001000.
            for (int i = 0; i <= Global.Const.SCAN_BLOCK_SIZE; i++)
                Scan(string.Format("1Z{0:D16}", 1000 + i), "VN", DateTime.Now);
            Communicate();
            Assert.Equal(0, new SqlStmt().ExecuteScalar("SELECT count(*) FROM scan"));
            Assert.NotNull(Report("1Z0000000000001000"));
            Assert.NotNull(Report(string.Format("1Z{0:D16}", 1000 + Global.Const.SCAN_BLOCK_SIZE)));
        }

        [Fact]
        public void AnUpdateArrivesAsACabAndIsHandedToTheInstaller()
        {
            Commission("RT0001");
            // The hand-off is checked by this file appearing in the done subfolder of the receive
            // folder.
            string done = Global.Const.RCV_DIR + @"done\TPDR.cab";
            File.Delete(done);
            byte[] update = { 77, 83, 67, 70, 0, 1, 2, 3 };
            File.WriteAllBytes(Path.Combine(ServerDir, "update", "v2.cab"), update);
            try
            {
                Global.CheckForUpdate(true);
                // The program exits after starting the installer: take in the quit it posts.
                Application.DoEvents();
                // Waits up to ten seconds, in 100 ms steps, for the file to arrive.
                for (int i = 0; i < 100 && !File.Exists(done); i++)
                    Thread.Sleep(100);
                Assert.Equal(update, File.ReadAllBytes(done));
                // No cab file may be left in the receive folder itself.
                Assert.Empty(Directory.GetFiles(Global.Const.RCV_DIR, "*.cab"));
            }
            finally
            {
                // Removed so later update checks find nothing new.
                File.Delete(Path.Combine(ServerDir, "update", "v2.cab"));
            }
        }

        [Fact]
        public void ACallWithAWrongKeyIsRefused()
        {
            Commission("RT0001");
            Scan("1Z0000000000000033", "VN", DateTime.Now);
            string errorMsg = "";
            // The key issued for RT0001 is refused when the device names RT0002, and the server's
            // message comes back in errorMsg.
            MyAppSettings.Default.Location = "RT0002";
            Assert.False(Global.SendScans(ref errorMsg));
            Assert.Equal("The key is not valid for location RT0002", errorMsg);

            MyAppSettings.Default.Location = "RT0001";
            MyAppSettings.Default.TODKey = "NOTAKEY";
            Assert.False(Global.SendScans(ref errorMsg));
            Assert.Equal("The key is not valid for location RT0001", errorMsg);
            // Refused scans stay in the table to be sent again.
            Assert.Equal(1, new SqlStmt().ExecuteScalar("SELECT count(*) FROM scan"));

            // A refused pick-up stop is kept to be sent again.
            var helper = new SqlHelper();
            helper.Add("eventtime", DateTime.Now);
            new SqlStmt().ExecuteNonQuery(helper.BuildInsert("INSERT INTO stop"));
            // Reset so the message checked next comes from this call.
            errorMsg = "";
            Assert.False(Global.SendFinalDelivery(ref errorMsg));
            Assert.Equal("The key is not valid for location RT0001", errorMsg);
            Assert.Equal(1, new SqlStmt().ExecuteScalar("SELECT count(*) FROM stop"));
        }

        [Fact]
        public void ScansAcceptedOnALaterTryAreSentAndDeleted()
        {
            Commission("RT0001");
            // In front of the server: the first call gets no answer, the next one is passed on.
            var front = new TcpListener(IPAddress.Loopback, 0);
            front.Start();
            MyAppSettings.Default.URL = "http://127.0.0.1:" + ((IPEndPoint)front.LocalEndpoint).Port + "/";
            StartupTests.RunSplash();
            Scan("1Z0000000000000066", "VN", DateTime.Now);
            new Thread(() =>
            {
                // The first connection is accepted and closed unanswered, so the first send fails.
                front.AcceptTcpClient().Close();
                // The second connection is relayed: one thread copies the server's reply to the
                // client while this one copies the request to the server.
                using (TcpClient client = front.AcceptTcpClient(), server = new TcpClient("127.0.0.1", new Uri(Url).Port))
                {
                    new Thread(() => { try { server.GetStream().CopyTo(client.GetStream()); } catch { } client.Close(); }) { IsBackground = true }.Start();
                    try { client.GetStream().CopyTo(server.GetStream()); } catch { }
                }
            }) { IsBackground = true }.Start();
            string errorMsg = "";
            try
            {
                // SendScans returns true here, so it must try again after the dropped first
                // connection.
                Assert.True(Global.SendScans(ref errorMsg));
            }
            finally
            {
                // Stopped in finally so the port is released even when the assertion fails.
                front.Stop();
            }
            Assert.Equal(0, new SqlStmt().ExecuteScalar("SELECT count(*) FROM scan"));
        }

        [Fact]
        public void ItemsTenDaysOldOrMoreShowRed()
        {
            Commission("RT0002");
            // Ages count calendar days: a scan at 23:00 ten days back counts as 10 even before ten
            // full days have passed, and 10 is the first age shown in red.
            Scan("1Z0000000000000044", "VN", DateTime.Today.AddDays(-10).AddHours(23));
            Scan("1Z0000000000000055", "VN", DateTime.Today.AddDays(-9));
            string errorMsg = "";
            Assert.True(Global.SendScans(ref errorMsg));

            ListViewItem old = Report("1Z0000000000000044"), recent = Report("1Z0000000000000055");
            Assert.Equal("10", old.Text);
            Assert.Equal(Color.Red, old.ForeColor);
            Assert.Equal("9", recent.Text);
            Assert.NotEqual(Color.Red, recent.ForeColor);
        }
    }
}
