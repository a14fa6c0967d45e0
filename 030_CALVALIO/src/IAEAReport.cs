/*
 * Looks up report metadata over OleDb: the column layout of a named table, the selected IAEA
 * entries, and the report-number statistics rows, which it also inserts and updates through stored
 * procedures. Each method opens and disposes its own connection from clsConn. Every method except
 * getDataTypes shows errors in a message box and returns an empty table or nothing. getDataTypes
 * lets exceptions reach its caller.
 */
using System;
using System.Windows.Forms;
using System.Data;
using System.Data.OleDb; 
using System.Text.RegularExpressions;

namespace CALVALIO
{
    public class IAEAReport
    {
        /// <summary>
        /// Returns a table with dbname's columns and at most one row, so callers can read each
        /// column's .NET DataType. A null name, or one with any character besides letters, digits,
        /// underscores, dots and brackets, returns an empty table without opening a connection. For
        /// example, 'dbo.[Items]' is queried, while 'my table' is rejected because of its space.
        /// </summary>
        public static DataTable getDataTypes(string dbname)
        {
            DataTable sapDB = new DataTable();
            if (dbname == null || !Regex.IsMatch(dbname, @"^[\w\.\[\]]+$"))
                return sapDB;
            clsConn conn = new clsConn();           
            OleDbConnection accessEvvabexNewConn = new OleDbConnection(conn.getConn());
            accessEvvabexNewConn =  new OleDbConnection(conn.getConn());
            using (accessEvvabexNewConn)
            {
                // The table name is joined into the SQL text because a table name cannot be a
                // parameter, and the regex check above limits which names can reach it.
                using (OleDbCommand accessvCurrentIAEACom = new OleDbCommand("Select top 1 * from " + dbname, accessEvvabexNewConn))
                using (OleDbDataAdapter sda = new OleDbDataAdapter(accessvCurrentIAEACom))
                {
                    accessvCurrentIAEACom.CommandType = CommandType.Text;
                    accessvCurrentIAEACom.CommandTimeout = 0;
                    accessEvvabexNewConn.Open();
                    accessvCurrentIAEACom.ExecuteNonQuery();
                    // Fill builds the columns from the result's schema and adds at most one row.
                    sda.Fill(sapDB);


                }
            }
                  
            return sapDB;
        }

        /// <summary>
        /// Returns the rows of the Get_IAEASelected procedure, or an empty table after an error.
        /// </summary>
        public static DataTable GetSelected()
        {
            clsConn conn = new clsConn();            
            DataTable dt = new DataTable();

            try
            {
                OleDbConnection accessEvvabexNewDb = new OleDbConnection(conn.getConn());
                using (accessEvvabexNewDb)
                {
                    using (OleDbCommand accessvCurrentIAEACom = new OleDbCommand("Get_IAEASelected", accessEvvabexNewDb))                    
                    using (OleDbDataAdapter sda = new OleDbDataAdapter(accessvCurrentIAEACom))
                    {
                        accessvCurrentIAEACom.CommandType = CommandType.StoredProcedure;
                        accessvCurrentIAEACom.CommandTimeout = 0;
                        accessEvvabexNewDb.Open();
                        accessvCurrentIAEACom.ExecuteNonQuery();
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
        /// Adds one statistics record for a report through Com_AddIAEA2015Data. Errors are shown
        /// but not passed on, so the caller cannot tell whether the insert happened.
        /// </summary>
        public static void insertRepNumberStats(string ris, int numberofLines, string reportName, int reportNumber, DateTime beginDate, DateTime endDate, string notes, int NoLines = 0)
        {
            clsConn conn = new clsConn();

            try
            {
                OleDbConnection accessConn = new OleDbConnection(conn.getConn());
                using (accessConn)
                {
                    using (OleDbCommand accessvCurrentIAEACom = new OleDbCommand("Com_AddIAEA2015Data", accessConn))
                    using (OleDbDataAdapter accessSDA = new OleDbDataAdapter(accessvCurrentIAEACom))
                    {
                        accessvCurrentIAEACom.CommandType = CommandType.StoredProcedure;
                        accessvCurrentIAEACom.CommandTimeout = 0;
                        // OleDb binds these by position, so the order name, RIS, number, line
                        // count, notes, start date, end date must follow the procedure's declared
                        // parameter order.
                        accessvCurrentIAEACom.Parameters.AddWithValue("@ReportName", reportName);
                        accessvCurrentIAEACom.Parameters.AddWithValue("@RIS", ris);
                        accessvCurrentIAEACom.Parameters.AddWithValue("@ReportNumber", reportNumber);
                        accessvCurrentIAEACom.Parameters.AddWithValue("@NumberOfLines", numberofLines);
                        accessvCurrentIAEACom.Parameters.AddWithValue("@Notes", notes);
                        accessvCurrentIAEACom.Parameters.AddWithValue("@StartDate", beginDate);
                        accessvCurrentIAEACom.Parameters.AddWithValue("@EndDate", endDate);
                        accessConn.Open();
                        accessvCurrentIAEACom.ExecuteNonQuery();
                    }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("ERROR Occurred: " + ex.Message);
            } 
        }

        /// <summary>
        /// Writes new line counts and the report group to the statistics record for this RIS and
        /// report number.
        /// </summary>
        public static void updateRepNumberStats(string ris, int numberofLines, int totalLines, int reportNumber, string reportGroup)
        {
            clsConn conn = new clsConn();

            try
            {
                OleDbConnection accessConn = new OleDbConnection(conn.getConn());
                using (accessConn)
                {
                    using (OleDbCommand accessvCurrentIAEACom = new OleDbCommand("Com_UpdateIAEA2015Data", accessConn))
                    using (OleDbDataAdapter accessSDA = new OleDbDataAdapter(accessvCurrentIAEACom))
                    {
                        accessvCurrentIAEACom.CommandType = CommandType.StoredProcedure;
                        accessvCurrentIAEACom.CommandTimeout = 0;
                        
                        accessvCurrentIAEACom.Parameters.AddWithValue("@RIS", ris);
                        accessvCurrentIAEACom.Parameters.AddWithValue("@ReportNumber", reportNumber);
                        accessvCurrentIAEACom.Parameters.AddWithValue("@NumberOfLines", numberofLines);
                        
                        accessvCurrentIAEACom.Parameters.AddWithValue("@totalLines", totalLines);
                        // A null reportGroup is sent as DBNull.Value, because a parameter whose
                        // Value is a null reference is not sent as SQL NULL.
                        accessvCurrentIAEACom.Parameters.AddWithValue("@ReportGroup", (object)reportGroup ?? DBNull.Value);


                        accessConn.Open();
                        accessvCurrentIAEACom.ExecuteNonQuery();
                    }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("ERROR Occurred: " + ex.Message);
            } 
        }
        /// <summary>
        /// Lists statistics rows with the newest report number first. RIS "207" is a special case
        /// that selects every row whose ReportGroup is 'ICR-207', whatever its RIS; any other value
        /// filters on RIS.
        /// </summary>
        public static DataTable GetReportNumbers(string RIS)
        {
            clsConn conn = new clsConn();
            DataTable dt = new DataTable();
            string SQLStr = "";
            if (RIS == "207")
                SQLStr = "select * from IAEA2015ReportNumber where ReportGroup = 'ICR-207' order by ReportNumber Desc";
            else            
                SQLStr = "select* from IAEA2015ReportNumber where RIS = ? order by ReportNumber Desc";
            try
            {
                OleDbConnection accessEvvabexNewDb = new OleDbConnection(conn.getConn());
                using (accessEvvabexNewDb)
                {
                    using (OleDbCommand accessvCurrentIAEACom = new OleDbCommand(SQLStr, accessEvvabexNewDb))                   
                    using (OleDbDataAdapter sda = new OleDbDataAdapter(accessvCurrentIAEACom))
                    {
                        accessvCurrentIAEACom.CommandType = CommandType.Text;
                        accessvCurrentIAEACom.CommandTimeout = 0;
                        accessvCurrentIAEACom.Parameters.AddWithValue("@RIS", RIS);
                        accessEvvabexNewDb.Open();
                        accessvCurrentIAEACom.ExecuteNonQuery();
                        sda.Fill(dt);
                    }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("ERROR Occurred: " + ex.Message);
            }

            // After an error, dt is returned empty or partly filled.
            return dt;
        }

    }
}
