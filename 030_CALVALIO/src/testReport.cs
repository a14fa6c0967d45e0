/*
 * Writes a DataGridView as an HTML table to a fixed file path. The table has a header row built
 * from every column's header text, then one row for each grid row with one cell for each grid
 * cell, all styled inline. If the write fails, the error is shown in a message box.
 */
using System;
using System.Windows.Forms;
using System.IO;

namespace CALVALIO
{
    public class testReport
    {
        public static void HTMLTest(DataGridView dgv)
        {
            string html = "<table cellpadding='5' cellspacing='0' style='border: 1px solid #ccc;font-size: 9pt;font-family:arial'>";

            //Add header row.
            html += "<tr>";
            foreach (DataGridViewColumn column in dgv.Columns)
            {   //Build headers
                html += "<th style='background-color: #B8DBFD;border: 1px solid #ccc'>" + column.HeaderText + "</th>";
            }
            html += "</tr>";

            //Add data rows.
            foreach (DataGridViewRow row in dgv.Rows)
            {

                html += "<tr>";
                foreach (DataGridViewCell cell in row.Cells)
                {
                    // Convert.ToString turns a null cell value into an empty string, so an empty
                    // cell still produces a td and the row keeps its column count.
                    html += "<td style='width:120px;border: 1px solid #ccc'>" + Convert.ToString(cell.Value) + "</td>";
                }
                html += "</tr>";
            }

            html += "</table>";

            //Save the HTML to File.
            try
            {
                // WriteAllText creates the file or replaces its contents, but it throws if the
                // C:\work\MELBERIAReports folder does not exist.
                File.WriteAllText(@"C:\work\MELBERIAReports\test.html", html);
            }
            catch(System.Exception ex)
            {
                MessageBox.Show(ex.Message); 
            }
        }

    }
}
