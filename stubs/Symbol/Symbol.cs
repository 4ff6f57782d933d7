// Stand-in for the handheld's scanner SDK (barcode reader) and its terminal information, which
// are not to be had off the device. Only what LorreTro calls is here.
//
// Scans come from a text file named by the environment variable SCANNER_INPUT: each line
// appended to that file while a read is armed is one decode, raised on the UI thread (the
// reader polls the file with a Windows Forms timer). With SCANNER_INPUT unset it never decodes.
//   SCANNER_INPUT=/tmp/scans.txt mono LorreTro.exe   then   echo 1Z... >> /tmp/scans.txt
using System;
using System.IO;
using System.Text;

namespace Symbol
{
    public enum Results { SUCCESS, FAILURE }
}

namespace Symbol.Barcode
{
    public class ReaderData
    {
        public Results Result;
        public string Text;
    }

    /// <summary>
    /// One scanner. Read arms one read; the next line appended to the file ends it: the reader
    /// disarms, keeps the line for GetNextReaderData and calls the read's handler.
    /// </summary>
    public class Reader : IDisposable
    {
        readonly string path = Environment.GetEnvironmentVariable("SCANNER_INPUT");
        readonly System.Windows.Forms.Timer timer = new System.Windows.Forms.Timer();
        long offset;
        ReaderData data;
        EventHandler decoded;

        /// <summary>Only lines appended after the reader is made count.</summary>
        public Reader()
        {
            if (path != null && File.Exists(path)) offset = new FileInfo(path).Length;
            timer.Interval = 200;
            timer.Tick += Poll;
        }

        public void Read(EventHandler handler)
        {
            decoded = handler;
            timer.Enabled = path != null;
        }

        public void Cancel() { timer.Enabled = false; }

        /// <summary>The decoded line, or FAILURE when nothing was decoded since the last call.</summary>
        public ReaderData GetNextReaderData()
        {
            ReaderData d = data ?? new ReaderData { Result = Results.FAILURE, Text = "" };
            data = null;
            return d;
        }

        void Poll(object sender, EventArgs e)
        {
            if (!File.Exists(path)) return;
            byte[] rest;
            using (FileStream fs = new FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite | FileShare.Delete))
            {
                if (fs.Length < offset) offset = 0;
                fs.Position = offset;
                rest = new byte[fs.Length - offset];
                fs.Read(rest, 0, rest.Length);
            }
            int end = Array.IndexOf(rest, (byte)'\n');
            if (end < 0) return;
            offset += end + 1;
            timer.Enabled = false;
            data = new ReaderData { Result = Results.SUCCESS, Text = Encoding.UTF8.GetString(rest, 0, end).TrimEnd('\r') };
            decoded(this, EventArgs.Empty);
        }

        public void Dispose() { timer.Dispose(); }
    }
}

namespace Symbol.ResourceCoordination
{
    public class TerminalInfo
    {
        /// <summary>The terminal's serial number: taken from this machine's id, so it stays the same from run to run.</summary>
        public string ESN
        {
            get
            {
                byte[] id = Encoding.ASCII.GetBytes(File.ReadAllText("/etc/machine-id").Trim());
                using (var sha = System.Security.Cryptography.SHA1.Create())
                    return BitConverter.ToString(sha.ComputeHash(id), 0, 6).Replace("-", "");
            }
        }
    }
}
