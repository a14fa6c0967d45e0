/*
 * Loads the in-transit report data from the RPT_InTransit procedure into a DataSet, passing the
 * NRCMT flag through as its filter. It opens and disposes its own clsConn-based OleDb connection.
 * On error it shows a message and returns the DataSet as filled so far, which is usually empty.
 */
using System;
using System.Windows.Forms;
using System.Data;
using System.Data.OleDb; 

namespace CALVALIO
{
    public class InTransit
    {
        public static DataSet GetInTransitDetails(Boolean NRCMT)
        {             
            clsConn conn = new clsConn();

            DataSet dt = new DataSet();

            try
            {
                OleDbConnection accessEvvabexNewDb = new OleDbConnection(conn.getConn());
                using (accessEvvabexNewDb)
                {
                    using (OleDbCommand accessvCurrentIAEACom = new OleDbCommand("RPT_InTransit", accessEvvabexNewDb))
                    using (OleDbDataAdapter sda = new OleDbDataAdapter(accessvCurrentIAEACom))
                    {
                        accessvCurrentIAEACom.CommandType = CommandType.StoredProcedure;
                        accessvCurrentIAEACom.CommandTimeout = 0;                        
                        // The flag is the procedure's only parameter and is bound by position.
                        accessvCurrentIAEACom.Parameters.AddWithValue("@NRCMT", NRCMT);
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

    }
}
