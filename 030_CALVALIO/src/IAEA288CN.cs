using System;
using System.Data;

namespace CALVALIO
{
    /// <summary>
    /// Concise notes (CN) and textual reports (TR) of one facility's ICR-288 reports.
    /// </summary>
    public class IAEA288CN
    {
        /// <summary>The concise-note records for a report of the facility; null on failure.</summary>
        public static DataTable GetCN(int reportNumber, string RIS, string ship = "", string rec = "")
        {
            return IAEA207Report.Table("Com_IAEA288N_CN", CommandType.StoredProcedure, reportNumber, RIS, ship, rec);
        }

        /// <summary>The highest 288 report number of the facility holding a line with a concise note, or 0.</summary>
        public static int GetLast288CN(string RIS)
        {
            return IAEA207Report.ToInt(IAEA207Report.Scalar("select max(d.IAEAReportNumber) from IAEA288DataNew d where d.IAEAReportRIS = ? " +
                "and exists (select 1 from TransactionConciseNotes cn where cn.VersionID = d.VersionID)", RIS));
        }

        /// <summary>The textual-report records for a report of the facility; null on failure.</summary>
        public static DataTable GetTR(int reportNumber, string RIS, string ship = "", string rec = "")
        {
            return IAEA207Report.Table("Com_IAEA288N_TR", CommandType.StoredProcedure, reportNumber, RIS, ship, rec);
        }

        /// <summary>How many textual reports the facility has waiting to be generated.</summary>
        public static int GetTRCount(string RIS)
        {
            return IAEA207Report.ToInt(IAEA207Report.Scalar("Com_IAEA288N_TRCount", CommandType.StoredProcedure, RIS));
        }

        /// <summary>
        /// Takes a report number for the facility's waiting textual reports and places them under
        /// it; returns that number, or 0 when the call fails.
        /// </summary>
        public static int insertDummy(string RIS)
        {
            return IAEA207Report.ToInt(IAEA207Report.Scalar("Com_IAEA288N_insertDummy", CommandType.StoredProcedure, RIS));
        }
    }
}
