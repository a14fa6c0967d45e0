// Stand-in for the OLE DB provider for SQL Server (SQLOLEDB) behind System.Data.OleDb, which
// Mono can't run. Compiled into 030_CALVALIO as source, so these classes take the place of
// System.Data's (warning CS0436). Each command is handed to System.Data.SqlClient: the
// connection string that clsConn.getConn gives (Provider stripped) becomes a SqlClient one, the
// positional "?" markers of command text are bound in order to the parameters as the provider
// binds them, and a stored procedure gets its parameters by position too. Only what CALVALIO calls;
// internal, so CALVALIO's callers keep seeing System.Data's types.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using System.Text;

namespace System.Data.OleDb
{
    internal enum OleDbType { Integer = 3, Boolean = 11, Char = 129, WChar = 130, Date = 7, DBTimeStamp = 135, VarChar = 200, VarWChar = 202 }

    internal sealed class OleDbConnection : IDisposable
    {
        private string connectionString;

        public OleDbConnection(string connectionString) { ConnectionString = connectionString; }

        internal SqlConnection SqlConnection { get; private set; }

        public string ConnectionString
        {
            get { return connectionString; }
            set { connectionString = value; SqlConnection = new SqlConnection(ToSqlClient(value)); }
        }

        public ConnectionState State { get { return SqlConnection.State; } }

        public void Open() { SqlConnection.Open(); }
        public void Close() { SqlConnection.Close(); }
        public void Dispose() { SqlConnection.Dispose(); }

        /// <summary>
        /// The OLE DB initstring as a SqlClient connection string: the SQL Server provider (or none,
        /// as left by clsConn.getConn) is dropped, as are OLE DB-only keywords SqlClient lacks.
        /// </summary>
        private static string ToSqlClient(string oleDb)
        {
            var source = new DbConnectionStringBuilder { ConnectionString = (oleDb ?? "").Trim().TrimStart(';') };
            var target = new SqlConnectionStringBuilder();
            foreach (string key in source.Keys)
            {
                string val = Convert.ToString(source[key]);
                if (key.Equals("provider", StringComparison.OrdinalIgnoreCase))
                {
                    string p = val.ToUpperInvariant();
                    if (!(p.StartsWith("SQLOLEDB") || p.StartsWith("SQLNCLI") || p.StartsWith("MSOLEDBSQL")))
                        throw new ArgumentException("OLE DB provider not available here: " + val);
                    continue;
                }
                try { target[key] = val; }
                catch (ArgumentException) { } // an OLE DB-only keyword, such as Auto Translate
                catch (KeyNotFoundException) { }
            }
            return target.ConnectionString;
        }
    }

    internal sealed class OleDbParameter
    {
        private OleDbType? oleDbType;

        public OleDbParameter(string name, object value) { ParameterName = name; Value = value; }
        public OleDbParameter(string name, OleDbType type, int size) { ParameterName = name; oleDbType = type; Size = size; }

        public string ParameterName { get; set; }
        public object Value { get; set; }
        public int Size { get; set; }
        public OleDbType OleDbType { get { return oleDbType ?? OleDbType.VarWChar; } set { oleDbType = value; } }

        internal SqlParameter ToSql(string name)
        {
            object v = Value is char c ? c.ToString() : (Value ?? DBNull.Value);
            var p = new SqlParameter(name, v);
            if (oleDbType.HasValue)
            {
                switch (oleDbType.Value)
                {
                    case OleDbType.Integer: p.SqlDbType = SqlDbType.Int; break;
                    case OleDbType.Boolean: p.SqlDbType = SqlDbType.Bit; break;
                    case OleDbType.Char: p.SqlDbType = SqlDbType.Char; break;
                    case OleDbType.WChar: p.SqlDbType = SqlDbType.NChar; break;
                    case OleDbType.Date: case OleDbType.DBTimeStamp: p.SqlDbType = SqlDbType.DateTime; break;
                    case OleDbType.VarChar: p.SqlDbType = SqlDbType.VarChar; break;
                    default: p.SqlDbType = SqlDbType.NVarChar; break;
                }
                if (Size > 0) p.Size = Size;
            }
            return p;
        }
    }

    internal sealed class OleDbParameterCollection : List<OleDbParameter>
    {
        public OleDbParameter AddWithValue(string name, object value)
        {
            var p = new OleDbParameter(name, value);
            Add(p);
            return p;
        }

        public OleDbParameter Add(string name, OleDbType type, int size)
        {
            var p = new OleDbParameter(name, type, size);
            Add(p);
            return p;
        }
    }

    internal sealed class OleDbCommand : IDisposable
    {
        public OleDbCommand() { }
        public OleDbCommand(string commandText) { CommandText = commandText; }
        public OleDbCommand(string commandText, OleDbConnection connection) { CommandText = commandText; Connection = connection; }

        public string CommandText { get; set; }
        public CommandType CommandType { get; set; } = CommandType.Text;
        public int CommandTimeout { get; set; } = 30;
        public OleDbConnection Connection { get; set; }
        public OleDbParameterCollection Parameters { get; } = new OleDbParameterCollection();

        public int ExecuteNonQuery() { using (SqlCommand c = ToSql()) return c.ExecuteNonQuery(); }
        public object ExecuteScalar() { using (SqlCommand c = ToSql()) return c.ExecuteScalar(); }
        public void Dispose() { }

        /// <summary>
        /// The SqlClient command that does this one's work. Parameters are bound by position,
        /// their names unused: in text, the n-th "?" marker (outside quotes, brackets and
        /// comments) takes the n-th parameter; a procedure takes them in the order of its own
        /// parameter list.
        /// </summary>
        internal SqlCommand ToSql()
        {
            if (Connection == null) throw new InvalidOperationException("ExecuteNonQuery: Connection property has not been initialized.");
            var cmd = new SqlCommand { Connection = Connection.SqlConnection, CommandTimeout = CommandTimeout };
            var names = new List<string>();
            if (CommandType == CommandType.StoredProcedure)
            {
                for (int i = 0; i < Parameters.Count; i++) names.Add("@p" + (i + 1));
                cmd.CommandText = "EXEC " + CommandText + (names.Count > 0 ? " " + string.Join(", ", names) : "");
            }
            else
            {
                cmd.CommandText = BindMarkers(CommandText ?? "", names);
                if (names.Count > Parameters.Count)
                    throw new InvalidOperationException("No value given for one or more required parameters.");
            }
            for (int i = 0; i < names.Count; i++)
                cmd.Parameters.Add(Parameters[i].ToSql(names[i]));
            return cmd;
        }

        private static string BindMarkers(string text, List<string> names)
        {
            var sb = new StringBuilder();
            int i = 0;
            while (i < text.Length)
            {
                char c = text[i];
                int end = -1;
                if (c == '\'' || c == '"' || c == '[')
                {
                    char close = c == '[' ? ']' : c;
                    end = i + 1;
                    while (end < text.Length && !(text[end] == close && !(end + 1 < text.Length && text[end + 1] == close))) end += text[end] == close ? 2 : 1;
                    end = Math.Min(end + 1, text.Length);
                }
                else if (c == '-' && i + 1 < text.Length && text[i + 1] == '-')
                {
                    end = text.IndexOf('\n', i);
                    end = end < 0 ? text.Length : end;
                }
                else if (c == '/' && i + 1 < text.Length && text[i + 1] == '*')
                {
                    end = text.IndexOf("*/", i + 2, StringComparison.Ordinal);
                    end = end < 0 ? text.Length : end + 2;
                }
                if (end > 0) { sb.Append(text, i, end - i); i = end; continue; }
                if (c == '?')
                {
                    names.Add("@p" + (names.Count + 1));
                    sb.Append(names[names.Count - 1]);
                }
                else sb.Append(c);
                i++;
            }
            return sb.ToString();
        }
    }

    internal sealed class OleDbDataAdapter : IDisposable
    {
        public OleDbDataAdapter(OleDbCommand selectCommand) { SelectCommand = selectCommand; }

        public OleDbCommand SelectCommand { get; set; }

        public int Fill(DataSet dataSet) { using (var a = new SqlDataAdapter(SelectCommand.ToSql())) return a.Fill(dataSet); }
        public int Fill(DataTable dataTable) { using (var a = new SqlDataAdapter(SelectCommand.ToSql())) return a.Fill(dataTable); }
        public void Dispose() { }
    }
}
