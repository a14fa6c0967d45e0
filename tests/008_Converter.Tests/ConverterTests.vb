''' <summary>
''' Converts the small files under data/ the way the Main form does (gFileType from the option
''' group, then processor.Convert with version 2) and reads back the XML written next to them.
''' </summary>
Public Class ConverterTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own folder under the temp path, named with a 32-character GUID.
    ''' Copied inputs, and the XML and work files written beside them, therefore never meet another
    ''' test's files. Dispose deletes the folder with everything in it, and the existence check
    ''' covers a test that copied nothing.
    ''' </summary>
    Private ReadOnly mWorkFolder As String = Path.Combine(Path.GetTempPath(), "ConverterTests" & Guid.NewGuid().ToString("N"))

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(mWorkFolder) Then Directory.Delete(mWorkFolder, True)
    End Sub

    ''' <summary>
    ''' Copies a file from the data folder beside the test assembly into the work folder and returns
    ''' the copy's path. Conversions then write there and the source files stay as they are.
    ''' File.Copy does not overwrite, so a test can copy a given name only once.
    ''' </summary>
    Private Function CopyData(fileName As String) As String
        Directory.CreateDirectory(mWorkFolder)
        Dim target As String = Path.Combine(mWorkFolder, fileName)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", fileName), target)
        Return target
    End Function

    ''' <summary>
    ''' Utilities.gFileType is a shared value the processor reads, so it is set before Convert.
    ''' Convert must report success for version 2, and the result is read from the path that
    ''' ChangeExtensionToXML gives for the input.
    ''' </summary>
    Private Function ConvertFile(processor As BaseProcessor, fileType As Utilities.FileType, fileName As String) As XmlDocument
        Dim input As String = CopyData(fileName)
        Utilities.gFileType = fileType
        Assert.True(processor.Convert(input, 2))
        Dim doc As New XmlDocument
        doc.Load(BaseProcessor.ChangeExtensionToXML(input))
        Return doc
    End Function

    ''' <summary>
    ''' A missing node fails the NotNull assertion rather than throwing a null reference. For an
    ''' attribute path, the value is the attribute's text, which may be empty.
    ''' </summary>
    Private Shared Function Attr(doc As XmlDocument, xpath As String) As String
        Dim node As XmlNode = doc.SelectSingleNode(xpath)
        Assert.NotNull(node)
        Return node.Value
    End Function

    <Fact>
    Public Sub TransactionCardFile_SortsShipmentsDecodesOverpunchAndWritesVersion2()
        ' The transaction card file is read in the version-1 80-column layout and written as
        ' version 2.
        Dim doc As XmlDocument = ConvertFile(New TransactionProcessor, Utilities.FileType.Column80Version1, "trans.740")

        ' The VERSION attribute on the root carries the version number passed to Convert.
        Assert.Equal("2", Attr(doc, "/TRANSACTIONS/@VERSION"))
        ' The file holds the CCCC shipment first and its records out of order.
        Dim shipments As XmlNodeList = doc.SelectNodes("/TRANSACTIONS/SHIPMENT")
        Assert.Equal(2, shipments.Count)
        ' Shipments come out in shipper order, AAAA before CCCC.
        Assert.Equal("AAAA", shipments(0).Attributes("SHIPPERRIS").Value)
        Assert.Equal("CCCC", shipments(1).Attributes("SHIPPERRIS").Value)
        ' Action A reports under the shipper, R under the receiver.
        Assert.Equal("AAAA", shipments(0).Attributes("RIS").Value)
        Assert.Equal("DDDD", shipments(1).Attributes("RIS").Value)
        Assert.Equal("01/15/2024", shipments(0).Attributes("ACTIONDATE").Value)
        Assert.Equal("LIC0000001", shipments(0).Attributes("LICENSENUMBER").Value)
        ' In version 2 the shipment has no CONCISENOTEIND flag; the note is written as a
        ' CONCISENOTE child instead. The version-1 run of the same file in
        ' CommandLine_ConvertsUnattendedToVersion1Layout sets the flag to Y.
        Assert.Null(shipments(0).Attributes("CONCISENOTEIND"))
        Assert.Equal("FIRST NOTE TEXT", Attr(doc, "/TRANSACTIONS/SHIPMENT[1]/CONCISENOTE/@TEXTOFCONCISENOTE"))

        ' Records 2 and 5 make one MATERIAL > ELEMENT > ISOTOPE, overpunched fields decoded.
        Dim material As String = "/TRANSACTIONS/SHIPMENT[1]/MATERIAL"
        ' Version 2 writes no LINEITEM at all; in the version-1 layout the same records come out
        ' as LINEITEM > ELEMENT > MATERIAL.
        Assert.Empty(doc.SelectNodes("//LINEITEM"))
        Assert.Equal("BATCH-A", Attr(doc, material & "/@BATCH"))
        Assert.Equal("0002", Attr(doc, material & "/@NUMBEROFITEMS"))
        Assert.Equal("12", Attr(doc, material & "/@COEILINENUMBER"))
        ' Weights are zero-padded to a fixed width with two decimals, and a negative one gets a
        ' leading minus on top of that width. For example, "-000001234.51" is 13 characters and
        ' "000000115.01" is 12.
        Assert.Equal("-000001234.51", Attr(doc, material & "/ELEMENT/@ELEMENTWEIGHT"))
        Assert.Equal("00010", Attr(doc, material & "/ELEMENT/@ELEMENTLOE"))
        Assert.Equal("81", Attr(doc, material & "/ELEMENT/ISOTOPE/@MATERIALTYPE"))
        Assert.Equal("93.5000", Attr(doc, material & "/ELEMENT/ISOTOPE/@WEIGHTPERCENT"))
        Assert.Equal("000000115.01", Attr(doc, material & "/ELEMENT/ISOTOPE/@ISOTOPEWEIGHT"))
        ' ISOTOPELOE keeps its minus in front of five digits, while ELEMENTLOE has five digits and
        ' no sign.
        Assert.Equal("-00001", Attr(doc, material & "/ELEMENT/ISOTOPE/@ISOTOPELOE"))
        ' UNIT is written even when it has no value, so the attribute is present and empty.
        Assert.Equal("", Attr(doc, material & "/ELEMENT/ISOTOPE/@UNIT"))
        ' Only the second shipment's material carries this code.
        Assert.Equal("AB12", Attr(doc, "/TRANSACTIONS/SHIPMENT[2]/MATERIAL/@IAEACOMPCODE"))

        Dim obligation As String = "/TRANSACTIONS/SHIPMENT[1]/OBLIGATION/MATERIAL"
        Assert.Equal("US", Attr(doc, obligation & "/@COUNTRYCODE"))
        ' The obligation's material uses the same weight widths as the shipment's: 12 characters
        ' when positive and 13 with the minus.
        Assert.Equal("000000123.45", Attr(doc, obligation & "/ELEMENT/@ELEMENTWEIGHT"))
        Assert.Equal("-000000010.00", Attr(doc, obligation & "/ELEMENT/ISOTOPE/@ISOTOPEWEIGHT"))

        ' The sorted work file is removed after the import.
        Assert.False(File.Exists(Path.Combine(mWorkFolder, "transWork.txt")))
    End Sub

    <Fact>
    Public Sub InventoryCardFile_GroupsRecordsByReportAndWritesVersion2()
        Dim doc As XmlDocument = ConvertFile(New InventoryProcessor, Utilities.FileType.Column80Version1, "inv.742")

        Assert.Equal("2", Attr(doc, "/PHYSICALINVENTORY/@VERSION"))
        Dim reports As XmlNodeList = doc.SelectNodes("/PHYSICALINVENTORY/INVENTORY")
        ' Reports come out one per RIS, AAAA then BBBB.
        Assert.Equal(2, reports.Count)
        Assert.Equal("AAAA", reports(0).Attributes("RIS").Value)
        Assert.Equal("BBBB", reports(1).Attributes("RIS").Value)
        Assert.Equal("12/31/2023", reports(0).Attributes("DATE").Value)

        ' The type 1 and type 2 records of sequence 00001 fill one material.
        Assert.Equal(1, reports(0).SelectNodes("MATERIAL").Count)
        Dim material As String = "/PHYSICALINVENTORY/INVENTORY[1]/MATERIAL"
        Assert.Equal("00001", Attr(doc, material & "/@SEQUENCENUMBER"))
        Assert.Equal("BATCH-INV-1", Attr(doc, material & "/@BATCH"))
        Assert.Equal("PROJ000001", Attr(doc, material & "/@PROJECT"))
        Assert.Equal("0001", Attr(doc, material & "/@NUMBEROFITEMS"))
        ' Inventory weights are two characters wider than transaction weights: 14 characters, as
        ' in "00000000123.45".
        Assert.Equal("00000000123.45", Attr(doc, material & "/ELEMENT/@ELEMENTWEIGHT"))
        Assert.Equal("00000000012.34", Attr(doc, material & "/ELEMENT/ISOTOPE/@ISOTOPEWEIGHT"))
        ' Weight percent keeps two digits before the point and four after, so 3.5 is written
        ' "03.5000".
        Assert.Equal("03.5000", Attr(doc, material & "/ELEMENT/ISOTOPE/@WEIGHTPERCENT"))
        Assert.Equal("INVENTORY NOTE", Attr(doc, material & "/CONCISENOTE/@TEXTOFCONCISENOTE"))
        ' As with transactions, the inventory work file does not remain after the import.
        Assert.False(File.Exists(Path.Combine(mWorkFolder, "invWork.txt")))
    End Sub

    <Fact>
    Public Sub MaterialBalanceCardFile_WritesOneBalanceWithItsMaterials()
        Dim doc As XmlDocument = ConvertFile(New MaterialBalanceProcessor, Utilities.FileType.Column80Version1, "mb.txt")

        ' The VERSION predicate sits in the path itself, so a wrong version leaves balance as
        ' Nothing and fails the NotNull check.
        Dim balance As XmlNode = doc.SelectSingleNode("/MATERIALBALANCEREPORT[@VERSION='2']/MATERIALBALANCE")
        Assert.NotNull(balance)
        Assert.Equal("01/01/2023", balance.Attributes("STARTDATE").Value)
        Assert.Equal("12/31/2023", balance.Attributes("ENDDATE").Value)
        ' Unlike a version-2 shipment, the balance keeps its CONCISENOTEIND flag, here Y.
        Assert.Equal("Y", balance.Attributes("CONCISENOTEIND").Value)
        Dim materials As XmlNodeList = balance.SelectNodes("MATERIAL")
        Assert.Equal(2, materials.Count)
        Assert.Equal("BI", materials(0).Attributes("MATERIALBALANCECATEGORY").Value)
        ' Balance weights are 14 characters like inventory ones, and a negative one is 15 with its
        ' minus.
        Assert.Equal("-00000000010.00", materials(0).SelectSingleNode("ELEMENT/ISOTOPE/@ISOTOPEWEIGHT").Value)
        Assert.Equal("81", materials(0).SelectSingleNode("ELEMENT/ISOTOPE/@MATERIALTYPE").Value)
        Assert.Equal("MATERIAL BALANCE NOTE", materials(0).SelectSingleNode("CONCISENOTE/@TEXTOFCONCISENOTE").Value)
        ' Blank entry status and process code fall back to N and A.
        Assert.Equal("4", materials(1).Attributes("DATACODE").Value)
        Assert.Equal("A", materials(1).Attributes("PROCESSCODE").Value)
        Assert.Equal("N", materials(1).SelectSingleNode("ELEMENT/@ENTRYSTATUS").Value)
        Assert.Equal("00000000000.25", materials(1).SelectSingleNode("ELEMENT/ISOTOPE/@ISOTOPEWEIGHT").Value)
    End Sub

    <Fact>
    Public Sub TransactionXmlVersion1_IsRewrittenAsVersion2()
        ' The version-1 transaction XML is read as XML rather than as card records.
        Dim doc As XmlDocument = ConvertFile(New TransactionProcessor, Utilities.FileType.XMLVersion1, "trans_v1.xml")

        ' Besides the result read by ConvertFile, a file named from the input with "toVersion2" is
        ' left in the work folder.
        Assert.True(File.Exists(Path.Combine(mWorkFolder, "trans_v1toVersion2.xml")))
        Dim shipment As String = "/TRANSACTIONS[@VERSION='2']/SHIPMENT"
        Assert.Equal("00001234", Attr(doc, shipment & "/@TRANSFERNUMBER"))
        Assert.Equal("01/15/2024", Attr(doc, shipment & "/@ACTIONDATE"))
        Assert.Equal("BBBB", Attr(doc, shipment & "/@RIS"))
        ' Weights without a decimal point get two places; those with one are kept.
        Assert.Equal("123.45", Attr(doc, shipment & "/OBLIGATION/MATERIAL/ELEMENT/@ELEMENTWEIGHT"))
        Assert.Equal("10.5", Attr(doc, shipment & "/OBLIGATION/MATERIAL/ELEMENT/ISOTOPE/@ISOTOPEWEIGHT"))
        ' LINEITEM > ELEMENT > MATERIAL > ISOTOPE becomes MATERIAL > ELEMENT > ISOTOPE.
        Assert.Equal("123.45", Attr(doc, shipment & "/MATERIAL/ELEMENT/@ELEMENTWEIGHT"))
        Assert.Equal("11.50", Attr(doc, shipment & "/MATERIAL/ELEMENT/ISOTOPE/@ISOTOPEWEIGHT"))
        Assert.Equal("93.5000", Attr(doc, shipment & "/MATERIAL/ELEMENT/ISOTOPE/@WEIGHTPERCENT"))
        ' A four-character COEI code is the IAEA code.
        Assert.Equal("", Attr(doc, shipment & "/MATERIAL/@COEILINENUMBER"))
        Assert.Equal("AB12", Attr(doc, shipment & "/MATERIAL/@IAEACOMPCODE"))
    End Sub

    <Fact>
    Public Sub InventoryXmlVersion1_IsRewrittenAsVersion2()
        Dim doc As XmlDocument = ConvertFile(New InventoryProcessor, Utilities.FileType.XMLVersion1, "inv_v1.xml")

        ' The path picks the inventory by both its RIS and its DATE, so a report for another RIS
        ' or on another date does not match.
        Dim material As String = "/PHYSICALINVENTORY[@VERSION='2']/INVENTORY[@RIS='AAAA'][@DATE='12/31/2023']/MATERIAL"
        Assert.Equal("3", Attr(doc, material & "/@SEQUENCENUMBER"))
        Assert.Equal("N", Attr(doc, material & "/@ENTRYSTATUS"))
        Assert.Equal("A", Attr(doc, material & "/@PROCESSCODE"))
        ' Values from version-1 XML keep their own form, without the zero padding of card output:
        ' 123.45 here, against "00000000123.45" from a card.
        Assert.Equal("123.45", Attr(doc, material & "/ELEMENT/@ELEMENTWEIGHT"))
        Assert.Equal("4.32", Attr(doc, material & "/ELEMENT/ISOTOPE/@ISOTOPEWEIGHT"))
        Assert.Equal("3.5", Attr(doc, material & "/ELEMENT/ISOTOPE/@WEIGHTPERCENT"))
        Assert.Equal("REF-INV-1", Attr(doc, material & "/CONCISENOTE/@ENTRYREFERENCE"))
        ' The note keeps its ENTRYREFERENCE, but no SEQUENCENUMBER is written on it.
        Assert.Null(doc.SelectSingleNode(material & "/CONCISENOTE/@SEQUENCENUMBER"))
    End Sub

    <Fact>
    Public Sub MaterialBalanceXmlVersion1_IsRewrittenAsVersion2()
        Dim doc As XmlDocument = ConvertFile(New MaterialBalanceProcessor, Utilities.FileType.XMLVersion1, "mb_v1.xml")

        ' As with inventory, the path selects the balance by its STARTDATE.
        Dim material As String = "/MATERIALBALANCEREPORT[@VERSION='2']/MATERIALBALANCE[@STARTDATE='01/01/2023']/MATERIAL"
        Assert.Equal("BI", Attr(doc, material & "/@MATERIALBALANCECATEGORY"))
        Assert.Equal("123.45", Attr(doc, material & "/ELEMENT/@ELEMENTWEIGHT"))
        ' OTHERRIS sits on the element, and the note below carries its own PROCESSCODE.
        Assert.Equal("CCCC", Attr(doc, material & "/ELEMENT/@OTHERRIS"))
        Assert.Equal("81", Attr(doc, material & "/ELEMENT/ISOTOPE/@MATERIALTYPE"))
        Assert.Equal("10.25", Attr(doc, material & "/ELEMENT/ISOTOPE/@ISOTOPEWEIGHT"))
        Assert.Equal("A", Attr(doc, material & "/CONCISENOTE/@PROCESSCODE"))
    End Sub

    <Fact>
    Public Sub InventoryXmlVersion1_KeepsAnInventoryWideNoteAsANote()
        Dim doc As XmlDocument = ConvertFile(New InventoryProcessor, Utilities.FileType.XMLVersion1, "inv_v1_note.xml")

        Dim inventory As String = "/PHYSICALINVENTORY/INVENTORY"
        ' A single MATERIAL shows that the inventory-wide note did not become a material of its
        ' own; it stays a CONCISENOTE directly under INVENTORY.
        Assert.Equal(1, doc.SelectNodes(inventory & "/MATERIAL").Count)
        Assert.Equal("WHOLE INVENTORY NOTE", Attr(doc, inventory & "/CONCISENOTE/@TEXTOFCONCISENOTE"))
    End Sub

    <Fact>
    Public Sub MaterialBalanceXmlVersion1_KeepsABalanceWideNoteAsANote()
        Dim doc As XmlDocument = ConvertFile(New MaterialBalanceProcessor, Utilities.FileType.XMLVersion1, "mb_v1_note.xml")

        Dim balance As String = "/MATERIALBALANCEREPORT/MATERIALBALANCE"
        ' Likewise, the balance-wide note stays under MATERIALBALANCE and adds no material.
        Assert.Equal(1, doc.SelectNodes(balance & "/MATERIAL").Count)
        Assert.Equal("BALANCE WIDE NOTE", Attr(doc, balance & "/CONCISENOTE/@TEXTOFCONCISENOTE"))
    End Sub

    <Fact>
    Public Sub InventoryCardFileVersion2_ReadsLocationFromTypeThreeRecord()
        ' The version-2 80-column layout is selected through gFileType, like the others.
        Dim doc As XmlDocument = ConvertFile(New InventoryProcessor, Utilities.FileType.Column80Version2, "inv2.742")

        Dim material As String = "/PHYSICALINVENTORY/INVENTORY[@DATE='06/30/2024']/MATERIAL"
        ' Assert.Single works on the XmlNodeList as an enumerable, so exactly one material may
        ' carry that date.
        Assert.Single(doc.SelectNodes(material))
        ' Version-2 sequence numbers have six digits, against five in the version-1 inventory
        ' card.
        Assert.Equal("000007", Attr(doc, material & "/@SEQUENCENUMBER"))
        Assert.Equal("B", Attr(doc, material & "/@PROCESSCODE"))
        Assert.Equal("BATCH-INV-1", Attr(doc, material & "/@BATCH"))
        Assert.Equal("VAULT 3 SHELF 2", Attr(doc, material & "/@LOCATION"))
        Assert.Equal("SITE-MBA-1", Attr(doc, material & "/@SITEMBA"))
        ' Version 2 cards carry their own decimal points.
        Assert.Equal("123.45", Attr(doc, material & "/ELEMENT/@ELEMENTWEIGHT"))
        Assert.Equal("3.5000", Attr(doc, material & "/ELEMENT/ISOTOPE/@WEIGHTPERCENT"))
    End Sub

    ''' <summary>
    ''' The second material has type 1 and 2 records only: the first one's type 3 record stays
    ''' with the first.
    ''' </summary>
    <Fact>
    Public Sub InventoryCardFileVersion2_AMaterialWithoutTypeThreeRecordKeepsItsOwnLocationAndNumber()
        Dim doc As XmlDocument = ConvertFile(New InventoryProcessor, Utilities.FileType.Column80Version2, "inv2_two.742")

        Dim materials As XmlNodeList = doc.SelectNodes("/PHYSICALINVENTORY/INVENTORY/MATERIAL")
        ' Both materials come out even though only the first has a type 3 record.
        Assert.Equal(2, materials.Count)
        Assert.Equal("VAULT 3 SHELF 2", materials(0).Attributes("LOCATION").Value)
        Assert.Equal("000008", materials(1).Attributes("SEQUENCENUMBER").Value)
        Assert.Equal("BATCH-INV-2", materials(1).Attributes("BATCH").Value)
        ' The second material's LOCATION and SITEMBA attributes exist and are empty; reading Value
        ' would fail if they were missing.
        Assert.Equal("", materials(1).Attributes("LOCATION").Value)
        Assert.Equal("", materials(1).Attributes("SITEMBA").Value)
    End Sub

    ''' <summary>
    ''' A version 2 note record carries the six-digit sequence number of its material.
    ''' </summary>
    <Fact>
    Public Sub InventoryCardFileVersion2_WritesANoteUnderItsMaterial()
        Dim doc As XmlDocument = ConvertFile(New InventoryProcessor, Utilities.FileType.Column80Version2, "inv2_two.742")

        ' The note is found under the material whose six-digit sequence matches, 000007, and not
        ' under the second one.
        Dim material As String = "/PHYSICALINVENTORY/INVENTORY/MATERIAL[@SEQUENCENUMBER='000007']"
        Assert.Equal("REF-INV-1", Attr(doc, material & "/CONCISENOTE/@ENTRYREFERENCE"))
        Assert.Equal("INVENTORY NOTE", Attr(doc, material & "/CONCISENOTE/@TEXTOFCONCISENOTE"))
    End Sub

    <Fact>
    Public Sub CommandLine_ConvertsUnattendedToVersion1Layout()
        ' The copy is converted by the built program, started as a separate process as an
        ' unattended command-line run would be.
        Dim input As String = CopyData("trans.740")
        Dim exe As String = GetType(Main).Assembly.Location
        ' Type, 'file', file type, version; Mono splits the arguments as a shell does, so the
        ' quoted file name is wrapped once more.
        Dim start As New ProcessStartInfo("mono", String.Format("""{0}"" 740, ""'{1}'"", 1, 1", exe, input)) With {.UseShellExecute = False}
        Using run As Process = Process.Start(start)
            ' WaitForExit gives up after 60,000 ms and returns False, which fails the test instead
            ' of hanging it. The exit code is not checked; the XML is.
            Assert.True(run.WaitForExit(60000))
        End Using

        Dim doc As New XmlDocument
        ' The output lands beside the input as trans.xml.
        doc.Load(Path.Combine(mWorkFolder, "trans.xml"))
        ' The version-1 layout has no VERSION attribute on the root and keeps the shipment's
        ' CONCISENOTEIND flag. It nests LINEITEM > ELEMENT > MATERIAL > ISOTOPE, with the same
        ' weight values as the version-2 conversion of this file.
        Assert.Null(doc.DocumentElement.Attributes("VERSION"))
        Assert.Equal(2, doc.SelectNodes("/TRANSACTIONS/SHIPMENT").Count)
        Dim lineItem As String = "/TRANSACTIONS/SHIPMENT[1]/LINEITEM"
        Assert.Equal("Y", Attr(doc, "/TRANSACTIONS/SHIPMENT[1]/@CONCISENOTEIND"))
        Assert.Equal("-000001234.51", Attr(doc, lineItem & "/ELEMENT/@ELEMENTWEIGHT"))
        Assert.Equal("81", Attr(doc, lineItem & "/ELEMENT/MATERIAL/@SUMMARYMATERIALTYPE"))
        Assert.Equal("000000115.01", Attr(doc, lineItem & "/ELEMENT/MATERIAL/ISOTOPE/@ISOTOPEWEIGHT"))
        ' The obligation's material type sits on OBLIGATION itself, as SUMMARYMATERIALTYPE.
        Assert.Equal("81", Attr(doc, "/TRANSACTIONS/SHIPMENT[1]/OBLIGATION/@SUMMARYMATERIALTYPE"))
    End Sub

    <Fact>
    Public Sub MalformedXml_FailsWithoutWritingOutput()
        Dim input As String = CopyData("broken_v1.xml")
        ' gFileType is set here directly, since ConvertFile asserts success.
        Utilities.gFileType = Utilities.FileType.XMLVersion1

        ' On malformed input, Convert reports failure and writes no XML file at all.
        Assert.False(New TransactionProcessor().Convert(input, 2))
        Assert.False(File.Exists(BaseProcessor.ChangeExtensionToXML(input)))
    End Sub

End Class
