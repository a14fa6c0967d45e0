/*
 * Runs as a SQL Server CLR stored procedure that executes SSP_TransactionSetProcesses for a run
 * number and work date, reads its result sets, and passes flagged rows to
 * TransactionBusinessLogic. Rows marked "Y" are echoed to the client pipe and logged, rows marked
 * "C" are handed over for clearing, and the collected errors are then saved. The return value
 * tells which stage failed: -1 query, -2 row handling, -3 save, or 1 for success.
 */
using System;
using System.Data;
using Microsoft.SqlServer.Server;
using System.Data.SqlClient;
using BusinessLogic;

namespace TransactoinSetBasedProcesses
{
    public class TransactionSetBasedProcesses
    {

        private static int SeriesID;
        private static int VersionID;
        private static int ProcessID;
        private static int RowRunNumber;
        private static DateTime RowWorkDate;
        private static string TableName;

        [SqlProcedure()]
        public static int TransactionsSetProcesses(string ConnectionString, int RunNumber, DateTime WorkDate)
        {
            TransactionBusinessLogic TransactionProcesses = new TransactionBusinessLogic();

            DataSet Results;
            SqlDataAdapter ResultsAdapter;
            string ErrorMessage;
            SqlCommand TransactionCommand;

            TableName = "TransactionProcessDetail";

            SqlPipe ResultsPipe = SqlContext.Pipe;

            Results = new DataSet();
            TransactionCommand = new SqlCommand("Exec SSP_TransactionSetProcesses @RunNumber , @WorkDate");
            TransactionCommand.Parameters.AddWithValue("@RunNumber", RunNumber);
            // The work date is sent as a typed date value (time part dropped), so its meaning
            // does not depend on the client's culture or the server's date settings.
            TransactionCommand.Parameters.Add("@WorkDate", SqlDbType.DateTime).Value = WorkDate.Date;
            TransactionCommand.Connection = new SqlConnection(ConnectionString);

            ResultsAdapter = new SqlDataAdapter(TransactionCommand);

            // The business object gets the same connection string, run number and work date before
            // any row reaches it; note it receives the full WorkDate, not the date-only value sent
            // to the query.
            TransactionProcesses.MyConnectionString = ConnectionString;
            TransactionProcesses.MyRunNumber = RunNumber;
            TransactionProcesses.MyWorkdate = WorkDate;

            ErrorMessage = "";

            try
            {
                // Fill opens the closed connection itself; if it throws, the message goes to the
                // pipe and -1 is returned, while the finally block still disposes the adapter and
                // closes the connection.
                ResultsAdapter.Fill(Results);
            }
            catch (Exception ex)
            {
                ResultsPipe.Send(ex.Message);
                return (-1);
            }
            finally
            {
                ResultsAdapter.Dispose();
                TransactionCommand.Connection.Close();
            }

            foreach (DataTable ResultsData in Results.Tables)
            {
                foreach (DataRow ResultsRow in ResultsData.Rows)
                {
                    DataRow DataRec = ResultsRow;
                    try
                    {
                        // Any other ERROR value, including DBNull (which becomes an empty string),
                        // leaves the row untouched; a missing column throws and yields -2.
                        if (DataRec["ERROR"].ToString() == "Y")
                        {
                            ResultsPipe.Send(DataRec["VersionID"].ToString() + " " + DataRec["RIS"].ToString() + " " + DataRec["ERRORID"].ToString());
                            TransactionProcesses.LogTransactionError(DataRec);
                        }
                        else if (DataRec["ERROR"].ToString() == "C")
                        {
                            TransactionProcesses.ClearTransactionError(ref DataRec);
                        }
                    }
                    catch (Exception)
                    {
                        // The first failing row stops the loop, so errors logged so far are never
                        // saved.
                        return (-2);
                    }
                }
            }

            // Saving runs whenever at least one result set came back, even if no row was flagged.
            if (Results.Tables.Count > 0)
            {
                try
                {
                    TransactionProcesses.SaveTransactionErrors();
                }
                catch (Exception)
                {
                    return (-3);
                }
            }
            return (1);
        }
    }
}
