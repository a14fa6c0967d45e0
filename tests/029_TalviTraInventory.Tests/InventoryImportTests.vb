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

End Class
