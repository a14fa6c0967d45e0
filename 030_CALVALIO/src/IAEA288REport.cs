/*
 * Reads, writes and tracks 288 report lines held in a database, keyed by a RIS value and a report
 * number. Most methods make their own OleDb connection from clsConn, run one query or stored
 * procedure and close it, while the bulk insert and the table-valued merges go through a SqlClient
 * connection from getSQLConn. IAEA288 is the main flow: a stored procedure generates lines for a
 * date range, BulkSave288Data copies them into IAEA288DataNew, and Get288Report reads the saved
 * report back. Forced reports live in IAEA288DataNewForce with an active flag, and the forced
 * count, insert, remove and list methods work on that table. Any exception inside a method's try
 * is shown in a message box, and execution then continues to that method's return.
 */
using System;
using System.Data;
using System.Data.OleDb;
using System.Data.SqlClient;
using System.Linq;
using System.Security.Cryptography;
using CALVALIO;
using System.Windows.Forms;
using System.Data.Common;
using System.Data.SqlTypes;


namespace CALVALIO
{
    /// <summary>
    /// Each call opens its own connection and keeps none open afterwards, so the only state shared
    /// between calls is the data in the database.
    /// </summary>
    public class IAEA288REport
    {
        /// <summary>
        /// Only BulkSave288Data reads this field; every other method creates a local clsConn.
        /// </summary>
        clsConn cCon = new clsConn();
       
        public static DateTime LstReconInv(string RIS)
        {
            clsConn con = new clsConn();
            DateTime dateStored = DateTime.MinValue;
            try
            {
                OleDbConnection MyConnection;
                MyConnection = new OleDbConnection(con.getConn());
                using (MyConnection)
                {
                    using (OleDbCommand OleDbCmd = new OleDbCommand("select max(InventoryDate) from InventoryReportDate where ris =  ? and generatedData != 'G' ", MyConnection))
                    {

                        OleDbCmd.CommandType = CommandType.Text;
                        OleDbCmd.CommandTimeout = 0;
                        OleDbCmd.Parameters.AddWithValue("@RIS", RIS);

                        MyConnection.Open();
                        // When no row matches, max() returns DBNull, which is not null. Its empty
                        // ToString() goes to TryParse, which fails and sets dateStored to
                        // DateTime.MinValue. MinValue is therefore the result both for "no
                        // matching rows" and for a failed query.
                        object result = OleDbCmd.ExecuteScalar();
                        if (result != null)
                            DateTime.TryParse(result.ToString(), out dateStored);
                        return dateStored;

                    }
                }

            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("ERROR Occurred: " + ex.Message);
            }
            return dateStored;
        }


        /// <summary>
        /// Returns the latest activitydate among transactions with Historical = 'T' whose transfer
        /// series has the RIS as either the shipper or the receiver.
        /// </summary>
        public static DateTime LstClosed(string RIS)
        {
            clsConn con = new clsConn();
            DateTime dateStored = DateTime.MinValue;
            try
            {
                OleDbConnection MyConnection;
                MyConnection = new OleDbConnection(con.getConn());
                using (MyConnection)
                {
                    using (OleDbCommand OleDbCmd = new OleDbCommand("select max(activitydate) from TransactionHeader th join transferseries ts on th.seriesid = ts.SeriesID " +
                        "where Historical = 'T' and(ts.ShipperRIS = ? or ts.ReceiverRIS = ?) ", MyConnection))
                    {

                        OleDbCmd.CommandType = CommandType.Text;
                        OleDbCmd.CommandTimeout = 0;
                        // Both placeholders take the same RIS value, so their order and names have
                        // no effect on the query.
                        OleDbCmd.Parameters.AddWithValue("@rRIS", RIS);
                        OleDbCmd.Parameters.AddWithValue("@sRIS", RIS);

                        MyConnection.Open();
                        // As in LstReconInv, no matching row gives DBNull, a failed parse and
                        // DateTime.MinValue.
                        object result = OleDbCmd.ExecuteScalar();
                        if (result != null)
                            DateTime.TryParse(result.ToString(), out dateStored);
                        return dateStored;

                    }
                }

            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("ERROR Occurred: " + ex.Message);
            }
            return dateStored;
        }
        /// <summary>
        /// Counts the active rows in IAEA288DataNewForce for the RIS. count(*) always yields a
        /// number, so the result is 0 when none exist or when the query fails.
        /// </summary>
        public static int getForcedCount(string RIS)
        {
            clsConn con = new clsConn();
            int count = 0;
            try
            {
                OleDbConnection MyConnection;
                MyConnection = new OleDbConnection(con.getConn());
                using (MyConnection)
                {
                    using (OleDbCommand OleDbCmd = new OleDbCommand("select count(*) from IAEA288DataNewForce where active = 1 and IAEAReportRIS = ? ", MyConnection))
                    {

                        OleDbCmd.CommandType = CommandType.Text;
                        OleDbCmd.CommandTimeout = 0;
                        OleDbCmd.Parameters.AddWithValue("@RIS", RIS);

                        MyConnection.Open();
                        object result = OleDbCmd.ExecuteScalar();
                        if (!(result is DBNull))
                            count = Convert.ToInt32(result);

                    }
                }

            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("ERROR Occurred: " + ex.Message);
            }
            return count;
        }

        /// <summary>
        /// Returns the highest iaeareportnumber whose lines include the material for the RIS, or 0
        /// when the material is in no report. For example, if material 7 appears in reports 3 and
        /// 5, the result is 5.
        /// </summary>
        public static int materialExists(string RIS, int materialID)
        {
            clsConn con = new clsConn();
            int count = 0;
            try
            {
                OleDbConnection MyConnection;
                MyConnection = new OleDbConnection(con.getConn());
                using (MyConnection)
                {
                    using (OleDbCommand OleDbCmd = new OleDbCommand("select max(iaeareportnumber) from IAEA288DataNew where IAEAReportRIS = ? and materialID = ?", MyConnection))
                    {

                        OleDbCmd.CommandType = CommandType.Text;
                        OleDbCmd.CommandTimeout = 0;
                        OleDbCmd.Parameters.AddWithValue("@RIS", RIS);
                        OleDbCmd.Parameters.AddWithValue("@MaterialID", materialID);

                        MyConnection.Open();
                        object result = OleDbCmd.ExecuteScalar();
                        // max() over no rows gives DBNull, which leaves count at 0.
                        if (!(result is DBNull))
                            count = Convert.ToInt32(result);

                    }
                }

            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("ERROR Occurred: " + ex.Message);
            }
            return count;
        }

        /// <summary>
        /// Returns the highest ReportNumber registered for the RIS in the 'ICR-288' report group.
        /// It returns 0 when none is registered or the query fails.
        /// </summary>
        public static int GetLast288(string RIS)
        {
            clsConn con = new clsConn();
            int count = 0;
            try
            {
                OleDbConnection MyConnection;
                MyConnection = new OleDbConnection(con.getConn());
                using (MyConnection)
                {
                    using (OleDbCommand OleDbCmd = new OleDbCommand("select max(ReportNumber) from IAEA2015ReportNumber  where RIS = ? and reportgroup = 'ICR-288' ", MyConnection))
                    {

                        OleDbCmd.CommandType = CommandType.Text;
                        OleDbCmd.CommandTimeout = 0;
                        OleDbCmd.Parameters.AddWithValue("@RIS", RIS);

                        MyConnection.Open();
                        object result = OleDbCmd.ExecuteScalar();
                        if (!(result is DBNull))
                            count = Convert.ToInt32(result);

                    }
                }

            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("ERROR Occurred: " + ex.Message);
            }
            return count;
        }

        /// <summary>
        /// Generates report lines through Com_IAEA288_N for the date range and RIS, saves them, and
        /// returns the saved report as Get288Report reads it back. Returns null when dt has no
        /// rows, which is also the case when the catch below caught a failure before Fill.
        /// </summary>
        public DataTable IAEA288(DateTime startDate, DateTime endDate, string RIS)
        {
            clsConn con = new clsConn();
            DataTable dt = new DataTable();
            try
            {
                OleDbConnection MyConnection;
                MyConnection = new OleDbConnection(con.getConn());
                using (MyConnection)
                {
                    using (OleDbCommand OleDbCmd = new OleDbCommand("Com_IAEA288_N", MyConnection))
                    {
                        using (OleDbDataAdapter OleDb_Adapt = new OleDbDataAdapter(OleDbCmd))
                        {
                            OleDbCmd.CommandType = CommandType.StoredProcedure;
                            OleDbCmd.CommandTimeout = 0;
                            OleDbCmd.Parameters.AddWithValue("@startDate", startDate);
                            OleDbCmd.Parameters.AddWithValue("@endDate", endDate);
                            OleDbCmd.Parameters.AddWithValue("@RIS", RIS);

                            MyConnection.Open();
                            OleDbCmd.ExecuteNonQuery();
                            OleDb_Adapt.Fill(dt);

                        }
                    }

                }
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("ERROR Occurred: " + ex.Message);

            }
            // The rows are saved before the report is read back, so Get288Report finds them in
            // IAEA288DataNew.
            if (dt.Rows.Count > 0)
            {
                BulkSave288Data(dt, "IAEA288DataNew");

                int reportNumber;

                // Only the first row's IAEAReportNumber is read, and it is used for the whole
                // read-back. If it doesn't parse, reportNumber is 0.
                int.TryParse(dt.Rows[0]["IAEAReportNumber"].ToString(),out reportNumber);

                // Only the number and the RIS are passed, so ship, rec, batch and transfer keep
                // their empty defaults.
                return Get288Report(reportNumber, RIS);
            }
            else
                return null;
        }

        /// <summary>
        /// Appends every row of dt to the table named dbName with SqlBulkCopy, copying only the
        /// columns whose names also exist in that table. Returns true on success and false after
        /// showing a message box.
        /// </summary>
        public bool BulkSave288Data(DataTable dt, string dbName)
        {
            try
            {

                DataSet ds = new DataSet();
                OleDbConnection MyConnection;
                MyConnection = new OleDbConnection(cCon.getConn());
                using (MyConnection)
                {
                    // For IAEA288DataNewForce, every row with active = 1 is deleted first. The
                    // statement has no RIS filter, so this clears the active rows for all RIS
                    // values before the copy.
                    if (dbName == "IAEA288DataNewForce")
                    {
                        using (OleDbCommand OleDbCmd = new OleDbCommand("delete from IAEA288DataNewForce where active  = 1 ", MyConnection))
                        {
                            using (OleDbDataAdapter OleDb_Adapt = new OleDbDataAdapter(OleDbCmd))
                            {
                                OleDbCmd.CommandType = CommandType.Text;
                                OleDbCmd.CommandTimeout = 0;

                                MyConnection.Open();
                                OleDbCmd.ExecuteNonQuery();
                            }
                        }
                    }
                }

                // A second connection reads one row of the destination only to learn its column
                // names; the row's data is not used. dbName is placed directly into the SQL text,
                // so it must be a table name.
                MyConnection = new OleDbConnection(cCon.getConn());
                using (MyConnection)
                {
                    using (OleDbCommand OleDbCmd = new OleDbCommand("Select top 1 * from " + dbName, MyConnection))
                    {
                        using (OleDbDataAdapter OleDb_Adapt = new OleDbDataAdapter(OleDbCmd))
                        {
                            OleDbCmd.CommandType = CommandType.Text;
                            OleDbCmd.CommandTimeout = 0;

                            MyConnection.Open();
                            OleDbCmd.ExecuteNonQuery();
                            // Fill builds ds.Tables[0] with the destination's columns even when
                            // the table has no rows.
                            OleDb_Adapt.Fill(ds);
                        }
                    }
                }

                clsConn con = new clsConn();
                SqlConnection destination = new SqlConnection(con.getSQLConn());
                SqlBulkCopy bc = new SqlBulkCopy(destination);
                bc.DestinationTableName = dbName;

                // Maps columns by name. A dt column is mapped only if the destination has a column
                // of that name, and the mapping uses the destination's spelling. Example: if dt
                // has columns A, B and C and the destination has A, B and D, two mappings are
                // added. C is not copied, and D gets no value from dt.
                for (int i = 0; i < dt.Columns.Count; i++)
                {
                    string columnName = dt.Columns[i].ToString();
                    if (ds.Tables[0].Columns.Contains(columnName))
                    {
                        int colindex = ds.Tables[0].Columns.IndexOf(columnName);
                        string destinationColumnName = ds.Tables[0].Columns[colindex].ToString();
                        bc.ColumnMappings.Add(destinationColumnName, destinationColumnName);
                    }
                }
                // The SqlClient connection is opened only here, after all mappings are set;
                // WriteToServer then sends every row of dt.
                destination.Open();
                bc.WriteToServer(dt);
                destination.Close();
                return true;
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("ERROR Occurred Saving To Database: " + ex.Message);
                return false;
            }
        }

        public static bool Merge288Report(DataTable dt, string dbName)
        {
            clsConn con = new clsConn();
            SqlConnection cn = new SqlConnection(con.getSQLConn());
            try
            {

                // The using disposes cn on every path, including when an exception is caught
                // below.
                using (cn)
                {
                    if (dbName == "IAEA288DataNewForce")
                    {

                        using (SqlCommand sf = new SqlCommand("Com_IAEA288N_mergeForced", cn))
                        {
                            using (SqlDataAdapter sq = new SqlDataAdapter(sf))
                            {
                                sf.CommandType = CommandType.StoredProcedure;
                                sf.CommandTimeout = 0;
                                // A DataTable passed as a Structured parameter is matched to the
                                // server's table type by column position, so dt's columns must
                                // follow that type's order.
                                SqlParameter parameter = sf.Parameters.AddWithValue("@tvp288", dt);
                                parameter.SqlDbType = SqlDbType.Structured;
                                cn.Open();
                                sf.ExecuteNonQuery();
                            }
                        }

                    }
                    else
                    {
                        using (SqlCommand sqC = new SqlCommand("Com_IAEA288N_merge", cn))
                        {
                            using (SqlDataAdapter sq = new SqlDataAdapter(sqC))
                            {
                                sqC.CommandType = CommandType.StoredProcedure;
                                sqC.CommandTimeout = 0;
                                SqlParameter parameter = sqC.Parameters.AddWithValue("@tvp288", dt);
                                parameter.SqlDbType = SqlDbType.Structured;
                                cn.Open();
                                sqC.ExecuteNonQuery();
                            }
                        }
                    }

                }
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("ERROR Occurred: " + ex.Message);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Runs Com_IAEA288N_GenLine for one material and RIS and returns the first result set.
        /// </summary>
        public static DataTable GenLineByMaterial(int MaterialID, string RIS)
        {
            clsConn con = new clsConn();
            DataSet dAdapt = new DataSet();
            try
            {
                OleDbConnection MyConnection;
                MyConnection = new OleDbConnection(con.getConn());
                using (MyConnection)
                {
                    using (OleDbCommand OleDbCmd = new OleDbCommand("Com_IAEA288N_GenLine", MyConnection))
                    {
                        using (OleDbDataAdapter OleDb_Adapt = new OleDbDataAdapter(OleDbCmd))
                        {
                            OleDbCmd.CommandType = CommandType.StoredProcedure;
                            OleDbCmd.CommandTimeout = 0;
                            OleDbCmd.Parameters.AddWithValue("@MaterialID", MaterialID);
                            OleDbCmd.Parameters.AddWithValue("@RIS", RIS);

                            MyConnection.Open();
                            OleDbCmd.ExecuteNonQuery();
                            OleDb_Adapt.Fill(dAdapt);

                        }
                    }

                }
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("ERROR Occurred: " + ex.Message);
            }
            return dAdapt.Tables[0];
        }

        /// <summary>
        /// Searches report lines through Com_IAEA288N_search. Every filter is optional, and its
        /// default (0 or an empty string) is sent as a plain value rather than DBNull, so the
        /// procedure decides how defaults filter.
        /// </summary>
        public static DataTable Get288Report(int reportNumber = 0, string ris = "", string ship = "", string rec = "", string batch = "", string transfer = "")
        {
            clsConn con = new clsConn();
            DataSet dAdapt = new DataSet();
            try
            {
                OleDbConnection MyConnection;
                MyConnection = new OleDbConnection(con.getConn());
                using (MyConnection)
                {
                    using (OleDbCommand OleDbCmd = new OleDbCommand("Com_IAEA288N_search", MyConnection))
                    {
                        using (OleDbDataAdapter OleDb_Adapt = new OleDbDataAdapter(OleDbCmd))
                        {
                            OleDbCmd.CommandType = CommandType.StoredProcedure;
                            OleDbCmd.CommandTimeout = 0;
                            // OleDb passes stored-procedure parameters by position, so the order
                            // of these six lines must match the procedure's parameter order.
                            OleDbCmd.Parameters.AddWithValue("@IAEAReportNumber", reportNumber);
                            OleDbCmd.Parameters.AddWithValue("@RIS", ris);
                            OleDbCmd.Parameters.AddWithValue("@shipRIS", ship);
                            OleDbCmd.Parameters.AddWithValue("@recRIS", rec);
                            OleDbCmd.Parameters.AddWithValue("@batch", batch);
                            OleDbCmd.Parameters.AddWithValue("@Transfer", transfer);

                            MyConnection.Open();
                            OleDbCmd.ExecuteNonQuery();
                            OleDb_Adapt.Fill(dAdapt);

                        }
                    }

                }
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("ERROR Occurred: " + ex.Message);
            }
            return dAdapt.Tables[0];
        }

        /// <summary>
        /// Calls Com_IAEA288N_removeForced for the RIS. Nothing is returned, and a failure only
        /// shows a message.
        /// </summary>
        public void RemoveForced(string RIS)
        {
            clsConn con = new clsConn();
            try
            {
                OleDbConnection MyConnection;
                MyConnection = new OleDbConnection(con.getConn());
                using (MyConnection)
                {
                    using (OleDbCommand OleDbCmd = new OleDbCommand("Com_IAEA288N_removeForced", MyConnection))
                    {
                        using (OleDbDataAdapter OleDb_Adapt = new OleDbDataAdapter(OleDbCmd))
                        {
                            OleDbCmd.CommandType = CommandType.StoredProcedure;
                            OleDbCmd.Parameters.AddWithValue("@RIS", RIS);
                            OleDbCmd.CommandTimeout = 0;

                            MyConnection.Open();
                            OleDbCmd.ExecuteNonQuery();
                        }
                    }

                }
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("ERROR Occurred: " + ex.Message);
            }
        }

        /// <summary>
        /// Gets the next forced number from GetForcedReportNumber and passes it to
        /// Com_IAEA288N_InsertForced. Returns the number the procedure sends back, or the fetched
        /// number when the procedure returns DBNull.
        /// </summary>
        public int InsertForced( string RIS)
        {
            clsConn con = new clsConn();
            int reportNumber = 0;
            try
            {
                // The number is fetched over its own connection before the insert's connection
                // opens, so the two steps are separate round trips.
                reportNumber = GetForcedReportNumber(RIS);
                OleDbConnection MyConnection;
                MyConnection = new OleDbConnection(con.getConn());
                using (MyConnection)
                {
                    using (OleDbCommand OleDbCmd = new OleDbCommand("Com_IAEA288N_InsertForced", MyConnection))
                    {
                        using (OleDbDataAdapter OleDb_Adapt = new OleDbDataAdapter(OleDbCmd))
                        {
                            OleDbCmd.CommandType = CommandType.StoredProcedure;
                            OleDbCmd.Parameters.AddWithValue("@RIS", RIS);
                            OleDbCmd.Parameters.AddWithValue("@reportNumber", reportNumber);
                            OleDbCmd.CommandTimeout = 0;

                            MyConnection.Open();
                            // If the procedure returns no result set, ExecuteScalar gives null.
                            // That passes the DBNull test, and Convert.ToInt32 turns it into 0.
                            object result = OleDbCmd.ExecuteScalar();
                            if (!(result is DBNull))
                                reportNumber = Convert.ToInt32(result);

                        }
                    }

                }
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("ERROR Occurred: " + ex.Message);
            }
            return reportNumber;
        }

        /// <summary>
        /// Asks Com_IAEA288N_GetNextForcedRepNumber for the next forced report number for the RIS.
        /// Returns 0 when the procedure returns DBNull or the call fails.
        /// </summary>
        public static int GetForcedReportNumber(string RIS)
        {
            clsConn con = new clsConn();
            int reportNumber = 0;
            try
            {
                OleDbConnection MyConnection;
                MyConnection = new OleDbConnection(con.getConn());
                using (MyConnection)
                {
                    using (OleDbCommand OleDbCmd = new OleDbCommand("Com_IAEA288N_GetNextForcedRepNumber", MyConnection))
                    {
                        using (OleDbDataAdapter OleDb_Adapt = new OleDbDataAdapter(OleDbCmd))
                        {
                            OleDbCmd.CommandType = CommandType.StoredProcedure;
                            OleDbCmd.Parameters.AddWithValue("@RIS", RIS);
                            OleDbCmd.CommandTimeout = 0;

                            MyConnection.Open();
                            object result = OleDbCmd.ExecuteScalar();
                            if (!(result is DBNull))
                                reportNumber = Convert.ToInt32(result);

                        }
                    }
                }
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("ERROR Occurred: " + ex.Message);
            }
            return reportNumber;
        }

        public void Delete288Line(int ReportID)
        {
            clsConn con = new clsConn();
            try
            {
                OleDbConnection MyConnection;
                MyConnection = new OleDbConnection(con.getConn());
                using (MyConnection)
                {
                    using (OleDbCommand OleDbCmd = new OleDbCommand("delete from IAEA288DataNew where IAEAReportID = ?", MyConnection))
                    {

                        OleDbCmd.CommandType = CommandType.Text;
                        OleDbCmd.CommandTimeout = 0;
                        OleDbCmd.Parameters.AddWithValue("@ReportNumber", ReportID);

                        MyConnection.Open();
                        OleDbCmd.ExecuteNonQuery();

                    }
                }

            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("ERROR Occurred: " + ex.Message);
            }
        }

        /// <summary>
        /// Runs Com_IAEA288N_renumber for a report number and RIS; nothing is returned to the
        /// caller.
        /// </summary>
        public static void Renumber(int reportNumber, string RIS)
        {
            clsConn con = new clsConn();
            try
            {
                OleDbConnection MyConnection;
                MyConnection = new OleDbConnection(con.getConn());
                using (MyConnection)
                {
                    using (OleDbCommand OleDbCmd = new OleDbCommand("Com_IAEA288N_renumber", MyConnection))
                    {
                        using (OleDbDataAdapter OleDb_Adapt = new OleDbDataAdapter(OleDbCmd))
                        {
                            OleDbCmd.CommandType = CommandType.StoredProcedure;
                            OleDbCmd.CommandTimeout = 0;
                            OleDbCmd.Parameters.AddWithValue("@IAEAReportNumber", reportNumber);
                            OleDbCmd.Parameters.AddWithValue("@RIS", RIS);

                            MyConnection.Open();
                            OleDbCmd.ExecuteNonQuery();

                        }
                    }

                }
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("ERROR Occurred: " + ex.Message);
            }
        }

        /// <summary>
        /// Sets submittedDate to the database server's getdate() on every line of the given report
        /// and RIS. is288Closed reads this value back.
        /// </summary>
        public static void Update288SubmittedDate(int reportNumber, string RIS)
        {
            clsConn con = new clsConn();
            try
            {
                OleDbConnection MyConnection;
                MyConnection = new OleDbConnection(con.getConn());
                using (MyConnection)
                {
                    // CommandType stays at its default Text and CommandTimeout at its default of
                    // 30 seconds, unlike the commands that set 0 for no time limit.
                    using (OleDbCommand OleDbCmd = new OleDbCommand("Update  IAEA288DataNew set submittedDate = getdate() where IAEAReportNumber =  ? and IAEAREportRIS = ?", MyConnection))
                    {
                        using (OleDbDataAdapter OleDb_Adapt = new OleDbDataAdapter(OleDbCmd))
                        {
                            OleDbCmd.Parameters.AddWithValue("@ReportNumber", reportNumber);
                            OleDbCmd.Parameters.AddWithValue("@RIS", RIS);

                            MyConnection.Open();
                            OleDbCmd.ExecuteNonQuery();

                        }
                    }
                }

            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("ERROR Occurred: " + ex.Message);
            }
        }

        /// <summary>
        /// Returns the latest submittedDate across the report's lines. Returns null when no line
        /// has one, when no line matches, or when the query fails. Example: after
        /// Update288SubmittedDate(4, ris), is288Closed(4, ris) returns that timestamp.
        /// </summary>
        public static DateTime? is288Closed(int reportNumber, string ris)
        {
            clsConn con = new clsConn();
            DateTime? isSubmitted = null;
            try
            {
                OleDbConnection MyConnection;
                MyConnection = new OleDbConnection(con.getConn());
                using (MyConnection)
                {
                    using (OleDbCommand OleDbCmd = new OleDbCommand("select max(submittedDate) from IAEA288DataNew where IAEAReportNumber = ? and iaeareportRIS = ? ", MyConnection))
                    {
                        OleDbCmd.Parameters.AddWithValue("@ReportNumber", reportNumber);
                        OleDbCmd.Parameters.AddWithValue("@ris", ris);

                        MyConnection.Open();
                        object result = OleDbCmd.ExecuteScalar();
                        // max() ignores NULL submittedDate values, so a single submitted line is
                        // enough for a non-null result.
                        isSubmitted = result == DBNull.Value ? (DateTime?)null : Convert.ToDateTime(result);

                    }
                }
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("ERROR Occurred: " + ex.Message);
            }
            return isSubmitted;
        }

    /// <summary>
    /// Runs Com_IAEA288N_delete and returns the rows-affected count from ExecuteNonQuery. The count
    /// stays 0 if the call fails.
    /// </summary>
    public static int Delete288Report(int reportNumber, string ris)
        {
            int rCount = 0;
            clsConn con = new clsConn();
            try
            {
                OleDbConnection MyConnection;
                MyConnection = new OleDbConnection(con.getConn());
                using (MyConnection)
                {
                    using (OleDbCommand OleDbCmd = new OleDbCommand("Com_IAEA288N_delete", MyConnection))
                    {

                        OleDbCmd.CommandType = CommandType.StoredProcedure;
                        OleDbCmd.CommandTimeout = 0;
                        OleDbCmd.Parameters.AddWithValue("@ReportNumber", reportNumber);
                        OleDbCmd.Parameters.AddWithValue("@RIS", ris);

                        MyConnection.Open();
                        rCount = OleDbCmd.ExecuteNonQuery();

                    }
                }

            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("ERROR Occurred: " + ex.Message);
            }
            return rCount;
        }

        /// <summary>
        /// Returns every column of the active forced rows for the RIS, the same set that
        /// getForcedCount counts.
        /// </summary>
        public static DataTable getForcedReports(string ris)
        {
            clsConn con = new clsConn();
            DataSet dAdapt = new DataSet();
            try
            {
                OleDbConnection MyConnection;
                MyConnection = new OleDbConnection(con.getConn());
                using (MyConnection)
                {
                    using (OleDbCommand OleDbCmd = new OleDbCommand("select * from IAEA288DataNewForce where active = 1 and IAEAReportRIS = ?", MyConnection))
                    {
                        using (OleDbDataAdapter OleDb_Adapt = new OleDbDataAdapter(OleDbCmd))
                        {
                            OleDbCmd.CommandType = CommandType.Text;
                            OleDbCmd.CommandTimeout = 0;
                            OleDbCmd.Parameters.AddWithValue("@RIS", ris);

                            MyConnection.Open();
                            OleDbCmd.ExecuteNonQuery();
                            OleDb_Adapt.Fill(dAdapt);

                        }
                    }

                }
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("ERROR Occurred: " + ex.Message);
            }
            return dAdapt.Tables[0];
        }

        /// <summary>
        /// Sets VersionStatus to 'I' on each TransactionHeader whose VersionID appears on a line of
        /// the given report and RIS.
        /// </summary>
        public static void Update288Version(int reportNumber, string RIS)
        {
            clsConn con = new clsConn();
            try
            {
                OleDbConnection MyConnection;
                MyConnection = new OleDbConnection(con.getConn());
                using (MyConnection)
                {
                    // The subquery reads IAEA288DataNew when it runs, so only headers whose lines
                    // are still stored for that report number and RIS are updated.
                    using (OleDbCommand OleDbCmd = new OleDbCommand("update TransactionHeader set VersionStatus='I' where VersionID in (select VersionID from IAEA288DataNew where IAEAReportNumber = ? and IAEAREportRIS = ?)", MyConnection))
                    {
                        using (OleDbDataAdapter OleDb_Adapt = new OleDbDataAdapter(OleDbCmd))
                        {
                            OleDbCmd.Parameters.AddWithValue("@ReportNumber", reportNumber);
                            OleDbCmd.Parameters.AddWithValue("@RIS", RIS);

                            MyConnection.Open();
                            OleDbCmd.ExecuteNonQuery();

                        }
                    }
                }

            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("ERROR Occurred: " + ex.Message);
            }
        }

    }
}
