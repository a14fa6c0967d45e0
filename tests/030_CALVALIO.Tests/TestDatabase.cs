using System;
using System.Data.SqlClient;
using System.IO;

namespace CALVALIO.Tests
{
    /// <summary>
    /// The database tests' shared steps: the UDL that clsConn reads, naming the SQL Server stand-in on
    /// SQLSERVER_PORT (1433 when unset), and one SQL statement with its values as @p0, @p1, ...
    /// </summary>
    internal static class TestDatabase
    {
        public static void WriteUdl()
        {
            string port = Environment.GetEnvironmentVariable("SQLSERVER_PORT");
            File.WriteAllLines(AppDomain.CurrentDomain.BaseDirectory + @"\MELBERIA.UDL", new[] { "[oledb]",
                "; Everything after this line is an OLE DB initstring",
                "Provider=SQLOLEDB.1;Integrated Security=SSPI;Persist Security Info=False;Initial Catalog=MELBERIA;Data Source=127.0.0.1"
                    + (string.IsNullOrEmpty(port) || port == "1433" ? "" : "," + port) });
        }

        public static object Exec(string sql, params object[] values)
        {
            using (var cn = new SqlConnection(new clsConn().getSQLConn()))
            using (var cmd = new SqlCommand(sql, cn))
            {
                for (int i = 0; i < values.Length; i++) cmd.Parameters.AddWithValue("@p" + i, values[i]);
                cn.Open();
                return cmd.ExecuteScalar();
            }
        }
    }
}
