// Part of the SQL Server stand-in (see Program.cs): one client connection. Each session owns one
// MariaDB connection, so #temp tables, user variables and transactions live as long as it does.
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Net.Sockets;
using System.Text;
using MySqlConnector;

namespace SqlServerStandIn
{
    /// <summary>An error to report to the client as a TDS ERROR token.</summary>
    public class SqlError : Exception
    {
        public int Number; public byte Class;
        public SqlError(int number, string message, byte cls = 16) : base(message) { Number = number; Class = cls; }
    }

    public class Param
    {
        public string Name; public bool Output; public TdsType Type; public object Value, Result; public int Ordinal;
        public string Bare => Name.TrimStart('@');
    }

    public partial class Session
    {
        readonly TcpClient client; readonly NetworkStream net; readonly TdsReader reader;
        readonly TdsWriter w = new TdsWriter();
        int packetSize = 4096;
        MySqlConnection my;
        public string Database = Program.DefaultDatabase, Login = "";
        int tranCount; long tranId, tranSeq;
        readonly List<string> tranTemps = new List<string>();   // #tables created inside the open transaction
        bool fmtOnly, browse, inProc, shared;
        List<string> bulkColumns; string bulkTable;
        byte[] ntlmChallenge; uint tdsVersion = 0x74000004;
        readonly Dictionary<string, List<string[]>> procParams = new Dictionary<string, List<string[]>>(StringComparer.OrdinalIgnoreCase);

        public Session(TcpClient c) { client = c; net = c.GetStream(); reader = new TdsReader(net); }

        public void Run()
        {
            try
            {
                while (true)
                {
                    byte[] msg = reader.ReadMessage();
                    byte type = reader.Type;
                    if (reader.Reset && my != null && !shared) { my.ResetConnectionAsync().GetAwaiter().GetResult(); tranCount = 0; fmtOnly = browse = false; procParams.Clear(); }
                    try
                    {
                        switch (type)
                        {
                            case 0x12: PreLogin(); break;
                            case 0x10: Login7(msg); break;
                            case 0x11: SspiReply(msg); break;
                            case 0x01: Batch(Encoding.Unicode.GetString(msg, SkipHeaders(msg), msg.Length - SkipHeaders(msg))); break;
                            case 0x03: Rpc(msg); break;
                            case 0x0E: TransactionManager(msg); break;
                            case 0x07: BulkLoad(msg); break;
                            // Each request runs to its end before the next message is read, so an
                            // attention sent during a request cancels nothing and is only
                            // acknowledged afterwards; SQL Server stops the running request before
                            // it acknowledges.
                            case 0x06: w.Done(0xFD, 0x20, 0, 0); break;
                            default: throw new SqlError(0, "Unsupported TDS message type 0x" + type.ToString("X2"));
                        }
                        if (type != 0x12 && type != 0x06 && !(type == 0x10 && ntlmChallenge != null)) w.Done(0xFD, 0, 0, 0);
                    }
                    catch (Exception ex) when (!(ex is IOException || ex is EndOfStreamException))
                    {
                        ReportError(ex);
                        w.Done(0xFD, 0x02, 0, 0);
                        if (type == 0x10 || type == 0x11) { w.Send(net, 0x04, packetSize); break; }
                    }
                    w.Send(net, 0x04, packetSize);
                }
            }
            catch (IOException) { }
            catch (ObjectDisposedException) { }
            finally { try { if (!shared) my?.Dispose(); } catch { } client.Close(); }
        }

        void ReportError(Exception ex)
        {
            while (ex is System.Reflection.TargetInvocationException && ex.InnerException != null) ex = ex.InnerException;
            // Only a missing table is mapped to a SQL Server number. Other MariaDB errors keep
            // MariaDB's numbers at class 16, with a SIGNAL's 1644 becoming 50000, unlike the
            // numbers and severities SQL Server gives for the same failures.
            if (ex is SqlError se) w.Message(true, se.Number, se.Class, se.Message);
            else if (ex is MySqlException me && me.Number == 1146)
                w.Message(true, 208, 16, "Invalid object name '" + System.Text.RegularExpressions.Regex.Match(me.Message, @"'(?:[^.']*\.)?([^']*)'").Groups[1].Value + "'.");
            else if (ex is MySqlException me2) w.Message(true, me2.Number == 1644 ? 50000 : me2.Number, 16, me2.Message);
            else w.Message(true, 50000, 16, ex.GetType().Name + ": " + ex.Message);
        }

        /// <summary>Length of the ALL_HEADERS block (TDS 7.2+) at the start of a request.</summary>
        static int SkipHeaders(byte[] msg) => msg.Length >= 4 ? BitConverter.ToInt32(msg, 0) : 0;

        // ---------------- login ----------------

        void PreLogin()
        {
            // The client's prelogin options are not read. The answer always offers no encryption,
            // no MARS and a fixed version, whereas SQL Server answers by what the client asks and
            // how the server is configured.
            byte[] data = { 11, 0, 0x0C, 0x38, 0, 0, /*enc*/ 2, /*inst*/ 0, /*thread*/ 0, 0, 0, 0, /*mars*/ 0 };
            var opts = new[] { (0, 0, 6), (1, 6, 1), (2, 7, 1), (3, 8, 4), (4, 12, 1) };
            int head = opts.Length * 5 + 1;
            foreach (var o in opts) { w.Byte((byte)o.Item1); w.Byte((byte)((head + o.Item2) >> 8)); w.Byte((byte)(head + o.Item2)); w.Byte(0); w.Byte((byte)o.Item3); }
            w.Byte(0xFF); w.Bytes(data);
        }

        static string LoginString(byte[] m, int pos) => Encoding.Unicode.GetString(m, BitConverter.ToUInt16(m, pos), BitConverter.ToUInt16(m, pos + 2) * 2);

        void Login7(byte[] m)
        {
            uint v = BitConverter.ToUInt32(m, 4);
            tdsVersion = v >= 0x74000004u ? 0x74000004u : v >= 0x730B0003u ? 0x730B0003u : 0x72090002u;
            packetSize = Math.Max(512, Math.Min(32767, (int)BitConverter.ToUInt32(m, 8)));
            string db = LoginString(m, 68);
            if (db.Length > 0) Database = db;
            if ((m[25] & 0x80) != 0)
            {   // Windows authentication: answer the client's NTLM negotiate with a challenge.
                byte[] token = new byte[BitConverter.ToUInt16(m, 80)];
                Array.Copy(m, BitConverter.ToUInt16(m, 78), token, 0, token.Length);
                byte[] reply = Ntlm.Challenge(token, out ntlmChallenge);
                w.Byte(0xED); w.UShort(reply.Length); w.Bytes(reply);
                return;
            }
            // Only the login name is taken and the password in the login record is never read, so
            // any name signs in; SQL Server checks the password.
            Login = LoginString(m, 40);
            FinishLogin();
        }

        void SspiReply(byte[] m)
        {
            Login = Ntlm.UserOf(m) ?? "";
            ntlmChallenge = null;
            FinishLogin();
        }

        void FinishLogin()
        {
            if (Clr.Contexts.TryGetValue(Login, out var caller))
            {   // a CLR procedure's context connection: the caller's connection, inside its transaction
                my = caller.my; shared = true; tranCount = caller.tranCount; tranId = caller.tranId; Database = caller.Database;
            }
            else try { my = Program.OpenMariaDb(Database); }
            catch (MySqlException ex) { throw new SqlError(4060, "Cannot open database \"" + Database + "\" requested by the login. The login failed. (" + ex.Message + ")", 11); }
            w.EnvChange(1, Database, "master");
            w.Message(false, 5701, 0, "Changed database context to '" + Database + "'.");
            w.EnvChange(7, Tds.Collation, new byte[0]);
            w.EnvChange(2, "us_english", "");
            w.EnvChange(4, packetSize.ToString(), "4096");
            var ack = new TdsWriter();
            ack.Byte(1); ack.Bytes(new[] { (byte)(tdsVersion >> 24), (byte)(tdsVersion >> 16), (byte)(tdsVersion >> 8), (byte)tdsVersion });
            ack.BVarchar("Microsoft SQL Server"); ack.Bytes(new byte[] { 11, 0, 0x0C, 0x38 });
            w.Byte(0xAD); w.UShort((int)ack.Length); w.Bytes(ack.ToArray());
        }

        // ---------------- transactions ----------------

        byte[] TranDescriptor => BitConverter.GetBytes(tranId);

        void Begin(int isolation, bool fromManager)
        {
            if (tranCount == 0)
            {
                string[] levels = { null, "READ UNCOMMITTED", "READ COMMITTED", "REPEATABLE READ", "SERIALIZABLE", "REPEATABLE READ" };
                // TDS level 5, snapshot, runs as MariaDB's REPEATABLE READ rather than SQL
                // Server's row-versioned snapshot isolation.
                if (isolation > 0 && isolation < levels.Length) NonQuery("SET TRANSACTION ISOLATION LEVEL " + levels[isolation]);
                NonQuery("START TRANSACTION");
                tranId = ++tranSeq;
                tranTemps.Clear();
            }
            tranCount++;
            if (tranCount == 1 || fromManager) w.EnvChange(8, TranDescriptor, new byte[0]);
        }

        void Commit(bool fromManager)
        {
            if (tranCount == 0) throw new SqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.");
            if (--tranCount == 0) NonQuery("COMMIT");
            if (tranCount == 0 || fromManager) w.EnvChange(9, new byte[0], TranDescriptor);
        }

        void Rollback()
        {
            if (tranCount == 0) throw new SqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.");
            NonQuery("ROLLBACK");
            // SQL Server drops the #tables created inside the transaction it rolls back; MariaDB keeps them.
            foreach (var t in tranTemps) NonQuery("DROP TEMPORARY TABLE IF EXISTS `" + t.Replace("`", "``") + "`");
            tranCount = 0;
            w.EnvChange(10, new byte[0], TranDescriptor);
        }

        void TransactionManager(byte[] m)
        {
            var r = new BinaryReader(new MemoryStream(m, SkipHeaders(m), m.Length - SkipHeaders(m)));
            int request = r.ReadUInt16();
            switch (request)
            {
                case 5: Begin(r.ReadByte(), true); break;
                case 7: case 8:
                    // The name is read and dropped, so a rollback to a named savepoint rolls back
                    // and ends the whole transaction here; SQL Server returns only to the
                    // savepoint and keeps the transaction open.
                    Tds.ReadBVarchar(r);
                    byte flags = r.ReadByte();
                    if (request == 7) Commit(true); else Rollback();
                    if ((flags & 1) != 0) Begin(r.ReadByte(), true);
                    break;
                case 9: NonQuery("SAVEPOINT `" + Tds.ReadBVarchar(r) + "`"); break;
                default: throw new SqlError(0, "Unsupported transaction manager request " + request);
            }
        }

        // ---------------- MariaDB helpers ----------------

        MySqlCommand Cmd(string sql, params object[] args)
        {
            var c = new MySqlCommand(sql, my) { CommandTimeout = 0 };
            foreach (var a in args) c.Parameters.Add(new MySqlParameter { Value = ToMy(a) });
            return c;
        }

        static object ToMy(object v) => v == null ? DBNull.Value : v is System.Data.SqlTypes.INullable n ? (n.IsNull ? DBNull.Value : v.GetType().GetProperty("Value").GetValue(v, null)) : v;

        public int NonQuery(string sql, params object[] args) { using (var c = Cmd(sql, args)) return c.ExecuteNonQuery(); }
        public object Scalar(string sql, params object[] args) { using (var c = Cmd(sql, args)) return c.ExecuteScalar(); }

        /// <summary>Runs MariaDB SQL and sends every result set it gives to the client.</summary>
        void Query(string sql, int curCmd, object[] args = null)
        {
            using (var c = Cmd(sql, args ?? new object[0]))
            using (var r = c.ExecuteReader(fmtOnly ? CommandBehavior.SchemaOnly : CommandBehavior.Default))
            {
                bool any = false;
                do { if (r.FieldCount > 0) { SendResult(r); any = true; } } while (r.NextResult());
                if (!any) w.Done(Done, 0x11, curCmd, Math.Max(0, r.RecordsAffected));
            }
        }

        byte Done => inProc ? (byte)0xFF : (byte)0xFD;

        void SendResult(MySqlDataReader r)
        {
            var schema = r.GetSchemaTable();
            int n = r.FieldCount; var types = new TdsType[n];
            var tables = new List<string>();
            w.Byte(0x81); w.UShort(n);
            for (int i = 0; i < n; i++)
            {
                var row = schema.Rows[i];
                // FOR XML output (a single column with the name SQL Server gives it) goes as xml, as ExecuteXmlReader needs.
                types[i] = r.GetName(i).StartsWith("XML_F52E2B61", StringComparison.OrdinalIgnoreCase) ? new TdsType(0xF1) : Tds.ForColumn(r.GetFieldType(i), r.GetDataTypeName(i), Long(row["ColumnSize"]), (int)Long(row["NumericPrecision"]), (int)Long(row["NumericScale"]));
                // SQL Server types COUNT() and integer arithmetic as int; MariaDB widens them to bigint.
                if (types[i].Id == 0x26 && types[i].Len == 8 && string.IsNullOrEmpty(row["BaseColumnName"] as string)) types[i].Len = 4;
                // Always nullable: SqlClient reads values of a NOT NULL column as the fixed-length type.
                // AUTO_INCREMENT is not reported as identity: the program numbers its IDs itself, and
                // SqlBulkCopy and SqlCommandBuilder would leave identity columns out.
                int flags = 0x0009 | (browse && true.Equals(row["IsKey"]) ? 0x4000 : 0);
                w.UInt(0); w.UShort(flags); Tds.WriteTypeInfo(w, types[i]); w.BVarchar(r.GetName(i));
                string bt = row["BaseTableName"] as string;
                if (browse && !string.IsNullOrEmpty(bt) && !tables.Contains(bt)) tables.Add(bt);
            }
            if (browse)
            {
                var tn = new TdsWriter();
                foreach (var t in tables) { tn.Byte(1); tn.UsVarchar(t); }
                w.Byte(0xA4); w.UShort((int)tn.Length); w.Bytes(tn.ToArray());
                var ci = new TdsWriter();
                for (int i = 0; i < n; i++)
                {
                    var row = schema.Rows[i]; string bt = row["BaseTableName"] as string, bc = row["BaseColumnName"] as string;
                    int tnum = string.IsNullOrEmpty(bt) ? 0 : tables.IndexOf(bt) + 1;
                    int st = (tnum == 0 ? 0x04 : 0) | (true.Equals(row["IsKey"]) ? 0x08 : 0) | (tnum != 0 && !string.IsNullOrEmpty(bc) && bc != r.GetName(i) ? 0x20 : 0);
                    ci.Byte((byte)(i + 1)); ci.Byte((byte)tnum); ci.Byte((byte)st);
                    if ((st & 0x20) != 0) ci.BVarchar(bc);
                }
                w.Byte(0xA5); w.UShort((int)ci.Length); w.Bytes(ci.ToArray());
            }
            long count = 0;
            while (!fmtOnly && r.Read())
            {   // a row is built apart, so a value that cannot be sent leaves the stream whole
                var row = new TdsWriter(); row.Byte(0xD1);
                for (int i = 0; i < n; i++) Tds.WriteValue(row, types[i], r.IsDBNull(i) ? null : r.GetValue(i));
                w.Bytes(row.ToArray());
                count++;
            }
            w.Done(Done, 0x11, 0xC1, count);
        }

        static long Long(object o) => o == null || o is DBNull ? 0 : Convert.ToInt64(o);

        /// <summary>Sends a result computed by the stand-in itself (system procedures).</summary>
        void SendRows(string[] names, TdsType[] types, IEnumerable<object[]> rows)
        {
            w.Byte(0x81); w.UShort(names.Length);
            for (int i = 0; i < names.Length; i++) { w.UInt(0); w.UShort(0x09); Tds.WriteTypeInfo(w, types[i]); w.BVarchar(names[i]); }
            long count = 0;
            foreach (var row in rows) { w.Byte(0xD1); for (int i = 0; i < row.Length; i++) Tds.WriteValue(w, types[i], row[i]); count++; }
            w.Done(Done, 0x11, 0xC1, count);
        }
    }
}
