/*
 * Checks startup and database access end to end. RunSplash sets the culture, the inbox folder and
 * a status-code file, then runs the splash form's first timer tick inside a Dialogs scope that
 * records every message shown. It then empties the scan, stop and package tables so each test
 * starts with no rows. One test checks that the tick creates tables, runs .sql scripts found in
 * the inbox and loads status codes. The other writes, updates and reads stop rows, checks how a
 * failed query is handled and reloads countries.
 */
using System;
using System.Collections.Generic;
using System.IO;
using NorleRio;
using Xunit;

namespace LorreTro.Tests
{
    public class StartupTests
    {
        /// <summary>
        /// Rooted at the top of the current drive; the splash and both tests share this folder, and
        /// scripts dropped here are run by the next startup.
        /// </summary>
        const string Inbox = @"\Application\tpdr\inbox\";

        /// <summary>Runs the splash's startup work, as its first timer tick does, and empties the
        /// tables the jobs fill. The messages it shows go to seen; without it, none may show.</summary>
        internal static void RunSplash(List<string> seen = null)
        {
            // Reset on every run so the tick sees the same unset flag whatever an earlier test
            // left.
            MyAppSettings.Default.Commissioned = false;
            // English picks statuscodes.txt (another language looks for statuscodes_xx.txt).
            System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo("en-US");
            Directory.CreateDirectory(Inbox);
            // Overwrite is true, so a second run does not throw because the file already exists.
            File.Copy(Path.Combine(FileUtil.ApplicationPath(), "statuscodes.txt"), Inbox + "statuscodes.txt", true);
            using (var d = new Dialogs())
            using (var splash = new frmSplash())
            {
                // Runs the tick directly instead of waiting for the form's timer.
                Dialogs.Call(splash, "timer_Tick");
                // With no list given, any message shown during startup fails the test.
                if (seen == null) Assert.Empty(d.Seen);
                else seen.AddRange(d.Seen);
            }
            // Runs after the splash is disposed; only rows are deleted, so the tables the tick
            // created remain.
            var stmt = new SqlStmt();
            foreach (string table in new[] { "scan", "stop", "package" })
                stmt.ExecuteNonQuery("DELETE FROM " + table);
        }

        [Fact]
        public void SplashCreatesTablesAndImportsStatusCodes()
        {
            RunSplash();
            // Removes any probe table from an earlier run so the script's CREATE TABLE can
            // succeed.
            DbFunc.DoSQL("DROP TABLE probe");
            File.WriteAllText(Inbox + "probe.sql", "CREATE TABLE probe (n int);\nINSERT INTO probe VALUES (7);\n");
            // A script with a statement that fails is reported and stays in the inbox.
            File.WriteAllText(Inbox + "broken.sql", "INSERT INTO nosuchtable VALUES (8);\n");
            var seen = new List<string>();
            try
            {
                RunSplash(seen);
                // The reported text is the resource prefix, a space, then the file name.
                Assert.Contains(seen, s => s.Contains(Properties.Resources.msgFailedSQL + " broken.sql"));
                Assert.True(File.Exists(Inbox + "broken.sql"));
            }
            finally
            {
                // In a finally block so a failed assert cannot leave the broken script behind to
                // fail later runs.
                File.Delete(Inbox + "broken.sql");
            }

            foreach (string table in new[] { "country", "services", "statuscodes", "stop", "package", "scan" })
                Assert.True(DbFunc.TableExists(table), table);
            // A script that ran without error is removed from the inbox.
            Assert.False(File.Exists(Inbox + "probe.sql"));
            Assert.Equal(7, new SqlStmt().ExecuteScalar("SELECT n FROM probe"));
            Assert.Equal(4, new SqlStmt().ExecuteScalar("SELECT count(*) FROM statuscodes"));
            // The lookup works both ways: true maps a code to its description, false maps a
            // description back to a code.
            Assert.Equal("Driver Delivery", Global.GetScanCode("ZP  TZ", true));
            Assert.Equal("KB", Global.GetScanCode("Customer Pick Up", false));
        }

        [Fact]
        public void RowsRoundTripThroughTheDatabase()
        {
            RunSplash();
            var stmt = new SqlStmt();
            // Whole seconds only, so the value can round-trip exactly.
            var when = new DateTime(2026, 3, 4, 5, 6, 7);
            var helper = new SqlHelper();
            helper.Add("eventtime", when);
            // Padded and holding an apostrophe: the read at 88 expects the spaces gone and the
            // quote intact.
            helper.Add("sigconfirm", " O'Neil ");
            stmt.ExecuteNonQuery(helper.BuildInsert("INSERT INTO stop"));
            // The same helper inserts twice, giving two equal rows with different stopid values.
            stmt.ExecuteNonQuery(helper.BuildInsert("INSERT INTO stop"));

            var conn = DbFunc.CreateConnection();
            var cmd = conn.CreateCommand();
            // The doubled quote matches O'Neil in SQL, so both rows get the blob.
            cmd.CommandText = "UPDATE stop SET points = @sig WHERE sigconfirm = 'O''Neil'";
            cmd.Parameters.Add(new System.Data.SqlServerCe.SqlCeParameter("@sig", System.Data.SqlDbType.Binary));
            cmd.Parameters["@sig"].Value = new byte[] { 1, 2, 3 };
            cmd.ExecuteNonQuery();

            Assert.Equal(2, stmt.ExecuteScalar("SELECT count(*) FROM stop"));
            // Descending order makes the first Read return the later row.
            stmt.Execute("SELECT * FROM stop ORDER BY stopid DESC");
            Assert.True(stmt.Read());
            int last = stmt.fetchInt("stopid");
            Assert.Equal(when, stmt.fetchDateTime("eventtime"));
            Assert.Equal("O'Neil", stmt.fetch("sigconfirm"));
            var bytes = new byte[1024];
            // Returns the count of bytes copied into the 1024-byte buffer, 3 here.
            Assert.Equal(3, stmt.fetchBinary("points", bytes, 0, bytes.Length));
            Assert.True(stmt.Read());
            // The two inserts received consecutive ids.
            Assert.Equal(last - 1, stmt.fetchInt("stopid"));
            stmt.Close();

            // A query that fails is shown and reads as no rows; the database still answers.
            using (var d = new Dialogs())
            {
                stmt.Execute("SELECT * FROM nosuchtable");
                // A failed query shows exactly one message.
                Assert.Single(d.Seen);
            }
            Assert.False(stmt.Read());
            Assert.Equal(2, stmt.ExecuteScalar("SELECT count(*) FROM stop"));

            // Leaves one country, so it sits at index 0 after loading, and provreq 1 must read as
            // ProvRequired true.
            stmt.ExecuteNonQuery("DELETE FROM country");
            stmt.ExecuteNonQuery("INSERT INTO country (ctry_code, name, provreq) VALUES ('CA', 'Canada', 1)");
            Classes.LoadCountries();
            Assert.True(Global.validCountries[0].ProvRequired);
        }
    }
}
