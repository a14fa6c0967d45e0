// Part of the SQL Server stand-in (see Program.cs): splits T-SQL batches into statements and
// rewrites, by general rules, the T-SQL forms the program sends that MariaDB lacks.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace SqlServerStandIn
{
    public enum TK { Word, Var, Temp, Str, Quoted, Num, Op }

    public class Token
    {
        public TK Kind; public string Text; public bool SpaceBefore;
        public string Upper => Text.ToUpperInvariant();
        public bool Is(string word) => (Kind == TK.Word) && string.Equals(Text, word, StringComparison.OrdinalIgnoreCase);
        public bool IsOp(string op) => Kind == TK.Op && Text == op;
        /// <summary>The identifier a Word, Quoted or Temp token names (without brackets).</summary>
        public string Name => Kind == TK.Quoted ? Text.Substring(1, Text.Length - 2).Replace("]]", "]") : Text;
        public override string ToString() => Text;
    }

    public static class TSql
    {
        static readonly HashSet<string> Starters = new HashSet<string>(StringComparer.OrdinalIgnoreCase)
        { "SELECT", "INSERT", "UPDATE", "DELETE", "SET", "EXEC", "EXECUTE", "DECLARE", "IF", "ELSE", "BEGIN", "COMMIT",
          "ROLLBACK", "CREATE", "DROP", "ALTER", "TRUNCATE", "RAISERROR", "PRINT", "USE", "SAVE", "RETURN" };

        public static List<Token> Tokenize(string sql)
        {
            var list = new List<Token>(); int i = 0, n = sql.Length; bool space = false;
            while (i < n)
            {
                char c = sql[i];
                if (char.IsWhiteSpace(c)) { i++; space = true; continue; }
                if (c == '-' && i + 1 < n && sql[i + 1] == '-') { while (i < n && sql[i] != '\n') i++; space = true; continue; }
                if (c == '/' && i + 1 < n && sql[i + 1] == '*') { int e = sql.IndexOf("*/", i + 2); i = e < 0 ? n : e + 2; space = true; continue; }
                int start = i; TK kind;
                if (c == '\'' || ((c == 'N' || c == 'n') && i + 1 < n && sql[i + 1] == '\''))
                {
                    if (c != '\'') i++;
                    i++;
                    while (i < n) { if (sql[i] == '\'') { if (i + 1 < n && sql[i + 1] == '\'') i += 2; else { i++; break; } } else i++; }
                    kind = TK.Str;
                }
                else if (c == '[')
                {
                    i++;
                    while (i < n) { if (sql[i] == ']') { if (i + 1 < n && sql[i + 1] == ']') i += 2; else { i++; break; } } else i++; }
                    kind = TK.Quoted;
                }
                else if (c == '"' || c == '`') { i++; while (i < n && sql[i] != c) i++; i++; kind = TK.Quoted; }
                else if (c == '@' || c == '#' || char.IsLetter(c) || c == '_')
                {
                    i++; while (i < n && (char.IsLetterOrDigit(sql[i]) || sql[i] == '_' || sql[i] == '@' || sql[i] == '#' || sql[i] == '$')) i++;
                    kind = c == '@' ? TK.Var : c == '#' ? TK.Temp : TK.Word;
                }
                else if (char.IsDigit(c) || (c == '.' && i + 1 < n && char.IsDigit(sql[i + 1])))
                { while (i < n && (char.IsLetterOrDigit(sql[i]) || sql[i] == '.')) i++; kind = TK.Num; }
                else
                {
                    i++;
                    if (i < n && "<>!=".IndexOf(c) >= 0 && "=>".IndexOf(sql[i]) >= 0) i++;
                    kind = TK.Op;
                }
                list.Add(new Token { Kind = kind, Text = sql.Substring(start, Math.Min(i, n) - start), SpaceBefore = space });
                space = false;
            }
            return list;
        }

        /// <summary>Splits a batch into statements: at ';' and where a statement keyword starts a new one.</summary>
        public static List<List<Token>> Split(List<Token> toks)
        {
            var result = new List<List<Token>>(); var cur = new List<Token>(); int depth = 0;
            for (int i = 0; i < toks.Count; i++)
            {
                var t = toks[i];
                if (t.IsOp(";") && depth == 0) { if (cur.Count > 0) result.Add(cur); cur = new List<Token>(); continue; }
                if (t.IsOp("(")) depth++; else if (t.IsOp(")")) depth--;
                if (depth == 0 && cur.Count > 0 && t.Kind == TK.Word && Starters.Contains(t.Text) && !(i > 0 && toks[i - 1].IsOp(".")) && StartsNew(cur, t))
                { result.Add(cur); cur = new List<Token>(); }
                cur.Add(t);
            }
            if (cur.Count > 0) result.Add(cur);
            return result;
        }

        static bool StartsNew(List<Token> cur, Token t)
        {
            string first = cur[0].Upper, word = t.Upper, prev = cur[cur.Count - 1].Upper;
            if (prev == "UNION" || prev == "ALL" || prev == "EXCEPT" || prev == "INTERSECT" || prev == "(") return false;
            if (first == "BEGIN" && cur.Count == 1) return false;
            if (word == "SELECT" && (first == "INSERT" || first == "CREATE" || first == "ALTER")) return false;
            if (word == "SET" && first == "UPDATE") return false;
            if ((first == "ALTER" || first == "CREATE") && (word == "DROP" || word == "SET")) return false;
            if (first == "COMMIT" || first == "ROLLBACK") return !(word == "TRAN" || word == "TRANSACTION" || word == "WORK");
            return true;
        }

        public static string Join(IEnumerable<Token> toks)
        {
            var sb = new StringBuilder();
            foreach (var t in toks) { if (sb.Length > 0 && t.SpaceBefore) sb.Append(' '); sb.Append(t.Text); }
            return sb.ToString();
        }

        /// <summary>Index of the ')' matching the '(' at open; the top-level comma positions go to commas.</summary>
        public static int Close(List<Token> t, int open, List<int> commas = null)
        {
            int d = 0;
            for (int i = open; i < t.Count; i++)
            {
                if (t[i].IsOp("(")) d++;
                else if (t[i].IsOp(")") && --d == 0) return i;
                else if (d == 1 && commas != null && t[i].IsOp(",")) commas.Add(i);
            }
            return t.Count - 1;
        }

        /// <summary>Splits tokens at top-level commas.</summary>
        public static List<List<Token>> Args(List<Token> t)
        {
            var res = new List<List<Token>>(); var cur = new List<Token>(); int d = 0;
            foreach (var x in t)
            {
                if (x.IsOp("(")) d++; else if (x.IsOp(")")) d--;
                if (d == 0 && x.IsOp(",")) { res.Add(cur); cur = new List<Token>(); } else cur.Add(x);
            }
            if (cur.Count > 0 || res.Count > 0) res.Add(cur);
            return res;
        }

        /// <summary>Rewrites one statement into MariaDB SQL.</summary>
        public static string Rewrite(List<Token> src, int tranCount)
        {
            var t = new List<Token>(src);
            var sb = new StringBuilder(); string limit = null;
            bool create = t.Count > 0 && (t[0].Is("CREATE") || t[0].Is("DECLARE") || t[0].Is("ALTER"));
            // CREATE TABLE #x / DROP TABLE #x: session temporary tables.
            if (t.Count > 2 && (t[0].Is("CREATE") || t[0].Is("DROP")) && t[1].Is("TABLE") && IsTemp(t[2]))
                t.Insert(1, new Token { Kind = TK.Word, Text = "TEMPORARY", SpaceBefore = true });
            for (int i = 0; i < t.Count; i++)
            {
                var x = t[i]; string text = x.Text;
                Token next = i + 1 < t.Count ? t[i + 1] : null;
                // dbo.name, [dbo].name, db..name, db.dbo.name: the schema and database parts go.
                if ((x.Kind == TK.Word || x.Kind == TK.Quoted) && next != null && next.IsOp("."))
                {
                    // Database and dbo parts are dropped, so a three-part name reads the session's
                    // current database whatever database it names. A schema other than dbo stays,
                    // and MariaDB takes it as a database name.
                    if (x.Name.Equals("dbo", StringComparison.OrdinalIgnoreCase)) { i++; if (i + 1 < t.Count) t[i + 1].SpaceBefore = x.SpaceBefore; continue; }
                    if (i + 2 < t.Count && t[i + 2].IsOp(".")) { i += 2; if (i + 1 < t.Count) t[i + 1].SpaceBefore = x.SpaceBefore; continue; }
                    if (i + 3 < t.Count && (t[i + 2].Kind == TK.Word || t[i + 2].Kind == TK.Quoted) && t[i + 2].Name.Equals("dbo", StringComparison.OrdinalIgnoreCase) && t[i + 3].IsOp("."))
                    { i += 3; if (i + 1 < t.Count) t[i + 1].SpaceBefore = x.SpaceBefore; continue; }
                }
                // In the chain below, @@ROWCOUNT becomes ROW_COUNT(), which gives -1 after a
                // SELECT where SQL Server counts the rows returned. + becomes || only beside a
                // string literal, so + between string columns or variables is addition in MariaDB
                // but concatenation in SQL Server.
                if (x.Kind == TK.Temp || x.Kind == TK.Quoted) text = "`" + x.Name.Replace("`", "``") + "`";
                else if (x.Kind == TK.Var && x.Upper == "@@IDENTITY") text = "LAST_INSERT_ID()";
                else if (x.Kind == TK.Var && x.Upper == "@@TRANCOUNT") text = tranCount.ToString();
                else if (x.Kind == TK.Var && x.Upper == "@@ROWCOUNT") text = "ROW_COUNT()";
                else if (x.Kind == TK.Word && x.Is("TOP") && i > 0 && (t[i - 1].Is("SELECT") || t[i - 1].Is("DISTINCT")) && next != null)
                {
                    // The LIMIT goes at the end of the whole statement, so a TOP inside a subquery
                    // limits the outer query here instead of the subquery.
                    if (next.IsOp("(")) { int c = Close(t, i + 1); limit = Join(t.GetRange(i + 2, c - i - 2)); i = c; }
                    else { limit = next.Text; i++; }
                    continue;
                }
                else if (x.IsOp("+") && ((i > 0 && t[i - 1].Kind == TK.Str) || (next != null && next.Kind == TK.Str))) text = "||";
                else if (x.Kind == TK.Word && next != null && next.IsOp("("))
                {
                    var commas = new List<int>(); int close = Close(t, i + 1, commas);
                    string u = x.Upper;
                    // NOW() without a precision gives whole seconds, while GETDATE keeps fractions
                    // of a second. LEN becomes CHAR_LENGTH, which counts trailing spaces that LEN
                    // leaves out.
                    if (u == "GETDATE" || u == "SYSDATETIME") text = "NOW";
                    else if (u == "SCOPE_IDENTITY") text = "LAST_INSERT_ID";
                    else if (u == "LEN") text = "CHAR_LENGTH";
                    else if (u == "ISNULL" && commas.Count == 1) text = "IFNULL";
                    else if ((u == "VARCHAR" || u == "NVARCHAR" || u == "VARBINARY") && close == i + 3 && t[i + 2].Is("MAX"))
                    { text = u == "VARBINARY" ? "LONGBLOB" : "LONGTEXT"; i = close; }
                }
                else if (create && x.Kind == TK.Word && !(next != null && next.IsOp("(")))
                {
                    switch (x.Upper)
                    {
                        case "NTEXT": text = "LONGTEXT"; break;
                        case "IMAGE": text = "LONGBLOB"; break;
                        case "MONEY": text = "DECIMAL(19,4)"; break;
                        case "UNIQUEIDENTIFIER": text = "CHAR(36)"; break;
                        // MariaDB's DATETIME without a precision keeps whole seconds, while
                        // DATETIME2 keeps up to seven fractional digits and SMALLDATETIME rounds
                        // to the minute.
                        case "DATETIME2": case "SMALLDATETIME": text = "DATETIME"; break;
                    }
                }
                if (sb.Length > 0 && (x.SpaceBefore || text == "||")) sb.Append(' ');
                sb.Append(text);
                if (text == "||") t[i + 1].SpaceBefore = true;
            }
            if (limit != null) sb.Append(" LIMIT ").Append(limit);
            return sb.ToString();
        }

        public static bool IsTemp(Token t) => t.Kind == TK.Temp || (t.Kind == TK.Quoted && t.Name.StartsWith("#"));

        /// <summary>Parses "EXEC [@r =] name arg, @p = arg OUTPUT, ..." (the leading EXEC already removed).</summary>
        public static ExecCall ParseExec(List<Token> t)
        {
            var call = new ExecCall(); int i = 0;
            if (t.Count > 2 && t[0].Kind == TK.Var && t[1].IsOp("=")) { call.ReturnVar = t[0].Text; i = 2; }
            var name = new List<string>();
            while (i < t.Count)
            {
                if (t[i].IsOp(".")) { i++; continue; }
                if (t[i].Kind != TK.Word && t[i].Kind != TK.Quoted && t[i].Kind != TK.Temp) break;
                name.Add(t[i].Name); i++;
                if (!(i < t.Count && t[i].IsOp("."))) break;
            }
            call.Name = name.Count > 0 ? name[name.Count - 1] : "";
            foreach (var a in Args(t.Skip(i).ToList()))
            {
                if (a.Count == 0) continue;
                var arg = new ExecArg(); int s = 0, e = a.Count;
                if (a.Count > 2 && a[0].Kind == TK.Var && a[1].IsOp("=")) { arg.Name = a[0].Text.Substring(1); s = 2; }
                if (e - s > 1 && (a[e - 1].Is("OUTPUT") || a[e - 1].Is("OUT"))) { arg.Output = true; e--; }
                arg.Tokens = a.GetRange(s, e - s);
                call.Args.Add(arg);
            }
            return call;
        }
    }

    public class ExecArg { public string Name; public List<Token> Tokens; public bool Output; }
    public class ExecCall { public string ReturnVar; public string Name; public List<ExecArg> Args = new List<ExecArg>(); }
}
