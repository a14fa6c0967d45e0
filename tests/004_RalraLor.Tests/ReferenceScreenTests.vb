Imports System.Data.SqlClient
Imports RalraLor
Imports Xunit.Abstractions
Imports Xunit.Sdk

' The business tier validates against lookup tables it reads once per process, so the sample rows
' (data/reference_sample.sql) go in before any test of the assembly runs: one collection at a
' time, this class's first.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
<Assembly: TestCollectionOrderer("RalraLor.Tests.SampleDataFirst", "RalraLor.Tests")>

''' <summary>
''' Puts the sample-data collection ahead of every other test collection. The assembly attributes
''' above name this type in "RalraLor.Tests", so renaming the class or its namespace stops the
''' ordering from taking effect.
''' </summary>
Public Class SampleDataFirst
    Implements ITestCollectionOrderer

    Public Function OrderTestCollections(ByVal testCollections As IEnumerable(Of ITestCollection)) As IEnumerable(Of ITestCollection) Implements ITestCollectionOrderer.OrderTestCollections
        ' A collection whose display name contains "ReferenceScreenTests" gets key 0 and every
        ' other collection gets key 1. OrderBy is a stable sort, so collections [A,
        ' ReferenceScreenTests, B] come out as [ReferenceScreenTests, A, B], and the others keep
        ' their order.
        Return testCollections.OrderBy(Function(c) If(c.DisplayName.Contains(GetType(ReferenceScreenTests).Name), 0, 1))
    End Function
End Class

''' <summary>
''' The reference-data screens (mdiMain's ADDRESS ... STATICDATA keys) as their handlers create them:
''' BaseForm / FormParentChild / FormParentChildren over a new RalraLor collection. The form loads
''' it (Refresh), adds (AddDefault), copies (Clone), deletes and undeletes rows, and its Save runs
''' Grid.Validate (the collection's Validate on its changes: the table's AuthorityReferenceRules
''' rule) and, with no errors, Presentation.SaveDataSet of the collection's data (NS business tier,
''' NSDataLogic.SaveDataSet). Sample rows: data/reference_sample.sql, applied here.
''' </summary>
Public Class ReferenceScreenTests

    ''' <summary>
    ''' Shared across instances because xUnit builds a new instance of the class for each test, so
    ''' the constructor runs once per test. The flag makes the script run once per process. It is
    ''' set only after the whole script succeeds, so if a statement throws, the next test's
    ''' constructor runs the script again.
    ''' </summary>
    Private Shared mvarDataReady As Boolean

    Public Sub New()
        If mvarDataReady Then Exit Sub
        ' The test project's folder, above bin/<configuration>/<framework>.
        Dim folder As New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        ' Walks up from the output folder until a parent holds data/reference_sample.sql. At the
        ' root, Parent is Nothing, so a missing script ends in a NullReferenceException rather
        ' than an endless loop.
        Do Until IO.File.Exists(IO.Path.Combine(folder.FullName, "data", "reference_sample.sql"))
            folder = folder.Parent
        Loop
        Dim script As String = IO.File.ReadAllText(IO.Path.Combine(folder.FullName, "data", "reference_sample.sql"))
        ' Uses the same connection string as the business tier, so the rows go into the database
        ' the collections later read.
        Using connection As New SqlConnection(NS_DataLogic.NSDataLogic.GetNSDataLogic().GetConnectionString())
            connection.Open()
            ' A statement ends at a semicolon that closes a line, in either LF or CRLF files. A
            ' semicolon inside a line does not split it, and empty pieces are dropped. For
            ' example, "INSERT a;\nINSERT b;\n" gives two statements without their semicolons. A
            ' last statement with no newline after it keeps its semicolon, which SQL Server
            ' accepts.
            For Each statement As String In script.Split({";" & vbLf, ";" & vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                ' Drops whole lines that start with "--" after leading blanks. A "--" after code
                ' on the same line stays, and SQL Server ignores it itself. In CRLF files each
                ' line keeps its trailing CR, which the Trim below removes at the ends.
                Dim lines = statement.Split({vbLf}, StringSplitOptions.None).Where(Function(l) Not l.TrimStart.StartsWith("--"))
                Dim text As String = String.Join(vbLf, lines).Trim
                ' A chunk made only of comment lines is empty by now, so it is skipped instead of
                ' being sent as an empty command.
                If text.Length > 0 Then
                    Using command As New SqlCommand(text, connection)
                        ' Each statement runs as its own command on the one open connection, with
                        ' no transaction. If one fails, the statements before it stay applied and
                        ' mvarDataReady stays False.
                        command.ExecuteNonQuery()
                    End Using
                End If
            Next
        End Using
        mvarDataReady = True
    End Sub

    ''' <summary>
    ''' Builds a collection the way a screen handler does before the grid shows it. The New
    ''' constraint allows New T, and the BaseCollection constraint gives access to Errors and
    ''' Refresh.
    ''' </summary>
    Private Shared Function Open(Of T As {ObvoTix.Base.BaseCollection, New})() As T
        Dim collection As New T
        ' Errors is assigned before Refresh, so anything the load records lands in a collection
        ' the caller can read. EveryScreen_LoadsItsTable checks screen.Errors right after Open.
        collection.Errors = New TelmeNo.Errors.Collection
        collection.Refresh()
        Return collection
    End Function

    ''' <summary>
    ''' BaseForm.SaveClick: validate the changes, then save the whole data set. The save tells the user
    ''' of its end in a message box, acknowledged here as the user would.
    ''' </summary>
    Private Shared Function SaveAsTheScreen(ByVal collection As TeltaLia.Collection) As Boolean
        ' Clears errors left from an earlier save attempt on the same collection, so only this
        ' attempt's validation decides the result.
        collection.Errors.Clear()
        collection.Validate(0, Date.MinValue)
        ' Any recorded error returns False before the service is called. This is what lets the
        ' refusal tests assert that nothing reached the tables.
        If collection.Errors.Count > 0 Then Return False
        ' A WinForms timer ticks only while the thread pumps messages, as a modal dialog's loop
        ' does during the save. Each tick, every 200 ms, closes every form in
        ' Application.OpenForms. The ToList copy is taken first because closing a form changes
        ' that collection while it is being enumerated. Disposing the timer at End Using stops it
        ' once the save returns.
        Using clicker As New System.Windows.Forms.Timer With {.Interval = 200}
            AddHandler clicker.Tick, Sub()
                                         For Each box As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().ToList()
                                             box.Close()
                                         Next
                                     End Sub
            clicker.Start()
            Try
                collection.MyBusinessService.SaveDataSet(collection.Data)
            Catch ex As CyviLio.CyviLio.Obj
                Throw New InvalidOperationException(ex.ErrorText, ex)
            End Try
        End Using
        ' True means validation recorded no error and SaveDataSet returned without throwing. Tests
        ' confirm the effect separately by reopening the collection.
        Return True
    End Function

    ''' <summary>
    ''' Joins every message with "; " after each one: errors "A" and "B" give "A; B; ", and no
    ''' errors give "". The result serves as an assertion message and as the haystack for
    ''' Assert.Contains.
    ''' </summary>
    Private Shared Function ErrorText(ByVal errors As TelmeNo.Errors.Collection) As String
        Dim text As String = ""
        For i As Integer = 0 To errors.Count - 1
            text &= errors(i).Message & "; "
        Next
        Return text
    End Function

    ''' <summary>
    ''' Scans GridItem from 0 to MyCount - 1 and returns the first item that is a T and satisfies
    ''' match. The type test comes before the cast, so other item types are skipped rather than
    ''' failing the cast. With no match the result is Nothing. Callers chain a member onto the
    ''' result, so a missing sample row shows up as a NullReferenceException.
    ''' </summary>
    Private Shared Function Find(Of T)(ByVal collection As ObvoTix.Base.BaseCollection, ByVal match As Func(Of T, Boolean)) As T
        For i As Integer = 0 To collection.MyCount - 1
            Dim item As Object = collection.GridItem(i)
            If TypeOf item Is T AndAlso match(CType(item, T)) Then Return CType(item, T)
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub EveryScreen_LoadsItsTable()
        ' The order of this array matters: screens(3) is cast to CompCode.Collection further down,
        ' so inserting or moving an entry before it breaks that cast.
        Dim screens As ObvoTix.Base.BaseCollection() = {
            Open(Of Address.Collection)(), Open(Of Annex.Collection)(), Open(Of BilateralAgreements.Collection)(),
            Open(Of CompCode.Collection)(), Open(Of CompCodeMaterial.Collection)(), Open(Of Contact.Collection)(),
            Open(Of Contract.Collection)(), Open(Of ContractDetailLine.Collection)(), Open(Of ContractorDirectory.Collection)(),
            Open(Of Cost.Collection)(), Open(Of FieldOffice.Collection)(), Open(Of GlobalParameters.Collection)(),
            Open(Of GovernmentNotification.Collection)(), Open(Of HeadQuartersDivision.Collection)(), Open(Of IAEACompCode.Collection)(),
            Open(Of IAEAFacilityAttachment.Collection)(), Open(Of IAEAHistory.Collection)(),
            Open(Of InternationalNuclearMaterialTracking.Collection)(), Open(Of INMTSMaterial.Collection)(),
            Open(Of INMTSOriginationIntermediateRIS.Collection)(), Open(Of LicenseeDirectory.Collection)(),
            Open(Of LinkContactAddress.Collection)(), Open(Of LinkContactRISAddress.Collection)(), Open(Of LinkRISAddress.Collection)(),
            Open(Of MaterialType.Collection)(), Open(Of MBRCategory.Collection)(), Open(Of Personnel.Collection)(),
            Open(Of PossessionLimits.Collection)(), Open(Of ProjectNumber.Collection)(), Open(Of PreviousProjectNumber.Collection)(),
            Open(Of ReportID.Collection)(), Open(Of ReportIDParameters.Collection)(), Open(Of ReportRIS.Collection)(),
            Open(Of ReportAutoRun.Collection)(), Open(Of ReportAutoRunParameters.Collection)(), Open(Of RIS.Collection)(),
            Open(Of RISPairs.Collection)(), Open(Of RISReportingUnits.Collection)(), Open(Of ScrapCode.Collection)(),
            Open(Of StaticData.Collection)(), Open(Of SAMSDistribution.Collection)(), Open(Of SAMSRISAddress.Collection)()}
        For Each screen As ObvoTix.Base.BaseCollection In screens
            ' Each table must load with no recorded error; the message names the table and lists
            ' the errors.
            Assert.True(screen.Errors.Count = 0, screen.TableName & ": " & ErrorText(screen.Errors))
            ' The threshold of two assumes the sample script gives every listed table at least two
            ' rows.
            Assert.True(screen.MyCount >= 2, screen.TableName & " shows " & screen.MyCount & " rows")
        Next

        ' A parent row shows its own child rows (FormParentChild's child grid).
        Dim codes = CType(screens(3), CompCode.Collection)
        ' ZQ1 is a sample row, and its CompCodeMaterial must hold exactly its own single child,
        ' material Z1, and no children of other codes.
        Dim metal = Find(Of CompCode.Obj)(codes, Function(c) c.CompCode = "ZQ1")
        Assert.Equal(1, metal.CompCodeMaterial.Count)
        Assert.Equal("Z1", metal.CompCodeMaterial(0).MaterialType)
    End Sub

    <Fact>
    Public Sub ReportRIS_AddCopyEditDelete_AreSaved()
        ' A table keyed by its own column (BaseForm over RalraLor.ReportRIS).
        Dim screen = Open(Of ReportRIS.Collection)()
        ' AddDefault appends the new row at the end, so index Count - 1 is the row just added. The
        ' same pattern is used throughout.
        screen.AddDefault()
        With screen(screen.Count - 1)
            .RIS = "zc1"
            .Name = "Ztest added site"
        End With
        ' The values are written in lower or mixed case. After reloading, the row is found as
        ' "ZC1" with the name "ZTEST ADDED SITE", so the test relies on the text coming back in
        ' upper case.
        Assert.True(SaveAsTheScreen(screen), ErrorText(screen.Errors))

        screen = Open(Of ReportRIS.Collection)()
        Dim added = Find(Of ReportRIS.Obj)(screen, Function(r) r.RIS = "ZC1")
        Assert.Equal("ZTEST ADDED SITE", added.Name)
        screen.AddDefault()
        ' Clone copies added's columns into the new row. The key is then changed to ZC2 so the two
        ' rows do not collide, and added is renamed only after the copy. The checks below expect
        ' ZC2 to keep the old name and ZC1 the new one.
        screen.Clone(added)
        screen(screen.Count - 1).RIS = "ZC2"
        added.Name = "ZTEST CHANGED"
        Assert.True(SaveAsTheScreen(screen), ErrorText(screen.Errors))

        screen = Open(Of ReportRIS.Collection)()
        Assert.Equal("ZTEST CHANGED", Find(Of ReportRIS.Obj)(screen, Function(r) r.RIS = "ZC1").Name)
        Assert.Equal("ZTEST ADDED SITE", Find(Of ReportRIS.Obj)(screen, Function(r) r.RIS = "ZC2").Name)
        ' Both rows are marked deleted, then ZC2 is restored, so this save removes only ZC1; the
        ' next reload checks that.
        Find(Of ReportRIS.Obj)(screen, Function(r) r.RIS = "ZC1").Delete()
        Find(Of ReportRIS.Obj)(screen, Function(r) r.RIS = "ZC2").Delete()
        Find(Of ReportRIS.Obj)(screen, Function(r) r.RIS = "ZC2").UnDelete()
        Assert.True(SaveAsTheScreen(screen), ErrorText(screen.Errors))

        screen = Open(Of ReportRIS.Collection)()
        Assert.Null(Find(Of ReportRIS.Obj)(screen, Function(r) r.RIS = "ZC1"))
        ' Deletes the second row, so the test leaves ReportRIS without either row it added.
        Find(Of ReportRIS.Obj)(screen, Function(r) r.RIS = "ZC2").Delete()
        Assert.True(SaveAsTheScreen(screen), ErrorText(screen.Errors))
    End Sub

    <Fact>
    Public Sub Contact_NumberedByTheDatabase_AddEditDelete_AreSaved()
        ' A random name keeps repeated runs from matching each other's rows: "ZT" plus eight
        ' upper-case hex digits, for example "ZT1A2B3C4D".
        Dim last As String = "ZT" & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
        Dim screen = Open(Of Contact.Collection)()
        screen.AddDefault()
        With screen(screen.Count - 1)
            .LastName = last
            .FirstName = "Carol"
        End With
        Assert.True(SaveAsTheScreen(screen), ErrorText(screen.Errors))

        screen = Open(Of Contact.Collection)()
        Dim saved = Find(Of Contact.Obj)(screen, Function(c) c.LastName = last)
        ' ContactKey is not set by the test. A value above zero after the reload shows that the
        ' database numbered the row on insert.
        Assert.True(saved.ContactKey > 0)
        saved.FirstName = "Dora"
        Assert.True(SaveAsTheScreen(screen), ErrorText(screen.Errors))

        screen = Open(Of Contact.Collection)()
        saved = Find(Of Contact.Obj)(screen, Function(c) c.LastName = last)
        ' "Dora" was written, and "DORA" is read back after the save and reload.
        Assert.Equal("DORA", saved.FirstName)
        saved.Delete()
        Assert.True(SaveAsTheScreen(screen), ErrorText(screen.Errors))
        ' A fresh Open after the save confirms the row is gone from the table, not just marked
        ' deleted in memory.
        Assert.Null(Find(Of Contact.Obj)(Open(Of Contact.Collection)(), Function(c) c.LastName = last))
    End Sub

    ''' <summary>
    ''' Copy (BaseForm.CopyClick: AddDefault, then Clone of the row) reads every column of the row
    ''' as the getters do, Integer and String without a null check: a material type the screen
    ''' saved with its weight columns left empty, and one inserted with only its name.
    ''' </summary>
    <Fact>
    Public Sub MaterialType_CopyOfRowsWithColumnsLeftEmpty_TakesTheirDefaults()
        ' Saves a material type through the screen with its weight columns never set, so that row
        ' has them empty in the table.
        Dim types = Open(Of MaterialType.Collection)()
        types.AddDefault()
        With types(types.Count - 1)
            .MaterialType = "ZT"
            .Name = "ZTEST ADDED"
            .GenericMaterialType = "Z1"
            .TransactionApplicable = "Z"
            .InventoryApplicable = "Z"
            .InventoryAssayApplicable = "Z"
            .TransactionAssayApplicable = "Z"
            .ElementWeightApplicable = "Z"
            .IsotopeWeightApplicable = "Z"
        End With
        Assert.True(SaveAsTheScreen(types), ErrorText(types.Errors))

        types = Open(Of MaterialType.Collection)()
        ' ZT is the row saved above and Z3 comes from the sample data. Copying either one must not
        ' throw on the empty columns, and the copy must get the name and a weight of 0.
        For Each code As String In {"ZT", "Z3"}
            Dim source = Find(Of MaterialType.Obj)(types, Function(m) m.MaterialType = code)
            types.AddDefault()
            types.Clone(source)
            Assert.Equal(source.Name, types(types.Count - 1).Name)
            Assert.Equal(0, types(types.Count - 1).XNTR_EL_WT)
        Next
    End Sub

    <Fact>
    Public Sub MaterialType_Copy_KeepsTheTransactionAssayFlag()
        Dim types = Open(Of MaterialType.Collection)()
        Dim source = Find(Of MaterialType.Obj)(types, Function(m) m.MaterialType = "Z1")
        ' The flag is changed only in memory and never saved, so the copy has to take the row's
        ' current value, "T", rather than what the table holds.
        source.TransactionAssayApplicable = "T"
        types.AddDefault()
        types.Clone(source)
        Assert.Equal("T", types(types.Count - 1).TransactionAssayApplicable)
    End Sub

    ''' <summary>
    ''' Cost Copy of a row the screen saved with its flags, Cost and Total left blank: Clone reads
    ''' them with Convert and no null check, and the copy is saved.
    ''' </summary>
    <Fact>
    Public Sub Cost_CopyOfRowSavedWithBlankFlags_TakesTheirDefaultsAndSaves()
        Dim costs = Open(Of Cost.Collection)()
        costs.AddDefault()
        With costs(costs.Count - 1)
            ' Only the key columns are set, so the flags, Cost and Total of this row are saved
            ' blank.
            .CompCode = "ZQ3"
            .MaterialType = "Z1"
            .RIS = "ZA1"
        End With
        Assert.True(SaveAsTheScreen(costs), ErrorText(costs.Errors))

        costs = Open(Of Cost.Collection)()
        costs.AddDefault()
        ' The copy is made from the reloaded row, so the blank columns come from the database, as
        ' they would in the screen.
        costs.Clone(Find(Of Cost.Obj)(costs, Function(c) c.CompCode = "ZQ3"))
        Assert.Equal(0, costs(costs.Count - 1).Cost1_Flag)
        Assert.Equal(0D, costs(costs.Count - 1).Total)
        Assert.True(SaveAsTheScreen(costs), ErrorText(costs.Errors))
        ' Two ZQ3 rows, the original and its copy, show that the copy with its default values was
        ' saved.
        Assert.Equal(2, Open(Of Cost.Collection)().Cast(Of Cost.Obj)().Count(Function(c) c.CompCode = "ZQ3"))
    End Sub

    ''' <summary>
    ''' Report ID (FormParentChild(ReportID, ReportIDParameters)): every parameter row the database
    ''' ships, with its DataType and the blank ReportUse the screen's lists offer, passes the rule
    ''' (REPORTID DATATYPE, REPORTID USE) and is saved.
    ''' </summary>
    <Fact>
    Public Sub ReportIDParameters_ShippedRows_PassValidateAndAreSaved()
        Dim parameters = Open(Of ReportIDParameters.Collection)()
        ' Guards that the shipped parameter rows are actually loaded, so the loop and the save
        ' cover the whole set.
        Assert.True(parameters.Count > 60)
        For i As Integer = 0 To parameters.Count - 1
            ' Validate works on the collection's changes, so each row's ReportUse is written back
            ' through its setter. The save then succeeds only if every row touched this way passes
            ' the rule.
            parameters(i).ReportUse = parameters(i).ReportUse
        Next
        Assert.True(SaveAsTheScreen(parameters), ErrorText(parameters.Errors))
    End Sub

    <Fact>
    Public Sub Contact_EmptyLastName_IsRefusedAndNotSaved()
        Dim screen = Open(Of Contact.Collection)()
        ' The row count before the attempt is kept so the refusal can be shown to have inserted
        ' nothing.
        Dim before As Integer = screen.Count
        screen.AddDefault()
        screen(screen.Count - 1).FirstName = "Nameless"

        ' Only FirstName is set, so LastName stays empty and validation must return False before
        ' the service is called.
        Assert.False(SaveAsTheScreen(screen))
        Assert.Contains("LastName must be at least 1", ErrorText(screen.Errors))
        Assert.Equal(before, Open(Of Contact.Collection)().Count)
    End Sub

    <Fact>
    Public Sub CompCode_ParentAndChild_AddEditDelete_AreSaved()
        ' FormParentChild(CompCode, CompCodeMaterial): the child grid works on the parent row's
        ' CompCodeMaterial; the parent collection's data (both tables) is saved.
        Dim screen = Open(Of CompCode.Collection)()
        screen.AddDefault()
        Dim code = screen(screen.Count - 1)
        code.CompCode = "ZQ9"
        code.Description = "ZTEST PARENT"
        code.TransactionRestrictCode = "Z"
        code.InventoryRestrictCode = "Z"
        ' The child is added to the new parent before the parent has a database key.
        code.CompCodeMaterial.AddDefault()
        With code.CompCodeMaterial(code.CompCodeMaterial.Count - 1)
            .MaterialType = "Z1"
            .InventoryApplicability = "Z"
            .TransactionApplicability = "Z"
        End With
        Assert.True(SaveAsTheScreen(screen), ErrorText(screen.Errors))

        screen = Open(Of CompCode.Collection)()
        code = Find(Of CompCode.Obj)(screen, Function(c) c.CompCode = "ZQ9")
        ' After the save the reloaded parent has a key from the database, and its one child
        ' carries that same CompCodeID. This shows the save linked the child to the parent's new
        ' key.
        Assert.True(code.CompCodeID > 0)
        Assert.Equal(1, code.CompCodeMaterial.Count)
        Assert.Equal(code.CompCodeID, code.CompCodeMaterial(0).CompCodeID)
        code.CompCodeMaterial(0).MaterialType = "Z2"
        Assert.True(SaveAsTheScreen(screen), ErrorText(screen.Errors))

        screen = Open(Of CompCode.Collection)()
        code = Find(Of CompCode.Obj)(screen, Function(c) c.CompCode = "ZQ9")
        Assert.Equal("Z2", code.CompCodeMaterial(0).MaterialType)
        ' Only the parent row is deleted. The second check reads CompCodeMaterial on its own
        ' collection to confirm the child rows went with it.
        code.Delete()
        Assert.True(SaveAsTheScreen(screen), ErrorText(screen.Errors))
        Assert.Null(Find(Of CompCode.Obj)(Open(Of CompCode.Collection)(), Function(c) c.CompCode = "ZQ9"))
        Assert.Null(Find(Of CompCodeMaterial.Obj)(Open(Of CompCodeMaterial.Collection)(), Function(c) c.CompCode = "ZQ9"))
    End Sub

    <Fact>
    Public Sub Contract_DetailLinesOfTheRow_AreShownAndSavedWithIt()
        ' FormParentChild(Contract, ContractDetailLine): the child grid shows the row's
        ' ContractDetailLines, which work on the contract collection's data.
        Dim screen = Open(Of Contract.Collection)()
        ' ZTEST-C-1 is a sample contract with one detail line; the line added below makes two.
        Dim contract = Find(Of Contract.Obj)(screen, Function(c) c.Contract = "ZTEST-C-1")
        Assert.Equal(1, contract.ContractDetailLines.Count)
        contract.ContractDetailLines.AddDefault()
        With contract.ContractDetailLines(contract.ContractDetailLines.Count - 1)
            .MaterialType = "Z2"
            .UnitMeasure = "Z"
            .EndUser = "ZB1"
            .PurposeCode = "Z"
            .ElementWeight = 7
        End With
        Assert.True(SaveAsTheScreen(screen), ErrorText(screen.Errors))

        screen = Open(Of Contract.Collection)()
        contract = Find(Of Contract.Obj)(screen, Function(c) c.Contract = "ZTEST-C-1")
        Assert.Equal(2, contract.ContractDetailLines.Count)
        Dim added = Find(Of ContractDetailLine.Obj)(contract.ContractDetailLines, Function(l) l.MaterialType = "Z2")
        ' The new line's ContractID must equal the contract's, showing the child grid's row was
        ' saved under that contract.
        Assert.Equal(contract.ContractID, added.ContractID)
        added.Delete()
        Assert.True(SaveAsTheScreen(screen), ErrorText(screen.Errors))
        Assert.Equal(1, Find(Of Contract.Obj)(Open(Of Contract.Collection)(), Function(c) c.Contract = "ZTEST-C-1").ContractDetailLines.Count)
    End Sub

    <Fact>
    Public Sub INMTS_ParentAndTwoChildren_AddEditDelete_AreSaved()
        ' FormParentChildren(InternationalNuclearMaterialTracking, INMTSMaterial, INMTSOriginationIntermediateRIS).
        Dim authority As String = "ZT-" & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
        Dim screen = Open(Of InternationalNuclearMaterialTracking.Collection)()
        screen.AddDefault()
        Dim tracking = screen(screen.Count - 1)
        tracking.AuthorityIdentity = authority
        tracking.StartDate = #1/1/2025#
        tracking.EndDate = #12/31/2026#
        tracking.Status = "Z"
        tracking.ReceivingCountry = "RZQ"
        tracking.CountryofOrigin = "RZQ"
        ' Both child lists hang off the unsaved parent and go out in the parent collection's
        ' single save.
        tracking.INMTSMaterial.AddDefault()
        With tracking.INMTSMaterial(tracking.INMTSMaterial.Count - 1)
            .MaterialType = "Z1"
            .ElementWeight = 10
            .PurposeCode = "Z"
        End With
        tracking.INMTSOriginationIntermediateRIS.AddDefault()
        With tracking.INMTSOriginationIntermediateRIS(tracking.INMTSOriginationIntermediateRIS.Count - 1)
            .RIS = "ZA1"
            .Type = "Z"
        End With
        Assert.True(SaveAsTheScreen(screen), ErrorText(screen.Errors))

        screen = Open(Of InternationalNuclearMaterialTracking.Collection)()
        tracking = Find(Of InternationalNuclearMaterialTracking.Obj)(screen, Function(t) t.AuthorityIdentity = authority)
        Assert.Equal(1, tracking.INMTSMaterial.Count)
        Assert.Equal(1, tracking.INMTSOriginationIntermediateRIS.Count)
        ' The child's INMTSID must match the parent's database-assigned INMTSID.
        Assert.Equal(tracking.INMTSID, tracking.INMTSMaterial(0).INMTSID)
        tracking.INMTSOriginationIntermediateRIS(0).RIS = "ZB1"
        Assert.True(SaveAsTheScreen(screen), ErrorText(screen.Errors))

        screen = Open(Of InternationalNuclearMaterialTracking.Collection)()
        tracking = Find(Of InternationalNuclearMaterialTracking.Obj)(screen, Function(t) t.AuthorityIdentity = authority)
        Assert.Equal("ZB1", tracking.INMTSOriginationIntermediateRIS(0).RIS)
        ' Only the parent is deleted. The INMTSMaterial check afterwards reads that table's own
        ' collection by AuthorityIdentity to confirm the child went too.
        tracking.Delete()
        Assert.True(SaveAsTheScreen(screen), ErrorText(screen.Errors))
        Assert.Null(Find(Of InternationalNuclearMaterialTracking.Obj)(Open(Of InternationalNuclearMaterialTracking.Collection)(), Function(t) t.AuthorityIdentity = authority))
        Assert.Null(Find(Of INMTSMaterial.Obj)(Open(Of INMTSMaterial.Collection)(), Function(m) m.AuthorityIdentity = authority))
    End Sub

    <Fact>
    Public Sub IAEAFacilityAttachment_AddEditDelete_AreSaved()
        ' Keyed on IAEAFacilityAttachmentID, which the collection does not show: the database numbers it.
        Dim screen = Open(Of IAEAFacilityAttachment.Collection)()
        screen.AddDefault()
        With screen(screen.Count - 1)
            .RIS = "ZB1"
            .MaterialType = "Z1"
            .CompCode = "ZQ1"
            .IAEACompCode = "ZQ2"
            .FacCompCode = "ZF9"
            .Applicability = "Z"
            .Description = "ZTEST ADDED ATTACHMENT"
            .KeyMeasurementPoint = "ZK"
            .MeasurementMethod = "Z"
            .MaterialTypeStartDate = #1/1/2024#
            .MaterialTypeEndDate = #12/31/2049#
        End With
        Assert.True(SaveAsTheScreen(screen), ErrorText(screen.Errors))

        screen = Open(Of IAEAFacilityAttachment.Collection)()
        Dim attachment = Find(Of IAEAFacilityAttachment.Obj)(screen, Function(a) a.FacCompCode = "ZF9")
        attachment.Description = "ZTEST CHANGED ATTACHMENT"
        Assert.True(SaveAsTheScreen(screen), ErrorText(screen.Errors))

        screen = Open(Of IAEAFacilityAttachment.Collection)()
        attachment = Find(Of IAEAFacilityAttachment.Obj)(screen, Function(a) a.FacCompCode = "ZF9")
        Assert.Equal("ZTEST CHANGED ATTACHMENT", attachment.Description)
        ' The other attachment of ZB1 (sample data) is left alone.
        Assert.NotNull(Find(Of IAEAFacilityAttachment.Obj)(screen, Function(a) a.FacCompCode = "ZF2"))
        ' Deleting ZF9 must not touch ZF2, which shares RIS ZB1; both checks after the reload
        ' cover this.
        attachment.Delete()
        Assert.True(SaveAsTheScreen(screen), ErrorText(screen.Errors))
        screen = Open(Of IAEAFacilityAttachment.Collection)()
        Assert.Null(Find(Of IAEAFacilityAttachment.Obj)(screen, Function(a) a.FacCompCode = "ZF9"))
        Assert.NotNull(Find(Of IAEAFacilityAttachment.Obj)(screen, Function(a) a.FacCompCode = "ZF2"))
    End Sub

    ''' <summary>
    ''' Validate: each screen's rule refuses a row it forbids, and nothing is saved.
    ''' </summary>
    <Fact>
    Public Sub Validate_RefusesWhatEachRuleForbids()
        ' Each block opens its own collection and its save is refused, so no change pending in one
        ' block reaches a later one or the tables.
        Dim agreements = Open(Of BilateralAgreements.Collection)()
        agreements.AddDefault()
        agreements(agreements.Count - 1).Country = "ZQ"
        agreements(agreements.Count - 1).RIS = "ZA1"
        Assert.False(SaveAsTheScreen(agreements))
        ' An agreement is with a country RIS (R...); the rule words its refusal as below.
        Assert.Contains("RIS- value cannot begin with the following R", ErrorText(agreements.Errors))

        Dim divisions = Open(Of HeadQuartersDivision.Collection)()
        ' 11 is one past the top of the 1 to 10 range named in the expected message.
        Find(Of HeadQuartersDivision.Obj)(divisions, Function(d) d.Division = "901").StartPosition = 11
        Assert.False(SaveAsTheScreen(divisions))
        Assert.Contains("Start Position-value is not between 1 and 10", ErrorText(divisions.Errors))

        Dim contracts = Open(Of Contract.Collection)()
        With Find(Of Contract.Obj)(contracts, Function(c) c.Contract = "ZTEST-C-2")
            ' The authorized date is set later than the expiration date, which the rule refuses.
            .AuthorizedDate = #6/1/2027#
            .ExpirationDate = #1/1/2026#
        End With
        Assert.False(SaveAsTheScreen(contracts))
        Assert.Contains("AuthorizedDate must be prior to ExpirationDate", ErrorText(contracts.Errors))

        Dim tracking = Open(Of InternationalNuclearMaterialTracking.Collection)()
        ' "ZA1" does not begin with R, so it fails the receiving-country rule.
        Find(Of InternationalNuclearMaterialTracking.Obj)(tracking, Function(t) t.AuthorityIdentity = "ZTEST-AUTH-1").ReceivingCountry = "ZA1"
        Assert.False(SaveAsTheScreen(tracking))
        Assert.Contains("ReceivingCountry-value must begin with R", ErrorText(tracking.Errors))

        Dim pairs = Open(Of RISPairs.Collection)()
        pairs.AddDefault()
        pairs(pairs.Count - 1).RIS1 = "ZA1"
        ' ZA1 is a sample RIS, but ZZ9 is not in the RIS table, so only RIS2 is reported.
        pairs(pairs.Count - 1).RIS2 = "ZZ9"
        Assert.False(SaveAsTheScreen(pairs))
        Assert.Contains("RIS2-value(ZZ9) was not found in the RIS Table", ErrorText(pairs.Errors))

        Dim codes = Open(Of CompCode.Collection)()
        ' "?" is not in the Static Data table, so it is refused as a transaction restrict code.
        Find(Of CompCode.Obj)(codes, Function(c) c.CompCode = "ZQ2").TransactionRestrictCode = "?"
        Assert.False(SaveAsTheScreen(codes))
        Assert.Contains("Transaction Restrict Code -value(?) was not found in the Static Data Table", ErrorText(codes.Errors))

        Dim links = Open(Of LinkContactAddress.Collection)()
        links.AddDefault()
        ' Only AddressKey is set, so ContactKey keeps its default and fails the greater-than-0
        ' check.
        links(links.Count - 1).AddressKey = 90001
        Assert.False(SaveAsTheScreen(links))
        Assert.Contains("ContactKey-value must be greater than 0", ErrorText(links.Errors))

        Dim lines = Open(Of MBRCategory.Collection)()
        Find(Of MBRCategory.Obj)(lines, Function(l) l.MBRLine = 902).MBRLine = 0
        Assert.False(SaveAsTheScreen(lines))
        Assert.Contains("MBRLine must be a number greater than 0", ErrorText(lines.Errors))

        ' Nothing of the refused rows reached the tables.
        Assert.Null(Find(Of BilateralAgreements.Obj)(Open(Of BilateralAgreements.Collection)(), Function(b) b.RIS = "ZA1"))
        ' A fresh load still shows StartPosition 1, so the refused edit of 11 never reached the
        ' table.
        Assert.Equal(1, Find(Of HeadQuartersDivision.Obj)(Open(Of HeadQuartersDivision.Collection)(), Function(d) d.Division = "901").StartPosition)
        Assert.NotNull(Find(Of MBRCategory.Obj)(Open(Of MBRCategory.Collection)(), Function(l) l.MBRLine = 902))
    End Sub

    ''' <summary>
    ''' PROJECTCONVERSION (ProjectConversionForm): Get_LastFiscalYearConverted on load, ProjectConversion
    ''' on Convert, both through GetReport with the form's parameters.
    ''' </summary>
    <Fact>
    Public Sub ProjectConversion_MovesOpenInventoryToTheNewProject_OrHalts()
        ' A new collection is used only for its business service; it is never refreshed, and the
        ' requests below go straight through GetReport.
        Dim service = New ReportRIS.Collection().MyBusinessService
        Using connection As New SqlConnection(NS_DataLogic.NSDataLogic.GetNSDataLogic().GetConnectionString())
            connection.Open()
            Dim run = Sub(sql As String)
                          Using command As New SqlCommand(sql, connection)
                              command.ExecuteNonQuery()
                          End Using
                      End Sub
            ' Clears the ID ranges this test uses (materials 90001 to 90009, period 90001,
            ' projects 90011 to 90019) before inserting, so rows left by an interrupted run cannot
            ' cause key clashes.
            run("DELETE FROM InventoryMaterial WHERE MaterialID BETWEEN 90001 AND 90009")
            run("DELETE FROM InventoryReportDate WHERE InventoryPeriodID = 90001")
            run("DELETE FROM PreviousProjectNumber WHERE ProjectNumberID BETWEEN 90011 AND 90019")
            run("DELETE FROM ProjectNumber WHERE ProjectNumberID BETWEEN 90011 AND 90019")
            ' Sets up one inventory period of RIS ZA1. ZPOLD and ZPGONE are deactivated before the
            ' period, and ZPNEW follows it. ZPNEW lists ZPOLD as its previous project, and the
            ' period holds one material on ZPOLD and one on ZPGONE.
            run("INSERT INTO InventoryReportDate (InventoryPeriodID, RIS, InventoryDate) VALUES (90001, 'ZA1', '2090-09-30')")
            run("INSERT INTO ProjectNumber (ProjectNumberID, ProgrammaticRis, Project, Title, ValidDate, DeactivatedDate) VALUES " &
                "(90011, 'ZA1', 'ZPOLD', 'ZTEST OLD', '2080-01-01', '2090-06-30'), (90012, 'ZA1', 'ZPNEW', 'ZTEST NEW', '2090-10-01', NULL), " &
                "(90013, 'ZA1', 'ZPGONE', 'ZTEST GONE', '2080-01-01', '2090-06-30')")
            run("INSERT INTO PreviousProjectNumber (ProjectNumberID, ProgrammaticRis, Project, ValidDate, OrderBy, PreviousProject) VALUES (90012, 'ZA1', 'ZPNEW', '2090-10-01', 1, 'ZPOLD')")
            run("INSERT INTO InventoryMaterial (MaterialID, InventoryPeriodID, Project) VALUES (90001, 90001, 'ZPOLD'), (90002, 90001, 'ZPGONE')")
            Dim saved As Object
            ' The current LastFiscalYearConverted is kept so the Finally block can write it back
            ' after the conversion changes it.
            Using command As New SqlCommand("SELECT Value FROM GlobalParameters WHERE KeyField = 'LastFiscalYearConverted'", connection)
                saved = command.ExecuteScalar()
            End Using
            Try
                ' Builds the same request the form's Convert sends: FiscalYear 2091 in and
                ' ResultStatus out. After GetReport it returns the output parameter as an Integer.
                Dim runConversion = Function() As Integer
                                  Dim request As New LSInterface.ReportRequest("ProjectConversion")
                                  request.ProcedureName = "ProjectConversion"
                                  request.Parameters.Add("FiscalYear", 2091, ParameterDirection.Input)
                                  request.Parameters.Add("ResultStatus", 0, ParameterDirection.Output)
                                  service.GetReport(request)
                                  Return Convert.ToInt32(request.Parameters("ResultStatus").Value)
                              End Function
                ' Reads the project that one inventory material is on now, through the test's own
                ' connection rather than the business tier.
                Dim project = Function(id As Integer) As String
                                  Using command As New SqlCommand("SELECT Project FROM InventoryMaterial WHERE MaterialID = " & id, connection)
                                      Return CStr(command.ExecuteScalar())
                                  End Using
                              End Function

                ' ZPGONE was deactivated before FY 2091 and still has open inventory: halted, nothing moved.
                Assert.Equal(-1, runConversion())
                ' Material 90001 still on ZPOLD confirms the halted run moved nothing, not even
                ' the material whose project could have been converted.
                Assert.Equal("ZPOLD", project(90001))

                ' With 90002 moved off ZPGONE, no deactivated project keeps open inventory. The
                ' second run returns 0 and moves both materials to ZPNEW, the project that names
                ' ZPOLD as its previous project.
                run("UPDATE InventoryMaterial SET Project = 'ZPOLD' WHERE MaterialID = 90002")
                Assert.Equal(0, runConversion())
                Assert.Equal("ZPNEW", project(90001))
                Assert.Equal("ZPNEW", project(90002))

                ' Asks for the last fiscal year the way the form does on load; it must now report
                ' 2091, the year just converted.
                Dim lastYear As New LSInterface.ReportRequest("Get_LastFiscalYearConverted")
                lastYear.ProcedureName = "Get_LastFiscalYearConverted"
                lastYear.Parameters.Add("FiscalYear", 0, ParameterDirection.Output)
                service.GetReport(lastYear)
                Assert.Equal(2091, Convert.ToInt32(lastYear.Parameters("FiscalYear").Value))
            Finally
                ' The Finally block runs whether or not the asserts pass, removing the test's rows
                ' and restoring the saved LastFiscalYearConverted value through a parameter.
                run("DELETE FROM InventoryMaterial WHERE MaterialID BETWEEN 90001 AND 90009")
                run("DELETE FROM InventoryReportDate WHERE InventoryPeriodID = 90001")
                run("DELETE FROM PreviousProjectNumber WHERE ProjectNumberID BETWEEN 90011 AND 90019")
                run("DELETE FROM ProjectNumber WHERE ProjectNumberID BETWEEN 90011 AND 90019")
                Using command As New SqlCommand("UPDATE GlobalParameters SET Value = @v WHERE KeyField = 'LastFiscalYearConverted'", connection)
                    command.Parameters.AddWithValue("@v", saved)
                    command.ExecuteNonQuery()
                End Using
            End Try
        End Using
    End Sub

End Class
