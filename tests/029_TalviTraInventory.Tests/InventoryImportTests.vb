Imports System.Xml
Imports TalviTra.Inventory

''' <summary>
''' The inventory XML import (029 TalviTra/Import.vb) as the inventory process form runs it. The
''' reference lookups go to the SQL Server stand-in (stubs/start.sh). data/inv.xml is the
''' Converter's version-2 output of its tests' inv_v1.xml.
''' </summary>
Public Class InventoryImportTests
    Implements IDisposable

    Private ReadOnly mWork As String = Path.Combine(Path.GetTempPath(), "TalviTraTests" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(mWork)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(mWork, True)
    End Sub

    ''' <summary>
    ''' A report date collection set up as SetupMyCollection and FindDataForImport do: the empty
    ''' search (ReturnNoRows) gives it the tables the import fills.
    ''' </summary>
    Private Shared Function Import(fileName As String) As ReportDate.Collection
        Dim reportDates As New ReportDate.Collection
        reportDates.Errors = New TelmeNo.Errors.Collection
        With reportDates.ProcessData
            .ImportedData = True
            .RunNumber = 1
            .WorkDate = Today
        End With
        reportDates.FindData("", Now, "", "", 0, 0, 0, 0, 0, "", Nothing, Nothing, 0, "", "", "", "", 0, 0, 0, "username", "Y")
        reportDates.Refresh(False)
        Assert.True(New TalviTra.Import().ImportFromXML(fileName, reportDates))
        Return reportDates
    End Function

    Private Shared Function Data(fileName As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", fileName)
    End Function

    <Fact>
    Public Sub ImportFromXML_ReadsTheInventoryIntoReportDateAndMaterial()
        Dim reportDates As ReportDate.Collection = Import(Data("inv.xml"))

        Assert.Equal(1, reportDates.Count)
        With reportDates(0)
            Assert.Equal("AAAA", .RIS)
            Assert.Equal(New Date(2023, 12, 31), .InventoryDate)
            Assert.Equal(1, .InventoryMaterials.Count)
            With .InventoryMaterials(0)
                Assert.Equal(3, .SequenceNumber.Value)
                Assert.Equal("BATCH-INV-1", .GetValue("BatchNumber"))
                Assert.Equal("REF-INV-1", .InventoryConciseNotes(0).EntryReference)
                Assert.Equal("INVENTORY NOTE", .InventoryConciseNotes(0).ConciseNoteText)
                With .InventoryElements(0)
                    Assert.Equal(123.45, .ElementWeight.Value, 6)
                    Assert.Equal("81", .InventoryIsotopes(0).MaterialType)
                    Assert.Equal(4.32, .InventoryIsotopes(0).IsotopeWeight.Value, 6)
                    Assert.Equal(3.5, .InventoryIsotopes(0).IsotopeWeightPercent.Value, 6)
                End With
            End With
        End With
    End Sub

    ''' <summary>
    ''' An inventory with process code D gets a row of its own, sequence number 0 and process code
    ''' D, before its line items.
    ''' </summary>
    <Fact>
    Public Sub ImportFromXML_ProcessCodeDAddsAMaterialWithSequenceNumberZero()
        Dim doc As New XmlDocument
        doc.Load(Data("inv.xml"))
        CType(doc.SelectSingleNode("/PHYSICALINVENTORY/INVENTORY"), XmlElement).SetAttribute("PROCESSCODE", "D")
        Dim fileName As String = Path.Combine(mWork, "d.xml")
        doc.Save(fileName)

        Dim materials As Material.Collection = Import(fileName)(0).InventoryMaterials

        Assert.Equal(2, materials.Count)
        Assert.Equal(0, materials(0).SequenceNumber.Value)
        Assert.Equal("D", materials(0).InventoryProcesses(0).ProcessCode)
        Assert.Equal(3, materials(1).SequenceNumber.Value)
    End Sub

    ''' <summary>
    ''' Two line items with a note each: filtered as the inventory screens load them, each
    ''' material's concise notes hold its own note only.
    ''' </summary>
    <Fact>
    Public Sub ImportFromXML_EachMaterialHasItsOwnConciseNotes()
        Dim doc As New XmlDocument
        doc.Load(Data("inv.xml"))
        Dim first As XmlElement = CType(doc.SelectSingleNode("/PHYSICALINVENTORY/INVENTORY/MATERIAL"), XmlElement)
        Dim second As XmlElement = CType(first.CloneNode(True), XmlElement)
        second.SetAttribute("SEQUENCENUMBER", "4")
        second.SetAttribute("BATCH", "BATCH-INV-2")
        CType(second.SelectSingleNode("CONCISENOTE"), XmlElement).SetAttribute("TEXTOFCONCISENOTE", "SECOND NOTE")
        first.ParentNode.AppendChild(second)
        Dim fileName As String = Path.Combine(mWork, "two.xml")
        doc.Save(fileName)

        Dim materials As Material.Collection = Import(fileName)(0).InventoryMaterials

        Assert.Equal(2, materials.Count)
        For Each index As Integer In {0, 1}
            Dim notes As ConciseNote.Collection = materials(index).InventoryConciseNotes
            notes.Filter()
            Assert.Equal(1, notes.Count)
            Assert.Equal(If(index = 0, "INVENTORY NOTE", "SECOND NOTE"), notes(0).ConciseNoteText)
        Next
    End Sub

    Private Function Save(ByVal doc As XmlDocument) As String
        Dim fileName As String = Path.Combine(mWork, Guid.NewGuid().ToString("N") & ".xml")
        doc.Save(fileName)
        Return fileName
    End Function

    Private Shared Function ErrorIDs(ByVal material As Material.Obj) As List(Of Integer)
        Return material.InventoryProcesses(0).InventoryProcessDetails.Cast(Of ProcessDetail.Obj)().Select(Function(detail) detail.ErrorID).ToList()
    End Function

    ''' <summary>
    ''' An unreadable DATE adds the date's first row to log 1001 on; the first line item takes that
    ''' row and the next ones get rows of their own. A note with an unreadable line number before
    ''' any line item logs 1007 on the first row, which the line item then takes.
    ''' </summary>
    <Fact>
    Public Sub ImportFromXML_KeepsEveryLineItemAfterAnUnreadableDateOrNote()
        Dim doc As New XmlDocument
        doc.Load(Data("inv.xml"))
        Dim inventory As XmlElement = CType(doc.SelectSingleNode("/PHYSICALINVENTORY/INVENTORY"), XmlElement)
        inventory.SetAttribute("DATE", "no date")
        Dim second As XmlElement = CType(inventory.SelectSingleNode("MATERIAL").CloneNode(True), XmlElement)
        second.SetAttribute("SEQUENCENUMBER", "4")
        inventory.AppendChild(second)

        Dim materials As Material.Collection = Import(Save(doc))(0).InventoryMaterials

        Assert.Equal({3, 4}, materials.Cast(Of Material.Obj)().Select(Function(material) material.SequenceNumber.Value))
        Assert.Contains(1001, ErrorIDs(materials(0)))

        doc.Load(Data("inv.xml"))
        inventory = CType(doc.SelectSingleNode("/PHYSICALINVENTORY/INVENTORY"), XmlElement)
        Dim note As XmlElement = doc.CreateElement("CONCISENOTE")
        note.SetAttribute("LINENUMBER", "X1")
        inventory.PrependChild(note)

        materials = Import(Save(doc))(0).InventoryMaterials

        Assert.Equal(1, materials.Count)
        Assert.Equal(3, materials(0).SequenceNumber.Value)
        Assert.Contains(1007, ErrorIDs(materials(0)))
    End Sub

    ''' <summary>
    ''' A reporting unit of kilograms (factor 0.001) for the element weight: an element with two
    ''' isotopes has its weight converted once.
    ''' </summary>
    <Fact>
    Public Sub ImportFromXML_ConvertsTheElementWeightOnceWhateverTheIsotopes()
        Dim doc As New XmlDocument
        doc.Load(Data("inv.xml"))
        CType(doc.SelectSingleNode("/PHYSICALINVENTORY/INVENTORY"), XmlElement).SetAttribute("DATE", "06/30/2030")
        Dim element As XmlNode = doc.SelectSingleNode("/PHYSICALINVENTORY/INVENTORY/MATERIAL/ELEMENT")
        element.AppendChild(element.FirstChild.CloneNode(True))

        Using connection As New SqlClient.SqlConnection(NS_DataLogic.NSDataLogic.GetNSDataLogic().GetConnectionString())
            connection.Open()
            Dim command As New SqlClient.SqlCommand("INSERT INTO RISReportingUnits (RIS, MaterialType, ReportingUnit, ApplicableToElementWt, ApplicableToIsotopeWt, " &
                    "InventoryApplicability, StartDate, EndDate) VALUES (@r, '81', '1', 'T', 'F', 'T', @s, @e)", connection)
            command.Parameters.AddWithValue("@r", "AAAA")
            command.Parameters.AddWithValue("@s", #6/1/2030#)
            command.Parameters.AddWithValue("@e", #6/30/2030#)
            command.ExecuteNonQuery()
            Try
                With Import(Save(doc))(0).InventoryMaterials(0).InventoryElements(0)
                    Assert.Equal(0.12345, .ElementWeight.Value, 9)
                    Assert.Equal(4.32, .InventoryIsotopes(0).IsotopeWeight.Value, 6)
                End With
            Finally
                command.CommandText = "DELETE FROM RISReportingUnits WHERE RIS = @r AND StartDate = @s"
                command.ExecuteNonQuery()
            End Try
        End Using
    End Sub

End Class
