// Stand-in for the two web services LorreTro talks to, which are not to be had here: the parcel
// service (TPD: building scans, location details, retail inventory, final deliveries) and the
// tracking-device service (TOD: commissioning, updates). Both are served on one loopback port over
// plain HTTP, as SOAP 1.1 document/literal: the request element in the body names the operation.
//
// Usage: mono TPDServer.exe <port> [<folder>]
// The folder (default: this program's folder) holds
// - locations.txt: the known locations, one a line: code,name,street,city,postal code,province,country;
// - update/: files handed out as updates, each one once to each key, in name order;
// - state.txt: what the server has learned (keys issued, package events, updates sent), one record a
//   line, appended as it goes and read back when it starts.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using System.Xml.Linq;

namespace TPDServer
{
	public class Server
	{
		static readonly XNamespace Soap = "http://schemas.xmlsoap.org/soap/envelope/";
		static readonly XNamespace Tod = "http://tod.parcel.example/tod/tod.xsd";
		static readonly string[] MapKeys = { "RetCustomerName", "RetStreetName", "RetCityName", "RetPostalCode", "RetProvince", "CountryCode" };
		readonly string folder;
		readonly Dictionary<string, string[]> locations = new Dictionary<string, string[]>();
		// Records: K key location device | E location trackno scancode time account remark signature | U key file
		readonly List<string[]> state = new List<string[]>();
		readonly HttpListener listener = new HttpListener();

		public static void Main(string[] args)
		{
			new Server(args.Length > 1 ? args[1] : AppDomain.CurrentDomain.BaseDirectory).Start(int.Parse(args[0]));
			Console.WriteLine("Serving on http://127.0.0.1:{0}/", args[0]);
			Thread.Sleep(Timeout.Infinite);
		}

		public Server(string folder)
		{
			this.folder = folder;
			foreach (string line in File.ReadAllLines(Path.Combine(folder, "locations.txt")))
				if (line.Trim() != "")
					locations[line.Split(',')[0]] = line.Split(',');
			if (File.Exists(Path.Combine(folder, "state.txt")))
				foreach (string line in File.ReadAllLines(Path.Combine(folder, "state.txt")))
					state.Add(line.Split('\t').Select(Uri.UnescapeDataString).ToArray());
		}

		/// <summary>Listens on the port and answers each request in turn on a thread of its own.</summary>
		public void Start(int port)
		{
			listener.Prefixes.Add(string.Format("http://127.0.0.1:{0}/", port));
			listener.Start();
			new Thread(() => { try { while (true) Answer(listener.GetContext()); } catch { } }) { IsBackground = true }.Start();
		}

		void Answer(HttpListenerContext ctx)
		{
			XElement reply;
			try
			{
				reply = Reply(XDocument.Load(ctx.Request.InputStream).Root.Element(Soap + "Body").Elements().First());
			}
			catch (Exception e)
			{
				ctx.Response.StatusCode = 500;
				reply = new XElement(Soap + "Fault", new XElement("faultcode", "soap:Server"), new XElement("faultstring", e.Message));
			}
			byte[] body = Encoding.UTF8.GetBytes(new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "soap", Soap), new XElement(Soap + "Body", reply)).ToString());
			ctx.Response.ContentType = "text/xml; charset=utf-8";
			ctx.Response.ContentLength64 = body.Length;
			ctx.Response.OutputStream.Write(body, 0, body.Length);
			ctx.Response.Close();
		}

		XElement Reply(XElement req)
		{
			string op = req.Name.LocalName, key = Value(req, "key"), location = Value(req, "location") ?? Value(req, "locCode");
			if (op == "CommissionRequest")
			{
				if (!locations.ContainsKey(location))
					return new XElement(Tod + "CommissionResponse", new XElement(Tod + "success", false),
						new XElement(Tod + "error", new XElement(Tod + "reason", "Unknown location code " + location)));
				key = Guid.NewGuid().ToString("N").ToUpper();
				Record("K", key, location, Value(req, "serialNum"));
				return new XElement(Tod + "CommissionResponse", new XElement(Tod + "success", true), new XElement(Tod + "key", key));
			}

			XNamespace ns = req.Name.Namespace;
			XElement resp = new XElement(ns + op.Replace("Request", "Response"), new XElement(ns + "success", true));
			if (!state.Any(r => r[0] == "K" && r[1] == key && r[2] == location))
			{
				resp.Element(ns + "success").Value = "false";
				resp.Add(new XElement(ns + "msgText", "The key is not valid for location " + location));
				return resp;
			}
			switch (op)
			{
				case "BuildingScanRequest":
					foreach (XElement scan in Children(req, "scans"))
						Record("E", location, Value(scan, "trackingNumber"), Value(scan, "scanCode"), Value(scan, "scanTime"));
					break;
				case "FinalDeliveryRequest":
					XElement stop = Children(req, "stop").First();
					foreach (XElement pkg in Children(stop, "packages"))
						Record("E", location, Value(pkg, "trackingNumber"), Value(pkg, "scanCode"), Value(stop, "stopTime"),
							Value(pkg, "shipperAccount"), Value(pkg, "delRemark"), Value(stop, "signature"));
					break;
				case "LocationCfgRequest":
					for (int i = 0; i < MapKeys.Length; i++)
						resp.Add(new XElement(ns + "mapItems", new XElement(ns + "key", MapKeys[i]), new XElement(ns + "value", locations[location][i + 1])));
					break;
				case "RetailInventoryRequest":
					// A package is here when its latest event at this location is an inbound scan:
					// customer drop-off (VN) or driver delivery (ZP  TZ).
					foreach (var events in state.Where(r => r[0] == "E" && r[1] == location).GroupBy(r => r[2]))
					{
						string[] last = events.OrderBy(r => DateTime.Parse(r[4])).Last();
						if (last[3] == "VN" || last[3] == "ZP  TZ")
							resp.Add(new XElement(ns + "invItems", new XElement(ns + "trackNum", last[2]),
								new XElement(ns + "scanTime", last[4]), new XElement(ns + "scanCode", last[3])));
					}
					break;
				case "UpdateRequest":
					string updates = Path.Combine(folder, "update");
					string file = !Directory.Exists(updates) ? null : Directory.GetFiles(updates).Select(Path.GetFileName).OrderBy(f => f)
						.FirstOrDefault(f => !state.Any(r => r[0] == "U" && r[1] == key && r[2] == f));
					if (file != null)
					{
						Record("U", key, file);
						resp.Add(new XElement(ns + "update", Convert.ToBase64String(File.ReadAllBytes(Path.Combine(updates, file)))));
					}
					break;
				default:
					throw new InvalidOperationException("Unknown operation " + op);
			}
			return resp;
		}

		void Record(params string[] record)
		{
			state.Add(record);
			File.AppendAllText(Path.Combine(folder, "state.txt"), string.Join("\t", record.Select(f => Uri.EscapeDataString(f ?? ""))) + "\n");
		}

		static IEnumerable<XElement> Children(XElement e, string name)
		{
			return e.Elements().Where(c => c.Name.LocalName == name);
		}

		static string Value(XElement e, string name)
		{
			return Children(e, name).Select(c => c.Value).FirstOrDefault();
		}
	}
}
