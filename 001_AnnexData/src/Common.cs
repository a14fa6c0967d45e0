/*
 * Turns the leading roman-numeral segment of a dash-separated reference number into an annex type
 * code. Each of the two shortcuts builds a new Database with its own connection to read the report
 * output folder or the last daily run time.
 */
using GalnoNix;
using CALVALIO;
using System;
using System.Data.SqlClient;
using System.Diagnostics.Eventing.Reader;

namespace Annex_Data
{
    public static class Common
    {
        /// <summary>
        /// Only the text before the first dash counts, and matching is case-sensitive: "III-0042"
        /// gives "3" and "IA-7" gives "1A". "ia-7", "VI-1" or any other prefix gives an empty
        /// string, and a null reference throws at Split.
        /// </summary>
        public static string getAnnexType(string referenceNumber)
        {
            string annexType = string.Empty;

            string[] segments = referenceNumber.Split('-');
            // Split always returns at least one element, so this test never skips the switch.
            if (segments.Length > 0)
            {

                switch (segments[0])
                {
                    case "IA":
                        // Segment1is "IA", AnnexType is "1A"
                        annexType = "1A";
                        break;
                    case "II":

                        // Segment1 is "II", AnnexType is "2"
                        annexType = "2";
                        break;
                    case "III":

                        // Segment1 is "III", AnnexType is "3"
                        annexType = "3";
                        break;
                    case "IV":

                        // Segment1 is "IV", AnnexType is "4"
                        annexType = "4";
                        break;
                    case "V":

                        // Segment1 is "V", AnnexType is "5"
                        annexType = "5";
                        break;

                }
            }

            return annexType;

        }


        public static string getDocumentUploadPath()
        {
            Database Conn = new Database();
            return Conn.Report_GetReportFIleOutput();

        }

        public static string Report_DailySummaryProcess()
        {
            Database Conn = new Database();
            return Conn.Report_DailySummaryProcess();

        }
    }
}
