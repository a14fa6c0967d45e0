Imports System.Xml
Imports BraroMex.MaterialBalance

''' <summary>
''' The material balance XML import (014 BraroMex/Import.vb) as the material balance process form
''' runs it. The reference lookups go to the SQL Server stand-in (stubs/start.sh). data/mb.xml is
''' the Converter's version-2 output of its tests' mb_v1.xml.
''' </summary>
Public Class MaterialBalanceImportTests
    Implements IDisposable

    Private ReadOnly mWork As String = Path.Combine(Path.GetTempPath(), "BraroMexTests" & Guid.NewGuid().ToString("N"))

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
        reportDates.FindData("", Now, "", "", 0, 0, 0, 0, 0, "", Date.MinValue, Date.MinValue, 0, "", "", "", "", 0, 0, 0, "username", "Y")
        reportDates.Refresh(False)
        Assert.True(New BraroMex.Import().ImportFromXML(fileName, reportDates))
        Return reportDates
    End Function

    Private Shared Function Data(fileName As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", fileName)
    End Function

    <Fact>
    Public Sub ImportFromXML_ReadsTheBalanceIntoReportDateAndMaterial()
        Dim reportDates As ReportDate.Collection = Import(Data("mb.xml"))

        Assert.Equal(1, reportDates.Count)
        With reportDates(0)
            Assert.Equal("AAAA", .RIS)
            Assert.Equal(New Date(2023, 1, 1), .StartDate)
            Assert.Equal(New Date(2023, 12, 31), .EndDate)
            Assert.Equal(1, .MaterialBalanceMaterials.Count)
            With .MaterialBalanceMaterials(0)
                Assert.Equal("BI", .MaterialBalanceCategory)
                Assert.Equal("CCCC", .OtherRIS)
                Assert.Equal("MATERIAL BALANCE NOTE", .MaterialBalanceConciseNotes(0).ConciseNoteText)
                With .MaterialBalanceElements(0)
                    Assert.Equal(123.45, .ElementWeight.Value, 6)
                    Assert.Equal("81", .MaterialBalanceIsotopes(0).MaterialType)
                    Assert.Equal(10.25, .MaterialBalanceIsotopes(0).IsotopeWeight.Value, 6)
                End With
            End With
        End With
    End Sub

    ''' <summary>
    ''' Lines of category 40 or 82 are left out of the import.
    ''' </summary>
    <Theory>
    <InlineData("40")>
    <InlineData("82")>
    Public Sub ImportFromXML_SkipsCategory40And82Lines(category As String)
        Dim doc As New XmlDocument
        doc.Load(Data("mb.xml"))
        Dim line As XmlElement = CType(doc.SelectSingleNode("/MATERIALBALANCEREPORT/MATERIALBALANCE/MATERIAL").CloneNode(True), XmlElement)
        line.SetAttribute("MATERIALBALANCECATEGORY", category)
        doc.SelectSingleNode("/MATERIALBALANCEREPORT/MATERIALBALANCE").AppendChild(line)
        Dim fileName As String = Path.Combine(mWork, "skip.xml")
        doc.Save(fileName)

        With Import(fileName)(0).MaterialBalanceMaterials
            Assert.Equal(1, .Count)
            Assert.Equal("BI", .Item(0).MaterialBalanceCategory)
        End With
    End Sub

    Private Function Saved(doc As XmlDocument) As String
        Dim fileName As String = Path.Combine(mWork, "edited.xml")
        doc.Save(fileName)
        Return fileName
    End Function

    ''' <summary>
    ''' A root that carries an attribute other than VERSION is read as unversioned.
    ''' </summary>
    <Fact>
    Public Sub ImportFromXML_ReadsARootWithoutVersion()
        Dim doc As New XmlDocument
        doc.Load(Data("mb.xml"))
        doc.DocumentElement.RemoveAttribute("VERSION")
        doc.DocumentElement.SetAttribute("SOURCE", "CONVERTER")

        Assert.Equal(1, Import(Saved(doc))(0).MaterialBalanceMaterials.Count)
    End Sub

    ''' <summary>
    ''' Attribute order carries no meaning in XML: a weight before the material type reads the same.
    ''' </summary>
    <Fact>
    Public Sub ImportFromXML_ReadsAnIsotopeWeightGivenBeforeItsMaterialType()
        Dim doc As New XmlDocument
        doc.Load(Data("mb.xml"))
        Dim isotope As XmlElement = CType(doc.SelectSingleNode("//ISOTOPE"), XmlElement)
        isotope.RemoveAttribute("MATERIALTYPE")
        isotope.SetAttribute("MATERIALTYPE", "81")

        With Import(Saved(doc))(0).MaterialBalanceMaterials(0).MaterialBalanceElements(0).MaterialBalanceIsotopes(0)
            Assert.Equal("81", .MaterialType)
            Assert.Equal(10.25, .IsotopeWeight.Value, 6)
        End With
    End Sub

    ''' <summary>
    ''' A balance holding only a note, then one with a line: the line makes a material of its own
    ''' period.
    ''' </summary>
    <Fact>
    Public Sub ImportFromXML_AfterABalanceWithOnlyANote_TheNextBalanceGetsItsOwnMaterial()
        Dim doc As New XmlDocument
        doc.Load(Data("mb.xml"))
        Dim first As XmlNode = doc.SelectSingleNode("//MATERIALBALANCE")
        Dim noteOnly As XmlElement = CType(first.CloneNode(False), XmlElement)
        noteOnly.SetAttribute("STARTDATE", "01/01/2022")
        noteOnly.SetAttribute("ENDDATE", "12/31/2022")
        noteOnly.AppendChild(first.SelectSingleNode("MATERIAL/CONCISENOTE").CloneNode(True))
        doc.DocumentElement.InsertBefore(noteOnly, first)

        Dim reportDates As ReportDate.Collection = Import(Saved(doc))

        Assert.Equal(2, reportDates.Count)
        Assert.Equal(1, reportDates(1).MaterialBalanceMaterials.Count)
        Assert.Equal("BI", reportDates(1).MaterialBalanceMaterials(0).MaterialBalanceCategory)
    End Sub

    ''' <summary>
    ''' With reporting unit 1 (a factor of 0.001) for the RIS, the weights of an element with two
    ''' isotopes are scaled once.
    ''' </summary>
    <Fact>
    Public Sub ImportFromXML_ConvertsTheWeightsOnceForAnElementWithTwoIsotopes()
        Dim doc As New XmlDocument
        doc.Load(Data("mb.xml"))
        CType(doc.SelectSingleNode("//MATERIALBALANCE"), XmlElement).SetAttribute("RIS", "UNIT")
        Dim isotope As XmlNode = doc.SelectSingleNode("//ISOTOPE")
        isotope.ParentNode.AppendChild(isotope.CloneNode(True))

        Using connection As New SqlClient.SqlConnection(NS_DataLogic.NSDataLogic.GetNSDataLogic().GetConnectionString())
            connection.Open()
            Dim command As New SqlClient.SqlCommand("Insert Into RISReportingUnits (RIS, MaterialType, ReportingUnit, ApplicableToElementWt, ApplicableToIsotopeWt, MaterialApplicability, StartDate, EndDate) Values ('UNIT', '81', '1', 'T', 'T', 'T', '2000-01-01', '2099-12-31')", connection)
            command.ExecuteNonQuery()
            Try
                With Import(Saved(doc))(0).MaterialBalanceMaterials(0).MaterialBalanceElements(0)
                    Assert.Equal(0.12345, .ElementWeight.Value, 9)
                    Assert.Equal(0.01025, .MaterialBalanceIsotopes(0).IsotopeWeight.Value, 9)
                End With
            Finally
                command.CommandText = "Delete From RISReportingUnits Where RIS = 'UNIT'"
                command.ExecuteNonQuery()
            End Try
        End Using
    End Sub

End Class
