/*
 * Shared static helpers for a handheld retail scanning app: keypress filters and form utilities,
 * sound alerts, tracking-number checksum validation, a cached status-code lookup, and the
 * web-service uploads. Pending work sits in local SQL tables (scan, stop, package).
 * SendFinalDelivery and SendScans read those tables and post the rows through the static
 * webService proxy, making up to MAX_RETRIES attempts spaced WS_SLEEP ms apart, and delete rows
 * only after the server accepts them. Communicate ties these together: it refreshes location
 * settings when stale, uploads deliveries and then scans, and ends with CheckForUpdate, which may
 * download a cab, start the updater and exit. Address and location values shared between the calls
 * live in MyAppSettings.Default, and the static web proxies must be assigned before any of these
 * calls run.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlServerCe;
using System.Drawing;
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using LorreTro.TPDWebReference;
using System.Xml.Serialization;
using System.Runtime.InteropServices;
using System.Security.Cryptography;
using System.Collections;
using System.Diagnostics;
using NorleRio;
using Symbol.ResourceCoordination;

namespace LorreTro
{
    class Global
    {
        #region Constants

        /// <summary>
        /// Tuning values and device folder paths used by the helpers below.
        /// </summary>
        public class Const
        {
            public const string INBOX_DIR = @"\Application\tpdr\inbox\";
            public const string OUTBOX_DIR = @"\Application\tpdr\outbox\";
            /// <summary>
            /// Folder where CheckForUpdate writes the downloaded update before renaming it to a
            /// cab.
            /// </summary>
            public const string RCV_DIR = @"\application\tpdr\rcv\";
            public const string MAIN_DIR = @"\application\tpdr\";
            public const string DATA_DIR = @"\program files\tundra\";
            /// <summary>
            /// Upper bound on attempts for every web call loop in this class; with WS_SLEEP at 500
            /// ms, a call that keeps throwing gives up after four attempts and about two seconds of
            /// sleeping.
            /// </summary>
            public const int MAX_RETRIES = 4;
            public const int WS_SLEEP = 500;
            /// <summary>
            /// SendScans posts at most this many scan rows per request.
            /// </summary>
            public const int SCAN_BLOCK_SIZE = 100;
        }

        #endregion

        #region Variables

        /// <summary>
        /// Filled from outside this class.
        /// </summary>
        public static List<CountryObj> validCountries;
        /// <summary>
        /// guiList and devList are parallel lists filled together by GetScanCode: index n of
        /// guiList holds the description and index n of devList holds the develop code of the same
        /// status row.
        /// </summary>
        private static ArrayList guiList = new ArrayList();
        private static ArrayList devList = new ArrayList();
        public static ServiceObj[] validServices;
        public static PhoneRadio phoneRadio = new PhoneRadio();
        public static myService webService;
        public static myTODService webTODService;
        public enum ModeType //inbound = RCV, outbound = DEL;
        {
            NONE,
            DRIVER_INBOUND,
            DRIVER_OUTBOUND,
            CUSTOMER_INBOUND,
            CUSTOMER_OUTBOUND
        };
        /// <summary>
        /// Current scanning direction, shared through this static field; it starts as NONE.
        /// </summary>
        public static ModeType ScanMode = ModeType.NONE;
        public static BluetoothDevice BluetoothPrinter = new BluetoothDevice();
        #endregion

        #region Win32

        [DllImport("CoreDll.dll")]	//For Window Mobile 5.0 ppc/ nr: replace coredll.dll with Coredll.dll, for CE 5.0 sp hpc use exdll
        private static extern int CloseHandle(IntPtr hProcess);

        /// <summary>
        /// Native sound API; PlayAlarm passes SND_FILENAME so the string is read as a file path.
        /// </summary>
        [DllImport("coredll.dll")]
        public extern static int PlaySound(string szSound, IntPtr hModule, int flags);

        /// <summary>
        /// Each value is mapped to its own wav file by PlayAlarm.
        /// </summary>
        public enum SoundTypes : int
        {
            SUCCESS,
            FAIL,
            ERROR
        }

        public enum PlaySoundFlags : int
        {
            SND_SYNC = 0x0000,  /* play synchronously (default) */
            SND_ASYNC = 0x0001,  /* play asynchronously */
            SND_NODEFAULT = 0x0002,  /* silence not default, if sound not found */
            SND_MEMORY = 0x0004,  /* pszSound points to a memory file */
            SND_LOOP = 0x0008,  /* loop the sound until next sndPlaySound */
            SND_NOSTOP = 0x0010,  /* don't stop any currently playing sound */
            SND_NOWAIT = 0x00002000, /* don't wait if the driver is busy */
            SND_ALIAS = 0x00010000, /* name is a registry alias */
            SND_ALIAS_ID = 0x00110000, /* alias is a predefined ID */
            SND_FILENAME = 0x00020000, /* name is file name */
            SND_RESOURCE = 0x00040004  /* name is resource name or atom */
        }

        #endregion

        #region Misc

        /// <summary>
        /// Truncates s to at most max characters. A negative max leaves the string unchanged. For
        /// example, "ABCDEF" with max 4 gives "ABCD". A null s throws on the Length check.
        /// </summary>
        public static string MaxLength(string s, int max)
        {
            string str = s;

            if (max >= 0 && s.Length > max)
                str = s.Substring(0, max);

            return str;
        }
        /// <summary>
        /// Strings of 14 or more characters are parsed as yyyyMMddHHmmss; shorter strings are
        /// parsed as yyyyMMdd. A parse failure does not throw: it falls back to DateTime.Now for
        /// the long form and DateTime.Today for the short form, so bad input looks like a valid
        /// current time.
        /// </summary>
        public static DateTime ParseTimeDate(string dateStr)
        {
            DateTime result;

            if (dateStr.Length >= 14)
            {
                try
                {
                    result = DateTime.ParseExact(dateStr, "yyyyMMddHHmmss", null);
                }
                catch
                {
                    result = DateTime.Now;
                }
            }
            else
            {
                try
                {
                    result = DateTime.ParseExact(dateStr, "yyyyMMdd", null);
                }
                catch
                {
                    result = DateTime.Today;
                }
            }

            return result;
        }

        /// <summary>
        /// Returns 0 when the text cannot be converted, so a stored 0 and an unreadable value
        /// cannot be told apart.
        /// </summary>
        public static int atoi(string s)
        {
            int num = 0;
            try
            {
                num = Convert.ToInt32(s);
            }
            catch { }

            return num;
        }
        /// <summary>
        /// Same as atoi but for doubles; any conversion failure yields 0.
        /// </summary>
        public static double atod(string s)
        {
            double num = 0;
            try
            {
                num = Convert.ToDouble(s);
            }
            catch { }

            return num;
        }

        public static bool iswdigit(char c)
        {
            return (c.CompareTo('0') >= 0 && c.CompareTo('9') <= 0);
        }
        /// <summary>
        /// Accepts ASCII letters and also the space character, so the AlphaOnly and AlphaNumOnly
        /// filters let spaces through.
        /// </summary>
        public static bool iswalpha(char c)
        {
            return ((c.CompareTo('A') >= 0 && c.CompareTo('Z') <= 0) ||
                   (c.CompareTo('a') >= 0 && c.CompareTo('z') <= 0) || c.CompareTo(' ') == 0);
        }

        /// <summary>
        /// KeyPress filters: setting Handled swallows the key. Character 8 (backspace) is always
        /// allowed so the user can still delete.
        /// </summary>
        public static void FloatOnly(KeyPressEventArgs e)
        {
            if (!iswdigit(e.KeyChar) && e.KeyChar != '.' && e.KeyChar != 8) e.Handled = true;
        }
        public static void AlphaNumOnly(KeyPressEventArgs e)
        {
            if (!iswdigit(e.KeyChar) && !iswalpha(e.KeyChar) && e.KeyChar != 8) e.Handled = true;
        }
        public static void AlphaOnly(KeyPressEventArgs e)
        {
            if (!iswalpha(e.KeyChar) && e.KeyChar != 8) e.Handled = true;
        }
        public static void NumOnly(KeyPressEventArgs e)
        {
            if (!iswdigit(e.KeyChar) && e.KeyChar != 8) e.Handled = true;
        }

        /// <summary>
        /// Assigning Text resets the caret, so the selection is moved to the end to keep typing in
        /// place.
        /// </summary>
        public static void TextBoxToUpper(TextBox myTextBox)
        {
            myTextBox.Text = myTextBox.Text.ToUpper();
            myTextBox.Select(myTextBox.Text.Length, 0);
        }

        /// <summary>
        /// Text boxes need non-blank trimmed text and combo boxes need a selection; any other
        /// control type counts as populated. On failure the user sees errMessage and focus moves to
        /// the offending control.
        /// </summary>
        public static bool IsControlPopulated(Control ctrl, string errMessage)
        {
            bool retVal = true;
            if (ctrl as TextBox != null)
                retVal = ((TextBox)ctrl).Text.Trim().Length > 0;
            else
                if (ctrl as ComboBox != null)
                    retVal = ((ComboBox)ctrl).SelectedIndex >= 0;

            if (!retVal)
            {
                MyMessageBox.Show(errMessage, LorreTro.Properties.Resources.msgInvalidEntry); //don't know why strings don't load from editor
                ctrl.Focus();
            }
            return retVal;
        }

        /// <summary>
        /// Setting TopMost briefly forces the form above other windows; turning it off again stops
        /// it from staying pinned on top.
        /// </summary>
        public static void FormBringToFront(Form frm)
        {
            frm.TopMost = true;
            frm.BringToFront();
            frm.Focus();
            frm.TopMost = false;
        }

        /// <summary>
        /// Scales a coordinate laid out for a 240-pixel-wide screen. For example, on a
        /// 480-pixel-wide screen the factor is 2.0, so x = 10 becomes 20. The result is truncated
        /// toward zero.
        /// </summary>
        public static int XFactor(int x)
        {
            double factor = Screen.PrimaryScreen.Bounds.Width / 240.0;

            return (int)(factor * x);
        }
        /// <summary>
        /// Same as XFactor, against a 320-pixel-high layout.
        /// </summary>
        public static int YFactor(int y)
        {
            double factor = Screen.PrimaryScreen.Bounds.Height / 320.0;

            return (int)(factor * y);
        }

        /// <summary>
        /// Shows the help text modally, disposes the dialog, then brings the calling form back to
        /// the front.
        /// </summary>
        public static void DisplayHelp(Form frm, string HelpText)
        {
            frmHelp frmDialog;

            frmDialog = new frmHelp();
            frmDialog.HelpText = HelpText;

            frmDialog.ShowDialog();

            frmDialog.Dispose();
            frmDialog = null;
            Global.FormBringToFront(frm);
        }

        /// <summary>
        /// Reads the terminal's ESN through the Symbol TerminalInfo API. Any exception yields an
        /// empty string, which is then sent as deviceName in the web requests.
        /// </summary>
        public static string GetRegDeviceID()
        {
            string str = "";
            try
            {
                TerminalInfo ti = new TerminalInfo();
                str = ti.ESN;
            }
            catch { }
            return str;
        }

        public static long GetVersionInfo()
        {
            Version ver = Assembly.GetExecutingAssembly().GetName().Version;

            long val = ver.Major;
            val = (val * 100) + ver.Minor;
            val = (val * 100) + ver.Revision;
            val = (val * 100) + ver.Build;

            return val;
        }
        #endregion

        /// <summary>
        /// Counts running processes whose name matches this executable's file name, then kills
        /// matching processes in enumeration order until the count drops to one. The process left
        /// running is the last matching one in the list.
        /// </summary>
        public static void KillExistingInstance()
        {

            Process[] ProcList = Process.GetProcesses();
            string ExeName = System.IO.Path.GetFileName(System.Reflection.Assembly.GetExecutingAssembly().GetName().CodeBase.ToLower());

            int count = 0;

            foreach (Process Proc in ProcList)
            {
                if (Proc.ProcessName.ToLower() == ExeName)
                {
                    count++;
                }
            }

            if (count > 1)
            {

                foreach (Process Proc in ProcList)
                {
                    if ((Proc.ProcessName.ToLower() == ExeName) && count > 1)
                    {
                        Proc.Kill();
                        count--;
                    }
                }
            }

        }





        /// <summary>
        /// Loads the image.
        /// </summary>
        /// <param name="imageName">Name of the image.</param>
        /// <returns></returns>
        public static System.Drawing.Bitmap LoadImage(string imageName)
        {
            // Images are embedded resources named "LorreTro.Images." plus the given file name; a
            // missing resource makes the stream null and the Bitmap constructor fails.
            return new System.Drawing.Bitmap(System.Reflection.Assembly.GetExecutingAssembly().
                GetManifestResourceStream("LorreTro.Images." + imageName));
        }

        /// <summary>
        /// Play audible tone.
        /// </summary>
        /// <param name="beeptype">The beeptype.</param>
        public static void PlayAlarm(SoundTypes beeptype)
        {
            // Each sound type plays its own wav file from the application folder, asynchronously
            // so the UI does not wait. Playback exceptions are swallowed, so a missing file stays
            // silent.
            switch (beeptype)
            {
                case SoundTypes.SUCCESS:
                    try
                    {
                        Global.PlaySound(NorleRio.FileUtil.ApplicationPath() + @"\" + @"beep1.wav", IntPtr.Zero, (int)(Global.PlaySoundFlags.SND_FILENAME | Global.PlaySoundFlags.SND_ASYNC));
                    }
                    catch { }
                    break;
                case SoundTypes.FAIL:
                    try
                    {
                        Global.PlaySound(NorleRio.FileUtil.ApplicationPath() + @"\" + @"fail.wav", IntPtr.Zero, (int)(Global.PlaySoundFlags.SND_FILENAME | Global.PlaySoundFlags.SND_ASYNC));
                    }
                    catch { }
                    break;
                case SoundTypes.ERROR:
                    try
                    {
                        Global.PlaySound(NorleRio.FileUtil.ApplicationPath() + @"\" + @"error.wav", IntPtr.Zero, (int)(Global.PlaySoundFlags.SND_FILENAME | Global.PlaySoundFlags.SND_ASYNC));
                    }
                    catch { }
                    break;
            }
        }

        /// <summary>
        /// Validates a tracking number's check digit. x is the index of the last character, which
        /// holds the check digit. Only 11- and 18-character strings are checked, and 18-character
        /// strings must start with "1Z".
        /// </summary>
        public static bool UPSCheckSum(string s)
        {
            int i, j, k, x;
            int[] c = new int[2];
            s = s.ToUpper();
            x = s.Length - 1;

            // Strings starting with 'U' that are at least 13 characters long are accepted without
            // any check; SendScans and SendFinalDelivery tag the same 'U' prefix with trackNumType
            // "ANY".
            if (x > 0 && s[0] == 'U' && x >= 12) return true; // bypass ups check

            if (x == 10 || x == 17)
            {
                // 11-character strings starting with 420 or 421 are rejected outright.
                if (x == 10 && (s.Substring(0, 3) == "420" || s.Substring(0, 3) == "421")) return false;

                // Masking with 0x0f turns a digit character into its value, for example '7' into
                // 7.
                k = s[x] & 0x0f;

                string s0 = s.Substring(0, 2);
                if (x == 17 && s0 != "1Z") return false;
                // A "1Z" prefix, or a first two characters between "90" and "94" (string
                // comparison), means summing starts at index 2; otherwise it starts at index 1.
                // The check digit at index x is always excluded.
                if (s0 == "1Z" || (s0.CompareTo("90") >= 0 && s0.CompareTo("94") <= 0))
                    j = 2;
                else
                    j = 1;
                c[0] = 0; c[1] = 0;
                for (i = j; i < x; i++)
                    c[i % 2] += CharToNum(s[i]);
                // Sums are split by index parity. With a start of 2 the odd-index sum is doubled,
                // and with a start of 1 the even-index sum is doubled.
                if (j == 2)
                    c[1] *= 2;
                else
                    c[0] *= 2;
                j = c[0] + c[1];
                j = ((j / 10) + 1) * 10 - j;
                if (j == 10) j = 0;
                return j == k;
            }
            return false;
        }
        private static byte CharToNum(char c)
        {
            byte b;
            if (c >= 'A' && c <= 'H')
                b = (byte)(c - 63);
            else if (c >= 'I' && c <= 'R')
                b = (byte)(c - 73);
            else if (c >= 'S' && c <= 'Z')
                b = (byte)(c - 83);
            else
                b = (byte)(c & 0xF);
            return b;
        }
        /// <summary>
        /// Translates between status develop codes and their display descriptions. guiCode true
        /// maps a develop code to its description, and false maps a description back to its develop
        /// code. An unknown value returns an empty string.
        /// </summary>
        public static string GetScanCode(string value, bool guiCode)
        {
            SqlStmt stmt;
            string sRetVal = "";

            // The lists are loaded from statuscodes on first use and kept for the process
            // lifetime. If the query returns no rows, the lists stay empty and the query runs
            // again on the next call.
            if (guiList.Count == 0)
            {
                stmt = new SqlStmt();
                stmt.Execute("SELECT * FROM statuscodes WHERE dropdown = 11 or dropdown = 12 ORDER BY disporder");
                while (stmt.Read())
                {
                    guiList.Add(stmt.fetchFull("description"));
                    devList.Add(stmt.fetchFull("developcode"));
                }
                stmt.Close();
            }

            if (guiCode)
            {
                int i = devList.IndexOf(value);
                if (i >= 0)
                {
                    sRetVal = guiList[i].ToString();
                }
            }
            else
            {
                int i = guiList.IndexOf(value);
                if (i >= 0)
                {
                    sRetVal = devList[i].ToString();
                }
            }

            return sRetVal;
        }




        /// <summary>
        /// Counts packages for one stop. novoids leaves out rows with status 'VOI', and a non-null
        /// trackno narrows the count to that number, with single quotes doubled so the SQL literal
        /// stays intact.
        /// </summary>
        public static int GetPackageCount(NorleRio.SqlStmt stmt, int stopkey, bool novoids, string trackno)
        {
            string sql = string.Format("SELECT count(*) FROM package WHERE stopid = {0}", stopkey);
            if (novoids)
                sql += " and status <> 'VOI' ";
            if (trackno != null)
                sql += string.Format(" and trackno = '{0}'", trackno.Replace("'", "''"));

            return stmt.ExecuteScalar(sql);
        }

        public static int GetPackageCount(NorleRio.SqlStmt stmt, int stopkey, bool novoids)
        {
            return GetPackageCount(stmt, stopkey, novoids, null);
        }

        /// <summary>
        /// Posts one block of scans, making up to MAX_RETRIES attempts. Only exceptions lead to
        /// another attempt. Any response ends the loop: a success returns true, and a server
        /// rejection returns false with the server's message. If every attempt throws, errorMsg
        /// holds the last exception message.
        /// </summary>
        private static bool SendBuildingScan(BuildingScanRequest buildingScan, ref string errorMsg)
        {
            bool bRetVal = true;
            Cursor.Current = Cursors.WaitCursor;
            BuildingScanResponse buildingScanResponse = null;


            for (int tries = 0; tries < Const.MAX_RETRIES; tries++)
            {

                try
                {
                    Global.webService.RaiseGPRSConnection();

                    buildingScanResponse = webService.BuildingScan(buildingScan);
                }
                catch (Exception e)
                {
                    errorMsg = e.Message;
                    bRetVal = false;
                }

                if (buildingScanResponse != null)
                {
                    if (buildingScanResponse.success)
                    {
                        bRetVal = true;
                        break;
                    }
                    else
                    {
                        errorMsg = buildingScanResponse.msgText;
                        bRetVal = false;
                        break;
                    }
                }

                System.Threading.Thread.Sleep(Const.WS_SLEEP);
            }

            Cursor.Current = Cursors.Default;

            return bRetVal;
        }

        /// <summary>
        /// Uploads every row of the scan table in eventtime order, in blocks of SCAN_BLOCK_SIZE.
        /// For example, 250 rows go out as blocks of 100, 100 and 50. The table is cleared only
        /// when all blocks succeed.
        /// </summary>
        public static bool SendScans(ref string errorMsg)
        {
            bool bRetVal = true;
            SqlStmt upd = new SqlStmt();
            int totalScans;

            // The count taken up front sets how many blocks are built; the reader opened next
            // supplies the rows.
            totalScans = upd.ExecuteScalar("SELECT count(*) FROM scan");
			
            upd.Execute("SELECT * FROM scan ORDER BY eventtime");

            bool cancelSend = false;
            BuildingScanRequest buildingScan = new BuildingScanRequest();
            // Header fields shared by every block; only the scans array changes between requests.
            buildingScan.location = MyAppSettings.Default.Location;
            buildingScan.loop = "RET";
            buildingScan.deviceName = GetRegDeviceID();
            buildingScan.version = GetVersionInfo();
            buildingScan.language = "en";
            buildingScan.country = MyAppSettings.Default.AddressCountry;
            buildingScan.key = MyAppSettings.Default.TODKey;

            while (totalScans > 0)
            {
                int blockSize = Const.SCAN_BLOCK_SIZE;

                if (totalScans < Const.SCAN_BLOCK_SIZE)
                    blockSize = totalScans;

                XmlBuildingScan[] scans = new XmlBuildingScan[blockSize];

                int i = 0;

                while (i < blockSize && upd.Read())
                {
                    XmlBuildingScan scan = new XmlBuildingScan();

                    scan.trackingNumber = upd.fetch("trackno");
                    // Numbers starting with 'U' are flagged as type "ANY". An empty trackno would
                    // throw here.
                    if (scan.trackingNumber[0] == 'U')
                        scan.trackNumType = "ANY";
                    scan.scanTime = upd.fetchDateTime("eventtime");
                    scan.scanCode = upd.fetchFull("status");
                    scans[i++] = scan;
                }

                buildingScan.scans = scans;

                if (cancelSend)
                {
                    bRetVal = false;
                    break;
                }
                else
                {
                    if (i > 0)
                    {
                        // A failed block stops the upload, and the table is not cleared. Blocks
                        // that were already accepted stay in the table and are sent again on the
                        // next call.
                        if (!SendBuildingScan(buildingScan, ref errorMsg))
                        {
                            bRetVal = false;
                            break;
                        }
                    }
                }

                // The loop is driven by the up-front count, not by how many rows the reader
                // actually returned.
                totalScans -= blockSize;
            }


            upd.Close();
            if (bRetVal)
            {
                // delete scans only if all good.
                upd.ExecuteNonQuery("DELETE FROM scan");
            }
            return bRetVal;
        }

        /// <summary>
        /// Fetches this location's name and address from the web service, attempting up to
        /// MAX_RETRIES times until any response arrives. On success the six address settings are
        /// cleared and refilled from the returned key/value items, then saved. On failure a sound
        /// plays and a message shows the server text or the last exception text.
        /// </summary>
        public static void GetLocationInfo()
        {
            Cursor.Current = Cursors.WaitCursor;
            string errMsg = string.Empty;
            LocationCfgResponse locationCfgResponse = null;

            for (int tries = 0; tries < Const.MAX_RETRIES; tries++)
            {

                try
                {
                    LocationCfgRequest locationCfg = new LocationCfgRequest();
                    locationCfg.country = "CA";
                    locationCfg.loop = "RET";
                    locationCfg.key = MyAppSettings.Default.TODKey;
                    locationCfg.location = MyAppSettings.Default.Location;
                    locationCfg.version = 1;
                    locationCfg.language = "en";
                    locationCfg.deviceName = GetRegDeviceID();
                    locationCfgResponse = webService.LocationCfg(locationCfg);
                }
                catch (Exception e)
                {
                    errMsg = e.Message;
                }

                if (locationCfgResponse != null)
                    break;

                System.Threading.Thread.Sleep(Const.WS_SLEEP);
            }

            Cursor.Current = Cursors.Default;

            if (locationCfgResponse != null)
            {
                if (locationCfgResponse.success)
                {
                    // Clearing first means a key missing from the response leaves that setting
                    // empty rather than stale. SendFinalDelivery and SendScans later read these
                    // settings, and Communicate tests AddressCountry for emptiness.
                    MyAppSettings.Default.LocationName = string.Empty;
                    MyAppSettings.Default.AddressLine1 = string.Empty;
                    MyAppSettings.Default.AddressCity = string.Empty;
                    MyAppSettings.Default.AddressPostal = string.Empty;
                    MyAppSettings.Default.AddressProvince = string.Empty;
                    MyAppSettings.Default.AddressCountry = string.Empty;

                    // Unrecognised keys are ignored; if a key repeats, the last value wins.
                    foreach (XmlMapItem item in locationCfgResponse.mapItems)
                    {
                        if (item.key == "RetCustomerName") MyAppSettings.Default.LocationName = item.value;
                        if (item.key == "RetStreetName") MyAppSettings.Default.AddressLine1 = item.value;
                        if (item.key == "RetCityName") MyAppSettings.Default.AddressCity = item.value;
                        if (item.key == "RetPostalCode") MyAppSettings.Default.AddressPostal = item.value;
                        if (item.key == "RetProvince") MyAppSettings.Default.AddressProvince = item.value;
                        if (item.key == "CountryCode") MyAppSettings.Default.AddressCountry = item.value;
                    }

                    MyAppSettings.Default.Save();
                }
                else
                {
                    Global.PlayAlarm(SoundTypes.FAIL);
                    MessageBox.Show(locationCfgResponse.msgText,
                        LorreTro.Properties.Resources.msgCommunicationProblem); //don't know why strings don't load from editor
                }
            }
            else
            {
                Global.PlayAlarm(SoundTypes.FAIL);
                MessageBox.Show(errMsg,
                    LorreTro.Properties.Resources.msgCommunicationProblem); //don't know why strings don't load from editor			
            }
        }

        /// <summary>
        /// Sorts the list view in place on one column. The column header must be a ColHeader, or
        /// the cast throws. Items are wrapped, sorted with SortWrapper's comparer, then cleared and
        /// re-added in order; BeginUpdate and EndUpdate suppress redraws while this happens.
        /// </summary>
        public static void ListViewSort(ListView listView, int sortColumn, bool asc)
        {
            ColHeader col = (ColHeader)listView.Columns[sortColumn];
            col.ascending = asc;

            int i;
            int itemCount = listView.Items.Count;
            listView.BeginUpdate();
            ArrayList sortArray = new ArrayList();

            for (i = 0; i < itemCount; i++)
                sortArray.Add(new SortWrapper(listView.Items[i], sortColumn));

            sortArray.Sort(0, sortArray.Count, new SortWrapper.SortComparer(col.ascending));

            listView.Items.Clear();
            for (i = 0; i < itemCount; i++)
                listView.Items.Add(((SortWrapper)sortArray[i]).sortItem);

            listView.EndUpdate();
        }

        /// <summary>
        /// Loads the store's inventory from the web service into listView, one row per item. Each
        /// row shows the days since the scan, the tracking number and the status description. The
        /// list is then sorted by the day column with ascending set to false.
        /// </summary>
        public static void GetRetailInventoryReport(ListView listView)
        {
            Cursor.Current = Cursors.WaitCursor;
            RetailInventoryResponse invResp = null;
            string errMsg = String.Empty;

            for (int tries = 0; tries < Const.MAX_RETRIES; tries++)
            {
                try
                {
                    RetailInventoryRequest retailInv = new RetailInventoryRequest();
                    retailInv.country = "CA";
                    retailInv.loop = "RET";
                    retailInv.key = MyAppSettings.Default.TODKey;
                    retailInv.location = MyAppSettings.Default.Location;
                    retailInv.version = 1;
                    retailInv.language = "en";
                    retailInv.deviceName = GetRegDeviceID();
                    invResp = webService.RetailInventory(retailInv);
                }
                catch (Exception e)
                {
                    errMsg = e.Message;
                }

                if (invResp != null)
                    break;

                System.Threading.Thread.Sleep(Const.WS_SLEEP);
            }

            Cursor.Current = Cursors.Default;

            if (invResp != null)
            {
                if (invResp.success)
                {
                    // The view is cleared only after a successful response, so a failed request
                    // leaves the previous contents showing.
                    listView.Items.Clear();
                    if (invResp.invItems != null)
                    {
                        foreach (XmlInvItem item in invResp.invItems)
                        {
                            // Uses calendar days only: an item scanned yesterday at any hour
                            // counts as 1.
                            int NumOfDays = DateTime.Today.Subtract(item.scanTime.Date).Days;

                            ListViewItem lvItem = new ListViewItem(NumOfDays.ToString());
                            lvItem.SubItems.Add(item.trackNum);
                            // Server scan codes are develop codes, so GetScanCode with guiCode
                            // true turns them into display text.
                            lvItem.SubItems.Add(GetScanCode(item.scanCode, true));

                            // Items held for ten days or more are shown in red.
                            if (NumOfDays >= 10)
                                lvItem.ForeColor = Color.Red;
                            listView.Items.Add(lvItem);
                        }
                        ListViewSort(listView, 0, false);
                    }
                }
                else
                {
                    Global.PlayAlarm(SoundTypes.FAIL);
                    MessageBox.Show(invResp.msgText,
                        LorreTro.Properties.Resources.msgError); //don't know why strings don't load from editor
                }
            }
            else
            {
                Global.PlayAlarm(SoundTypes.FAIL);
                MessageBox.Show(errMsg,
                    LorreTro.Properties.Resources.msgCommunicationProblem); //don't know why strings don't load from editor			
            }
        }

        /// <summary>
        /// Uploads each row of the stop table as one FinalDelivery request, together with its
        /// packages. Once the server accepts a stop, that stop and its packages are deleted
        /// locally. The first failure stops processing, so later stops wait for the next call.
        /// errorMsg carries the failure text.
        /// </summary>
        public static bool SendFinalDelivery(ref string errorMsg)
        {
            bool bRetVal = true;
            SqlStmt stops = new SqlStmt();
            SqlStmt stopPackages = new SqlStmt();
            SqlStmt upd = new SqlStmt();


            stops.Execute("SELECT * FROM stop");

            while (stops.Read())
            {
                int stopKey = stops.fetchInt("stopid");


                FinalDeliveryRequest finalDel = new FinalDeliveryRequest();
                finalDel.location = MyAppSettings.Default.Location;
                finalDel.loop = "RET";
                finalDel.version = GetVersionInfo();
                finalDel.country = MyAppSettings.Default.AddressCountry;
                finalDel.language = "en";
                finalDel.deviceName = GetRegDeviceID();
                finalDel.key = MyAppSettings.Default.TODKey;

                //Get signature from binary field
                byte[] bsig = new byte[1024];
                // The stored signature is read into a fixed 1024-byte buffer; a stop with no
                // signature returns a length of 0 and is sent without one.
                long blen = stops.fetchBinary("points", bsig, 0, bsig.Length);

                XmlFinalDeliveryStop final = new XmlFinalDeliveryStop();

                if (blen > 0)
                {
                    // If the signature data cannot be parsed, the stop is still sent, just without
                    // a signature.
                    try
                    {
                        SignatureData sigData = new SignatureData(bsig);
                        final.signature = SignatureData.GetUPSFormat(sigData.Lines);
                    }
                    catch { }
                }

                // The stop id is not sent; the stop is identified by the location and address
                // fields below.
                final.stopIdSpecified = false;
                final.planDate = DateTime.Now.Date;
                final.stopTime = stops.fetchDateTime("eventtime");
                final.planSequence = 1;
                final.density = XmlDensity.COMMERCIAL;
                final.address = new XmlAddress();
                final.address.customerName = MyAppSettings.Default.LocationName;
                final.address.streetName = MyAppSettings.Default.AddressLine1;
                final.address.municipality = MyAppSettings.Default.AddressCity;
                // Postal code and province are sent only when set, so the request field stays
                // unset rather than empty.
                if (MyAppSettings.Default.AddressPostal != string.Empty)
                {
                    final.address.postalCode = MyAppSettings.Default.AddressPostal.ToUpper();
                }
                if (MyAppSettings.Default.AddressProvince != string.Empty)
                {
                    final.address.state = MyAppSettings.Default.AddressProvince;
                }
                final.address.country = MyAppSettings.Default.AddressCountry;
                if (stops.fetch("sigconfirm") != String.Empty)
                {
                    final.sigConfirm = stops.fetch("sigconfirm");
                }

                // The array is sized from this count, and the following read fills it one slot per
                // package row.
                int totalPackages = stopPackages.ExecuteScalar(string.Format("SELECT count(*) FROM package WHERE stopid = {0}", stopKey));

                XmlFinalPackage[] packages = new XmlFinalPackage[totalPackages];


                int i = 0;
                stopPackages.Execute(string.Format("SELECT * FROM package WHERE stopid = {0}", stopKey));

                while (stopPackages.Read())
                {
                    XmlFinalPackage package = new XmlFinalPackage();

                    package.scanCode = stopPackages.fetchFull("status");
                    package.shipperAccount = stopPackages.fetch("account");
                    package.trackingNumber = stopPackages.fetch("trackno");
                    if (stopPackages.fetch("remarks") != String.Empty)
                    {
                        package.delRemark = stopPackages.fetch("remarks");
                    }
                    // Same 'U' prefix rule as in SendScans.
                    if (package.trackingNumber[0] == 'U')
                        package.trackNumType = "ANY";
                    packages[i++] = package;
                }

                final.packages = packages;

                Cursor.Current = Cursors.WaitCursor;
                FinalDeliveryResponse finalResp = null;


                for (int tries = 0; tries < Const.MAX_RETRIES; tries++)
                {

                    try
                    {
                        // Exceptions lead to another attempt; any response ends the loop. A
                        // rejection keeps the stop's rows, while success deletes them.
                        finalDel.stop = final;
                        Global.webService.RaiseGPRSConnection();

                        finalResp = webService.FinalDelivery(finalDel);
                    }
                    catch (Exception e)
                    {
                        errorMsg = e.Message;
                        bRetVal = false;
                    }

                    if (finalResp != null)
                    {
                        if (finalResp.success == false)
                        {
                            errorMsg = finalResp.msgText;
                            bRetVal = false;
                            break;
                        }
                        upd.ExecuteNonQuery(string.Format("DELETE FROM stop WHERE stopid = {0}", stopKey));
                        upd.ExecuteNonQuery(string.Format("DELETE FROM package WHERE stopid = {0}", stopKey));
                        bRetVal = true;
                        break;
                    }
                    System.Threading.Thread.Sleep(Const.WS_SLEEP);
                }

                Cursor.Current = Cursors.Default;

                // A failed stop ends the whole run; otherwise the loop continues with the next
                // stop.
                if (!bRetVal) break;
            }

            stops.Close();
            stopPackages.Close();
            upd.Close();

            return bRetVal;
        }

        /// <summary>
        /// Asks the update service for a new build, at most once per calendar day unless ignoreDate
        /// is set, and only on commissioned devices. If update bytes come back, they are written
        /// out as a cab in RCV_DIR, the updater executable in the application folder is started,
        /// and this application exits.
        /// </summary>
        public static void CheckForUpdate(bool ignoreDate)
        {
            double diff = DateTime.Today.Subtract(MyAppSettings.Default.LastCheckForUpdate).TotalDays;

            if (diff >= 1 || ignoreDate)
            {
                if (MyAppSettings.Default.Commissioned)
                {
                    Cursor.Current = Cursors.WaitCursor;

                    TODWebReference.UpdateResponse resp = null;
                    for (int tries = 0; tries < Const.MAX_RETRIES; tries++)
                    {
                        try
                        {
                            TODWebReference.UpdateRequest req = new TODWebReference.UpdateRequest();
                            req.key = MyAppSettings.Default.TODKey;
                            req.locCode = MyAppSettings.Default.Location;
                            resp = webTODService.Update(req);
                        }
                        catch { }

                        if (resp != null)
                            break;

                        System.Threading.Thread.Sleep(Const.WS_SLEEP);
                    }

                    Cursor.Current = Cursors.Default;

                    if (resp != null)
                    {
                        if (resp.success)
                        {
                            // The check date is refreshed on any successful response, whether or
                            // not an update came with it; with ignoreDate it changes only in
                            // memory and is not saved.
                            MyAppSettings.Default.LastCheckForUpdate = DateTime.Today;
                            if (!ignoreDate) MyAppSettings.Default.Save();
                        }
                    }

                    if (resp != null && resp.update != null)
                    {
                        if (resp.success)
                        {
                            bool bSuccess = true;

                            byte[] bytes = resp.update;

                            FileStream stream = null;
                            try
                            {
                                // Bytes are written to a temporary name first and then renamed, so
                                // a cab file only appears once the write has finished.
                                string tmpFn = string.Format(@"{0}TPDR.tmp", Const.RCV_DIR);
                                using (stream = new FileStream(tmpFn, FileMode.Create))
                                {
                                    stream.Write(bytes, 0, bytes.Length);
                                }

                                string cabFn = System.IO.Path.ChangeExtension(tmpFn, ".cab");

                                // An existing cab from an earlier download is removed first so the
                                // rename can succeed.
                                if (System.IO.File.Exists(cabFn))
                                {
                                    System.IO.File.Delete(cabFn);
                                }


                                System.IO.File.Move(tmpFn, cabFn);
                            }
                            catch
                            {
                                // Any file error cancels the update; the updater is started only
                                // when the cab is in place.
                                bSuccess = false;
                            }

                            if (bSuccess)
                            {
                                Process.Start(string.Format(@"{0}\TundraUpdate.exe", FileUtil.ApplicationPath()), "");

                                // The application exits after starting the updater.
                                Application.Exit();
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Runs one full sync. It refreshes the location settings when they may be stale, uploads
        /// final deliveries, then uploads scans, and finally checks for an update. A failed upload
        /// shows a retry-later message but does not stop the steps after it.
        /// </summary>
        public static void Communicate()
        {
            // Uses the update-check date as the staleness test. This must run before
            // CheckForUpdate, because that call resets the date to today.
            double diff = DateTime.Today.Subtract(MyAppSettings.Default.LastCheckForUpdate).TotalDays;

            // An empty country means location info has never been loaded; the uploads send this
            // value as their country field.
            if (diff >= 1 || MyAppSettings.Default.AddressCountry == string.Empty)
                GetLocationInfo();

            string errorMsg = string.Empty;

            if (!SendFinalDelivery(ref errorMsg))
            {
                Global.PlayAlarm(SoundTypes.FAIL);
                MessageBox.Show(string.Format("{0}\n{1}",
                                errorMsg,
                                LorreTro.Properties.Resources.msgRetryLater),
                                LorreTro.Properties.Resources.msgErrorSending); //don't know why strings don't load from editor
            }

            if (!SendScans(ref errorMsg))
            {
                Global.PlayAlarm(SoundTypes.FAIL);
                MessageBox.Show(string.Format("{0}\n{1}",
                        errorMsg,
                        LorreTro.Properties.Resources.msgRetryLater),
                        LorreTro.Properties.Resources.msgErrorSending); //don't know why strings don't load from editor
            }

            // Runs last because a found update exits the application.
            CheckForUpdate(false);

        }
    }
}
