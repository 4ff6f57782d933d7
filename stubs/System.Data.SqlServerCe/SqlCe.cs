// Stand-in for the handheld's SQL Server CE data provider (System.Data.SqlServerCe), which is not to
// be had here. It hands the work on to SQLite through Mono.Data.Sqlite, with only the members
// LorreTro calls, and keeps SQL CE's behaviour where the callers depend on it:
// - the "Data Source" path lands where the program's own file calls find it (backslashes as Mono's
//   MONO_IOMAP maps them); the password is not used;
// - "int identity(1, 1) PRIMARY KEY" numbers new rows, "information_schema.tables" lists the tables;
// - whole numbers come back as Int32 (count(*) too); a reader holds its rows, so the connection
//   stays free for other commands while it is read.
using System.Collections.Generic;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace System.Data.SqlServerCe
{
    static class SqlCe
    {
        public static string DataSource(string connectString)
        {
            Match m = Regex.Match(connectString, @"Data Source\s*=\s*'?([^';]*)'?", RegexOptions.IgnoreCase);
            return m.Groups[1].Value.Trim().Replace('\\', '/');
        }

        public static string Translate(string sql)
        {
            if (sql == null) return null;
            sql = Regex.Replace(sql, @"\bint\s+identity\s*\(\s*\d+\s*,\s*\d+\s*\)\s+PRIMARY\s+KEY",
                "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase);
            return Regex.Replace(sql, @"\binformation_schema\.tables\b",
                "(SELECT name AS table_name FROM sqlite_master WHERE type = 'table')", RegexOptions.IgnoreCase);
        }

        public static object Int32IfWhole(object value)
        {
            if (value is long && (long)value >= int.MinValue && (long)value <= int.MaxValue)
                return (int)(long)value;
            return value;
        }
    }

    public class SqlCeEngine : IDisposable
    {
        string path;

        public SqlCeEngine(string connectString) { path = SqlCe.DataSource(connectString); }

        public void CreateDatabase() { SqliteConnection.CreateFile(path); }

        public void Dispose() { }
    }

    public class SqlCeConnection : IDisposable
    {
        internal SqliteConnection sqlite;

        public SqlCeConnection(string connectString)
        {
            sqlite = new SqliteConnection("Data Source=" + SqlCe.DataSource(connectString));
        }

        public void Open() { sqlite.Open(); }

        public void Close() { sqlite.Close(); }

        public ConnectionState State { get { return sqlite.State; } }

        public void Dispose() { sqlite.Dispose(); }

        public SqlCeCommand CreateCommand() { return new SqlCeCommand(null, this); }
    }

    public class SqlCeParameter
    {
        internal string name;

        public SqlCeParameter(string name, object value) { this.name = name; Value = value; }

        public SqlCeParameter(string name, SqlDbType type) { this.name = name; }

        public object Value { get; set; }
    }

    public class SqlCeParameterCollection
    {
        internal List<SqlCeParameter> list = new List<SqlCeParameter>();

        public SqlCeParameter Add(SqlCeParameter parameter) { list.Add(parameter); return parameter; }

        public void Clear() { list.Clear(); }

        public SqlCeParameter this[string name] { get { return list.Find(p => p.name == name); } }
    }

    public class SqlCeCommand : IDisposable
    {
        SqlCeConnection connection;
        SqlCeParameterCollection parameters = new SqlCeParameterCollection();

        public SqlCeCommand(string commandText, SqlCeConnection connection)
        {
            CommandText = commandText;
            this.connection = connection;
        }

        public string CommandText { get; set; }

        public SqlCeParameterCollection Parameters { get { return parameters; } }

        // Each execution runs on a command of its own, as SQL CE lets one command run again while
        // the reader it gave is still open.
        SqliteCommand Prepare()
        {
            SqliteCommand cmd = connection.sqlite.CreateCommand();
            cmd.CommandText = SqlCe.Translate(CommandText);
            foreach (SqlCeParameter p in parameters.list)
                cmd.Parameters.Add(new SqliteParameter(p.name, p.Value ?? DBNull.Value));
            return cmd;
        }

        public int ExecuteNonQuery()
        {
            using (SqliteCommand cmd = Prepare()) return cmd.ExecuteNonQuery();
        }

        public object ExecuteScalar()
        {
            using (SqliteCommand cmd = Prepare()) return SqlCe.Int32IfWhole(cmd.ExecuteScalar());
        }

        public SqlCeDataReader ExecuteReader()
        {
            using (SqliteCommand cmd = Prepare())
            using (SqliteDataReader reader = cmd.ExecuteReader())
                return new SqlCeDataReader(reader);
        }

        public void Dispose() { }
    }

    public class SqlCeDataReader
    {
        List<string> names = new List<string>();
        List<object[]> rows = new List<object[]>();
        int row = -1;

        internal SqlCeDataReader(SqliteDataReader reader)
        {
            for (int i = 0; i < reader.FieldCount; i++) names.Add(reader.GetName(i));
            while (reader.Read())
            {
                object[] values = new object[reader.FieldCount];
                reader.GetValues(values);
                rows.Add(values);
            }
        }

        object this[int i] { get { return rows[row][i]; } }

        public bool Read() { return ++row < rows.Count; }

        public int GetOrdinal(string name)
        {
            int i = names.FindIndex(n => string.Equals(n, name, StringComparison.OrdinalIgnoreCase));
            if (i < 0) throw new IndexOutOfRangeException(name);
            return i;
        }

        public bool IsDBNull(int i) { return this[i] == null || this[i] is DBNull; }

        public string GetString(int i) { return Convert.ToString(this[i]); }

        public long GetBytes(int i, long offset, byte[] buffer, int bufferOffset, int length)
        {
            byte[] data = (byte[])this[i];
            int count = (int)Math.Max(0, Math.Min(length, data.Length - offset));
            Array.Copy(data, offset, buffer, bufferOffset, count);
            return count;
        }

        public DateTime GetDateTime(int i) { return Convert.ToDateTime(this[i]); }

        public double GetDouble(int i) { return Convert.ToDouble(this[i]); }

        public int GetInt32(int i) { return Convert.ToInt32(this[i]); }

        public bool GetBoolean(int i) { return Convert.ToBoolean(this[i]); }

        public void Close() { }
    }
}
