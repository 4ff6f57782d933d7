/*
 * Shows a start-up form with the local date, time and UTC offset, then on the first timer tick
 * prepares the device. That setup points the two web service proxies at their configured URLs,
 * creates the working folders and the database, runs and deletes queued .sql files, creates the
 * tables and loads a status code text file in the UI language into statuscodes. ProcessTXT reads
 * that comma-delimited file line by line. HandleTextInput picks out status records and empties the
 * table before the first one, and SaveStringList maps each record onto the parallel field, type
 * and length arrays to insert or update a row. The Done, Exit and Help buttons stay disabled until
 * setup finishes, and a certificate policy, a bordered panel and a message box helper share the
 * file.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using System.Runtime.InteropServices;

namespace LorreTro
{
	/// <summary>
	/// ControlBox is false, so the form closes only when a button handler sets DialogResult.
	/// </summary>
	public class frmSplash : System.Windows.Forms.Form
	{
		#region " Windows Form Designer generated code "

		public frmSplash()
		{
			//This call is required by the Windows Form Designer.
			InitializeComponent();

            // Resource text replaces the designer's default label text, so these lines must follow
            // InitializeComponent, which creates the labels.
            this.lblMethod.Text = Properties.Resources.msgWelcome;
            this.lblPleaseConfirm.Text = Properties.Resources.lblPleaseConfirm;
            this.lblDate.Text = Properties.Resources.lblDate;
            this.lblTime.Text = Properties.Resources.lblTime;
            this.lblTimeZone.Text = Properties.Resources.lblTimeZone;

			//Add any constructor code after InitializeComponent call

		}

		//Form overrides dispose to clean up the component list.
		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				if (!(components == null))
				{
					components.Dispose();
				}
			}
			base.Dispose(disposing);
		}

		//Required by the Windows Form Designer
		private System.ComponentModel.IContainer components;

		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		private System.Windows.Forms.Timer timer;
		private System.Windows.Forms.Label lblMethod;
		private PictureButton btnDone;
		private System.Windows.Forms.Label lblPleaseConfirm;
		private System.Windows.Forms.Label lblDate;
		private System.Windows.Forms.Label lblTime;
		private System.Windows.Forms.Label lblTimeZone;
		private System.Windows.Forms.Label lblActDate;
		private System.Windows.Forms.Label lblActTime;
		private System.Windows.Forms.Label lblActTimeZone;
		private PictureButton btnExit;
		private PictureButton btnHelp;


		//Do not modify it using the code editor.
		[System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSplash));
            this.timer = new System.Windows.Forms.Timer();
            this.lblMethod = new System.Windows.Forms.Label();
            this.lblPleaseConfirm = new System.Windows.Forms.Label();
            this.lblDate = new System.Windows.Forms.Label();
            this.lblTime = new System.Windows.Forms.Label();
            this.lblTimeZone = new System.Windows.Forms.Label();
            this.lblActDate = new System.Windows.Forms.Label();
            this.lblActTime = new System.Windows.Forms.Label();
            this.lblActTimeZone = new System.Windows.Forms.Label();
            this.btnHelp = new LorreTro.PictureButton();
            this.btnExit = new LorreTro.PictureButton();
            this.btnDone = new LorreTro.PictureButton();
            this.SuspendLayout();
            // 
            // timer
            // 
            this.timer.Tick += new System.EventHandler(this.timer_Tick);
            // 
            // lblMethod
            // 
            this.lblMethod.Font = new System.Drawing.Font("Tahoma", 12F, System.Drawing.FontStyle.Bold);
            this.lblMethod.Location = new System.Drawing.Point(13, 41);
            this.lblMethod.Name = "lblMethod";
            this.lblMethod.Size = new System.Drawing.Size(211, 22);
            this.lblMethod.Text = "Loading. Please Wait...";
            // 
            // lblPleaseConfirm
            // 
            this.lblPleaseConfirm.Location = new System.Drawing.Point(13, 75);
            this.lblPleaseConfirm.Name = "lblPleaseConfirm";
            this.lblPleaseConfirm.Size = new System.Drawing.Size(100, 20);
            this.lblPleaseConfirm.Text = "Please Confirm:";
            this.lblPleaseConfirm.Visible = false;
            // 
            // lblDate
            // 
            this.lblDate.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold);
            this.lblDate.Location = new System.Drawing.Point(13, 108);
            this.lblDate.Name = "lblDate";
            this.lblDate.Size = new System.Drawing.Size(45, 20);
            this.lblDate.Text = "DATE:";
            // 
            // lblTime
            // 
            this.lblTime.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold);
            this.lblTime.Location = new System.Drawing.Point(13, 137);
            this.lblTime.Name = "lblTime";
            this.lblTime.Size = new System.Drawing.Size(45, 20);
            this.lblTime.Text = "TIME:";
            // 
            // lblTimeZone
            // 
            this.lblTimeZone.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold);
            this.lblTimeZone.Location = new System.Drawing.Point(13, 166);
            this.lblTimeZone.Name = "lblTimeZone";
            this.lblTimeZone.Size = new System.Drawing.Size(45, 20);
            this.lblTimeZone.Text = "ZONE:";
            // 
            // lblActDate
            // 
            this.lblActDate.Location = new System.Drawing.Point(64, 108);
            this.lblActDate.Name = "lblActDate";
            this.lblActDate.Size = new System.Drawing.Size(149, 20);
            this.lblActDate.Text = "date";
            // 
            // lblActTime
            // 
            this.lblActTime.Location = new System.Drawing.Point(64, 137);
            this.lblActTime.Name = "lblActTime";
            this.lblActTime.Size = new System.Drawing.Size(149, 20);
            this.lblActTime.Text = "date";
            // 
            // lblActTimeZone
            // 
            this.lblActTimeZone.Location = new System.Drawing.Point(64, 166);
            this.lblActTimeZone.Name = "lblActTimeZone";
            this.lblActTimeZone.Size = new System.Drawing.Size(166, 50);
            this.lblActTimeZone.Text = "timezone";
            // 
            // btnHelp
            // 
            this.btnHelp.Enabled = false;
            this.btnHelp.Image = ((System.Drawing.Image)(resources.GetObject("btnHelp.Image")));
            this.btnHelp.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnHelp.ImageDisabled")));
            this.btnHelp.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnHelp.ImagePressed")));
            this.btnHelp.Location = new System.Drawing.Point(205, 7);
            this.btnHelp.Name = "btnHelp";
            this.btnHelp.Size = new System.Drawing.Size(25, 25);
            this.btnHelp.TabIndex = 45;
            this.btnHelp.Text = "pictureButton2";
            this.btnHelp.Click += new System.EventHandler(this.btnHelp_Click);
            // 
            // btnExit
            // 
            this.btnExit.Enabled = false;
            this.btnExit.Image = ((System.Drawing.Image)(resources.GetObject("btnExit.Image")));
            this.btnExit.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnExit.ImageDisabled")));
            this.btnExit.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnExit.ImagePressed")));
            this.btnExit.Location = new System.Drawing.Point(11, 260);
            this.btnExit.Name = "btnExit";
            this.btnExit.Size = new System.Drawing.Size(25, 25);
            this.btnExit.TabIndex = 44;
            this.btnExit.Text = "pictureButton1";
            this.btnExit.Click += new System.EventHandler(this.btnExit_Click);
            // 
            // btnDone
            // 
            this.btnDone.Enabled = false;
            this.btnDone.Image = ((System.Drawing.Image)(resources.GetObject("btnDone.Image")));
            this.btnDone.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnDone.ImageDisabled")));
            this.btnDone.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnDone.ImagePressed")));
            this.btnDone.Location = new System.Drawing.Point(205, 260);
            this.btnDone.Name = "btnDone";
            this.btnDone.Size = new System.Drawing.Size(25, 25);
            this.btnDone.TabIndex = 31;
            this.btnDone.Text = "pictureButton1";
            this.btnDone.Click += new System.EventHandler(this.btnDone_Click);
            // 
            // frmSplash
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            this.AutoScroll = true;
            this.ClientSize = new System.Drawing.Size(240, 294);
            this.ControlBox = false;
            this.Controls.Add(this.btnHelp);
            this.Controls.Add(this.btnExit);
            this.Controls.Add(this.lblActTimeZone);
            this.Controls.Add(this.lblActTime);
            this.Controls.Add(this.lblActDate);
            this.Controls.Add(this.lblTimeZone);
            this.Controls.Add(this.lblTime);
            this.Controls.Add(this.lblDate);
            this.Controls.Add(this.lblPleaseConfirm);
            this.Controls.Add(this.btnDone);
            this.Controls.Add(this.lblMethod);
            this.Name = "frmSplash";
            this.Text = "UPS RETAIL";
            this.Load += new System.EventHandler(this.frmSplash_Load);
            this.ResumeLayout(false);

        }

#endregion

        /// <summary>
        /// Parallel arrays describing the statuscodes columns in the order their values appear
        /// after a record's command and record type. Type B is stored as an integer, D as a parsed
        /// date, and any other type as a string cut by Global.MaxLength to the matching
        /// statusLengths entry. The lengths 6, 6 and 25 match the nvarchar(6), nvarchar(6) and
        /// nchar(25) columns.
        /// </summary>
        private string[] statusFields = new string[] { "disporder", "dropdown", "guidisplay", "developcode", "description", "createdate" };
        private string[] statusTypes = new string[] { "B", "B", "S", "S", "S", "D" };
        private int[] statusLengths = new int[] { -1, -1, 6, 6, 25, -1 };

        /// <summary>
        /// Must equal the length of the three arrays above, because SaveStringList loops this many
        /// times and so reads words[2] through words[7].
        /// </summary>
        private const int STATUSFIELD_CNT = 6;

        /// <summary>
        /// Count of rows written and of records skipped as not newer; SaveStringList resets both on
        /// each call, so they describe the most recent record only.
        /// </summary>
        private int recs;
        private int dups;

        #region " Form Event Procedures "

        private void timer_Tick(System.Object sender, System.EventArgs e)
        {
            // Disabled first so the one-time setup below runs on a single tick, even though it
            // blocks for a long time.
            timer.Enabled = false;

            // Set before the service proxies are created; ServicePointManager is process-wide, so
            // the policy applies to every later web request.
            System.Net.ServicePointManager.CertificatePolicy =
                    new TrustAllCertificatePolicy();

            Global.webService = new myService();
            Global.webTODService = new myTODService();

            Global.webService.Url = MyAppSettings.Default.URL;
            Global.webTODService.Url = MyAppSettings.Default.TODurl;

            System.IO.Directory.CreateDirectory("\\Application\\tpdr\\inbox\\");
            System.IO.Directory.CreateDirectory("\\Application\\tpdr\\outbox\\");
            System.IO.Directory.CreateDirectory("\\application\\tpdr\\rcv\\");
            System.IO.Directory.CreateDirectory("\\program files\\vendorapp\\");

			// The database file goes in a folder created just above, so the directory calls must
			// run first.
			NorleRio.DbFunc.CreateDatabase("\\program files\\vendorapp\\tpdr.sdf", MyAppSettings.Default.DatabasePassword);

            System.IO.DirectoryInfo directoryInfo = new System.IO.DirectoryInfo("\\Application\\tpdr\\inbox\\");
            System.IO.FileInfo[] rgFiles = directoryInfo.GetFiles("*.sql");

            foreach (System.IO.FileInfo fi in rgFiles)
            {
                string fileName = "\\Application\\tpdr\\inbox\\" + fi.Name;

                // A script that fails is reported and left in the inbox, so it is tried again on
                // the next start; only scripts that run are deleted.
                if (!NorleRio.DbFunc.ProcessSQL(fileName))
                {
                    MessageBox.Show(String.Format("{0} {1}", Properties.Resources.msgFailedSQL, fi.Name),
                        Properties.Resources.msgError,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.None,
                        MessageBoxDefaultButton.Button1);
                }
                else
                {
                    System.IO.File.Delete(fileName);
                }
            }

            NorleRio.DbFunc.CreateTable("country", "CREATE TABLE country (" +
                                                    "ctry_code nchar(2) PRIMARY KEY, " +
                                                    "iata_code nchar(2), " +
                                                    "name nchar(40), " +
                                                    "provreq bit, " +
                                                    "isintl bit, " +
                                                    "vat_flag bit)");
            NorleRio.DbFunc.CreateTable("pkgtypes", "CREATE TABLE pkgtypes (" +
                                                    "pkg_type int PRIMARY KEY, " +
                                                    "code nchar(2), " +
                                                    "name nchar(20), " +
                                                    "weight int)");
            NorleRio.DbFunc.CreateTable("services", "CREATE TABLE services (ndx int identity(1, 1) PRIMARY KEY, " +
                                                    "code nchar(2), " +
                                                    "name nchar(30))");
            NorleRio.DbFunc.CreateTable("servctry", "CREATE TABLE servctry (" +
                                                    "ctry_code nchar(2), " +
                                                    "zone int, " +
                                                    "pkg_type int, " +
                                                    "serv_code nchar(2))");
            NorleRio.DbFunc.CreateTable("zonerate", "CREATE TABLE zonerate (ndx int identity(1, 1) PRIMARY KEY, " +
                                                    "zone int, " +
                                                    "serv_code nchar(2), " +
                                                    "pkg_type int, " +
                                                    "net_price float, " +
                                                    "vat float)");
            NorleRio.DbFunc.CreateTable("provinces", "CREATE TABLE provinces (ndx int identity(1, 1) PRIMARY KEY, " +
                                                    "ctry_code nchar(2), " +
                                                    "prov_code nchar(2), " +
                                                    "name nchar(35))");           

            // These loads run only after the tables above have been created.
            Classes.LoadCountries();
            Classes.LoadServices();

            NorleRio.DbFunc.CreateTable("statuscodes", "CREATE TABLE statuscodes (" +
                                                    "dropdown int, " +
                                                    "disporder int, " +
                                                    "guidisplay nvarchar(6), " +
                                                    "developcode nvarchar(6), " +
                                                    "description nchar(25), " +
                                                    "createdate DateTime " + ")");
            NorleRio.DbFunc.CreateTable("stop", "CREATE TABLE stop (" +
            						"stopid int identity(1, 1) PRIMARY KEY, " +
                                    "eventtime DateTime, " +
                                    "sigconfirm nchar(15), " +
                                    "points image )");
            NorleRio.DbFunc.CreateTable("package", "CREATE TABLE package (" +
                                    "trackno nchar(18), " +
                                    "stopid int, " +
                                    "eventtime DateTime, " +
                                    "status nvarchar(6), " +
                                    "account nchar(6), " +
                                    "remarks nchar(15) )");
            NorleRio.DbFunc.CreateTable("scan", "CREATE TABLE scan (" +
                                                    "trackno nchar(18), " +
                                                    "status nvarchar(6), " +
                                                    "eventtime Datetime )");

            // Builds the suffix of the status code file name from the UI language. A culture with
            // language "fr" reads statuscodes_fr.txt, while English maps to an empty suffix and
            // reads plain statuscodes.txt. Because the name has no wildcard, GetFiles finds at
            // most that one file.
            string language = "_" + System.Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName;

            if (language.ToLower() == "_en")
            {
                language = "";
            }

            directoryInfo = new System.IO.DirectoryInfo("\\Application\\tpdr\\inbox\\");
            rgFiles = directoryInfo.GetFiles("statuscodes" + language.ToLower() + ".txt");

            foreach (System.IO.FileInfo fi in rgFiles)
            {
                string fileName = "\\Application\\tpdr\\inbox\\" + fi.Name;

                if (!ProcessTXT(fileName))
                {
                    MessageBox.Show(Properties.Resources.msgFailedTXT,
                        Properties.Resources.msgError,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.None,
                        MessageBoxDefaultButton.Button1);
                }
            }

            // Only a commissioned device contacts the server at start-up.
            if (MyAppSettings.Default.Commissioned)
            {
                Global.Communicate();
            }

            // The designer leaves these buttons disabled and the prompt hidden until this point,
            // so the user cannot close the form while setup is still running.
            btnDone.Enabled = true;
            btnHelp.Enabled = true;
            btnExit.Enabled = true;
			lblPleaseConfirm.Visible = true;
		}

        private void frmSplash_Load(object sender, System.EventArgs e)
        {
			lblActTime.Text = DateTime.Now.ToString("t");
			lblActDate.Text = DateTime.Now.ToString("d");
	
			// The offset in hours may be fractional. A value of -5 gives "GMT-5", 5.5 gives
			// "GMT+5.5" and 0 gives "GMT+0", because a negative number already carries its own
			// sign; the zone's standard name follows.
			double hr = TimeZone.CurrentTimeZone.GetUtcOffset(DateTime.Now).TotalHours;

			string tz;
			if (hr < 0) tz = "";
			else
				tz = "+";

			lblActTimeZone.Text = string.Format("GMT{0}{1} {2}", tz, hr, TimeZone.CurrentTimeZone.StandardName );
			
			// Starting the timer last lets the form paint its labels before the long setup in
			// timer_Tick begins.
			timer.Enabled = true;
        }
#endregion

        /// <summary>
        /// Writes one delimited record to tableName; words[0] and words[1] are the command and
        /// record type, so field f takes its value from words[f + 2]. When keyField &gt;= 0, the
        /// row with that key is looked up: a stored row is overwritten only by a record whose date
        /// at dateIndex is strictly later, otherwise the record counts as a duplicate. When there
        /// is no match, or keyField is -1 as the statuscodes call passes, a new row is inserted.
        /// </summary>
        private void SaveStringList(string tableName, int keyField, int dateIndex,
                                    string[] fields, string[] types, int[] fieldLengths, int cnt, string[] words)
        {
            NorleRio.SqlStmt stmt = new NorleRio.SqlStmt();
            NorleRio.SqlHelper sqlHelper = new NorleRio.SqlHelper();
            DateTime dateField, recDate;
            bool noRec = true;

            recs = 0;
            dups = 0;

            #region "  Existing Record "
            if (keyField >= 0)
            {
                // The key is cut to the same length limit as its column, and its single quotes are
                // doubled so it can sit inside the quoted SQL literal.
                string key = Global.MaxLength(words[keyField + 2], fieldLengths[keyField]);
                string criteria = "SELECT * FROM " + tableName
                    + " WHERE " + fields[keyField] + " = '" + key.Replace("'", "''")
                    + "'";

                stmt.Execute(criteria);
                if (stmt.Read())
                {
                    noRec = false;
                    recDate = stmt.fetchDateTime(fields[dateIndex]);
                    dateField = Global.ParseTimeDate(words[dateIndex + 2]);
                    // Equal dates count as duplicates; only a strictly newer incoming date
                    // replaces the stored row.
                    if (DateTime.Compare(dateField, recDate) > 0)
                    {
                        //Update the current record
                        recs++;
                        int w = 2;
                        for (int f = 0; f < cnt; f++)
                        {
                            if (types[f] == "D")
                            {
                                dateField = Global.ParseTimeDate(words[w]);
                                sqlHelper.Add(fields[f], dateField);

                            }
                            else if (types[f] == "B")   // BOOL
                            {
                                sqlHelper.Add(fields[f], Convert.ToInt32(words[w])); 
                            }
                            else
                            {
                                sqlHelper.Add(fields[f], Global.MaxLength(words[w],
                                    fieldLengths[f]), true, false);
                            }
                            w++;
                        }
                        stmt.ExecuteNonQuery(sqlHelper.BuildUpdate("UPDATE " + tableName,
                                                                   " WHERE " + fields[keyField]
                                                                   + " = '" + key.Replace("'", "''") + "'"));
                    }
                    else
                    {
                        dups++;
                    }
                }
                stmt.Close();
            }
            #endregion

            #region "  New Record "
            if (noRec)
            {
                recs++;
                int w = 2;
                for (int f = 0; f < cnt; f++)
                {
                    if (types[f] == "D")
                    {
                        dateField = Global.ParseTimeDate(words[w]);
                        sqlHelper.Add(fields[f], dateField);

                    }
                    else if (types[f] == "B")   // BOOL
                    {
						// On insert, a boolean value that does not convert to a number is stored
						// as false; the update path above has no such fallback.
						try { sqlHelper.Add(fields[f], Convert.ToInt32(words[w])); }
						catch { sqlHelper.Add(fields[f], false); }
					}
					else
                    {
                        sqlHelper.Add(fields[f], Global.MaxLength(words[w],
                            fieldLengths[f]), true, false);
                    }
                    w++;
                }
                // By this point the helper holds all cnt field values in array order.
                stmt.ExecuteNonQuery(sqlHelper.BuildInsert("INSERT INTO " + tableName));
            }
            #endregion
        }

        /// <summary>
        /// Acts only on lines with more than two words. A status record has command S in any case,
        /// record type 3 and exactly 8 words, which gives six values for the six statuscodes
        /// fields. The first such record empties statuscodes and clears delFlagS, so the file's
        /// records replace the table's contents instead of being appended.
        /// </summary>
        private void HandleTextInput(string[] words, ref bool delFlagS, ref bool delFlagI)
        {
            int w, arrayMax;

            if ((arrayMax = words.Length) > 2)
            {
                w = 0;
                string command = words[w++].ToUpper();
                string recType = words[w++];

                if (command == "S" && recType == "3" && arrayMax == 8)
                {
                    if (delFlagS)
                    {
                        NorleRio.SqlStmt stmt = new NorleRio.SqlStmt();
                        stmt.ExecuteNonQuery("DELETE FROM statuscodes");
                        delFlagS = false;
                    }

                    SaveStringList("statuscodes", -1, 5, statusFields,
                        statusTypes, statusLengths, STATUSFIELD_CNT, words);
                }
            }
        }

        /// <summary>
        /// Returns false only when the file does not exist; an existing file gives true whether or
        /// not it opened or held any status records. Each comma-split line goes to HandleTextInput,
        /// and the deletion flags last for this one file only.
        /// </summary>
        private bool ProcessTXT(string fileName)
        {
            string[] words;
            long fileSize;

            recs = 0;
            dups = 0;
            bool success = false;

            if (System.IO.File.Exists(fileName))
            {
                NorleRio.SqlStmt stmt = new NorleRio.SqlStmt();
                NorleRio.SqlHelper sqlHelper = new NorleRio.SqlHelper();
                NorleRio.Delim input = new NorleRio.Delim();
                success = true;

                if (input.Open(fileName, ","))
                {
                    fileSize = input.FileSize;
                    bool delFlagS = true;
                    bool delFlagT = true;

                    while (input.ReadWords(out words))
                    {
                        HandleTextInput(words, ref delFlagS, ref delFlagT);
                    }
                }
            }
            return success;
        }

        /// <summary>
        /// Setting DialogResult closes a modally shown form; Done returns OK to the caller, and
        /// Exit below returns Cancel.
        /// </summary>
        private void btnDone_Click(object sender, EventArgs e)
        {
            this.DialogResult = System.Windows.Forms.DialogResult.OK;
        }

        private void btnExit_Click(object sender, EventArgs e)
        {
            this.DialogResult = System.Windows.Forms.DialogResult.Cancel;
        }

        private void btnHelp_Click(object sender, EventArgs e)
        {
            Global.DisplayHelp(this, Properties.Resources.msgHelpSplash);
        }
    }

    #region "  TrustAllCertificatePolicy "

    /// <summary>
    /// Accepts a server certificate only when the framework reports problem code 0, so any reported
    /// problem rejects the connection.
    /// </summary>
    public class TrustAllCertificatePolicy : System.Net.ICertificatePolicy
    {
        public TrustAllCertificatePolicy()
        {
        }

        public bool CheckValidationResult(
            System.Net.ServicePoint sp
            , System.Security.Cryptography.X509Certificates.X509Certificate cert
            , System.Net.WebRequest req
            , int problem)
        {
            return problem == 0;
        }
    }
    #endregion

    class PanelBox : System.Windows.Forms.Panel
    {
        /// <summary>
        /// Draws a one-pixel black border. Width and height are reduced by one because
        /// DrawRectangle's outline reaches x + width, which would fall just outside the client
        /// area.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            using (System.Drawing.Pen pen = new System.Drawing.Pen(System.Drawing.Color.Black))
                e.Graphics.DrawRectangle(pen,
                    new System.Drawing.Rectangle(0, 0, this.ClientRectangle.Width - 1,
                    this.ClientRectangle.Height - 1));
            base.OnPaint(e);
        }

    }
    class MyMessageBox
    {
        /// <summary>
        /// Shows the message with a single OK button and the exclamation icon.
        /// </summary>
        static public DialogResult Show(string message, string title)
        {
		    return MessageBox.Show( message, title,
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation,
            MessageBoxDefaultButton.Button1);
        }
    }
}
