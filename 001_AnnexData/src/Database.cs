/*
 * Reads and writes the annex report data through one SQL Server connection per instance. It reads
 * the report output folder, country names, annex rows and search results, runs the daily process
 * and records file uploads. Most readers hand SqlDataAdapter.Fill a closed connection and let it
 * open and close it; the others open it themselves and close it before returning. The Generate
 * methods call Common.getDocumentUploadPath, which uses a separate instance, and getCountryName,
 * which uses this connection, before opening the connection themselves. They then stream the
 * procedure's XML into a file in the output folder.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using CALVALIO;
using System.Linq;
using System.Xml;
using GalnoNix;

namespace Annex_Data
{
    /// <summary>
    /// Every method shares one connection and one command field, so an instance must
    /// not be used by two callers at once.
    /// </summary>
    public class Database
    {
        /// <summary>
        /// Created unopened in the constructor and reused by every method. Each method leaves it
        /// closed on a normal return, and the methods that open it rely on that, because opening an
        /// already open connection throws.
        /// </summary>
        SqlConnection con;
        
        /// <summary>
        /// Overwritten by every method, so it only refers to the most recent command.
        /// </summary>
        SqlCommand cmd;

        clsConn c = new clsConn();

        public Database()
        {
            con = new SqlConnection(c.getSQLConn());
        }


        /// <summary>
        /// Reads the GeneratedReportPath row of GlobalParameters and returns null when no row
        /// matches. If opening, querying or the string cast throws, the catch returns the
        /// still-empty result.
        /// </summary>
        public string Report_GetReportFIleOutput()
        {
            string result = String.Empty;


            SqlDataAdapter sda = new SqlDataAdapter();
            try
            {
                con.Open();
                cmd = new SqlCommand("Select Value From GlobalParameters Where KeyField = 'GeneratedReportPath'", con);

                cmd.CommandType = CommandType.Text;
                sda.SelectCommand = cmd;
                result = (string)cmd.ExecuteScalar();
                con.Close();
                return result;

            }
            catch (Exception er)
            {
                string err = er.InnerException != null ? er.InnerException.ToString() : er.ToString();
                return result;
            }



           


        }

        public DataTable Report_AnnexByAnnexType(string annexType)
        {

            SqlDataAdapter sda = new SqlDataAdapter();
            DataTable result = new DataTable();

            cmd = new SqlCommand("Form_GetAnnexByType", con);
            cmd.Parameters.Add("@AnnexType", SqlDbType.VarChar).Value = annexType;
            cmd.CommandType = CommandType.StoredProcedure;
            sda.SelectCommand = cmd;
            sda.Fill(result);
            con.Close();

            return result;

        }

        /// <summary>
        /// Paging overload: the page index and page size are sent as VarChar text exactly as given,
        /// for example "2" and "50".
        /// </summary>
        public DataTable Report_AnnexByAnnexType(string currentPageIndex, string pageSize, string annexType)
        {

            SqlDataAdapter sda = new SqlDataAdapter();
            DataTable result = new DataTable();

            cmd = new SqlCommand("Form_GetAnnexByType", con);
            cmd.Parameters.Add("@PageIndex", SqlDbType.VarChar).Value = currentPageIndex;
            cmd.Parameters.Add("@PageSize", SqlDbType.VarChar).Value = pageSize;
            cmd.Parameters.Add("@AnnexType", SqlDbType.VarChar).Value = annexType;
            cmd.CommandType = CommandType.StoredProcedure;
            sda.SelectCommand = cmd;
            sda.Fill(result);
            con.Close();

            return result;

        }

        /// <summary>
        /// Returns the latest RunOn in DailyRunSummary in the current culture's general "G"
        /// pattern, which is a short date plus a long time. MAX over an empty table yields NULL,
        /// and the method then returns an empty string.
        /// </summary>
        public string Report_DailySummaryProcess()
        {
            
            con.Open();
            cmd = new SqlCommand("SELECT MAX(RunOn) FROM DBO.DailyRunSummary", con);

            cmd.CommandType = CommandType.Text;
            object lastRun = cmd.ExecuteScalar();
            // Both null and DBNull map to a null DateTime?, and string.Format renders a null
            // argument as an empty string.
            DateTime? result = (lastRun == null || lastRun == DBNull.Value) ? (DateTime?)null : (DateTime)lastRun;
            con.Close();

            return string.Format("{0:G}", result);

        }

        /// <summary>
        /// Counts rows in the object named by annex, which may include a schema prefix such as
        /// schema.name. The name is resolved with OBJECT_ID and rebuilt from its
        /// QUOTENAME-bracketed schema and object names, so only an existing object reaches the
        /// dynamic SELECT. An unknown name raises a severity 16 error, which reaches the caller as
        /// a SqlException.
        /// </summary>
        public int GetDataRowCount(string annex)
        {
            int count = 0;

            con.Open();
            cmd = new SqlCommand(
                "DECLARE @objectId int = OBJECT_ID(@annex); " +
                "IF @objectId IS NULL RAISERROR('Invalid object name.', 16, 1); " +
                "DECLARE @sql nvarchar(max) = N'SELECT count(*) FROM ' + QUOTENAME(OBJECT_SCHEMA_NAME(@objectId)) + N'.' + QUOTENAME(OBJECT_NAME(@objectId)); " +
                "EXEC sp_executesql @sql;", con);
            // A null name is sent as SQL NULL; OBJECT_ID then returns NULL and the error branch
            // runs.
            cmd.Parameters.Add("@annex", SqlDbType.NVarChar, 776).Value = (object)annex ?? DBNull.Value;

            cmd.CommandType = CommandType.Text;
            // count(*) yields an int, which matches this cast.
            count = (int)cmd.ExecuteScalar();
            con.Close();

            return  count;

        }

        /// <summary>
        /// Each result set of the procedure for this record becomes one table in the DataSet; Fill
        /// handles opening and closing the connection.
        /// </summary>
        public DataSet Report_GetAnnex1ADetails(int idx)
        {

            SqlDataAdapter sda = new SqlDataAdapter();

            cmd = new SqlCommand("[Form_GetAnnex1ADetailsByIdx]", con);
            cmd.Parameters.Add("@Idx", SqlDbType.Int).Value = idx;
            cmd.CommandType = CommandType.StoredProcedure;
            sda.SelectCommand = cmd;
            DataSet result = new DataSet();
            sda.Fill(result);
            con.Close();

            return result;

        }

        /// <summary>
        /// Writes the procedure's XML for record idx to a file named from refNumber and Revision in
        /// the report output folder and returns 1. Any failure is rethrown wrapped with the method
        /// name, so 0 is never returned.
        /// </summary>
        public int Generate_Annex1AXML(int idx, string countryCode, string refNumber, int Revision)
        {

            int result= 0;

            try
            {


                // getCountryName opens and closes this instance's connection, so it has to finish
                // before the Open below.
                string fullPath = Common.getDocumentUploadPath();
                string exportCountry = getCountryName(countryCode);

                // The folder value is joined without adding a separator, so it must already end
                // with one. For example, refNumber "IA-12" and Revision 3 append "IA-12_Rev_3.xml"
                // directly to it.
                string fullPathWithFilename = fullPath + refNumber + "_Rev_" + Revision.ToString() + ".xml";
                
                
                
                cmd = new SqlCommand("Form_Get_Annex1a_XML", con);
                cmd.Parameters.Add("@idx", SqlDbType.Int).Value = idx;
                // The procedure gets the country name looked up from the code, which is null when
                // the code has no match.
                cmd.Parameters.Add("@country", SqlDbType.VarChar).Value = exportCountry;
                cmd.CommandType = CommandType.StoredProcedure;




                con.Open();
                using (XmlReader xmlReader = cmd.ExecuteXmlReader())
                {
                    XmlWriterSettings settings = new XmlWriterSettings();
                    settings.Indent = true;
                    // No XML declaration is written, so the file begins with the first element.
                    settings.OmitXmlDeclaration = true;

                    using (XmlWriter xmlWriter = XmlWriter.Create(fullPathWithFilename , settings))
                        while (xmlReader.Read())
                        {
                            // Each pass loads from the reader's current position into a new
                            // XmlDocument and writes that document's content to the same writer,
                            // so everything read ends up in one file.
                            XmlDocument doc = new XmlDocument();
                            doc.Load(xmlReader);
                            doc.WriteContentTo(xmlWriter);
                        }

                    xmlReader.Close();

                }
                
                result = 1;
            }
            catch (Exception ex)
            {
                throw new Exception("Exception re-thrown from database.cs/Generate_Annex1AXML  method", ex);
            }

            finally
            {
                // Runs on success and on failure, so the connection is closed before the wrapped
                // exception reaches the caller.
                con.Close();
            }

            return result;

        }

        public DataSet Report_GetAnnex2Details(int idx)
        {

            SqlDataAdapter sda = new SqlDataAdapter();

            cmd = new SqlCommand("[Form_GetAnnex2DetailsByIdx]", con);
            cmd.Parameters.Add("@Idx", SqlDbType.Int).Value = idx;
            cmd.CommandType = CommandType.StoredProcedure;
            sda.SelectCommand = cmd;
            DataSet result = new DataSet();
            sda.Fill(result);
            con.Close();

            return result;

        }

        /// <summary>
        /// Same steps as Generate_Annex1AXML but with Form_Get_Annex2_XML. Both use the same folder
        /// and name pattern, so equal refNumber and Revision values target the same file.
        /// </summary>
        public int Generate_Annex2XML(int idx, string countryCode, string refNumber, int Revision)
        {

            int result = 0;

            try
            {


                string fullPath = Common.getDocumentUploadPath();
                string exportCountry = getCountryName(countryCode);

                string fullPathWithFilename = fullPath + refNumber + "_Rev_" + Revision.ToString() + ".xml";



                cmd = new SqlCommand("Form_Get_Annex2_XML", con);
                cmd.Parameters.Add("@idx", SqlDbType.Int).Value = idx;
                cmd.Parameters.Add("@country", SqlDbType.VarChar).Value = exportCountry;
                cmd.CommandType = CommandType.StoredProcedure;




                con.Open();
                using (XmlReader xmlReader = cmd.ExecuteXmlReader())
                {
                    XmlWriterSettings settings = new XmlWriterSettings();
                    settings.Indent = true;
                    settings.OmitXmlDeclaration = true;

                    using (XmlWriter xmlWriter = XmlWriter.Create(fullPathWithFilename, settings))
                        while (xmlReader.Read())
                        {
                            XmlDocument doc = new XmlDocument();
                            doc.Load(xmlReader);
                            doc.WriteContentTo(xmlWriter);
                        }

                    xmlReader.Close();

                }

                result = 1;
            }
            catch (Exception ex)
            {
                throw new Exception("Exception re-thrown from database.cs/Generate_Annex2XML  method", ex);
            }

            finally
            {
                con.Close();
            }

            return result;

        }

        public DataSet Report_GetAnnex3Details(int idx)
        {

            SqlDataAdapter sda = new SqlDataAdapter();

            cmd = new SqlCommand("[Form_GetAnnex3DetailsByIdx]", con);
            cmd.Parameters.Add("@Idx", SqlDbType.Int).Value = idx;
            cmd.CommandType = CommandType.StoredProcedure;
            sda.SelectCommand = cmd;
            DataSet result = new DataSet();
            sda.Fill(result);
            con.Close();

            return result;

        }

        /// <summary>
        /// Same pattern as the Annex 3 reader but with the 3A procedure; Fill opens and closes the
        /// connection.
        /// </summary>
        public DataSet Report_GetAnnex3ADetails(int idx)
        {

            SqlDataAdapter sda = new SqlDataAdapter();

            cmd = new SqlCommand("[Form_GetAnnex3ADetailsByIdx]", con);
            cmd.Parameters.Add("@Idx", SqlDbType.Int).Value = idx;
            cmd.CommandType = CommandType.StoredProcedure;
            sda.SelectCommand = cmd;
            DataSet result = new DataSet();
            sda.Fill(result);
            con.Close();

            return result;

        }

        /// <summary>
        /// Same steps as Generate_Annex1AXML but with Form_Get_Annex4_XML.
        /// </summary>
        public int Generate_Annex4XML(int idx, string countryCode, string refNumber, int Revision)
        {

            int result = 0;

            try
            {


                string fullPath = Common.getDocumentUploadPath();
                string exportCountry = getCountryName(countryCode);

                string fullPathWithFilename = fullPath + refNumber + "_Rev_" + Revision.ToString() + ".xml";



                cmd = new SqlCommand("Form_Get_Annex4_XML", con);
                cmd.Parameters.Add("@idx", SqlDbType.Int).Value = idx;
                cmd.Parameters.Add("@country", SqlDbType.VarChar).Value = exportCountry;
                cmd.CommandType = CommandType.StoredProcedure;




                con.Open();
                using (XmlReader xmlReader = cmd.ExecuteXmlReader())
                {
                    XmlWriterSettings settings = new XmlWriterSettings();
                    settings.Indent = true;
                    settings.OmitXmlDeclaration = true;

                    using (XmlWriter xmlWriter = XmlWriter.Create(fullPathWithFilename, settings))
                        while (xmlReader.Read())
                        {
                            XmlDocument doc = new XmlDocument();
                            doc.Load(xmlReader);
                            doc.WriteContentTo(xmlWriter);
                        }

                    xmlReader.Close();

                }

                result = 1;
            }
            catch (Exception ex)
            {
                throw new Exception("Exception re-thrown from database.cs/Generate_Annex4XML  method", ex);
            }

            finally
            {
                con.Close();
            }

            return result;

        }

        public DataSet Report_GetAnnex4Details(int idx)
        {

            SqlDataAdapter sda = new SqlDataAdapter();

            cmd = new SqlCommand("[Form_GetAnnex4DetailsByIdx]", con);
            cmd.Parameters.Add("@Idx", SqlDbType.Int).Value = idx;
            cmd.CommandType = CommandType.StoredProcedure;
            sda.SelectCommand = cmd;
            DataSet result = new DataSet();
            sda.Fill(result);
            con.Close();

            return result;

        }

        public DataSet Report_GetAnnex5Details(int idx)
        {

            SqlDataAdapter sda = new SqlDataAdapter();

            cmd = new SqlCommand("[Form_GetAnnex5DetailsByIdx]", con);
            cmd.Parameters.Add("@Idx", SqlDbType.Int).Value = idx;
            cmd.CommandType = CommandType.StoredProcedure;
            sda.SelectCommand = cmd;
            DataSet result = new DataSet();
            sda.Fill(result);
            con.Close();

            return result;

        }

        /// <summary>
        /// Same steps as Generate_Annex1AXML but with Form_Get_Annex5_XML; it returns 1 or throws.
        /// </summary>
        public int Generate_Annex5XML(int idx, string countryCode, string refNumber, int Revision)
        {

            int result = 0;

            try
            {


                string fullPath = Common.getDocumentUploadPath();
                string exportCountry = getCountryName(countryCode);

                string fullPathWithFilename = fullPath + refNumber + "_Rev_" + Revision.ToString() + ".xml";



                cmd = new SqlCommand("Form_Get_Annex5_XML", con);
                cmd.Parameters.Add("@idx", SqlDbType.Int).Value = idx;
                cmd.Parameters.Add("@country", SqlDbType.VarChar).Value = exportCountry;
                cmd.CommandType = CommandType.StoredProcedure;




                con.Open();
                using (XmlReader xmlReader = cmd.ExecuteXmlReader())
                {
                    XmlWriterSettings settings = new XmlWriterSettings();
                    settings.Indent = true;
                    settings.OmitXmlDeclaration = true;

                    using (XmlWriter xmlWriter = XmlWriter.Create(fullPathWithFilename, settings))
                        while (xmlReader.Read())
                        {
                            XmlDocument doc = new XmlDocument();
                            doc.Load(xmlReader);
                            doc.WriteContentTo(xmlWriter);
                        }

                    xmlReader.Close();

                }

                result = 1;
            }
            catch (Exception ex)
            {
                throw new Exception("Exception re-thrown from database.cs/Generate_Annex5XML  method", ex);
            }

            finally
            {
                con.Close();
            }

            return result;

        }

        public DataTable Report_WeeklyJapanKorea(DateTime startDate, DateTime endDate)
        {

            SqlDataAdapter sda = new SqlDataAdapter();
            DataTable result = new DataTable();

            cmd = new SqlCommand("Report_Weekly_Get_TransactionHeader", con);
            // Both dates are sent as yyyy-MM-dd text, so any time of day on startDate or endDate
            // is dropped before the call.
            cmd.Parameters.Add("@StartDate", SqlDbType.Date).Value = startDate.ToString("yyyy-MM-dd");
            cmd.Parameters.Add("@EndDate", SqlDbType.Date).Value = endDate.ToString("yyyy-MM-dd");
            cmd.CommandType = CommandType.StoredProcedure;
            sda.SelectCommand = cmd;
            sda.Fill(result);
            con.Close();

            return result;

        }

        /// <summary>
        /// Calls the same procedure with no date parameters at all.
        /// </summary>
        public DataTable Report_WeeklyJapanKorea()
        {

            SqlDataAdapter sda = new SqlDataAdapter();
            DataTable result = new DataTable();

            cmd = new SqlCommand("Report_Weekly_Get_TransactionHeader", con);
            cmd.CommandType = CommandType.StoredProcedure;
            sda.SelectCommand = cmd;
            sda.Fill(result);
            con.Close();

            return result;

        }

        /// <summary>
        /// Unlike the adapter-based readers, this opens the connection explicitly and loads the
        /// reader's rows with DataTable.Load before closing it.
        /// </summary>
        public DataTable getTransactionHeader()
        {
            DataTable tableResult = new DataTable();

            cmd = new SqlCommand("Get_TransactionHeader", con);
            cmd.CommandType = CommandType.StoredProcedure;
            con.Open();
            tableResult.Load(cmd.ExecuteReader());
            con.Close();

            return tableResult;
        }

        public DataTable getGUIMetadata()
        {
            DataTable tableResult = new DataTable();

            cmd = new SqlCommand("[Get_GUIMetaData]", con);
            cmd.CommandType = CommandType.StoredProcedure;
            con.Open();
            tableResult.Load(cmd.ExecuteReader());
            con.Close();

            return tableResult;
        }



        /// <summary>
        /// Runs the daily procedure for the given period and returns ExecuteNonQuery's affected-row
        /// count, which is -1 when the server reports no count.
        /// </summary>
        public int Execute_DailyProcess(int period)
        {
            int result;

            cmd = new SqlCommand("iTRAC_DailyProcess", con);
            cmd.Parameters.Add("@Processperiod", SqlDbType.Int).Value = period ;
            cmd.CommandType = CommandType.StoredProcedure;
            
            con.Open();
            result = cmd.ExecuteNonQuery();
            con.Close();

            return result;

        }

        public int Report_UpdateFileUpload(int idx, string refNumber, string ReportType)
        {
            int result;

            cmd = new SqlCommand("Form_UpdateFileUpload", con);
            cmd.Parameters.Add("@FileLinkID", SqlDbType.Int).Value = idx;
            cmd.Parameters.Add("@FileName", SqlDbType.VarChar).Value = refNumber;
            cmd.Parameters.Add("@FileType", SqlDbType.VarChar).Value = ReportType;
            cmd.Parameters.Add("@UserName", SqlDbType.VarChar).Value = Utility.USERNAME;
            cmd.CommandType = CommandType.StoredProcedure;

            con.Open();
            result = cmd.ExecuteNonQuery();
            con.Close();

            return result;

        }

        /// <summary>
        /// Searches annex records. Each text filter given as an empty string, and each false flag,
        /// becomes a null parameter value, which ADO.NET does not send at all; a true flag is sent
        /// as "Y".
        /// </summary>
        public DataTable Report_GetAnnexSearch(string ShipperRIS, string ReceiverRIS, string ReferenceNumber, string LicenseNumber, string AnnexType, Boolean ReportNotProduced, Boolean ReportProduced)
        {

            SqlDataAdapter da = new SqlDataAdapter();

            DataTable tableResult = new DataTable();

            string strReportProduced = string.Empty;
            string strReportNotProduced = string.Empty;

            // For example, with ReportProduced true and ReportNotProduced false, only
            // @ReportProduced is sent, with the value "Y".
            if (ReportProduced == true)
            {
                strReportProduced = "Y";
            }

            if (ReportNotProduced == true)
            {
                strReportNotProduced = "Y";
            }



            // Opened before Fill, so Fill leaves it open and the Close below is what closes it.
            con.Open();
            cmd = new SqlCommand("Form_GetAnnexSearch", con);
            cmd.CommandType = CommandType.StoredProcedure;


            // AnnexType is passed as given, so unlike the other filters an empty string is sent as
            // an empty value.
            List<SqlParameter> queryParams = new System.Collections.Generic.List<SqlParameter>()
            {
                new SqlParameter("@ReferenceNumber" , SqlDbType.NVarChar){Value = (ReferenceNumber == "" ? null : ReferenceNumber)},
                new SqlParameter("@ShipperRIS" , SqlDbType.NVarChar){Value = (ShipperRIS == "" ? null : ShipperRIS)},
                new SqlParameter("@ReceiverRIS" , SqlDbType.NVarChar){Value = (ReceiverRIS == "" ? null : ReceiverRIS)},
                new SqlParameter("@LicenseNumber" , SqlDbType.NVarChar){Value = (LicenseNumber == "" ? null : LicenseNumber)},
                new SqlParameter("@ReportNotProduced" , SqlDbType.NVarChar){Value = (strReportNotProduced == "" ? null : strReportNotProduced)},
                new SqlParameter("@ReportProduced" , SqlDbType.NVarChar){Value = (strReportProduced == "" ? null : strReportProduced)},
                new SqlParameter("@AnnexType" , SqlDbType.NVarChar){Value = (AnnexType)},
            };

            cmd.Parameters.AddRange(queryParams.ToArray());


            da.SelectCommand = cmd;

            da.Fill(tableResult);
            con.Close();

            return tableResult;
        }

        /// <summary>
        /// Looks up the country name for an NMid code; a null code is sent as an empty string, and
        /// a code with no match returns null. It opens this instance's connection itself, so it
        /// must not be called while that connection is open.
        /// </summary>
        public string getCountryName(string countryCode)
        {

           
            con.Open();
            cmd = new SqlCommand("SELECT name FROM dbo.ref_Country_iTRAC where NMid=@countryCode", con);
            cmd.Parameters.Add("@countryCode", SqlDbType.VarChar).Value = countryCode ?? string.Empty;

            cmd.CommandType = CommandType.Text;
            string result = (string)cmd.ExecuteScalar();
            con.Close();

            return result;

            

        }
    }
}
