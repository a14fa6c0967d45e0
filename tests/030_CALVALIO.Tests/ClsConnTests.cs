/*
 * Each test writes the UDL with a chosen init string as its third line and compares what clsConn
 * returns. Dispose deletes the file after each test, so the database test classes write their own
 * file again in their constructors.
 */
using System;
using System.IO;
using CALVALIO;
using Xunit;

namespace CALVALIO.Tests
{
    /// <summary>
    /// clsConn reads line 3 of MELBERIA.UDL beside the program. Each test writes that file at the
    /// path clsConn reads, so they run one at a time, as do the database tests.
    /// </summary>
    [Collection("MELBERIA.UDL")]
    public class ClsConnTests : IDisposable
    {
        private static readonly string UdlPath = AppDomain.CurrentDomain.BaseDirectory + @"\MELBERIA.UDL";

        private static void WriteUdl(string initString)
        {
            // The init string has to be the third line, after the header and the comment line.
            File.WriteAllLines(UdlPath, new[] { "[oledb]", "; Everything after this line is an OLE DB initstring", initString });
        }

        public void Dispose() { File.Delete(UdlPath); }

        [Fact]
        public void GetConn_StripsSqlOleDbProviderKeepingTheRest()
        {
            WriteUdl("Provider=SQLOLEDB.1;Integrated Security=SSPI;Persist Security Info=False;Initial Catalog=MELBERIA;Data Source=db01");
            // Only "Provider=SQLOLEDB.1" is dropped; the leading semicolon and everything after it
            // stay.
            Assert.Equal(";Integrated Security=SSPI;Persist Security Info=False;Initial Catalog=MELBERIA;Data Source=db01", new clsConn().getConn());
        }

        [Fact]
        public void GetConn_KeepsNativeClientProvider()
        {
            const string line = "Provider=SQLNCLI.1;Integrated Security=SSPI;Initial Catalog=SAMS;Data Source=db01";
            WriteUdl(line);
            Assert.Equal(line, new clsConn().getConn());
        }

        [Fact]
        public void GetConn_OracleProviderGetsOleDbNetOptions()
        {
            WriteUdl("Provider=MSDAORA.1;User ID=melb;Data Source=orcl");
            // With the Oracle provider, two options are appended to the end of the line.
            Assert.Equal("Provider=MSDAORA.1;User ID=melb;Data Source=orcl;OLEDB.NET=true;PLSQLRSet=true", new clsConn().getConn());
        }

        [Fact]
        public void GetSQLConn_KeepsInstanceNameAndUsesWindowsSignIn()
        {
            WriteUdl(@"Provider=SQLOLEDB.1;Password=x;User ID=sa;Initial Catalog=MELBERIA;Data Source=db01\PROD");
            // Data Source becomes Server, keeping the instance after the backslash. Initial
            // Catalog becomes Database, and the user ID and password give way to Windows sign-in.
            Assert.Equal(@"Server=db01\PROD;Database =MELBERIA;Trusted_Connection=True;", new clsConn().getSQLConn());
        }

        [Fact]
        public void GetConn_MissingUdlThrows()
        {
            File.Delete(UdlPath);
            // ThrowsAny also accepts a subclass of IOException, such as the one for a missing
            // file.
            Assert.ThrowsAny<IOException>(() => new clsConn().getConn());
        }
    }
}
