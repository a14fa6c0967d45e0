using System;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using Annex_Data;
using CALVALIO;
using Xunit;

namespace AnnexData.Tests
{
    /// <summary>
    /// The annex screens' calls (025 PriorNotificationOfShipment, ConfirmationOf*, *ThirdParty*) in
    /// the order the handlers make them, on rows of their own (shipper, receiver and licence unique
    /// to each test). Needs the database (stubs/start.sh); the UDL is written as in DatabaseTests.
    /// </summary>
    [Collection("MELBERIA.UDL")]
    public class AnnexScreenTests : IDisposable
    {
        /// <summary>
        /// Guid format "N" gives 32 hex digits, so the tag is six upper-case hex characters. xUnit
        /// builds a new instance for every test, so every test gets its own tag, and Dispose runs
        /// after each one.
        /// </summary>
        private readonly string tag = Guid.NewGuid().ToString("N").Substring(0, 6).ToUpper();
        private string Shipper { get { return "S" + tag; } }
        private string Receiver { get { return "R" + tag; } }
        private string Licence { get { return "L-" + tag; } }

        public AnnexScreenTests()
        {
            string port = Environment.GetEnvironmentVariable("SQLSERVER_PORT");
            File.WriteAllLines(AppDomain.CurrentDomain.BaseDirectory + @"\MELBERIA.UDL", new[] { "[oledb]",
                "; Everything after this line is an OLE DB initstring",
                "Provider=SQLOLEDB.1;Integrated Security=SSPI;Persist Security Info=False;Initial Catalog=MELBERIA;Data Source=127.0.0.1"
                    + (string.IsNullOrEmpty(port) || port == "1433" ? "" : "," + port) });
        }

        public void Dispose()
        {
            // t.Substring(5) drops "Annex", so "Annex1A" gives FileType "1A" and "Annex2" gives
            // "2". The upload rows go first because their subquery still needs the annex rows that
            // the next statement deletes.
            foreach (string t in new[] { "Annex1A", "Annex2", "Annex3", "Annex3A", "Annex4", "Annex5" })
            {
                Exec("delete from AnnexFileUpload where FileType = @p0 and FileLinkID in (select idx from " + t + " where LicenseNumber = @p1)",
                    t.Substring(5).ToUpper(), Licence);
                Exec("delete from " + t + " where LicenseNumber = @p0", Licence);
            }
            // The statements delete from the innermost table outwards: isotopes, then elements,
            // then materials, then headers. Each subquery's join through TransactionHeader still
            // finds its rows only while the header and material rows exist.
            Exec("delete from TransactionObligationIsotope where ElementID in (select e.ElementID from TransactionObligationElement e join TransactionObligationMaterial m on m.ObligationID = e.ObligationID join TransactionHeader h on h.VersionID = m.VersionID where h.LicenseNumber = @p0)", Licence);
            Exec("delete from TransactionObligationElement where ObligationID in (select m.ObligationID from TransactionObligationMaterial m join TransactionHeader h on h.VersionID = m.VersionID where h.LicenseNumber = @p0)", Licence);
            Exec("delete from TransactionObligationMaterial where VersionID in (select VersionID from TransactionHeader where LicenseNumber = @p0)", Licence);
            Exec("delete from TransactionIsotope where ElementID in (select e.ElementID from TransactionElement e join TransactionMaterial m on m.MaterialID = e.MaterialID join TransactionHeader h on h.VersionID = m.VersionID where h.LicenseNumber = @p0)", Licence);
            Exec("delete from TransactionElement where MaterialID in (select m.MaterialID from TransactionMaterial m join TransactionHeader h on h.VersionID = m.VersionID where h.LicenseNumber = @p0)", Licence);
            Exec("delete from TransactionMaterial where VersionID in (select VersionID from TransactionHeader where LicenseNumber = @p0)", Licence);
            Exec("delete from TransactionHeader where LicenseNumber = @p0", Licence);
            Exec("delete from TransferSeries where ShipperRIS = @p0", Shipper);
            Exec("delete from ref_Country_iTRAC where NMid = @p0", "C" + tag);
        }

        private static object Exec(string sql, params object[] values)
        {
            using (var cn = new SqlConnection(new clsConn().getSQLConn()))
            using (var cmd = new SqlCommand(sql, cn))
            {
                for (int i = 0; i < values.Length; i++) cmd.Parameters.AddWithValue("@p" + i, values[i]);
                cn.Open();
                return cmd.ExecuteScalar();
            }
        }

        private int AddAnnex(string table, string reference, int revision, string country)
        {
            // Generated starts as 0, which the screens read back as "N". The new idx is then found
            // as max(idx) for the reference, and that reference is unique to this test through the
            // tag.
            Exec("insert into " + table + " (Revision, ReferenceNumber, MELBERIA_Country_Code, ShipperRIS, ReceiverRIS, LicenseNumber, Generated) values (@p0, @p1, @p2, @p3, @p4, @p5, 0)",
                revision, reference, country, Shipper, Receiver, Licence);
            return Convert.ToInt32(Exec("select max(idx) from " + table + " where ReferenceNumber = @p0", reference));
        }

        /// <summary>One transfer under the licence: a material line (element and isotope) and an obligation line.</summary>
        private void AddTransfer()
        {
            // The series, header, material and element ids are each read back with max() over a
            // key unique to this test, so every insert can point at the row just made.
            Exec("insert into TransferSeries (ShipperRIS, ReceiverRIS, TransferNumber) values (@p0, @p1, '00000001')", Shipper, Receiver);
            object series = Exec("select max(SeriesID) from TransferSeries where ShipperRIS = @p0", Shipper);
            Exec("insert into TransactionHeader (SeriesID, CorrectionNumber, ActionCode, ActivityDate, ProcessPeriod, LicenseNumber, TICode) values (@p0, '', '', '2024-05-06', 202405, @p1, 'A')", series, Licence);
            object version = Exec("select max(VersionID) from TransactionHeader where SeriesID = @p0", series);
            Exec("insert into TransactionMaterial (VersionID, LineNumber, BatchNumber, NumberOfItems, UseCode) values (@p0, 1, 'B1', 2, 'U1')", version);
            object material = Exec("select max(MaterialID) from TransactionMaterial where VersionID = @p0", version);
            Exec("insert into TransactionElement (MaterialID, ElementWeight) values (@p0, 12.5)", material);
            object element = Exec("select max(ElementID) from TransactionElement where MaterialID = @p0", material);
            Exec("insert into TransactionIsotope (ElementID, MaterialType, GenericMaterialType, IsotopeWeight, IsotopeWeightPercent) values (@p0, '20', '20', 0.5, 4)", element);
            // The obligation line has no element or isotope rows. 'AU' is the value both the
            // details and the XML tests read back.
            Exec("insert into TransactionObligationMaterial (SeriesID, VersionID, LineNumber, CountryOfObligation) values (@p0, @p1, 1, 'AU')", series, version);
        }

        /// <summary>
        /// The paging buttons (Report_AnnexByAnnexType with page and size, newest first), the
        /// search with its report-produced boxes, and the upload a generation records
        /// (Report_UpdateFileUpload), which the screens then show as Generated "Y".
        /// </summary>
        [Fact]
        public void Paging_Search_AndUpload_AsTheScreensUseThem()
        {
            // The rows are inserted oldest to newest, so first < second < third. The page
            // assertions below rely on these three being the newest Annex2 rows at the time of the
            // calls.
            int first = AddAnnex("Annex2", "II-" + tag + "-1", 0, "");
            int second = AddAnnex("Annex2", "II-" + tag + "-2", 0, "");
            int third = AddAnnex("Annex2", "II-" + tag + "-3", 0, "");

            DataTable page1 = new Database().Report_AnnexByAnnexType("1", "2", "2");
            DataTable page2 = new Database().Report_AnnexByAnnexType("2", "2", "2");
            Assert.Equal(new[] { third, second }, page1.Rows.Cast<DataRow>().Select(r => Convert.ToInt32(r["idx"])).ToArray());
            Assert.Equal(first, Convert.ToInt32(page2.Rows[0]["idx"]));
            Assert.Equal("N", Convert.ToString(page1.Rows[0]["Generated"]));

            // Before any upload is recorded, the licence search with these flags finds nothing.
            // Once Report_UpdateFileUpload runs for second, the same search returns exactly that
            // row, marked Generated "Y".
            Assert.Equal(0, new Database().Report_GetAnnexSearch("", "", "", Licence, "2", false, true).Rows.Count);
            new Database().Report_UpdateFileUpload(second, "II-" + tag + "-2", "2");

            DataTable produced = new Database().Report_GetAnnexSearch("", "", "", Licence, "2", false, true);
            Assert.Equal(second, Convert.ToInt32(produced.Rows.Cast<DataRow>().Single()["idx"]));
            Assert.Equal("Y", Convert.ToString(produced.Rows[0]["Generated"]));
            // This search goes by shipper, receiver and the tag as part of the reference, with the
            // flags the other way round. It returns the two annexes without an upload, newest
            // first.
            DataTable notProduced = new Database().Report_GetAnnexSearch(Shipper, Receiver, tag, "", "2", true, false);
            Assert.Equal(new[] { third, first }, notProduced.Rows.Cast<DataRow>().Select(r => Convert.ToInt32(r["idx"])).ToArray());
        }

        /// <summary>
        /// Load Details on the annex 1A screen: seven tables in tab order, the transfer's lines
        /// under the annex's licence, the other annexes of the same transfer (whose reference the
        /// corresponding-annex button maps to an annex type) and the files recorded for it.
        /// </summary>
        [Fact]
        public void Details_OfOneAnnex_InTheScreensTabOrder()
        {
            // The annex 1A row shares the transfer's licence and, through its country code, the
            // ref_Country_iTRAC name. The Annex2 row with the same licence becomes the "other
            // annex" in table 5. The upload recorded on idx fills table 6.
            AddTransfer();
            Exec("insert into ref_Country_iTRAC (NMid, name) values (@p0, 'Qualand')", "C" + tag);
            int idx = AddAnnex("Annex1A", "IA-" + tag, 1, "C" + tag);
            AddAnnex("Annex2", "II-" + tag, 0, "C" + tag);
            new Database().Report_UpdateFileUpload(idx, "IA-" + tag, "1A");

            DataSet details = new Database().Report_GetAnnex1ADetails(idx);

            Assert.Equal(7, details.Tables.Count);
            DataRow material = details.Tables[0].Rows.Cast<DataRow>().Single();
            Assert.Equal("B1", material["BatchNumber"]);
            Assert.Equal(12.5m, Convert.ToDecimal(material["ElementWeight"]));
            Assert.Equal("AU", details.Tables[1].Rows.Cast<DataRow>().Single()["CountryOfObligation"]);
            Assert.Equal("A", details.Tables[2].Rows[0]["NatureOfTransaction"]);
            Assert.Equal("Qualand", details.Tables[4].Rows[0]["Country"]);
            DataRow other = details.Tables[5].Rows.Cast<DataRow>().Single();
            // The assertions skip table 3. Common.getAnnexType maps the other annex's "II-"
            // reference to annex type "2".
            Assert.Equal("2", Common.getAnnexType(Convert.ToString(other["ReferenceNumber"])));
            Assert.Equal("N", Convert.ToString(other["Generated"]));
            Assert.Equal("IA-" + tag, details.Tables[6].Rows.Cast<DataRow>().Single()["FileName"]);
        }

        /// <summary>
        /// Generate XML on the annex 4 screen: the file "&lt;reference&gt;_Rev_&lt;revision&gt;.xml" in the
        /// generated-report folder, addressed to the country named for the code, with the lines.
        /// </summary>
        [Fact]
        public void GenerateXml_WritesTheAnnexDocument()
        {
            AddTransfer();
            Exec("insert into ref_Country_iTRAC (NMid, name) values (@p0, 'Qualand')", "C" + tag);
            int idx = AddAnnex("Annex4", "IV-" + tag, 3, "C" + tag);
            // The expected name is the reference, "_Rev_", and the revision passed to both
            // AddAnnex and Generate_Annex4XML. For example, revision 3 gives "IV-<tag>_Rev_3.xml"
            // under the upload path.
            string file = Common.getDocumentUploadPath() + "IV-" + tag + "_Rev_3.xml";
            try
            {
                Assert.Equal(1, new Database().Generate_Annex4XML(idx, "C" + tag, "IV-" + tag, 3));

                XElement annex = XDocument.Load(file).Root;
                Assert.Equal("4", (string)annex.Attribute("Type"));
                Assert.Equal("IV-" + tag, (string)annex.Attribute("ReferenceNumber"));
                Assert.Equal("Qualand", (string)annex.Element("Country"));
                Assert.Equal("B1", (string)annex.Elements("Material").Single().Attribute("BatchNumber"));
                Assert.Equal("AU", (string)annex.Elements("Obligation").Single().Attribute("Country"));
            }
            finally
            {
                // The finally block removes the generated file even when an assertion fails, so
                // the next run does not find it left over.
                File.Delete(file);
            }
        }

        /// <summary>An idx that is no annex: the generation fails with the wrapping exception the screens show.</summary>
        [Fact]
        public void GenerateXml_OfNoAnnex_Throws()
        {
            // No annex has idx -1. Assert.Throws<Exception> passes only for that exact type, not a
            // subclass, so it checks that the SqlException arrives wrapped inside a plain
            // Exception.
            var error = Assert.Throws<Exception>(() => new Database().Generate_Annex2XML(-1, "", "II-" + tag, 0));
            Assert.IsType<SqlException>(error.InnerException);
        }
    }
}
