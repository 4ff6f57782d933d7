using System;
using System.Windows.Forms;
using System.Data.SqlServerCe;
using System.Runtime.InteropServices;
using System.IO;

namespace NorleRio {
	/// <summary>
	/// Summary description for DbFunc.
	/// - Allow internal use of SQL statements within the database
	/// - Add, Delete, Create Table
	/// - Works with Pocket PC 2002 SQLCE database
	/// </summary>
	public class DbFunc {

		// public enumerations
		//
		public enum DTypes {DbString, DbInt, DbDouble, DbDate, DbTime, DbDateTime};

		// private static variables
		//
		private static SqlCeConnection connDb;
		private static string connStr;
		private static string dbPath;

		internal const int SPI_GETPLATFORMTYPE 	= 257;
		internal const int SPI_GETOEMINFO 	    = 258;

		public const int SW_SHOWNORMAL = 1;
		public const int SW_MINIMIZE = 6;
		public const int SW_RESTORE = 13;

		[DllImport("coredll.dll")]
		internal extern static int SystemParametersInfo(int uiAction, int uiParam, 
			string pvParam, int fWinIni);
	
		[DllImport("coredll.dll")]
		private static extern int GetDeviceUniqueID(    
			[In, Out] byte[] appdata, 
			int cbApplictionData, 
			int dwDeviceIDVersion, 
			[In, Out] byte[] deviceIDOuput, 
			out uint pcbDeviceIDOutput);

		[DllImport("coredll.dll")] 
		public static extern IntPtr FindWindow( string lpClassName, string lpWindowName );
        
		[DllImport("coredll.dll")] 
		public static extern bool ShowWindow( int hwnd, int nCmdShow );

		public enum Platform { 
			PocketPC2000, 
			PocketPC2002,
			PocketPC2003,
			Unknown 
		};

		public static Platform GetPlatform() {
			string platform="".PadRight(128);
			string strpform="";
            
			OperatingSystem os = Environment.OSVersion;

			int r = SystemParametersInfo(SPI_GETPLATFORMTYPE,platform.Length,platform,0);
			if (r != 0) strpform = platform.Substring(0,platform.IndexOf('\0'));

			if (os.Version.Major == 3) {
				if(strpform == "PocketPC") {
					return Platform.PocketPC2002;
				} else {
					return Platform.PocketPC2000;
				}
			} else if (os.Version.Major == 4) {
				if (strpform == "PocketPC") {
					return Platform.PocketPC2003;
				} else {
					return Platform.Unknown;
				}
			} else {
				return Platform.Unknown;
			}
		}

		public static string GetOEMInfo() {
			string buffer = "";
			buffer = buffer.PadRight(128);

			string oem_info="";

			int r = SystemParametersInfo(SPI_GETOEMINFO, buffer.Length, buffer, 0);
			if (r != 0) 
				oem_info = buffer.Substring(0,buffer.IndexOf('\0')).ToUpper();

			return oem_info;
		}

		public static byte[] GetDeviceID(string AppString) {
			//Encode the app string
			Byte[] appData = new byte[AppString.Length];
			for(int i=0; i<AppString.Length; i++){appData[i] = (byte)AppString[i];}

			//allocate memory for the app data
			int cbAppData = appData.Length;

			//allocate memory for hash
			int sizeDeviceIDOutput = 20;
			Byte[] deviceIDOutput = new Byte[sizeDeviceIDOutput];
			uint cbDeviceIDOutput = (uint)sizeDeviceIDOutput;

			// To get uniwue ID. 
			// 1 - it must persist across hard resets
			// 2 - it must be unique across all devices (with a statistically insignificant margin for error)
			int dwDeviceIDVersion = 1;

			GetDeviceUniqueID(
				appData, 
				cbAppData,
				dwDeviceIDVersion,
				deviceIDOutput,
				out cbDeviceIDOutput);

			return deviceIDOutput;

		}


		/// <summary>
		/// SQLCE connection string for this database
		/// </summary>
		public static string ConnectString {
			get {
				return connStr;
			}
		}

		/// <summary>
		/// If not already there, create a database
		/// </summary>
		/// <param name="path"></param>
		/// <param name="password"></param>
		public static void CreateDatabase(string path, string password) {
			dbPath = path;
			connStr = "Data Source = '" + path + "'; Password = " + password;
			if (!File.Exists(path)) {
				SqlCeEngine engine = new SqlCeEngine(connStr);
				engine.CreateDatabase();
				engine.Dispose();
			}
		}

		/// <summary>
		/// Connects to the database, again after the connection was closed.
		/// </summary>
		public static SqlCeConnection CreateConnection() {
			if (connDb == null || connDb.State == System.Data.ConnectionState.Closed) {
				connDb = new SqlCeConnection(connStr);
                connDb.Open();
            }
			return connDb;
		}

		/// <summary>
		/// Execute an SQL command; false if it failed
		/// </summary>
		public static bool DoSQL(string sqlString) {
			try {
				CreateConnection();
				using (SqlCeCommand cmd = connDb.CreateCommand()) {
					cmd.CommandText = sqlString;
					cmd.ExecuteNonQuery();
				}
				return true;
			} catch {
				return false;
			}
		}

		/// <summary>
		/// Execute an entire file of sql commands.
		/// Sql is one command per line.
		/// Returns true if file exists and every command in it ran, false if not
		/// </summary>
		/// <param name="fileName">path to the sql file</param>
		public static bool ProcessSQL(string fileName) {
			bool fileExists = false;
			bool allRan = true;
			if (File.Exists(fileName)) {
				fileExists = true;
				StreamReader txtFile = new StreamReader(fileName);
				while (true) {
					string sqlString;
					try {
						sqlString = txtFile.ReadLine();
					} catch {
						sqlString = null;
					}

					if (sqlString == null) {break;}

					sqlString = sqlString.TrimEnd(new char[] {}).TrimEnd(';');
					sqlString = sqlString.TrimEnd(new char[] {});
					if (sqlString.Length > 0 && !DoSQL(sqlString)) {
						allRan = false;
					}
				}
				txtFile.Close();
			}
			return fileExists && allRan;
		}

		/// <summary>
		/// Create the table if it doesn't alreaddy exist
		/// </summary>
		public static void CreateTable(string tableName, string sqlString) {
			try {
				CreateConnection();
				SqlCeCommand cmd = connDb.CreateCommand();
				cmd.CommandText = "SELECT table_name FROM information_schema.tables WHERE table_name = @tableName";
				cmd.Parameters.Add(new SqlCeParameter("@tableName", (object)tableName ?? DBNull.Value));
				SqlCeDataReader rs = cmd.ExecuteReader();
				if (!rs.Read()) {
					cmd.Parameters.Clear();
					cmd.CommandText = sqlString;
					cmd.ExecuteNonQuery();
				}
				rs.Close();
				cmd.Dispose();
			} catch (Exception e) {
				MessageBox.Show(e.Message);
			}
		}

		/// <summary>
		/// Check if a table already exists
		/// </summary>
		public static bool TableExists(string tableName) {
			bool exists = false;
			try {
				CreateConnection();
				SqlCeCommand cmd = connDb.CreateCommand();
				cmd.CommandText = "SELECT table_name FROM information_schema.tables WHERE table_name = @tableName";
				cmd.Parameters.Add(new SqlCeParameter("@tableName", (object)tableName ?? DBNull.Value));
				SqlCeDataReader rs = cmd.ExecuteReader();
				exists = rs.Read();
				rs.Close();
				cmd.Dispose();
			} catch (Exception e) {
				MessageBox.Show(e.Message);
			}
			return exists;
		}
	}
}
