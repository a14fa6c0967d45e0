/*
 * Checks Annex_Data's Common and Database methods against a live MELBERIA database. xUnit builds a
 * new instance for each test, so the constructor and Dispose clear the rows these tests add before
 * and after every test. Exec connects through clsConn, so the connection file is written before
 * the first cleanup.
 */
using System;
using System.Data.SqlClient;
using System.Globalization;
using System.IO;
using Annex_Data;
using CALVALIO;
using Xunit;

namespace AnnexData.Tests
{
    /// <summary>
    /// Annex_Data against the database (start it first with stubs/start.sh, sourced). The UDL
    /// names the SQL Server stand-in on SQLSERVER_PORT (1433 when unset).
    /// </summary>
    [Collection("MELBERIA.UDL")]
    public class DatabaseTests : IDisposable
    {
        public DatabaseTests()
        {
            string port = Environment.GetEnvironmentVariable("SQLSERVER_PORT");
            File.WriteAllLines(AppDomain.CurrentDomain.BaseDirectory + @"\MELBERIA.UDL", new[] { "[oledb]",
                "; Everything after this line is an OLE DB initstring",
                "Provider=SQLOLEDB.1;Integrated Security=SSPI;Persist Security Info=False;Initial Catalog=MELBERIA;Data Source=127.0.0.1"
                    + (string.IsNullOrEmpty(port) || port == "1433" ? "" : "," + port) });
            CleanUp();
        }

        public void Dispose() { CleanUp(); }

        private static void Exec(string sql, params object[] values)
        {
            using (var cn = new SqlConnection(new clsConn().getSQLConn()))
            using (var cmd = new SqlCommand(sql, cn))
            {
                for (int i = 0; i < values.Length; i++) cmd.Parameters.AddWithValue("@p" + i, values[i]);
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        private static void CleanUp()
        {
            Exec("delete from ref_Country_iTRAC where NMid = 'ZZ'");
            Exec("delete from DailyRunSummary");
        }

        [Fact]
        public void DocumentUploadPath_IsTheGeneratedReportFolder()
        {
            Assert.EndsWith("/BatchReports/", Common.getDocumentUploadPath());
        }

        [Fact]
        public void GetCountryName_FindsTheCountryByCode()
        {
            Exec("insert into ref_Country_iTRAC (NMid, name) values ('ZZ', 'Zedland')");
            Assert.Equal("Zedland", new Database().getCountryName("ZZ"));
            Assert.Null(new Database().getCountryName(null));
        }

        [Fact]
        public void DailySummary_IsTheLatestRunOrEmpty()
        {
            Assert.Equal("", Common.Report_DailySummaryProcess());
            Exec("insert into DailyRunSummary (RunOn) values (@p0), (@p1)", new DateTime(2024, 3, 4, 5, 6, 7), new DateTime(2024, 3, 5, 1, 2, 3));
            // The later of the two runs (5 March) is expected. It is formatted with "G" in the
            // current culture, so the test passes in any culture.
            Assert.Equal(new DateTime(2024, 3, 5, 1, 2, 3).ToString("G", CultureInfo.CurrentCulture), Common.Report_DailySummaryProcess());
        }

        [Fact]
        public void GetDataRowCount_CountsTheAnnexTable()
        {
            Assert.ThrowsAny<SqlException>(() => new Database().GetDataRowCount("NoSuchAnnex"));
            // Only a non-negative count is checked, because the test does not control the rows in
            // Annex1A.
            int before = new Database().GetDataRowCount("Annex1A");
            Assert.True(before >= 0);
        }
    }
}
