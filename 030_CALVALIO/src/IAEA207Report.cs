using System;
using System.Data;
using System.Data.OleDb;
using System.Data.SqlClient;
using System.Windows.Forms;

namespace CALVALIO
{
    /// <summary>
    /// ICR-207 lines: the 207 counterpart of IAEA288REport. The 207 report covers the whole
    /// country, so nothing here is limited to one facility code. Failures are shown in a message
    /// box and the default result is returned, as in the 288 class.
    /// </summary>
    public class IAEA207Report
    {
        /// <summary>
        /// Builds a new report for the date range, saves its rows, then reads the saved report
        /// back. Returns null when the procedure yields no rows.
        /// </summary>
        public DataTable IAEA207(DateTime startDate, DateTime endDate)
        {
            DataTable dt = Table("Com_IAEA207_N", CommandType.StoredProcedure, startDate, endDate) ?? new DataTable();
            if (dt.Rows.Count == 0)
                return null;
            // The same bulk copy as the 288 lines, into the 207 table.
            new IAEA288REport().BulkSave288Data(dt, "IAEA207DataNew");
            int reportNumber;
            int.TryParse(dt.Rows[0]["IAEAReportNumber"].ToString(), out reportNumber);
            return Get207Report(reportNumber);
        }

        /// <summary>Counts the active forced lines waiting for the next report.</summary>
        public static int getForcedCount()
        {
            return ToInt(Scalar("select count(*) from IAEA207DataNewForce where active = 1"));
        }

        /// <summary>Returns the highest 'ICR-207' report number recorded, or 0 when there is none.</summary>
        public static int GetLast207()
        {
            return ToInt(Scalar("select max(ReportNumber) from IAEA2015ReportNumber where reportgroup = 'ICR-207' "));
        }

        public static void RemoveForced()
        {
            NonQuery("Com_IAEA207N_removeForced", CommandType.StoredProcedure);
        }

        /// <summary>
        /// Passes the whole table to a merge procedure as one table-valued parameter; the forced
        /// table and the report table have their own procedures. False when the call fails.
        /// </summary>
        public static bool Merge207Report(DataTable dt, string dbName)
        {
            clsConn con = new clsConn();
            try
            {
                using (SqlConnection cn = new SqlConnection(con.getSQLConn()))
                using (SqlCommand cmd = new SqlCommand(dbName == "IAEA207DataNewForce" ? "Com_IAEA207N_mergeForced" : "Com_IAEA207N_merge", cn))
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.CommandTimeout = 0;
                    SqlParameter parameter = cmd.Parameters.AddWithValue("@tvp207", dt);
                    parameter.SqlDbType = SqlDbType.Structured;
                    cn.Open();
                    cmd.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("ERROR Occurred: " + ex.Message);
                return false;
            }
            return true;
        }

        public static void Renumber(int reportNumber)
        {
            NonQuery("Com_IAEA207N_renumber", CommandType.StoredProcedure, reportNumber);
        }

        /// <summary>
        /// Searches the saved lines; how an empty or zero filter is treated is decided by the
        /// procedure. Null when the search fails.
        /// </summary>
        public static DataTable Get207Report(int reportNumber = 0, string ship = "", string rec = "", string batch = "", string transfer = "")
        {
            return Table("Com_IAEA207N_search", CommandType.StoredProcedure, reportNumber, ship, rec, batch, transfer);
        }

        /// <summary>Stamps every line of the report with the server's current time.</summary>
        public static void Update207SubmittedDate(int reportNumber)
        {
            NonQuery("Update IAEA207DataNew set submittedDate = getdate() where IAEAReportNumber = ?", CommandType.Text, reportNumber);
        }

        /// <summary>Sets VersionStatus to 'I' on every transaction header that a line of the report references.</summary>
        public static void Update207Version(int reportNumber)
        {
            NonQuery("update TransactionHeader set VersionStatus='I' where VersionID in (select VersionID from IAEA207DataNew where IAEAReportNumber = ?)", CommandType.Text, reportNumber);
        }

        public static DataTable getForcedReports()
        {
            return Table("select * from IAEA207DataNewForce where active = 1", CommandType.Text);
        }

        /// <summary>The latest submitted date among the report's lines, or null when none has one.</summary>
        public static DateTime? is207Closed(int reportNumber)
        {
            object result = Scalar("select max(submittedDate) from IAEA207DataNew where IAEAReportNumber = ? ", reportNumber);
            return result == null || result == DBNull.Value ? (DateTime?)null : Convert.ToDateTime(result);
        }

        /// <summary>The row count the delete procedure reports, 0 when the call fails.</summary>
        public static int Delete207Report(int reportNumber)
        {
            return NonQuery("Com_IAEA207N_delete", CommandType.StoredProcedure, reportNumber);
        }

        // The OleDb calls of this class and the CN classes. Values bind by position, in the order
        // of the "?" markers or of the procedure's parameters.
        private static OleDbCommand Command(OleDbConnection connection, string sql, CommandType type, object[] values)
        {
            OleDbCommand cmd = new OleDbCommand(sql, connection);
            cmd.CommandType = type;
            cmd.CommandTimeout = 0;
            for (int i = 0; i < values.Length; i++)
                cmd.Parameters.AddWithValue("@p" + i, values[i] ?? DBNull.Value);
            return cmd;
        }

        internal static object Scalar(string sql, params object[] values)
        {
            return Scalar(sql, CommandType.Text, values);
        }

        internal static object Scalar(string sql, CommandType type, params object[] values)
        {
            clsConn con = new clsConn();
            try
            {
                using (OleDbConnection MyConnection = new OleDbConnection(con.getConn()))
                using (OleDbCommand OleDbCmd = Command(MyConnection, sql, type, values))
                {
                    MyConnection.Open();
                    return OleDbCmd.ExecuteScalar();
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("ERROR Occurred: " + ex.Message);
            }
            return null;
        }

        internal static int NonQuery(string sql, CommandType type, params object[] values)
        {
            clsConn con = new clsConn();
            try
            {
                using (OleDbConnection MyConnection = new OleDbConnection(con.getConn()))
                using (OleDbCommand OleDbCmd = Command(MyConnection, sql, type, values))
                {
                    MyConnection.Open();
                    return OleDbCmd.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("ERROR Occurred: " + ex.Message);
            }
            return 0;
        }

        /// <summary>The first result set, or null when the call fails.</summary>
        internal static DataTable Table(string sql, CommandType type, params object[] values)
        {
            clsConn con = new clsConn();
            DataSet dAdapt = new DataSet();
            try
            {
                using (OleDbConnection MyConnection = new OleDbConnection(con.getConn()))
                using (OleDbCommand OleDbCmd = Command(MyConnection, sql, type, values))
                using (OleDbDataAdapter OleDb_Adapt = new OleDbDataAdapter(OleDbCmd))
                {
                    MyConnection.Open();
                    OleDb_Adapt.Fill(dAdapt);
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("ERROR Occurred: " + ex.Message);
            }
            return dAdapt.Tables.Count > 0 ? dAdapt.Tables[0] : null;
        }

        /// <summary>A count or max() result as a number; DBNull (no rows) and failure give 0.</summary>
        internal static int ToInt(object result)
        {
            return result == null || result is DBNull ? 0 : Convert.ToInt32(result);
        }
    }
}
