/*
 * Runs the SSP_MaterialBalanceSetProcesses stored procedure from a SQL CLR procedure, passing the
 * run number, date and filter strings, and loads every result set into a DataSet. Each row is then
 * routed to a MaterialBalanceBusinessLogic instance by the flag in column 10: "Y" logs an error
 * and "C" clears one. Pending errors are saved at the end. The return value is 1 on success, or
 * -1, -2 or -3 for a failed query, row or save.
 */
using System;
using System.Data;
using Microsoft.SqlServer.Server;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using BusinessLogic;

namespace MaterialBalanceSetBasedProcesses
{
    public class MaterialBalanceSetProcesses
    {
        static int MaterialID;
        static int ProcessID;
        static int RowRunNumber;
        static DateTime RowWorkDate;
        static string TableName;

        [SqlProcedure]
        public static Int32 CalculateMaterialBalance(
            String ConnectionString,
            Int32 RunNumber,
            DateTime WorkDate,
            String MaterialBalanceProcessIDs,
            String MaterialTypes)
        {
            SqlPipe pipe = SqlContext.Pipe;
            SqlCommand cmd;
            SqlDataAdapter da;
            DataSet ds;
            MaterialBalanceBusinessLogic bl = new MaterialBalanceBusinessLogic();


            TableName = "MaterialBalanceProcessDetail";
            ds = new DataSet();
            cmd = new SqlCommand("Exec SSP_MaterialBalanceSetProcesses "
                                + "@MaterialBalanceProcessIDs, @RunNumber, @WorkDate, @MaterialTypes");
            // Size -1 declares nvarchar(max); a null argument is sent as DBNull.
            cmd.Parameters.Add("@MaterialBalanceProcessIDs", SqlDbType.NVarChar, -1).Value =
                (object)MaterialBalanceProcessIDs ?? DBNull.Value;
            cmd.Parameters.Add("@RunNumber", SqlDbType.Int).Value = RunNumber;
            // Only the date part goes to SQL, so 14:30 on a day becomes midnight; the business
            // logic still receives the full WorkDate.
            cmd.Parameters.Add("@WorkDate", SqlDbType.DateTime).Value = WorkDate.Date;
            cmd.Parameters.Add("@MaterialTypes", SqlDbType.NVarChar, -1).Value =
                (object)MaterialTypes ?? DBNull.Value;
            cmd.Connection = new SqlConnection(ConnectionString);
            da = new SqlDataAdapter(cmd);
            bl.MyConnectionString = ConnectionString;
            bl.MyRunNumber = RunNumber;
            bl.MyWorkdate = WorkDate;

            try
            {
                da.Fill(ds); 
            }
            catch (Exception ex)
            {
                // The failure text goes back to the calling client through the pipe.
                pipe.Send(ex.Message);
                return -1;
            }
            finally
            {
                da.Dispose();
                cmd.Connection.Close();
            }

            foreach (DataTable table in ds.Tables)
            {
                foreach (DataRow row in table.Rows)
                {
                    try
                    {
                        // Flags must match "Y" or "C" exactly and case-sensitively; any other
                        // value leaves the row untouched.
                        if (String.Compare(row[10].ToString(), "Y") == 0)
                        {
                            bl.LogMaterialBalanceError(row);
                        }
                        else if (String.Compare(row[10].ToString(), "C") == 0)
                        {
                            DataRow currentRow = row;
                            // A foreach variable cannot be passed by ref, so the row is copied
                            // into a local first.
                            bl.ClearMaterialBalanceError(ref currentRow);
                        }
                    }
                    catch (Exception)
                    {
                        // The first failing row stops the loop, and nothing is saved for the rows
                        // already handled.
                        return -2;
                    }
                }
            }

            // The save runs whenever at least one result set came back, even if it has no rows.
            if (ds.Tables.Count > 0)
            {
                try
                {
                    bl.SaveMaterialBalanceErrors();
                }
                catch (Exception)
                {
                    return -3;
                }
            }
            
            return 1;
        }
    }
}
