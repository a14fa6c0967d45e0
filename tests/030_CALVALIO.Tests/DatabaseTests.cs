/*
 * Checks CALVALIO's LookUp, IAEA288REport and IAEA207Report against a live database. The
 * constructor uses TestDatabase to write the UDL, and rows under the ZZT03 facility codes and
 * report number 900001 are removed before and after each test.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using CALVALIO;
using Xunit;
using static CALVALIO.Tests.TestDatabase;

namespace CALVALIO.Tests
{
    /// <summary>
    /// CALVALIO against the database: start it first with stubs/start.sh (sourced, so that
    /// NTLM_USER_FILE reaches the Windows sign-in). The UDL names the SQL Server stand-in on
    /// SQLSERVER_PORT (1433 when unset). Rows are added under facility codes no sample uses and
    /// removed afterwards.
    /// </summary>
    [Collection("MELBERIA.UDL")]
    public class DatabaseTests : IDisposable
    {
        private const string Ris = "ZZT030";

        public DatabaseTests()
        {
            WriteUdl();
            CleanUp();
        }

        public void Dispose() { CleanUp(); }

        private static void CleanUp()
        {
            Exec("delete from RIS where RIS like 'ZZT03%'");
            // The mnotes condition also removes rows tagged ZZT030 that have a different RIS.
            Exec("delete from IAEA2015ReportNumber where RIS like 'ZZT03%' or mnotes = 'ZZT030'");
            Exec("delete from IAEA207DataNew where IAEAReportNumber = 900001");
        }

        [Fact]
        public void GetOperTypes_ListsEachOperationTypeOnceInOrder()
        {
            // ZZB is inserted twice and before ZZA. This checks that duplicates collapse and that
            // the result is sorted, not kept in insertion order.
            Exec("insert into RIS (RIS, OperationType) values ('ZZT031', 'ZZB'), ('ZZT032', 'ZZA'), ('ZZT033', 'ZZB')");
            // Only the ZZ types are compared, so operation types already in the database do not
            // affect the result.
            string[] types = LookUp.GetOperTypes().Rows.Cast<DataRow>().Select(r => Convert.ToString(r[0])).Where(t => t.StartsWith("ZZ")).ToArray();
            Assert.Equal(new[] { "ZZA", "ZZB" }, types);
        }

        [Fact]
        public void GetLast288_TakesHighestIcr288NumberOfThatFacility()
        {
            // For ZZT030 the ICR-288 numbers are 3 and 7, so 7 is expected. The 9 belongs to
            // ICR-207, and the 11 belongs to another facility.
            Exec("insert into IAEA2015ReportNumber (RIS, ReportGroup, ReportNumber) values " +
                 "('ZZT030', 'ICR-288', 3), ('ZZT030', 'ICR-288', 7), ('ZZT030', 'ICR-207', 9), ('ZZT031', 'ICR-288', 11)");
            Assert.Equal(7, IAEA288REport.GetLast288(Ris));
            // A facility with no ICR-288 numbers gives 0.
            Assert.Equal(0, IAEA288REport.GetLast288("ZZT032"));
        }

        [Fact]
        public void Submitting207Report_ClosesIt()
        {
            // Two active rows share report number 900001, and it has no submitted date yet, so
            // is207Closed returns null.
            Exec("insert into IAEA207DataNew (IAEAReportNumber, active) values (900001, 1), (900001, 1)");
            Assert.Null(IAEA207Report.is207Closed(900001));
            IAEA207Report.Update207SubmittedDate(900001);
            DateTime? closed = IAEA207Report.is207Closed(900001);
            Assert.True(closed.HasValue);
            // The closing date only has to fall within a day of the test's clock.
            Assert.True(Math.Abs((closed.Value - DateTime.Now).TotalHours) < 24);
        }
    }
}
