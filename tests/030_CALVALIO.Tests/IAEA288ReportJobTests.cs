using System;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using CALVALIO;
using Xunit;

namespace CALVALIO.Tests
{
    /// <summary>
    /// The ICR-288 job (IAEA288NEW) as the IAEA288 screen runs it: generate a report from sample
    /// transactions, merge edited grid rows (a table-valued parameter), renumber, submit.
    /// Needs stubs/start.sh; facility ZZT040 and transfer ZZ04000n belong to this test only.
    /// </summary>
    [Collection("MELBERIA.UDL")]
    public class IAEA288ReportJobTests : IDisposable
    {
        private const string Ris = "ZZT040";

        public IAEA288ReportJobTests()
        {
            string port = Environment.GetEnvironmentVariable("SQLSERVER_PORT");
            File.WriteAllLines(AppDomain.CurrentDomain.BaseDirectory + @"\MELBERIA.UDL", new[] { "[oledb]",
                "; Everything after this line is an OLE DB initstring",
                "Provider=SQLOLEDB.1;Integrated Security=SSPI;Persist Security Info=False;Initial Catalog=MELBERIA;Data Source=127.0.0.1"
                    + (string.IsNullOrEmpty(port) || port == "1433" ? "" : "," + port) });
            CleanUp();
        }

        public void Dispose() { CleanUp(); }

        private static object Exec(string sql, params object[] values)
        {
            using (var cn = new SqlConnection(new clsConn().getSQLConn()))
            using (var cmd = new SqlCommand(sql, cn))
            {
                for (int i = 0; i < values.Length; i++) cmd.Parameters.AddWithValue("@p" + i, values[i]);
                cn.Open();
                return cmd.ExecuteScalar();
            }
        }

        private static void CleanUp()
        {
            Exec("delete from IAEA288DataNew where IAEAReportRIS = @p0", Ris);
            Exec("delete from IAEA288DataNewForce where IAEAReportRIS = @p0", Ris);
            Exec("delete from IAEA2015ReportNumber where RIS = @p0", Ris);
            Exec("delete from TransactionIsotope where ElementID in (select e.ElementID from TransactionElement e join TransactionMaterial m on m.MaterialID = e.MaterialID join TransactionHeader h on h.VersionID = m.VersionID join TransferSeries s on s.SeriesID = h.SeriesID where s.TransferNumber like 'ZZ040%')");
            Exec("delete from TransactionElement where MaterialID in (select m.MaterialID from TransactionMaterial m join TransactionHeader h on h.VersionID = m.VersionID join TransferSeries s on s.SeriesID = h.SeriesID where s.TransferNumber like 'ZZ040%')");
            Exec("delete from TransactionMaterial where VersionID in (select h.VersionID from TransactionHeader h join TransferSeries s on s.SeriesID = h.SeriesID where s.TransferNumber like 'ZZ040%')");
            Exec("delete from TransactionHeader where SeriesID in (select SeriesID from TransferSeries where TransferNumber like 'ZZ040%')");
            Exec("delete from TransferSeries where TransferNumber like 'ZZ040%'");
        }

        /// <summary>One shipment of the facility with one line of batchNumber, 1000 g U / 40 g U-235.</summary>
        private static void Ship(string transfer, string batch, DateTime activityDate)
        {
            Exec("insert into TransferSeries (ShipperRIS, ReceiverRIS, TransferNumber) values (@p0, 'ZZT049', @p1)", Ris, transfer);
            Exec("insert into TransactionHeader (SeriesID, ActionCode, VersionStatus, ActivityDate, ReportedByRIS) select SeriesID, 'A', 'C', @p1, @p2 from TransferSeries where TransferNumber = @p0", transfer, activityDate, Ris);
            Exec("insert into TransactionMaterial (VersionID, LineNumber, BatchNumber, CompCode, NumberOfItems) select h.VersionID, 1, @p1, 'C1', 1 from TransactionHeader h join TransferSeries s on s.SeriesID = h.SeriesID where s.TransferNumber = @p0", transfer, batch);
            Exec("insert into TransactionElement (MaterialID, ElementWeight) select m.MaterialID, 1000 from TransactionMaterial m join TransactionHeader h on h.VersionID = m.VersionID join TransferSeries s on s.SeriesID = h.SeriesID where s.TransferNumber = @p0", transfer);
            Exec("insert into TransactionIsotope (ElementID, MaterialType, IsotopeType, IsotopeWeight) select e.ElementID, '10', 'U235', 40 from TransactionElement e join TransactionMaterial m on m.MaterialID = e.MaterialID join TransactionHeader h on h.VersionID = m.VersionID join TransferSeries s on s.SeriesID = h.SeriesID where s.TransferNumber = @p0", transfer);
        }

        [Fact]
        public void Icr288_GeneratedMergedRenumberedAndSubmitted()
        {
            Ship("ZZ040001", "B-1", new DateTime(2026, 3, 2));
            Ship("ZZ040002", "B-2", new DateTime(2026, 3, 1));

            // btnProcess_Click: generate, record the report number.
            DataTable generated = new IAEA288REport().IAEA288(new DateTime(2026, 3, 1), new DateTime(2026, 3, 31), Ris);
            Assert.Equal(2, generated.Rows.Count);
            int repNo = Convert.ToInt32(generated.Rows[0]["IAEAReportNumber"]);
            IAEAReport.insertRepNumberStats(Ris, generated.Rows.Count, "ICR-288", repNo, new DateTime(2026, 3, 1), new DateTime(2026, 3, 31), "generated by test", 0);
            Assert.Equal(repNo, IAEA288REport.GetLast288(Ris));
            DataTable report = IAEA288REport.Get288Report(repNo, Ris, "", "", "", "");
            Assert.Equal(new[] { "B-2", "B-1" }, report.Rows.Cast<DataRow>().Select(r => Convert.ToString(r["T446_BatchNumber"])).ToArray());
            Assert.StartsWith("-1000", Convert.ToString(report.Rows[0]["TagElementWeight"]));

            // btnSave_Click: the edited grid table goes to the merge as a table-valued parameter;
            // the first line is taken off the report, a copied line (no IAEAReportID) is added.
            report.Rows[0]["active"] = false;
            report.Rows[0]["changedInfo"] = "updated";
            DataRow copy = report.NewRow();
            copy.ItemArray = report.Rows[1].ItemArray;
            copy["IAEAReportID"] = DBNull.Value;
            copy["T446_BatchNumber"] = "B-1A";
            copy["IAEALineNumber"] = DBNull.Value;
            report.Rows.Add(copy);
            Assert.True(IAEA288REport.Merge288Report(report, "IAEA288DataNew"));
            IAEA288REport.Renumber(IAEA288REport.GetLast288(Ris), Ris);

            report = IAEA288REport.Get288Report(repNo, Ris, "", "", "", "");
            Assert.Equal(3, report.Rows.Count);
            var lines = report.Rows.Cast<DataRow>().ToDictionary(r => Convert.ToString(r["T446_BatchNumber"]), r => Convert.ToString(r["T002_IAEALineNumber_TotalEntries"]));
            Assert.Equal("", lines["B-2"]);
            Assert.Equal("1/2", lines["B-1"]);
            Assert.Equal("2/2", lines["B-1A"]);

            // btnIAEASubmit_Click: stamp, mark the transactions reported, update the record.
            Assert.Null(IAEA288REport.is288Closed(repNo, Ris));
            IAEA288REport.Update288SubmittedDate(repNo, Ris);
            IAEA288REport.Update288Version(repNo, Ris);
            IAEAReport.updateRepNumberStats(Ris, 2, 3, repNo, "ICR-288");
            Assert.NotNull(IAEA288REport.is288Closed(repNo, Ris));
            Assert.Equal("I", Convert.ToString(Exec("select min(h.VersionStatus) from TransactionHeader h join TransferSeries s on s.SeriesID = h.SeriesID where s.TransferNumber = 'ZZ040001'")));
            Assert.Equal(3, Convert.ToInt32(Exec("select TotalLines from IAEA2015ReportNumber where RIS = @p0 and ReportNumber = @p1", Ris, repNo)));
            // A submitted report is not deleted.
            IAEA288REport.Delete288Report(repNo, Ris);
            Assert.Equal(3, IAEA288REport.Get288Report(repNo, Ris, "", "", "", "").Rows.Count);
        }

        [Fact]
        public void Icr288_MaterialLineForcedOntoNextReport()
        {
            Ship("ZZ040003", "B-3", new DateTime(2026, 4, 2));
            int materialID = Convert.ToInt32(Exec("select m.MaterialID from TransactionMaterial m join TransactionHeader h on h.VersionID = m.VersionID join TransferSeries s on s.SeriesID = h.SeriesID where s.TransferNumber = 'ZZ040003'"));

            // btnForceMaterial_Click puts the material's line among the changes; btnSave_Click
            // merges the changes grid as forced rows (a table-valued parameter, bound by position).
            DataTable line = IAEA288REport.GenLineByMaterial(materialID, Ris);
            Assert.Equal(1, line.Rows.Count);
            line.Rows[0]["changedInfo"] = "NEW";
            Assert.True(IAEA288REport.Merge288Report(line, "IAEA288DataNewForce"));
            Assert.Equal(1, IAEA288REport.getForcedCount(Ris));

            // btnForce_Click: the waiting line goes onto the next report.
            var rep = new IAEA288REport();
            int repNo = rep.InsertForced(Ris);
            rep.RemoveForced(Ris);
            IAEA288REport.Renumber(repNo, Ris);
            DataRow forced = IAEA288REport.Get288Report(repNo, Ris, "", "", "", "").Rows.Cast<DataRow>().Single();
            Assert.Equal(materialID, Convert.ToInt32(forced["MaterialID"]));
            Assert.Equal("B-3", Convert.ToString(forced["T446_BatchNumber"]));
            Assert.Equal("1/1", Convert.ToString(forced["T002_IAEALineNumber_TotalEntries"]));
            Assert.Equal(0, IAEA288REport.getForcedCount(Ris));
        }
    }
}
