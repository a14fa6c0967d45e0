Imports System.Xml
Imports NS_Transaction
Imports NS_Transaction.Transaction

''' <summary>
''' The transaction XML import and export (031 Import.vb, Export.vb) as the transaction process
''' form runs them. The reference lookups go to the SQL Server stand-in (stubs/start.sh).
''' data/trans.xml is the Converter's version-2 output of its tests' trans_v1.xml.
''' </summary>
Public Class TransactionImportTests
    Implements IDisposable

    Private ReadOnly mWork As String = Path.Combine(Path.GetTempPath(), "NSTransactionTests" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(mWork)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(mWork, True)
    End Sub

    ''' <summary>
    ''' A series collection set up as SetupMyCollection and FindDataForImport do: the empty search
    ''' (ReturnNoRows) gives it the tables the import fills.
    ''' </summary>
    Private Shared Function NewSeries() As TransferSeries.Collection
        Dim series As New TransferSeries.Collection
        series.Errors = New TelmeNo.Errors.Collection
        With series.ProcessData
            .ImportedData = True
            .RunNumber = 1
            .WorkDate = Today
        End With
        series.FindData("", Now, "", "", "", "", Now, Now, 0, "", "Y", "", "", "", 0, 0, "username", "Y")
        series.Refresh(False)
        Return series
    End Function

    Private Shared Function Import(fileName As String) As TransferSeries.Collection
        Dim series As TransferSeries.Collection = NewSeries()
        Dim headers As Integer, details As Integer
        Assert.True(New Import().ImportFromXML(fileName, series, 202401, headers, details))
        Assert.Equal(1, headers)
        Assert.Equal(1, details)
        Return series
    End Function

    Private Shared Function Data(fileName As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", fileName)
    End Function

    Private Shared Sub AssertShipment(series As TransferSeries.Collection)
        Assert.Equal(1, series.Count)
        With series(0)
            Assert.Equal("AAAA", .ShipperRIS)
            Assert.Equal("BBBB", .ReceiverRIS)
            Assert.Equal("00001234", .TransferNumber)
            Assert.Equal(1, .TransactionHeaders.Count)
            With .TransactionHeaders(0)
                Assert.Equal("R", .ActionCode)
                Assert.Equal("LIC0000001", .LicenseNumber)
                Assert.Equal(1, .NumberofLines.Value)
                Assert.Equal("FIRST NOTE TEXT", .TransactionConciseNotes(0).ConciseNoteText)
                Assert.Equal(123.45, .TransactionObligationMaterials(0).TransactionObligationElements(0).ElementWeight.Value, 6)
                Assert.Equal(1, .TransactionMaterials.Count)
                With .TransactionMaterials(0)
                    Assert.Equal("BATCH-A", .BatchNumber)
                    Assert.Equal("11", .NRCCode)
                    With .TransactionElements(0)
                        Assert.Equal(123.45, .ElementWeight.Value, 6)
                        Assert.Equal("81", .TransactionIsotopes(0).MaterialType)
                        Assert.Equal(11.5, .TransactionIsotopes(0).IsotopeWeight.Value, 6)
                        Assert.Equal(93.5, .TransactionIsotopes(0).IsotopeWeightPercent.Value, 6)
                    End With
                End With
            End With
        End With
    End Sub

    <Fact>
    Public Sub ImportFromXML_ReadsTheShipmentIntoSeriesHeaderAndLines()
        AssertShipment(Import(Data("trans.xml")))
    End Sub

    ''' <summary>
    ''' A two-letter inventory change type becomes the NRC code by the generic material type of the
    ''' isotope: EN gives 71 for type 20 and 22 for type 81.
    ''' </summary>
    <Theory>
    <InlineData("20", "71")>
    <InlineData("81", "22")>
    Public Sub ImportFromXML_MapsTheInventoryChangeTypeByMaterialType(materialType As String, nrcCode As String)
        Dim doc As New XmlDocument
        doc.Load(Data("trans.xml"))
        CType(doc.SelectSingleNode("/TRANSACTIONS/SHIPMENT/MATERIAL"), XmlElement).SetAttribute("TYPEINVENTORYCHANGE", "EN")
        CType(doc.SelectSingleNode("/TRANSACTIONS/SHIPMENT/MATERIAL/ELEMENT/ISOTOPE"), XmlElement).SetAttribute("MATERIALTYPE", materialType)
        Dim fileName As String = Path.Combine(mWork, "en.xml")
        doc.Save(fileName)

        Dim series As TransferSeries.Collection = Import(fileName)

        Assert.Equal(nrcCode, series(0).TransactionHeaders(0).TransactionMaterials(0).NRCCode)
    End Sub

    <Fact>
    Public Sub ExportToXML_WritesTheImportedSeriesBackAsAnImportableFile()
        Dim fileName As String = Path.Combine(mWork, "export.xml")
        Assert.True(New Export().ExportToXML(fileName, Import(Data("trans.xml"))))

        AssertShipment(Import(fileName))
    End Sub

    ''' <summary>
    ''' A material with a second element: the element's attributes go on the ELEMENT node, never on
    ''' the first element's ISOTOPE.
    ''' </summary>
    <Fact>
    Public Sub ExportToXML_WritesASecondElementOnItsElementNode()
        Dim series As TransferSeries.Collection = Import(Data("trans.xml"))
        With series(0).TransactionHeaders(0).TransactionMaterials(0).TransactionElements
            .AddDefault()
            .Item(.Count - 1).ElementWeight = 7
        End With
        Dim fileName As String = Path.Combine(mWork, "elements.xml")
        Assert.True(New Export().ExportToXML(fileName, series))

        Dim doc As New XmlDocument
        doc.Load(fileName)
        Assert.Equal(0, doc.SelectNodes("//ISOTOPE[@ELEMENTWEIGHT]").Count)
        Assert.Equal(1, doc.SelectNodes("/TRANSACTIONS/SHIPMENT/MATERIAL/ELEMENT[@ELEMENTWEIGHT='7']").Count)
    End Sub

End Class
