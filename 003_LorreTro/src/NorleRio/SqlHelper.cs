using System;
using System.Collections.Generic;

namespace NorleRio
{
    /// <summary>
    /// Collects column names and values and builds one INSERT or UPDATE statement from them.
    /// String values are quoted with embedded quotes doubled, and trimmed unless told otherwise;
    /// a value added unquoted (such as a parameter name) goes in as it is.
    /// </summary>
    public class SqlHelper
    {
        List<string> cols = new List<string>();
        List<string> values = new List<string>();

        public void Add(string name, string value, bool quote, bool trim)
        {
            if (value != null && trim)
                value = value.Trim();
            if (value == null)
                value = "NULL";
            else if (quote)
                value = "'" + value.Replace("'", "''") + "'";
            cols.Add(name);
            values.Add(value);
        }

        public void Add(string name, string value, bool quote)
        {
            Add(name, value, quote, true);
        }

        public void Add(string name, string value)
        {
            Add(name, value, true, true);
        }

        public void Add(string name, int value)
        {
            Add(name, value.ToString(), false);
        }

        public void Add(string name, bool value)
        {
            Add(name, value ? "1" : "0", false);
        }

        public void Add(string name, DateTime value)
        {
            Add(name, value.ToString("yyyy-MM-dd HH:mm:ss"), true);
        }

        public void Clear()
        {
            cols.Clear();
            values.Clear();
        }

        /// <summary>
        /// prefix (col1, col2) VALUES (value1, value2)
        /// </summary>
        public string BuildInsert(string prefix)
        {
            return string.Format("{0} ({1}) VALUES ({2})", prefix,
                string.Join(", ", cols.ToArray()), string.Join(", ", values.ToArray()));
        }

        /// <summary>
        /// prefix SET col1 = value1, col2 = value2 where
        /// </summary>
        public string BuildUpdate(string prefix, string where)
        {
            string[] sets = new string[cols.Count];
            for (int i = 0; i < cols.Count; i++)
                sets[i] = cols[i] + " = " + values[i];
            return string.Format("{0} SET {1}{2}", prefix, string.Join(", ", sets), where);
        }
    }
}
