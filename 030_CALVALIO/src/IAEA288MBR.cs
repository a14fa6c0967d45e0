/*
 * Reads, writes and checks MBR-288 report rows for a given RIS and report number, through stored
 * procedures and SQL text. Every method opens its own connection from clsConn, runs one command
 * and closes the connection by disposal, so no state is kept between calls. Most calls go over
 * OleDb with getConn; only Merge288MBR uses SqlClient with getSQLConn, because it sends a whole
 * DataTable as a table-valued parameter. Submission state lives in the submittedDate column:
 * UpdateMBRSubmittedDate stamps it, and is288MBRClosed and CheckIfAllSubmitted read it back.
 * Errors are shown in a message box, and the caller gets whatever result was built so far (an
 * empty DataSet, 0, null or false) instead of an exception.
 */
using System;
using System.Windows.Forms;
using System.Data;
using System.Data.SqlClient;
using System.Data.OleDb; 

namespace CALVALIO
{
    public class IAEA288MBR
    {        
        /// <summary>
        /// Fills the DataSet with one table per result set the MBR procedure returns for this RIS
        /// and report number.
        /// </summary>
        public static DataSet GenerateMBR(int reportNumber, string ris, DateTime startDt, DateTime endDt)
        {           
            clsConn conn = new clsConn(); 
            
            DataSet dt = new DataSet();
            
                try
                {
                    // The connection is created before the using block, so a bad connection string
                    // throws inside the try and is caught below.
                    OleDbConnection accessEvvabexNewDb = new OleDbConnection(conn.getConn());
                    using (accessEvvabexNewDb)
                    {
                        using (OleDbCommand accessvCurrentIAEACom = new OleDbCommand("Com_IAEA288N_MBR", accessEvvabexNewDb))
                        using (OleDbDataAdapter sda = new OleDbDataAdapter(accessvCurrentIAEACom))
                        {
                            accessvCurrentIAEACom.CommandType = CommandType.StoredProcedure;
                            // A timeout of 0 makes ADO.NET wait for the procedure without any
                            // limit.
                            accessvCurrentIAEACom.CommandTimeout = 0;
                            // OleDb binds parameters by position, not by name, so RIS must stay
                            // first and the report number second to match the procedure's
                            // parameter order.
                            accessvCurrentIAEACom.Parameters.AddWithValue("@IAEAReportRIS", ris);
                            accessvCurrentIAEACom.Parameters.AddWithValue("@reportNumber", reportNumber);
                            accessEvvabexNewDb.Open();
                            // Fill finds the connection already open, so it leaves it open; the
                            // using block closes it.
                            sda.Fill(dt);
                        }
                    }
                }
                catch(Exception ex)
                {
                    // After the message the caller still gets the DataSet, which is empty or only
                    // partly filled.
                    MessageBox.Show("ERROR Occurred: " + ex.Message);
                }

            return dt;
        }
        /// <summary>
        /// Has the same call shape as GenerateMBR but runs the search procedure, and the same
        /// positional parameter order applies.
        /// </summary>
        public static DataSet SearchMBR(int reportNumber, string ris)
        {
            clsConn conn = new clsConn();

            DataSet dt = new DataSet();

            try
            {
                OleDbConnection accessEvvabexNewDb = new OleDbConnection(conn.getConn());
                using (accessEvvabexNewDb)
                {
                    using (OleDbCommand accessvCurrentIAEACom = new OleDbCommand("Com_IAEA288N_MBRSearch", accessEvvabexNewDb))
                    using (OleDbDataAdapter sda = new OleDbDataAdapter(accessvCurrentIAEACom))
                    {
                        accessvCurrentIAEACom.CommandType = CommandType.StoredProcedure;
                        accessvCurrentIAEACom.CommandTimeout = 0;
                        accessvCurrentIAEACom.Parameters.AddWithValue("@IAEAReportRIS", ris);
                        accessvCurrentIAEACom.Parameters.AddWithValue("@reportNumber", reportNumber);
                        accessEvvabexNewDb.Open();
                        sda.Fill(dt);
                    }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("ERROR Occurred: " + ex.Message);
            }

            return dt;
        }
        /// <summary>
        /// Sends every row of dt to the merge procedure in one round trip. Returns true once
        /// ExecuteNonQuery completes, and false after any error has been shown.
        /// </summary>
        public static bool Merge288MBR(DataTable dt)
        {
            clsConn conn = new clsConn();
            
            // Uses the SQL Server connection string rather than the OleDb one, because
            // table-valued parameters are a SqlClient feature.
            SqlConnection accessConn = new SqlConnection(conn.getSQLConn());
            try
            {
                using (accessConn)
                using (SqlCommand accessvCurrentIAEACom = new SqlCommand("Com_IAEA288N_MBRmerge", accessConn))
                using (SqlDataAdapter sda = new SqlDataAdapter(accessvCurrentIAEACom))
                {
                    accessvCurrentIAEACom.CommandType = CommandType.StoredProcedure;
                    accessvCurrentIAEACom.CommandTimeout = 0;
                    SqlParameter param = accessvCurrentIAEACom.Parameters.AddWithValue("@tvp288", dt);
                    // Structured marks the value as a table-valued parameter, so dt's columns must
                    // match the server table type in order and type or the call fails.
                    param.SqlDbType = SqlDbType.Structured;
                    accessConn.Open();
                    accessvCurrentIAEACom.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("ERROR Occurred: " + ex.Message);
                return false;
            }
            return true;
        }
        /// <summary>
        /// Stamps submittedDate with the server's current time on every row with this report number
        /// and RIS. After that, is288MBRClosed returns that time and CheckIfAllSubmitted no longer
        /// counts those rows.
        /// </summary>
        public static void UpdateMBRSubmittedDate(int reportNumber, String RIS)
        {
            clsConn conn = new clsConn();


            try
            {
                OleDbConnection accessEvvabexNewDb = new OleDbConnection(conn.getConn());
                using (accessEvvabexNewDb)
                {
                    using (OleDbCommand accessvCurrentIAEACom = new OleDbCommand("Update  IAEA288MBR set submittedDate = getdate() where IAEAReportNumber =  ? and IAEAREportRIS = ?", accessEvvabexNewDb))
                    using (OleDbDataAdapter sqlDataAdapter = new OleDbDataAdapter(accessvCurrentIAEACom))
                    {
                     // The two ? placeholders are filled by position, report number first and then
                     // RIS; the @names play no part in the binding.
                     accessvCurrentIAEACom.Parameters.AddWithValue("@ReportNumber", reportNumber);
                     accessvCurrentIAEACom.Parameters.AddWithValue("@RIS", RIS);
                        accessEvvabexNewDb.Open();
                        accessvCurrentIAEACom.ExecuteNonQuery();

                    }
                }
            }
            catch(Exception ex)
            {
                MessageBox.Show("ERROR Occurred: " + ex.Message);
            }

            
        }
        /// <summary>
        /// Returns the highest MBR number for the RIS, or 0 when there is none or the query fails.
        /// With submitted set it reads report numbers recorded as 'MBR-288' in
        /// IAEA2015ReportNumber; otherwise it reads the MBR rows themselves. For example, rows
        /// numbered 3 and 5 give 5.
        /// </summary>
        public static int GetLastMBR(string RIS, Boolean submitted= false)
        {
            clsConn conn = new clsConn();
            int MBRNo = 0; 

            string SQLStr = "";
            if (submitted)
                SQLStr = "select max(ReportNumber) from IAEA2015ReportNumber  where RIS = ? and reportname = 'MBR-288'";
            else
                SQLStr = " select max(iaeareportnumber) from iaea288mbr where iaeareportris = ?";
            try
            {
                OleDbConnection accessEvvabexNewDb = new OleDbConnection(conn.getConn());
                using (accessEvvabexNewDb)
                {
                    using (OleDbCommand accessvCurrentIAEACom = new OleDbCommand(SQLStr, accessEvvabexNewDb))
                    {
                        accessvCurrentIAEACom.CommandType = CommandType.Text;
                        accessvCurrentIAEACom.CommandTimeout = 0;
                        accessvCurrentIAEACom.Parameters.AddWithValue("@RIS", RIS);
                        accessEvvabexNewDb.Open();
                        object obj = accessvCurrentIAEACom.ExecuteScalar();
                        // MAX over no matching rows yields SQL NULL, which arrives as DBNull, so
                        // MBRNo keeps its 0.
                        if (!(obj is System.DBNull))
                            MBRNo = Convert.ToInt32(obj);

                    }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("ERROR Occurred: " + ex.Message);
            }

            return MBRNo;
        }
        /// <summary>
        /// Returns the highest report number for the RIS whose submittedDate is still null. A
        /// result of 0 means every row has been submitted, none exist, or the query failed. For
        /// example, unsubmitted reports 4 and 6 give 6.
        /// </summary>
        public static int CheckIfAllSubmitted(string RIS)
        {
            clsConn conn = new clsConn();
            int MBRNo = 0;

            string SQLStr = "";

            SQLStr = "select max(iaeareportnumber) from iaea288mbr mbr where iaeareportris = ? and submittedDate is null";
            try
            {
                OleDbConnection accessEvvabexNewDb = new OleDbConnection(conn.getConn());
                using (accessEvvabexNewDb)
                {
                    using (OleDbCommand accessvCurrentIAEACom = new OleDbCommand(SQLStr, accessEvvabexNewDb))
                    {
                        accessvCurrentIAEACom.CommandType = CommandType.Text;
                        accessvCurrentIAEACom.CommandTimeout = 0;
                        accessvCurrentIAEACom.Parameters.AddWithValue("@RIS", RIS);
                        accessEvvabexNewDb.Open();
                        object obj = accessvCurrentIAEACom.ExecuteScalar();
                        if (!(obj is System.DBNull))
                            MBRNo = Convert.ToInt32(obj);

                    }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("ERROR Occurred: " + ex.Message);
            }

            return MBRNo;
        }
        /// <summary>
        /// Returns the latest submittedDate for the report, and a non-null value means the report
        /// is closed. It returns null when no matching row has been stamped by
        /// UpdateMBRSubmittedDate, no row matches, or the query fails.
        /// </summary>
        public static DateTime? is288MBRClosed(int reportNumber, string ris)
        {
            clsConn conn = new clsConn();
            DateTime? submittedDt = null;
            try
            {
                OleDbConnection accessEvvabexNewDb = new OleDbConnection(conn.getConn());
                using (accessEvvabexNewDb)
                {
                    using (OleDbCommand accessvCurrentIAEACom = new OleDbCommand("select max(submittedDate) from iaea288mbr where IAEAReportNumber = ? and iaeareportRIS = ? ", accessEvvabexNewDb))
                    {
                        accessvCurrentIAEACom.Parameters.AddWithValue("@ReportNumber", reportNumber);
                        accessvCurrentIAEACom.Parameters.AddWithValue("@ris", ris);
                        accessEvvabexNewDb.Open();
                        object obj = accessvCurrentIAEACom.ExecuteScalar();
                        // DBNull from MAX becomes a null DateTime? rather than being passed to
                        // Convert.ToDateTime.
                        submittedDt = (obj == DBNull.Value) ? (DateTime?)null : Convert.ToDateTime(obj);
                    }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("ERROR Occurred: " + ex.Message);
            }

            return submittedDt;
        }
        /// <summary>
        /// Returns the count that ExecuteNonQuery reports for the delete procedure, or 0 after a
        /// failure.
        /// </summary>
        public static int Delete288MBR(int reportNumber, string ris)
        {
            int rowsdeleted = 0;
            clsConn conn = new clsConn(); 
            try
            {
                OleDbConnection accessConn = new OleDbConnection(conn.getConn());
                using (accessConn)
                {
                    using (OleDbCommand accessvCurrentIAEACom = new OleDbCommand("Com_IAEA288N_MBRdelete", accessConn))
                    {
                        accessvCurrentIAEACom.CommandType = CommandType.StoredProcedure;
                        accessvCurrentIAEACom.CommandTimeout = 0;
                        accessvCurrentIAEACom.Parameters.AddWithValue("@ReportNumber", reportNumber);
                        accessvCurrentIAEACom.Parameters.AddWithValue("@RIS", ris);
                        accessConn.Open();
                        rowsdeleted = accessvCurrentIAEACom.ExecuteNonQuery();
                    }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("ERROR Occurred: " + ex.Message);
            }
            return rowsdeleted;
        }
    }
}
