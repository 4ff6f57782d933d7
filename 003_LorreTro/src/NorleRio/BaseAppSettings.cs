/*
 * Keeps application settings as key/value pairs in memory, loaded from the add elements of an XML
 * config file and written back by Save. The constructor reads the file once and remembers its
 * path. The value getters read only from the in-memory table. Asked for a missing key, they store
 * a default there, so the next Save writes it to the file. Typed getters parse the stored text and
 * fall back to a default or zero when parsing fails, and changes reach disk only through Save.
 */
using System;
using System.Collections;
using System.IO;
using System.Reflection;
using System.Security;
using System.Xml;
using System.Text;

namespace NorleRio {
	/// <summary>
	/// Summary description for BaseAppSettings.
	/// </summary>
	public abstract class BaseAppSettings {
		// Memeber variables
		//
		private Hashtable _list = new Hashtable();
		private string _filePath = string.Empty;

		// Load config file.
		//
		private void ReadConfig(string filePath) {
			// Without a path, the file sits beside the executing assembly, named after it with
			// .config appended.
			string filePath_default = Assembly.GetExecutingAssembly().Location + ".config";
			if (filePath == null) filePath = filePath_default;

			// The path is kept even when no file exists, so Save creates the file there.
			_filePath = filePath;
			_list.Clear();

			if (File.Exists(filePath)) {
				XmlTextReader reader = new XmlTextReader(filePath);
				try {
					reader.XmlResolver = null;
					while (reader.Read()) {
						if (reader.NodeType == XmlNodeType.Element && reader.Name == "add") {
							// A repeated key keeps its last value.
							_list[reader.GetAttribute("key")] = reader.GetAttribute("value");
						}
					}
					reader.Close();
				} catch {
					// A file that fails to parse is deleted, but keys read before the failure stay
					// in the list.
					try {
						reader.Close();
						File.Delete(filePath);
					} catch {}
				}
			}
		}

		// Initial class
		//
		public BaseAppSettings() {
			ReadConfig(null);
		}

		public BaseAppSettings(string path) {
			ReadConfig(path);
		}

		// Set setting value
		//
		public void ChangeKey(string key, object value) {
			_list[key] = value;
		}

		// Delete setting value
		//
		public void RemoveKey(string key) {
			_list.Remove(key);
		}

		public bool ContainsKey(string key) {
			return _list.ContainsKey(key);
		}

		public string GetKeyDefault(string key, string defValue) {
			object res = _list[key];
			if (res == null) {
				ChangeKey(key, defValue);
				return defValue;
			} else {
				return res.ToString();
			}
		}

		public bool GetKeyDefault(string key, bool defValue) {
			bool result = false;
			try {
				// Only text equal to true, in any case, yields true; yes or 1 gives false.
				result = GetKeyDefault(key, (defValue) ? "True" : "False").ToLower() == "true";
			} catch {
				ChangeKey(key, defValue);
				result = defValue;
			}
			return result;
		}

		public DateTime GetKeyDefault(string key, DateTime defValue) {
			DateTime result = DateTime.MinValue;
			try {
				// A missing key is first stored as empty text, which fails to parse, so the catch
				// replaces it with the default.
				result = DateTime.Parse(GetKey(key));
			} catch {
				ChangeKey(key, defValue);
				result = defValue;
			}
			return result;
		}

		public string GetKey(string key) {
			return GetKeyDefault(key, string.Empty);
		}

		public int GetKeyInt(string key) {
			int result = 0;
			try {
				result = Convert.ToInt32(GetKeyDefault(key, "0"));
			} catch {}
			return result;
		}

		public long GetKeyInt64(string key) {
			long result = 0;
			try {
				result = Convert.ToInt64(GetKeyDefault(key, "0"));
			} catch {}
			return result;
		}

		public DateTime GetKeyDateTime(string key) {
			DateTime result = DateTime.MinValue;
			try {
				// Only text in the exact pattern yyMMdd_HHmmss parses; anything else returns
				// DateTime.MinValue.
				result = DateTime.ParseExact(GetKey(key), "yyMMdd_HHmmss", null);
			} catch {}
			return result;
		}

		public int GetKeyDefault(string key, int defValue) {
			int result = defValue;
			try {
				// A missing key stores the default as text; unparsable text returns the default
				// but stays in the list.
				result = Convert.ToInt32(GetKeyDefault(key, defValue.ToString()));
			} catch {}
			return result;
		}

		public double GetKeyDefault(string key, double defValue) {
			double result = defValue;
			try {
				result = Convert.ToDouble(GetKeyDefault(key, defValue.ToString()));
			} catch {}
			return result;
		}

		// Save config file.
		// 
		private void WriteConfig(string filePath) {
			// Rewrites the whole file, writing entries in hashtable order rather than the order
			// they were read.
			using (StreamWriter stream = File.CreateText(filePath)) {
				stream.WriteLine("<configuration>");
				stream.WriteLine("\t<appSettings>");

				IDictionaryEnumerator idict = _list.GetEnumerator();
				while (idict.MoveNext()) {
					// Convert.ToString renders non-string values, such as a DateTime stored by the
					// date getter.
					stream.WriteLine("\t\t<add key=\"{0}\" value=\"{1}\" />", SecurityElement.Escape(idict.Key.ToString()), SecurityElement.Escape(Convert.ToString(idict.Value)));
				}

				stream.WriteLine("\t</appSettings>");
				stream.WriteLine("</configuration>");
				stream.Close();
			}
		}

		public void Save() {
			WriteConfig(_filePath);
		}

		public string this[string propertyName] {
			get { return GetKeyDefault(propertyName, string.Empty); }
			set {	ChangeKey(propertyName, value); }
		}

		public string ToBase64(string value) {
			byte[] array = new UTF8Encoding().GetBytes(value);
			return Convert.ToBase64String(array);
		}

		public string FromBase64(string base64) {
			string result = string.Empty;
			// Empty or invalid input both give an empty string.
			if (base64.Length > 0) {
				try {
					byte[] array = Convert.FromBase64String(base64);
					result = Encoding.UTF8.GetString(array, 0, array.Length);
				} catch {}
			}
			return result;
		}
	}
}
