/*
 * Runs as a SQL CLR stored procedure that executes SSP_InventorySetProcesses with the given
 * filters and loads every result set it returns into a DataSet. Each row is then routed by the
 * flag in column 13: "Y" rows go to LogInventoryError, "C" rows to ClearInventoryError, and rows
 * with any other value are skipped. SaveInventoryErrors runs last, and only when at least one
 * table was loaded. Failures of the query or of the save are sent to the client through
 * SqlContext.Pipe instead of being thrown.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using Microsoft.SqlServer.Server;
using BusinessLogic;

namespace InventorySetBasedProcesses
{
    public class InventorySetProcesses
    {
        private static int MaterialID;
        private static int ProcessID;
        private static int RowRunNumber;
        private static DateTime RowWorkDate;

        public InventorySetProcesses()
        {
        }

        [Microsoft.SqlServer.Server.SqlProcedure()]
        public static void InventoriesSetProcesses(string ConnectionString, int RunNumber, DateTime WorkDate, string InventoryProcessIDs, string MaterialTypes)
        {
            InventoryBusinessLogic biInventoryBusinessLogic = new InventoryBusinessLogic();

            System.Data.DataSet DaSetBasedInventory;
            string CallString;
            SqlCommand cmd;
            SqlPipe Pipe = SqlContext.Pipe;

            DaSetBasedInventory = new System.Data.DataSet();

            cmd = new SqlCommand(
                "Exec SSP_InventorySetProcesses @InventoryProcessIDs, @RunNumber, @WorkDate, @MaterialTypes");
            // SqlClient treats a parameter whose value is null as not supplied, so a null argument
            // is sent as DBNull.Value to pass SQL NULL.
            cmd.Parameters.AddWithValue("@InventoryProcessIDs", (object)InventoryProcessIDs ?? DBNull.Value);
            cmd.Parameters.AddWithValue("@RunNumber", RunNumber);
            // The date is sent as a typed date value without its time part, so no text format
            // has to be parsed.
            cmd.Parameters.AddWithValue("@WorkDate", WorkDate.Date);
            cmd.Parameters.AddWithValue("@MaterialTypes", (object)MaterialTypes ?? DBNull.Value);

            cmd.Connection = new System.Data.SqlClient.SqlConnection(ConnectionString);

            SqlDataAdapter adapter = new SqlDataAdapter(cmd);

            biInventoryBusinessLogic.MyConnectionString = ConnectionString;
            biInventoryBusinessLogic.MyRunNumber = RunNumber;
            biInventoryBusinessLogic.MyWorkdate = WorkDate;
            CallString = "";

            try
            {
                // Fill opens the closed connection and closes it again afterwards. If it throws,
                // only the message reaches the client and processing continues with whatever
                // tables were loaded.
                adapter.Fill(DaSetBasedInventory);
            }
            catch (Exception e)
            {
                Pipe.Send(e.Message);
            }
            finally
            {
                cmd.Connection.Close();
                adapter.Dispose();
            }

            foreach (DataTable oTable in DaSetBasedInventory.Tables)
            {
                foreach (DataRow oRow in oTable.Rows)
                {
                    if (oRow[13].ToString() == "Y") // Error
                    {
                        // Exceptions from logging are swallowed, so one failing row does not stop
                        // the remaining rows from being processed.
                        try
                        {
                            biInventoryBusinessLogic.LogInventoryError(oRow);
                        }
                        catch (Exception)
                        {
                        }
                    }
                    else if (oRow[13].ToString() == "C") // Clear this error
                    {
                        // A foreach iteration variable cannot be passed by ref, so the row is
                        // first copied into a local.
                        DataRow clearRow = oRow;
                        biInventoryBusinessLogic.ClearInventoryError(ref clearRow);
                    }
                }
            }

            if (DaSetBasedInventory.Tables.Count > 0)
            {
                try
                {
                    biInventoryBusinessLogic.SaveInventoryErrors();
                }
                catch (Exception ex3)
                {
                    Pipe.Send(ex3.Message);
                }
            }
        }
    }
}
