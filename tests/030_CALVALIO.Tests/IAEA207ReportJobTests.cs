/*
 * Builds transfers directly in TransferSeries, TransactionHeader, TransactionMaterial and
 * TransactionProcess, runs IAEA207Report.IAEA207 over a period and checks the lines it returns.
 * The second test then follows one line through the full job: it registers the report number,
 * marks the report submitted, saves a correction to IAEA207DataNewForce and processes the next
 * period. The constructor writes the UDL before cleaning up, because Exec connects through clsConn
 * and rows left by an aborted run would otherwise appear as extra report lines.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Globalization;
using System.IO;
using System.Linq;
using CALVALIO;
using Xunit;
using static CALVALIO.Tests.TestDatabase;

namespace CALVALIO.Tests
{
    /// <summary>
    /// The ICR-207 job (IAEA207NEW) as the IAEA207 screen runs it: process a period, submit, queue
    /// a correction of a submitted line (a forced row), process the next period. The 207 report
    /// takes every facility's lines, so the transfers ZZ05000n of this test lie in 2031, where no
    /// other data is. Needs stubs/start.sh.
    /// </summary>
    [Collection("MELBERIA.UDL")]
    public class IAEA207ReportJobTests : IDisposable
    {
        public IAEA207ReportJobTests()
        {
            WriteUdl();
            CleanUp();
        }

        public void Dispose() { CleanUp(); }

        private static void CleanUp()
        {
            Exec("delete from IAEA2015ReportNumber where ReportNumber in (select IAEAReportNumber from IAEA207DataNew where TransferNumber like 'ZZ050%') and ReportGroup = 'ICR-207'");
            Exec("delete from IAEA207DataNew where TransferNumber like 'ZZ050%'");
            Exec("delete from IAEA207DataNewForce where TransferNumber like 'ZZ050%'");
            // The deletes go from child tables up to TransferSeries. Each one finds its rows by
            // joining through the parent tables, which would no longer match once those parent
            // rows were gone.
            Exec("delete from TransactionIsotope where ElementID in (select e.ElementID from TransactionElement e join TransactionMaterial m on m.MaterialID = e.MaterialID join TransactionHeader h on h.VersionID = m.VersionID join TransferSeries s on s.SeriesID = h.SeriesID where s.TransferNumber like 'ZZ050%')");
            Exec("delete from TransactionElement where MaterialID in (select m.MaterialID from TransactionMaterial m join TransactionHeader h on h.VersionID = m.VersionID join TransferSeries s on s.SeriesID = h.SeriesID where s.TransferNumber like 'ZZ050%')");
            Exec("delete from TransactionMaterial where VersionID in (select h.VersionID from TransactionHeader h join TransferSeries s on s.SeriesID = h.SeriesID where s.TransferNumber like 'ZZ050%')");
            Exec("delete from TransactionProcess where VersionID in (select h.VersionID from TransactionHeader h join TransferSeries s on s.SeriesID = h.SeriesID where s.TransferNumber like 'ZZ050%')");
            Exec("delete from TransactionHeader where SeriesID in (select SeriesID from TransferSeries where TransferNumber like 'ZZ050%')");
            Exec("delete from TransferSeries where TransferNumber like 'ZZ050%'");
        }

        [Fact]
        public void Icr207_LineCarriesTheFacilityItsTransactionsLatestProcessRowIsReportedFor()
        {
            // Transaction Processing records on each run's process row the facility the transaction is
            // reported for: ZZ050002 the shipper's report, ZZ050003 run as the shipper's, then as the receiver's.
            const string Versions = "select h.VersionID from TransactionHeader h join TransferSeries s on s.SeriesID = h.SeriesID where s.TransferNumber = @p0";
            // Both transfers go from ZZT050 to ZZT059, have version status C and an activity date
            // of 2 May 2031, inside the May period processed below.
            foreach (string transfer in new[] { "ZZ050002", "ZZ050003" })
            {
                Exec("insert into TransferSeries (ShipperRIS, ReceiverRIS, TransferNumber) values ('ZZT050', 'ZZT059', @p0)", transfer);
                Exec("insert into TransactionHeader (SeriesID, VersionStatus, ActivityDate) select SeriesID, 'C', '2031-05-02' from TransferSeries where TransferNumber = @p0", transfer);
                Exec("insert into TransactionMaterial (VersionID, LineNumber, BatchNumber) select VersionID, 1, @p0 from (" + Versions + ") v", transfer);
                Exec("insert into TransactionProcess (VersionID, RIS) select VersionID, 'ZZT050' from (" + Versions + ") v", transfer);
            }
            // ZZ050003 gets a second process row, for ZZT059. The expected line shows ZZT059, so
            // its later process row decides the facility.
            Exec("insert into TransactionProcess (VersionID, RIS) select VersionID, 'ZZT059' from (" + Versions + ") v", "ZZ050003");

            // btnProcess_Click
            DataTable report = new IAEA207Report().IAEA207(new DateTime(2031, 5, 1), new DateTime(2031, 5, 31));
            // Lines are sorted before comparing, so the order IAEA207 returns them in does not
            // matter. Each string joins the transfer number, T207_FacilityCode and T307_RIS.
            Assert.Equal(new[] { "ZZ050002 ZZT050 ZZT050", "ZZ050003 ZZT059 ZZT059" }, report.Rows.Cast<DataRow>()
                .Select(r => r["TransferNumber"] + " " + r["T207_FacilityCode"] + " " + r["T307_RIS"]).OrderBy(l => l).ToArray());
        }

        [Fact]
        public void Icr207_SubmittedLineCorrectedOnNextReport()
        {
            Exec("insert into TransferSeries (ShipperRIS, ReceiverRIS, TransferNumber) values ('ZZT050', 'ZZT059', 'ZZ050001')");
            // Action code A, status C and an activity date of 2 March put this single transfer
            // inside the March period.
            Exec("insert into TransactionHeader (SeriesID, ActionCode, VersionStatus, ActivityDate, ReportedByRIS) select SeriesID, 'A', 'C', '2031-03-02', 'ZZT050' from TransferSeries where TransferNumber = 'ZZ050001'");
            Exec("insert into TransactionMaterial (VersionID, LineNumber, BatchNumber, CompCode, NumberOfItems) select h.VersionID, 1, 'C-1', 'C1', 1 from TransactionHeader h join TransferSeries s on s.SeriesID = h.SeriesID where s.TransferNumber = 'ZZ050001'");
            DateTime start = new DateTime(2031, 3, 1), end = new DateTime(2031, 3, 31);

            // btnProcess_Click
            DataTable report = new IAEA207Report().IAEA207(start, end);
            // Single also asserts that March produced exactly one line.
            DataRow line = report.Rows.Cast<DataRow>().Single();
            int repNo = Convert.ToInt32(line["IAEAReportNumber"]);
            IAEAReport.insertRepNumberStats("ALL", 1, "ICR-207", repNo, start, end, "submitted by test", 0);

            // btnIAEASubmit_Click reads the period from T015 as yyyyMMdd/yyyyMMdd.
            string[] period = Convert.ToString(line["T015_EarliestActDate_LatestActDate"]).Split('/');
            // T015 holds the period's start and end dates, for example "20310301/20310331".
            Assert.Equal(start, DateTime.ParseExact(period[0], "yyyyMMdd", CultureInfo.InvariantCulture));
            Assert.Equal(end, DateTime.ParseExact(period[1], "yyyyMMdd", CultureInfo.InvariantCulture));
            IAEA207Report.Update207SubmittedDate(repNo);
            IAEA207Report.Update207Version(repNo);
            // After the submitted date and version are updated, is207Closed returns a date.
            Assert.NotNull(IAEA207Report.is207Closed(repNo));

            // The Correct button of a submitted line (copyrow): a copy in the grid's columns,
            // pointing back at the line, saved as a forced row by btnSave_Click.
            DataTable changes = IAEA207Report.Get207Report(repNo, "", "", "", "").Clone();
            DataRow copy = changes.NewRow();
            // The copy takes every value of the processed line, then drops its report identity and
            // submitted date, so it is saved as a new row.
            copy.ItemArray = line.ItemArray;
            copy["IAEAReportID"] = DBNull.Value;
            copy["IAEAReportNumber"] = DBNull.Value;
            copy["IAEALineNumber"] = DBNull.Value;
            copy["submittedDate"] = DBNull.Value;
            copy["T309_EntryStatus_RefLine_refreport"] = "C/U;" + repNo + "/1";
            copy["forceonreport"] = true;
            copy["changedInfo"] = "NEW";
            changes.Rows.Add(copy);
            // Merge returns true, and the forced table then holds exactly this one row.
            Assert.True(IAEA207Report.Merge207Report(changes, "IAEA207DataNewForce"));
            Assert.Equal(1, IAEA207Report.getForcedCount());

            // The next period has no new lines: its report is the forced correction, after which
            // the screen stops it waiting.
            DataTable next = new IAEA207Report().IAEA207(new DateTime(2031, 4, 1), new DateTime(2031, 4, 30));
            IAEA207Report.RemoveForced();
            DataRow corrected = next.Rows.Cast<DataRow>().Single();
            // The correction takes the next report number and keeps both its reference to the
            // submitted line and the batch number of the material line.
            Assert.Equal(repNo + 1, Convert.ToInt32(corrected["IAEAReportNumber"]));
            Assert.Equal("C/U;" + repNo + "/1", Convert.ToString(corrected["T309_EntryStatus_RefLine_refreport"]));
            Assert.Equal("C-1", Convert.ToString(corrected["T446_BatchNumber"]));
            Assert.Equal(0, IAEA207Report.getForcedCount());
        }
    }
}
