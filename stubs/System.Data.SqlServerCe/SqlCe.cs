// PLACEHOLDER (skeleton): replaced by the SQLite-backed stand-in.
using System;
namespace System.Data.SqlServerCe
{
    public class SqlCeEngine : IDisposable { public SqlCeEngine(string c) { } public void CreateDatabase() { throw new NotImplementedException(); } public void Dispose() { } }
    public class SqlCeConnection : IDisposable { public SqlCeConnection(string c) { } public void Open() { throw new NotImplementedException(); } public void Close() { } public void Dispose() { } public SqlCeCommand CreateCommand() { throw new NotImplementedException(); } }
    public class SqlCeParameterCollection { public SqlCeParameter Add(SqlCeParameter p) { throw new NotImplementedException(); } public void Clear() { } public SqlCeParameter this[string n] { get { throw new NotImplementedException(); } } }
    public class SqlCeParameter { public SqlCeParameter(string n, object v) { } public SqlCeParameter(string n, SqlDbType t) { } public object Value { get; set; } }
    public class SqlCeCommand : IDisposable { public SqlCeCommand(string s, SqlCeConnection c) { } public string CommandText { get; set; } public SqlCeParameterCollection Parameters { get { throw new NotImplementedException(); } } public int ExecuteNonQuery() { throw new NotImplementedException(); } public SqlCeDataReader ExecuteReader() { throw new NotImplementedException(); } public object ExecuteScalar() { throw new NotImplementedException(); } public void Dispose() { } }
    public class SqlCeDataReader { public bool Read() { throw new NotImplementedException(); } public int GetOrdinal(string n) { throw new NotImplementedException(); } public bool IsDBNull(int i) { throw new NotImplementedException(); } public string GetString(int i) { throw new NotImplementedException(); } public long GetBytes(int i, long o, byte[] b, int s, int l) { throw new NotImplementedException(); } public DateTime GetDateTime(int i) { throw new NotImplementedException(); } public double GetDouble(int i) { throw new NotImplementedException(); } public int GetInt32(int i) { throw new NotImplementedException(); } public bool GetBoolean(int i) { throw new NotImplementedException(); } public void Close() { } }
}
