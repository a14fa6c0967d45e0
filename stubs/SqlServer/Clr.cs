// Part of the SQL Server stand-in (see Program.cs): hosts SQL CLR procedures in-process.
// clr.txt (beside SqlServer.csproj) lists them, one a line:
//   ProcedureName=<dll path relative to the repository root>|<Type>|<Method>
// A call of that procedure (RPC or EXEC) loads the assembly, hands the context to its
// Microsoft.SqlServer.Server.SqlContext through the public static Attach(connectionString, send)
// when the assembly has one, and calls the static method with the call's parameters by name.
// ByRef parameters come back as output parameters; an integer result is the return status.
// The context connection works on the caller's own MariaDB connection and transaction.
using System;
using System.Collections.Generic;
using System.Data.SqlTypes;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Xml;

namespace SqlServerStandIn
{
    static class Clr
    {
        static Dictionary<string, string[]> entries;

        static Dictionary<string, string[]> Entries
        {
            get
            {
                if (entries != null) return entries;
                var d = new Dictionary<string, string[]>(StringComparer.OrdinalIgnoreCase);
                string file = Path.Combine(Program.RepoRoot, "stubs", "SqlServer", "clr.txt");
                if (File.Exists(file))
                    foreach (var line in File.ReadAllLines(file).Select(l => l.Trim()).Where(l => l.Length > 0 && !l.StartsWith("#")))
                    {
                        int eq = line.IndexOf('=');
                        var parts = line.Substring(eq + 1).Split('|');
                        if (eq > 0 && parts.Length == 3) d[line.Substring(0, eq).Trim()] = parts.Select(p => p.Trim()).ToArray();
                    }
                return entries = d;
            }
        }

        public static bool Has(string name) => Entries.ContainsKey(name);

        public static int Invoke(Session s, string name, List<Param> ps, Action<string> send)
        {
            var e = Entries[name];
            var asm = Assembly.LoadFrom(Path.Combine(Program.RepoRoot, e[0]));
            // Falls back to a type matched by its short name alone, where SQL Server's EXTERNAL
            // NAME needs the type's full, namespace-qualified name.
            var type = asm.GetType(e[1]) ?? asm.GetTypes().FirstOrDefault(t => t.Name == e[1] || t.FullName == e[1])
                       ?? throw new SqlError(6505, "Could not find Type '" + e[1] + "' in assembly '" + asm.GetName().Name + "'.");
            // Non-public static methods are accepted too, unlike SQL Server, which binds a CLR
            // procedure only to a public static method.
            var method = type.GetMethod(e[2], BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Static)
                       ?? throw new SqlError(6505, "Could not find method '" + e[2] + "' for type '" + type.FullName + "'.");
            var context = asm.GetType("Microsoft.SqlServer.Server.SqlContext");
            var attach = context?.GetMethod("Attach", BindingFlags.Public | BindingFlags.Static, null, new[] { typeof(string), typeof(Action<string>) }, null);
            // The context connection signs in as context:<n> and then works on the caller's own
            // MariaDB connection and transaction (see Session.FinishLogin), as SQL Server's does.
            string login = "context:" + System.Threading.Interlocked.Increment(ref contextSeq);
            Contexts[login] = s;
            try
            {
                attach?.Invoke(null, new object[] { Program.LoopbackConnectionString(s.Database, login), send });
                return Call(name, ps, method);
            }
            finally { Contexts.TryRemove(login, out _); }
        }

        static long contextSeq;
        public static readonly System.Collections.Concurrent.ConcurrentDictionary<string, Session> Contexts =
            new System.Collections.Concurrent.ConcurrentDictionary<string, Session>();

        static int Call(string name, List<Param> ps, MethodInfo method)
        {

            var formal = method.GetParameters();
            var args = new object[formal.Length];
            var byName = new Param[formal.Length];
            int positional = 0;
            foreach (var p in ps)
            {
                int i = p.Name == null ? positional++ : Array.FindIndex(formal, f => f.Name.Equals(p.Bare, StringComparison.OrdinalIgnoreCase));
                if (i < 0 || i >= formal.Length) throw new SqlError(8145, (p.Name ?? "@" + i) + " is not a parameter for procedure " + name + ".");
                byName[i] = p;
            }
            for (int i = 0; i < formal.Length; i++)
                args[i] = ToClr(byName[i]?.Value, formal[i].ParameterType.IsByRef ? formal[i].ParameterType.GetElementType() : formal[i].ParameterType);
            object result;
            try { result = method.Invoke(null, args); }
            catch (TargetInvocationException ex) { throw new SqlError(6522, "A .NET Framework error occurred during execution of user-defined routine or aggregate \"" + name + "\": " + ex.InnerException); }
            for (int i = 0; i < formal.Length; i++)
                if (formal[i].ParameterType.IsByRef && byName[i] != null) byName[i].Result = FromClr(args[i]);
            object status = FromClr(result);
            return status is int || status is long || status is short ? Convert.ToInt32(status) : 0;
        }

        static object ToClr(object v, Type t)
        {
            bool isNull = v == null || v is DBNull;
            if (typeof(INullable).IsAssignableFrom(t))
            {
                if (isNull) return t.GetField("Null", BindingFlags.Public | BindingFlags.Static)?.GetValue(null) ?? Activator.CreateInstance(t);
                if (t == typeof(SqlXml)) return new SqlXml(XmlReader.Create(new StringReader(Convert.ToString(v).TrimStart('\uFEFF'))));
                if (t == typeof(SqlChars)) return new SqlChars(Convert.ToString(v).ToCharArray());
                if (t == typeof(SqlBytes)) return new SqlBytes((byte[])v);
                var ctor = t.GetConstructors().First(c => c.GetParameters().Length == 1 && c.GetParameters()[0].ParameterType != typeof(bool) || t == typeof(SqlBoolean));
                var pt = ctor.GetParameters()[0].ParameterType;
                return ctor.Invoke(new[] { pt.IsInstanceOfType(v) ? v : Convert.ChangeType(v, pt) });
            }
            if (isNull) return t.IsValueType ? Activator.CreateInstance(t) : null;
            return t.IsInstanceOfType(v) ? v : Convert.ChangeType(v, t);
        }

        static object FromClr(object v)
        {
            if (v is INullable n) return n.IsNull ? null : v is SqlXml x ? x.Value : v is SqlChars c ? new string(c.Value) : v.GetType().GetProperty("Value").GetValue(v, null);
            return v;
        }
    }
}
