/*
 * Reads a delimited text file one line at a time and splits each line into fields. Open must
 * succeed before FileSize, FilePosition or ReadWords are used, and ReadWords closes the file once
 * no line is left.
 */
using System;

namespace NorleRio
{
    class Delim
    {
        private string delimiter = "\t";
        System.IO.FileStream fs;
        System.IO.StreamReader sr;

        // Constructor
        public Delim()
        { }

        /// <summary>
        /// Returns false instead of throwing when the file can't be opened.
        /// </summary>
        public bool Open(string fileName, string del)
        {
            bool ok = true;
            this.delimiter = del;
            try
            {
                this.fs = new System.IO.FileStream(fileName,
                    System.IO.FileMode.Open,
                    System.IO.FileAccess.Read);
                this.sr = new System.IO.StreamReader(this.fs);
            }
            catch
            {
                ok = false;
            }
            return ok;
        }

        public long FileSize
        {
            get { return this.fs.Length; }
        }

        /// <summary>
        /// The reader buffers ahead, so this can be past the line just returned.
        /// </summary>
        public long FilePosition
        {
            get { return this.fs.Position; }
        }

        public bool ReadWords(out string[] words)
        {
            bool ok = false;
            string line;
            try
            {
                line = this.sr.ReadLine();
            }
            catch
            {
                // A read error ends reading just like end of file.
                line = null;
            }
            if (line != null)
            {
                ok = true;
                // Each character of the delimiter string splits on its own; "a"\t"b" gives a and b
                // after trimming quotes.
                words = line.Split(this.delimiter.ToCharArray());
                for (int i = 0; i < words.Length; i++)
                {
                    words[i] = words[i].Trim('\"');
                }
            }
            else
            {
                words = null;
                sr.Close();
                fs.Close();
            }
            return ok;
        }

    }
}
