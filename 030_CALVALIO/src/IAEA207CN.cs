using System;
using System.Data;

namespace CALVALIO
{
    /// <summary>
    /// Concise notes (CN) of the ICR-207 reports: the notes kept with the transactions whose
    /// lines a 207 report holds.
    /// </summary>
    public class IAEA207CN
    {
        /// <summary>The concise-note records for a report, filtered by shipper and receiver; null on failure.</summary>
        public static DataTable GetCN(int reportNumber = 0, string ship = "", string rec = "")
        {
            return IAEA207Report.Table("Com_IAEA207N_CN", CommandType.StoredProcedure, reportNumber, ship, rec);
        }

        /// <summary>The highest 207 report number holding a line with a concise note, or 0.</summary>
        public static int GetLast207CN()
        {
            return IAEA207Report.ToInt(IAEA207Report.Scalar("select max(d.IAEAReportNumber) from IAEA207DataNew d " +
                "where exists (select 1 from TransactionConciseNotes cn where cn.VersionID = d.VersionID)"));
        }

        /// <summary>How many concise notes the 207 reports have carried to date.</summary>
        public static int TotalCN()
        {
            return IAEA207Report.ToInt(IAEA207Report.Scalar("select count(*) from TransactionConciseNotes cn " +
                "where exists (select 1 from IAEA207DataNew d where d.VersionID = cn.VersionID)"));
        }
    }
}
