// Stand-in for Microsoft.SqlServer.Server.SqlContext and SqlPipe for the C# SQL CLR parts (011, 015,
// 017): the C# copy of stubs/SqlClr/SqlContext.vb (a project holds one language). The host (the SQL
// Server stand-in) calls SqlContext.Attach on the calling thread before it calls a procedure; the
// values live in named thread slots shared with the VB copy compiled into 021_BusinessLogic.
// Without a host, Pipe is null, as outside SQL Server.
using System;
using System.Threading;

namespace Microsoft.SqlServer.Server
{
    public sealed class SqlContext
    {
        private SqlContext() { }

        public static void Attach(string contextConnectionString, Action<string> send)
        {
            Thread.SetData(Thread.GetNamedDataSlot("SqlClr.ContextConnection"), contextConnectionString);
            Thread.SetData(Thread.GetNamedDataSlot("SqlClr.Send"), send);
        }

        public static SqlPipe Pipe
        {
            get
            {
                var send = Thread.GetData(Thread.GetNamedDataSlot("SqlClr.Send")) as Action<string>;
                return send == null ? null : new SqlPipe(send);
            }
        }
    }

    public sealed class SqlPipe
    {
        private readonly Action<string> send;

        internal SqlPipe(Action<string> send) { this.send = send; }

        /// <summary>Sends the message to the client as an informational message.</summary>
        public void Send(string message) { send(message); }
    }
}
