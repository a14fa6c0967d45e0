// Stand-in for Microsoft SQL Server, which can't be had here. It listens on 127.0.0.1 (port 1433,
// or SQLSERVER_PORT / --port N), speaks the TDS protocol that Mono's System.Data.SqlClient sends
// (prelogin without encryption, SQL and Windows/NTLM logins, SQL batches, RPC with output
// parameters and return status, transaction manager requests, SqlBulkCopy, attention, errors)
// and hands every request to MariaDB (one connection per client session, sql_mode MSSQL),
// rewriting the T-SQL forms the program sends that MariaDB lacks (TSql.cs). Procedures live in
// MariaDB under the program's names and parameter names without '@' (database/000_*.sql tells
// how output parameters and the return status work). SQL CLR procedures listed in clr.txt are
// run in-process (Clr.cs).
// Settings (environment): SQLSERVER_PORT, MARIADB_HOST (127.0.0.1), MARIADB_PORT (3307),
// MARIADB_USER / MARIADB_PASSWORD (sqlserver / sqlserver), MELBERIA_ROOT (repository root).
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using MySqlConnector;

namespace SqlServerStandIn
{
    public static class Program
    {
        public static int Port = 1433;
        public static string ServerName = Environment.MachineName.ToUpperInvariant();
        public static string DefaultDatabase = "MELBERIA";
        public static string RepoRoot;

        static string Env(string name, string fallback) => string.IsNullOrEmpty(Environment.GetEnvironmentVariable(name)) ? fallback : Environment.GetEnvironmentVariable(name);

        public static MySqlConnection OpenMariaDb(string database)
        {
            var b = new MySqlConnectionStringBuilder
            {
                Server = Env("MARIADB_HOST", "127.0.0.1"), Port = uint.Parse(Env("MARIADB_PORT", "3307")),
                UserID = Env("MARIADB_USER", "sqlserver"), Password = Env("MARIADB_PASSWORD", "sqlserver"), Database = database,
                AllowUserVariables = true, ConvertZeroDateTime = true, Pooling = false, CharacterSet = "utf8mb4",
                SslMode = MySqlSslMode.None, DefaultCommandTimeout = 0, IgnoreCommandTransaction = true,
            };
            var c = new MySqlConnection(b.ConnectionString);
            c.Open();
            return c;
        }

        /// <summary>How a hosted CLR procedure reaches back into this server.</summary>
        public static string LoopbackConnectionString(string database, string login) =>
            "Data Source=127.0.0.1," + Port + ";Initial Catalog=" + database + ";User ID=" + login + ";Password=clr;Pooling=false";

        public static void Main(string[] args)
        {
            Port = int.Parse(Env("SQLSERVER_PORT", "1433"));
            for (int i = 0; i + 1 < args.Length; i++) if (args[i] == "--port") Port = int.Parse(args[i + 1]);
            RepoRoot = Env("MELBERIA_ROOT", null);
            if (RepoRoot == null)
                for (var d = new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory); d != null; d = d.Parent)
                    if (Directory.Exists(Path.Combine(d.FullName, "stubs", "SqlServer"))) { RepoRoot = d.FullName; break; }
            var listener = new TcpListener(IPAddress.Loopback, Port);
            listener.Start();
            Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" + Port);
            while (true)
            {
                var client = listener.AcceptTcpClient();
                client.NoDelay = true;
                new Thread(() => new Session(client).Run()) { IsBackground = true }.Start();
            }
        }
    }
}
