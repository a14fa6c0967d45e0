// Part of the SQL Server stand-in (see Program.cs): batches, statements, procedure calls (RPC and
// EXEC), sp_executesql, SqlBulkCopy's requests.
// Table-valued parameters (RPC type 0xF3): a MariaDB procedure takes no table, so the rows of a
// parameter @p go into the session temporary table `#p`, which the procedure reads, and the
// procedure is called without @p. Columns are bound by position, as SQL Server binds them to the
// parameter's table type: their names are the ones the client sends; SqlClient sends none (nor a
// type name, for a procedure's parameter), so they are then those of the table standing for the
// table type: the database's table named by the type name sent, else named p (a table declared
// for it, like SQL Server's CREATE TYPE p AS TABLE). `#p` is then made LIKE that table.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using MySqlConnector;

namespace SqlServerStandIn
{
    public partial class Session
    {
        static readonly HashSet<string> Keywords = new HashSet<string>(StringComparer.OrdinalIgnoreCase)
        { "SELECT", "INSERT", "UPDATE", "DELETE", "SET", "EXEC", "EXECUTE", "DECLARE", "IF", "ELSE", "BEGIN", "COMMIT", "ROLLBACK", "CREATE",
          "DROP", "ALTER", "TRUNCATE", "RAISERROR", "PRINT", "USE", "SAVE", "RETURN", "WITH", "SHOW", "CALL", "REPLACE", "LOCK", "UNLOCK", "GRANT" };

        /// <summary>Runs a T-SQL batch statement by statement.</summary>
        public void Batch(string text)
        {
            var stmts = TSql.Split(TSql.Tokenize(text));
            for (int k = 0; k < stmts.Count; k++)
            {
                var s = stmts[k];
                if (s[0].Is("IF"))
                {   // IF cond <statement> [ELSE <statement>]
                    bool yes = Convert.ToInt64(Scalar("SELECT CASE WHEN " + TSql.Rewrite(s.Skip(1).ToList(), tranCount) + " THEN 1 ELSE 0 END")) == 1;
                    int body = k + 1, els = k + 2 < stmts.Count && stmts[k + 2].Count == 1 && stmts[k + 2][0].Is("ELSE") ? k + 2 : -1;
                    if (yes && body < stmts.Count) Statement(stmts[body], false);
                    if (!yes && els > 0 && els + 1 < stmts.Count) Statement(stmts[els + 1], false);
                    k = els > 0 ? els + 1 : body;
                    continue;
                }
                if (s[0].Is("RETURN")) break;
                Statement(s, k == 0);
            }
        }

        void Statement(List<Token> s, bool firstInBatch)
        {
            var f = s[0]; string word = f.Kind == TK.Word ? f.Upper : "";
            var second = s.Count > 1 ? s[1] : null;
            if (word == "BEGIN" && second != null && (second.Is("TRAN") || second.Is("TRANSACTION"))) { Begin(0, false); return; }
            if (word == "COMMIT") { Commit(false); return; }
            if (word == "ROLLBACK") { Rollback(); return; }
            if (word == "SAVE") { NonQuery("SAVEPOINT `" + s.Last().Name + "`"); return; }
            if (word == "SET" && second != null && second.Kind != TK.Var) { SetOption(s); return; }
            if (word == "DECLARE")
            {
                foreach (var d in TSql.Args(s.Skip(1).ToList()))
                {
                    int eq = d.FindIndex(t => t.IsOp("="));
                    NonQuery("SET " + d[0].Text + " = " + (eq < 0 ? "NULL" : TSql.Rewrite(d.Skip(eq + 1).ToList(), tranCount)));
                }
                return;
            }
            if (word == "RAISERROR" || word == "PRINT")
            {
                var args = word == "PRINT" ? new List<List<Token>> { s.Skip(1).ToList() } : TSql.Args(s.GetRange(2, TSql.Close(s, 1) - 2));
                string msg = Convert.ToString(Scalar("SELECT " + TSql.Rewrite(args[0], tranCount)));
                int sev = args.Count > 1 ? Convert.ToInt32(Scalar("SELECT " + TSql.Rewrite(args[1], tranCount))) : 0;
                // A severity above 10 throws, which ends the rest of the batch, while SQL Server's
                // RAISERROR at severities 11 to 18 reports the error and goes on. The state and
                // substitution arguments are ignored, so placeholders such as %s and %d stay in
                // the message unformatted.
                if (sev > 10) throw new SqlError(50000, msg, (byte)sev);
                w.Message(false, 0, 0, msg);
                return;
            }
            if (word == "USE") { my.ChangeDatabase(second.Name); w.EnvChange(1, second.Name, Database); Database = second.Name; procParams.Clear(); return; }
            if (word == "INSERT" && second != null && second.Is("BULK")) { InsertBulk(s.Skip(2).ToList()); return; }
            if (word == "EXEC" || word == "EXECUTE") { Exec(s.Skip(1).ToList()); return; }
            if (firstInBatch && f.Kind != TK.Var && !(f.Kind == TK.Word && Keywords.Contains(f.Text)) && !f.IsOp("(")) { Exec(s); return; }
            bool select = word == "SELECT" || word == "WITH" || word == "SHOW";
            if (fmtOnly && !select) return;
            Query(TSql.Rewrite(s, tranCount), select ? 0xC1 : word == "INSERT" ? 0xC3 : word == "DELETE" ? 0xC4 : word == "UPDATE" ? 0xC5 : 0);
            if (word == "CREATE" && tranCount > 0 && s.Count > 2 && second.Is("TABLE") && TSql.IsTemp(s[2])) tranTemps.Add(s[2].Name);
        }

        /// <summary>SET options the client sends: FMTONLY and NO_BROWSETABLE change what results carry,
        /// isolation levels go to MariaDB, options MariaDB has no counterpart for have no effect here.</summary>
        void SetOption(List<Token> s)
        {
            string opt = s[1].Upper; bool on = s.Count > 2 && s.Last().Is("ON");
            if (opt == "FMTONLY") fmtOnly = on;
            else if (opt == "NO_BROWSETABLE") browse = on;
            else if (opt == "TRANSACTION")
                NonQuery("SET SESSION TRANSACTION " + TSql.Join(s.Skip(2)).ToUpperInvariant().Replace("SNAPSHOT", "REPEATABLE READ"));
        }

        // ---------------- procedure calls ----------------

        /// <summary>EXEC from a batch: arguments are SQL expressions or variables.</summary>
        void Exec(List<Token> t)
        {
            if (t.Count > 0 && t[0].IsOp("("))
            {   // EXEC (@sql): dynamic SQL
                Batch(Convert.ToString(Scalar("SELECT " + TSql.Rewrite(t.GetRange(1, TSql.Close(t, 0) - 1), tranCount))));
                return;
            }
            var call = TSql.ParseExec(t);
            var ps = new List<Param>();
            foreach (var a in call.Args)
            {
                bool isVar = a.Tokens.Count == 1 && a.Tokens[0].Kind == TK.Var;
                ps.Add(new Param { Name = a.Name, Output = a.Output, Value = new SqlExpr(TSql.Rewrite(a.Tokens, tranCount), isVar ? a.Tokens[0].Text : null) });
            }
            var vars = ps.Select(p => ((SqlExpr)p.Value).Var).ToList();   // a CLR call replaces Value
            int status = Call(call.Name, ps, false);
            for (int i = 0; i < ps.Count; i++)
                if (ps[i].Output && vars[i] != null) NonQuery("SET " + vars[i] + " = ?", ps[i].Result);
            if (call.ReturnVar != null) NonQuery("SET " + call.ReturnVar + " = ?", status);
        }

        /// <summary>A T-SQL expression passed as an EXEC argument.</summary>
        class SqlExpr { public string Sql, Var; public SqlExpr(string sql, string v) { Sql = sql; Var = v; } }

        /// <summary>Calls a procedure: the stand-in's system procedures, a hosted CLR procedure, or a
        /// MariaDB procedure (parameters by name, output parameters through user variables, return
        /// status through @return_status). Returns the return status; outputs go to Param.Result.</summary>
        int Call(string name, List<Param> ps, bool rpc)
        {
            string lower = name.ToLowerInvariant();
            if (lower == "sp_executesql") return ExecuteSql(ps);
            if (lower.StartsWith("sp_tablecollations")) { TableCollations(ArgValue(ps[0])); return 0; }
            if (Clr.Has(name))
            {
                foreach (var p in ps) if (p.Value is SqlExpr) p.Value = ArgValue(p);
                return Clr.Invoke(this, name, ps, msg => w.Message(false, 0, 0, msg));
            }
            foreach (var p in ps.Where(p => p.Value is Tvp).ToList()) { FillTvp(p.Bare, (Tvp)p.Value); ps.Remove(p); }
            var decl = ProcedureParameters(name);
            var values = new List<object>(); var sets = new List<string>(); var callArgs = new List<string>();
            int positional = 0;
            var bound = new Param[decl.Count];
            foreach (var p in ps)
            {
                int idx = p.Name == null ? positional++ : decl.FindIndex(d => d[0].Equals(p.Bare, StringComparison.OrdinalIgnoreCase));
                if (idx < 0 || idx >= decl.Count) throw new SqlError(8145, (p.Name ?? "@" + idx) + " is not a parameter for procedure " + name + ".");
                bound[idx] = p;
            }
            for (int i = 0; i < decl.Count; i++)
            {
                var p = bound[i];
                // A parameter the caller leaves out is passed as NULL. SQL Server instead uses the
                // procedure's declared default, and fails with an error when there is none.
                if (p == null) sets.Add("@__a" + i + " = NULL");
                else if (p.Value is SqlExpr e) sets.Add("@__a" + i + " = " + e.Sql);
                else { sets.Add("@__a" + i + " = ?"); values.Add(p.Value); }
                callArgs.Add("@__a" + i);
            }
            sets.Add("@return_status = 0");
            NonQuery("SET " + string.Join(", ", sets), values.ToArray());
            bool wasInProc = inProc; inProc = true;
            try { Query("CALL `" + name.Replace("`", "``") + "`(" + string.Join(", ", callArgs) + ")", 0xE0); }
            finally { inProc = wasInProc; }
            // A MariaDB procedure can't call a CLR procedure: it leaves the EXEC text in @clr_exec,
            // written over @<parameter> variables, and the host runs it here.
            if (Scalar("SELECT @clr_exec") is string pending && pending.Length > 0)
            {
                NonQuery("SET @clr_exec = NULL" + string.Concat(decl.Select((d, i) => ", @" + d[0] + " = @__a" + i)));
                Batch(pending);
                NonQuery("SET " + string.Join(", ", decl.Select((d, i) => "@__a" + i + " = @" + d[0])));
            }
            var outs = Enumerable.Range(0, decl.Count).Where(i => bound[i] != null && bound[i].Output).ToList();
            using (var c = Cmd("SELECT @return_status" + string.Concat(outs.Select(i => ", @__a" + i))))
            using (var r = c.ExecuteReader())
            {
                r.Read();
                foreach (var o in outs.Select((i, k) => new { i, k })) bound[o.i].Result = r.IsDBNull(o.k + 1) ? null : r.GetValue(o.k + 1);
                return r.IsDBNull(0) ? 0 : Convert.ToInt32(r.GetValue(0));
            }
        }

        object ArgValue(Param p) => p.Value is SqlExpr e ? Scalar("SELECT " + e.Sql) : p.Value;

        List<string[]> ProcedureParameters(string name)
        {
            if (procParams.TryGetValue(name, out var list)) return list;
            if (Convert.ToInt64(Scalar("SELECT COUNT(*) FROM information_schema.ROUTINES WHERE ROUTINE_SCHEMA = DATABASE() AND ROUTINE_TYPE = 'PROCEDURE' AND ROUTINE_NAME = ?", name)) == 0)
                throw new SqlError(2812, "Could not find stored procedure '" + name + "'.");
            list = new List<string[]>();
            using (var c = Cmd("SELECT PARAMETER_NAME, PARAMETER_MODE FROM information_schema.PARAMETERS WHERE SPECIFIC_SCHEMA = DATABASE() AND SPECIFIC_NAME = ? AND ROUTINE_TYPE = 'PROCEDURE' ORDER BY ORDINAL_POSITION", name))
            using (var r = c.ExecuteReader()) while (r.Read()) list.Add(new[] { r.GetString(0), r.GetString(1) });
            return procParams[name] = list;
        }

        /// <summary>A table-valued parameter's rows into `#name` (see the top of this file).</summary>
        void FillTvp(string name, Tvp v)
        {
            string tmp = "`#" + name.Replace("`", "``") + "`";
            NonQuery("DROP TEMPORARY TABLE IF EXISTS " + tmp);
            var names = v.Names;
            // When the client names the columns, each one is created as longtext whatever type it
            // was sent as, unlike SQL Server, where the table type fixes the column types.
            if (names.Any(n => n.Length == 0))
            {
                string type = v.TypeName.Length > 0 ? v.TypeName : name;
                names = new List<string>();
                try
                {
                    using (var c = Cmd("SELECT * FROM `" + type.Replace("`", "``") + "` LIMIT 0"))
                    using (var r = c.ExecuteReader()) for (int i = 0; i < r.FieldCount; i++) names.Add(r.GetName(i));
                }
                catch (MySqlException) { throw new SqlError(2715, "Column, parameter, or variable @" + name + ": Cannot find data type " + type + "."); }
                if (names.Count < v.Types.Count)
                    throw new SqlError(8143, "Trying to pass a table-valued parameter with " + v.Types.Count + " column(s) where the corresponding user-defined table type requires " + names.Count + " column(s).");
                NonQuery("CREATE TEMPORARY TABLE " + tmp + " LIKE `" + type.Replace("`", "``") + "`");
                names = names.Take(v.Types.Count).ToList();
            }
            else NonQuery("CREATE TEMPORARY TABLE " + tmp + " (" + string.Join(", ", names.Select(n => "`" + n.Replace("`", "``") + "` longtext")) + ")");
            if (v.Rows.Count == 0) return;
            string head = "INSERT INTO " + tmp + " (" + string.Join(", ", names.Select(n => "`" + n.Replace("`", "``") + "`")) + ") VALUES ";
            string one = "(" + string.Join(", ", names.Select(_ => "?")) + ")";
            for (int s = 0; s < v.Rows.Count; s += 200)
            {
                var chunk = v.Rows.Skip(s).Take(200).ToList();
                NonQuery(head + string.Join(", ", chunk.Select(_ => one)), chunk.SelectMany(x => x).ToArray());
            }
        }

        /// <summary>sp_executesql: the statement's parameters become session variables of the same name.</summary>
        int ExecuteSql(List<Param> ps)
        {
            string stmt = Convert.ToString(ArgValue(ps[0]));
            var named = ps.Skip(1).ToList();
            if (named.Count > 0 && (named[0].Name == null || named[0].Bare.Equals("params", StringComparison.OrdinalIgnoreCase))) named.RemoveAt(0);
            // The parameter declaration string is dropped unread, so declared types don't convert
            // the values. The parameters also stay set as session variables after the call, where
            // SQL Server's are local to the statement.
            if (named.Count > 0)
                NonQuery("SET " + string.Join(", ", named.Select(p => "@" + p.Bare + (p.Value is SqlExpr e ? " = " + e.Sql : " = ?"))),
                         named.Where(p => !(p.Value is SqlExpr)).Select(p => p.Value).ToArray());
            Batch(stmt);
            foreach (var p in named.Where(p => p.Output)) p.Result = Scalar("SELECT @" + p.Bare);
            return 0;
        }

        /// <summary>sp_tablecollations_100 as SqlBulkCopy asks it: one row per column of the table.</summary>
        void TableCollations(object objectName)
        {
            string table = TSql.Tokenize(Convert.ToString(objectName)).Where(t => !t.IsOp(".")).Last().Name;
            var rows = new List<object[]>();
            using (var c = Cmd("SELECT * FROM `" + table.Replace("`", "``") + "` LIMIT 0"))
            using (var r = c.ExecuteReader())
                for (int i = 0; i < r.FieldCount; i++)
                {
                    bool text = r.GetFieldType(i) == typeof(string);
                    // Every text column is reported with the same fixed collation whatever its
                    // real one is, where SQL Server reports each column's own.
                    rows.Add(new object[] { i + 1, r.GetName(i), text ? Tds.Collation : null, text ? "SQL_Latin1_General_CP1_CI_AS" : null });
                }
            SendRows(new[] { "colid", "name", "tds_collation", "collation" },
                     new[] { new TdsType(0x26, 4), new TdsType(0xE7, 256), new TdsType(0xA5, 5), new TdsType(0xE7, 256) }, rows);
        }

        // ---------------- RPC ----------------

        void Rpc(byte[] m)
        {
            var r = new BinaryReader(new MemoryStream(m, SkipHeaders(m), m.Length - SkipHeaders(m)));
            while (r.BaseStream.Position < r.BaseStream.Length)
            {
                int len = r.ReadUInt16(); string name;
                if (len == 0xFFFF)
                {
                    int id = r.ReadUInt16();
                    // Only sp_executesql's id is taken here; SQL Server's other procedure ids in
                    // this form, such as those of sp_prepexec and the cursor procedures, fail.
                    if (id != 10) throw new SqlError(0, "Unsupported system procedure id " + id);
                    name = "sp_executesql";
                }
                else name = Encoding.Unicode.GetString(r.ReadBytes(len * 2));
                r.ReadUInt16();
                var ps = new List<Param>();
                while (r.BaseStream.Position < r.BaseStream.Length)
                {
                    byte next = m[SkipHeaders(m) + r.BaseStream.Position];
                    if (next == 0x80 || next == 0xFF) { r.ReadByte(); break; }
                    var p = new Param { Name = Tds.ReadBVarchar(r) };
                    p.Output = (r.ReadByte() & 1) != 0;
                    p.Type = Tds.ReadTypeInfo(r); p.Value = Tds.ReadValue(r, p.Type); p.Ordinal = ps.Count;
                    if (p.Name.Length == 0) p.Name = null;
                    ps.Add(p);
                }
                bool wasInProc = inProc; inProc = true;
                int status;
                try { status = Call(name.Split('.').Last().Trim('[', ']'), ps, true); }
                finally { inProc = wasInProc; }
                w.Byte(0x79); w.Int(status);
                foreach (var p in ps.Where(p => p.Output))
                {
                    w.Byte(0xAC); w.UShort(p.Ordinal); w.BVarchar(p.Name ?? ""); w.Byte(1); w.UInt(0); w.UShort(0x09);
                    var t = p.Type.Id == 0x23 || p.Type.Id == 0x63 ? new TdsType(0xE7, 0xFFFF) : p.Type;
                    Tds.WriteTypeInfo(w, t); Tds.WriteValue(w, t, p.Result);
                }
                w.Done(0xFE, 0, 0xE0, 0);
            }
        }

        // ---------------- bulk copy ----------------

        bool bulkKeepNulls;

        void InsertBulk(List<Token> t)
        {
            int open = t.FindIndex(x => x.IsOp("(") || x.Is("WITH"));
            var name = (open < 0 ? t : t.Take(open)).Where(x => !x.IsOp(".")).ToList();
            bulkTable = name.Last().Name;
            bulkKeepNulls = t.Any(x => x.Is("KEEP_NULLS"));
            bulkColumns = new List<string>();
            if (open >= 0 && t[open].IsOp("("))
                foreach (var col in TSql.Args(t.GetRange(open + 1, TSql.Close(t, open) - open - 1))) bulkColumns.Add(col[0].Name);
        }

        void BulkLoad(byte[] m)
        {
            if (bulkTable == null) throw new SqlError(4804, "Bulk load data was received without an INSERT BULK statement.");
            var r = new BinaryReader(new MemoryStream(m));
            var types = new List<TdsType>(); var names = new List<string>();
            if (r.ReadByte() != 0x81) throw new SqlError(4804, "Bulk load data does not start with column metadata.");
            int n = r.ReadUInt16();
            for (int i = 0; i < n && n != 0xFFFF; i++)
            {
                r.ReadUInt32(); r.ReadUInt16(); var t = Tds.ReadTypeInfo(r);
                if (t.Id == 0x23 || t.Id == 0x63 || t.Id == 0x22) { int parts = r.ReadByte(); for (int k = 0; k < parts; k++) Tds.ReadUsVarchar(r); }
                types.Add(t); names.Add(Tds.ReadBVarchar(r));
            }
            var rows = new List<object[]>();
            while (r.BaseStream.Position < r.BaseStream.Length)
            {
                byte token = r.ReadByte();
                if (token != 0xD1) break;
                rows.Add(types.Select(t => Tds.ReadValue(r, t, true)).ToArray());
            }
            string table = bulkTable; bulkTable = null;
            string head = "INSERT INTO `" + table.Replace("`", "``") + "` (" + string.Join(", ", names.Select(c => "`" + c.Replace("`", "``") + "`")) + ") VALUES ";
            // Without KEEP_NULLS (SqlBulkCopyOptions.KeepNulls) a null goes in as the column's default.
            var defaults = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            if (!bulkKeepNulls)
                using (var c = Cmd("SHOW COLUMNS FROM `" + table.Replace("`", "``") + "`"))
                using (var d = c.ExecuteReader())
                    while (d.Read()) if (!d.IsDBNull(4)) defaults.Add(d.GetString(0));
            Func<object[], int, bool> useDefault = (row, i) => row[i] is DBNull && defaults.Contains(names[i]);
            for (int s = 0; s < rows.Count; s += 200)
            {
                var chunk = rows.Skip(s).Take(200).ToList();
                NonQuery(head + string.Join(", ", chunk.Select(row => "(" + string.Join(", ", names.Select((_, i) => useDefault(row, i) ? "DEFAULT" : "?")) + ")")),
                         chunk.SelectMany(row => row.Where((_, i) => !useDefault(row, i))).ToArray());
            }
            w.Done(0xFD, 0x10, 0xC3, rows.Count);
        }
    }
}
