Imports System.Reflection

''' <summary>
''' The jobs of the SAMS menu, opened by mdiMain's own handlers (StockJobScreens). The program runs
''' in SAMS mode on a database whose name holds SAMS; the tests run on the MELBERIA database and set
''' APPLICATIONNAME to "SAMS" as mdiMain_Load does there, which is what the screens and NSDataLogic
''' read. Each test works on facilities (RIS) of its own.
''' </summary>
Public Class SAMSJobTests

    ''' <summary>Runs the action in SAMS mode.</summary>
    Private Shared Sub InSAMSMode(ByVal action As Action)
        ' APPLICATIONNAME is shared by every screen, so its value is kept and put back in Finally.
        ' This runs even when the action throws or an assertion fails, so the next test does not
        ' run in SAMS mode by mistake.
        Dim app As String = NS_Utility.Utility.APPLICATIONNAME
        NS_Utility.Utility.APPLICATIONNAME = "SAMS"
        Try
            action()
        Finally
            NS_Utility.Utility.APPLICATIONNAME = app
        End Try
    End Sub

    ''' <summary>Runs a handler of mdiMain and returns the screen it opened.</summary>
    Private Shared Function OpenFromHandler(Of T As Form)(ByVal handler As String) As T
        ' A copy of Main's owned forms is taken before the handler runs, so the new screen can be
        ' told apart from screens that were already open.
        Dim before As New List(Of Form)(Main.OwnedForms)
        Run(Main, handler, Nothing, EventArgs.Empty)
        ' The opened screen is the first owned form of type T that was not in the copy. If the
        ' handler opened none, or one of another type, this is Nothing and the assertion fails the
        ' test.
        Dim opened As T = Main.OwnedForms.OfType(Of T)().FirstOrDefault(Function(f) Not before.Contains(f))
        Assert.NotNull(opened)
        Return opened
    End Function

    ''' <summary>
    ''' Runs the action; a save dialog it shows gets the file name and Save, a message box OK (its
    ''' text kept in Answered).
    ''' </summary>
    Private Shared Sub SavingAs(ByVal fileName As String, ByVal action As Action)
        ' The action blocks in the save dialog or a message box. The timer's Tick still runs
        ' inside that modal loop every 100 ms and answers whatever modal form is open at that
        ' moment.
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                           ' Only modal forms are answered, so the screen itself
                                           ' and the main window are never touched.
                                           If Not f.Modal Then Continue For
                                           ' A modal form with a button labelled "Save" is taken
                                           ' as the save dialog. Any other modal form is treated
                                           ' as a message box.
                                           Dim save As Button = Descendants(f).OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "Save")
                                           If save IsNot Nothing Then
                                               ' The file-name box is found as the first combo box
                                               ' whose text ends in ".xml", the name the screen
                                               ' proposes. If no combo box matches, First throws.
                                               Descendants(f).OfType(Of ComboBox)().First(Function(c) c.Text.EndsWith(".xml")).Text = fileName
                                               save.PerformClick()
                                           Else
                                               Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                               ' The entry is written as "caption: text". A form
                                               ' without a msgbox_text field gives its caption
                                               ' followed by an empty text.
                                               Answered.Add(f.Text & ": " & If(text Is Nothing, "", CStr(text.GetValue(f))))
                                               f.DialogResult = DialogResult.OK
                                               f.Close()
                                           End If
                                       Next
                                   End Sub
            ' The screen's queued window messages are handled first: under Mono, handled inside the
            ' dialog's modal loop they could end the dialog (Cancel) before the timer saw it.
            Application.DoEvents()
            ' The timer is started before the action, so it is already ticking when the action
            ' opens its first dialog.
            timer.Start()
            action()
        End Using
    End Sub

    Private Shared Function Descendants(ByVal parent As Control) As IEnumerable(Of Control)
        ' Recursive and depth first: each control comes before its own children. This is how
        ' buttons and combo boxes nested in panels of a dialog are found.
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Descendants(c)))
    End Function

    ''' <summary>
    ''' A transfer of the shipper processed on run 1 with one line (material type 20); with an error
    ''' (not excluded) logged on it when errorID is not 0. Returns its VersionID.
    ''' </summary>
    Private Shared Function AddTransfer(ByVal shipper As String, ByVal receiver As String, ByVal transferNumber As String, ByVal errorID As Integer) As Integer
        ' Each call adds a new series for the 2025 fiscal year, so two transfers of one shipper
        ' become two separate series.
        Execute("INSERT INTO TransferSeries (ShipperRIS, ReceiverRIS, TransferNumber, FiscalYear) VALUES (@p0, @p1, @p2, 2025)", shipper, receiver, transferNumber)
        ' The shipper's highest SeriesID is taken as the series just inserted. The header and the
        ' material below find their parent row the same way.
        Dim series As Integer = CInt(Query("SELECT MAX(SeriesID) FROM TransferSeries WHERE ShipperRIS = @p0", shipper).Rows(0)(0))
        ' The header starts with Historical 'F', so the export screens see it as current. Every
        ' other text column is given an empty string.
        Execute("INSERT INTO TransactionHeader (SeriesID, CorrectionNumber, ActionCode, VersionStatus, NumberofLines, TICode, ForAccount, ToAccount, " &
                "TransferAuthority, TransferAuthorityTo, SpecialIAEACode, ActivityDate, ConciseNoteFlag, TransmissionMode, ErrorCode, PairCode, SubmittedBy, " &
                "LicenseNumber, PortOfEntry, MaterialDescription, Misc, GeneratedData, IAEACountry, FieldOfficeRIS, ReportedByRIS, SealedSource, ChangeComment, Historical) " &
                "VALUES (@p0, '0', 'S', '', 1, 'SX', '', '', 'AUTH-1', '', '', '2025-03-01', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', 'F')", series)
        Dim version As Integer = CInt(Query("SELECT MAX(VersionID) FROM TransactionHeader WHERE SeriesID = @p0", series).Rows(0)(0))
        ' A single line: batch B-1 with 1 item, one element of weight 100, and one isotope of type
        ' 20 weighing 5. The export test reads these values back from the XML.
        Execute("INSERT INTO TransactionMaterial (VersionID, LineNumber, BatchNumber, NumberOfItems, Project, OwnerCode) VALUES (@p0, 1, 'B-1', 1, 'PROJ000001', 'G')", version)
        Dim material As Integer = CInt(Query("SELECT MAX(MaterialID) FROM TransactionMaterial WHERE VersionID = @p0", version).Rows(0)(0))
        Execute("INSERT INTO TransactionElement (MaterialID, ElementWeight) VALUES (@p0, 100)", material)
        Execute("INSERT INTO TransactionIsotope (ElementID, MaterialType, GenericMaterialType, IsotopeWeight) SELECT e.ElementID, '20', '20', 5 FROM TransactionElement e WHERE e.MaterialID = @p0", material)
        ' A process row on run 1 marks the version as processed. With no detail row under it, the
        ' version carries no error.
        Execute("INSERT INTO TransactionProcess (ProcessCode, RunNumber, RIS, WorkDate, VersionID) VALUES ('A', 1, @p0, '2025-03-02', @p1)", shipper, version)
        ' An errorID of 0 adds no detail row. Any other value adds one with ExcludeError 'F', so
        ' that error still counts. The export test uses 186 to build its faulty transfer.
        If errorID <> 0 Then
            Execute("INSERT INTO TransactionProcessDetail (ProcessID, ErrorID, LineNumber, ExcludeError) SELECT MAX(p.ProcessID), @p1, 1, 'F' FROM TransactionProcess p WHERE p.VersionID = @p0", version, errorID)
        End If
        Return version
    End Function

    Private Shared Sub ClearTransfers(ByVal shipper As String, ByVal receiver As String)
        ' Both subquery texts bind the shipper as @p0, so every delete below takes the shipper as
        ' its only parameter.
        Const Versions As String = "(SELECT h.VersionID FROM TransactionHeader h JOIN TransferSeries s ON s.SeriesID = h.SeriesID WHERE s.ShipperRIS = @p0)"
        Const Materials As String = "(SELECT m.MaterialID FROM TransactionMaterial m WHERE m.VersionID IN " & Versions & ")"
        ' Rows are removed from child to parent: details, processes, isotopes, elements,
        ' materials, headers, then series. Each subquery still finds its rows because their
        ' parents are deleted later.
        Execute("DELETE FROM TransactionProcessDetail WHERE ProcessID IN (SELECT p.ProcessID FROM TransactionProcess p WHERE p.VersionID IN " & Versions & ")", shipper)
        Execute("DELETE FROM TransactionProcess WHERE VersionID IN " & Versions, shipper)
        Execute("DELETE FROM TransactionIsotope WHERE ElementID IN (SELECT e.ElementID FROM TransactionElement e WHERE e.MaterialID IN " & Materials & ")", shipper)
        Execute("DELETE FROM TransactionElement WHERE MaterialID IN " & Materials, shipper)
        Execute("DELETE FROM TransactionMaterial WHERE VersionID IN " & Versions, shipper)
        Execute("DELETE FROM TransactionHeader WHERE VersionID IN " & Versions, shipper)
        Execute("DELETE FROM TransferSeries WHERE ShipperRIS = @p0", shipper)
        ' Both facilities are made present after the clearing. The receiver is used only here.
        AddFacility(shipper)
        AddFacility(receiver)
    End Sub

    Private Shared Function Historical(ByVal version As Integer) As String
        ' Rows(0) throws if the version does not exist, so a missing header fails the test instead
        ' of comparing with nothing.
        Return CStr(Query("SELECT Historical FROM TransactionHeader WHERE VersionID = @p0", version).Rows(0)(0))
    End Function

    ''' <summary>
    ''' TRANSEXPORT: Load lists the shipper's error-free transfers only (not the one with an error
    ''' left); Execute with both boxes writes the selected transfer to the XML file chosen and moves
    ''' it to historical, so it leaves the list.
    ''' </summary>
    <Fact>
    Public Sub TransactionExport_WritesTheErrorFreeTransferAndMovesItToHistorical()
        ' The shipper starts with no transfers, so Load can list only the two transfers added
        ' below.
        ClearTransfers("ZSE1", "ZSE2")
        Dim clean As Integer = AddTransfer("ZSE1", "ZSE2", "00000001", 0)
        ' This transfer carries an error that is not excluded, so it must neither be listed nor
        ' exported.
        Dim faulty As Integer = AddTransfer("ZSE1", "ZSE2", "00000002", 186)
        ' A Guid in the name gives every run its own file in the temp folder.
        Dim file As String = Path.Combine(Path.GetTempPath(), "sams_export" & Guid.NewGuid().ToString("N") & ".xml")

        InSAMSMode(Sub()
                       Dim screen As SAMSTransactionExportXMLForm = OpenFromHandler(Of SAMSTransactionExportXMLForm)("mnuTransExport_Click")
                       CType(Member(screen, "cboShipperRIS"), Control).Text = "ZSE1"
                       Press(screen, "btnLoad")
                       Dim listed = CType(Member(screen, "Collection"), NS_Transaction.Transaction.TransactionErrorFree.Collection)
                       Assert.Equal(1, listed.Count)
                       ' The single listed transfer is the clean one, identified by its VersionID.
                       Assert.Equal(clean, listed.Item(0).VersionID)

                       ' Execute shows a save dialog, which SavingAs fills with the chosen file
                       ' name, and then message boxes, which SavingAs answers OK.
                       SavingAs(file, Sub() Run(screen, "btnExecute_Click", Member(screen, "btnExecute"), EventArgs.Empty))
                       ' The same collection is now empty, because the exported transfer moved to
                       ' historical and left the list.
                       Assert.Equal(0, listed.Count)
                       screen.Close()
                   End Sub)

        Dim written As New Xml.XmlDocument
        written.Load(file)
        Assert.Equal("TRANSACTIONS", written.DocumentElement.Name)
        Dim shipments As Xml.XmlNodeList = written.DocumentElement.SelectNodes("SHIPMENT")
        ' Exactly one SHIPMENT element, so the faulty transfer was not written.
        Assert.Equal(1, shipments.Count)
        Assert.Equal("ZSE1", shipments(0).Attributes("SHIPPERRIS").Value)
        Assert.Equal("00000001", shipments(0).Attributes("TRANSFERNUMBER").Value)
        Assert.Equal("T", Historical(clean))
        ' The faulty transfer stays current: the export changed only the transfer it wrote.
        Assert.Equal("F", Historical(faulty))
    End Sub

    ''' <summary>
    ''' TRANSHIST: a transfer moved to historical on the export screen (Move To Historical only, no
    ''' file) is what the historical screen finds for its shipper.
    ''' </summary>
    <Fact>
    Public Sub TransactionHistorical_FindsTheTransferMovedOnTheExportScreen()
        ClearTransfers("ZSH1", "ZSH2")
        Dim moved As Integer = AddTransfer("ZSH1", "ZSH2", "00000003", 0)

        InSAMSMode(Sub()
                       Dim export As SAMSTransactionExportXMLForm = OpenFromHandler(Of SAMSTransactionExportXMLForm)("mnuTransExport_Click")
                       CType(Member(export, "cboShipperRIS"), Control).Text = "ZSH1"
                       Press(export, "btnLoad")
                       ' With the XML box unchecked no file is asked for, so btnExecute_Click is
                       ' run without SavingAs.
                       CType(Member(export, "chkExportXML"), CheckBox).Checked = False
                       Run(export, "btnExecute_Click", Member(export, "btnExecute"), EventArgs.Empty)
                       export.Close()

                       ' The historical screen is opened after the export screen is closed, so it
                       ' reads what Execute stored.
                       Dim screen As SAMSTransactionHistoricalForm = OpenFromHandler(Of SAMSTransactionHistoricalForm)("mnuTransHistorical_Click")
                       CType(Member(screen, "cboShipperRIS"), Control).Text = "ZSH1"
                       Press(screen, "btnLoad")
                       Dim listed = CType(Member(screen, "Collection"), NS_Transaction.Transaction.TransactionErrorFree.Collection)
                       Assert.Equal(1, listed.Count)
                       Assert.Equal(moved, listed.Item(0).VersionID)
                       screen.Close()
                   End Sub)
        ' The database flag confirms the move, beyond what the screen's list shows.
        Assert.Equal("T", Historical(moved))
    End Sub

    ''' <summary>
    ''' 742CSIM: the facility's inventory is listed by generic material type; the marked type, with
    ''' the address typed, is printed as the simulated form FORM-742C (SAMS_RPT_INV742C, then
    ''' SimulatedReportGenerator) into BatchReportPath\PRINT\yyyymmdd, with its "-clean" copy.
    ''' </summary>
    <Fact>
    Public Sub SimulatedForm742C_IsGeneratedForTheMarkedMaterialType()
        Const Ris As String = "ZSC1"
        ' The facility's inventory rows are cleared from child to parent (isotopes, elements,
        ' materials, report dates), so the screen loads only the rows added below.
        Execute("DELETE FROM InventoryIsotope WHERE ElementID IN (SELECT e.ElementID FROM InventoryElement e JOIN InventoryMaterial m ON m.MaterialID = e.MaterialID JOIN InventoryReportDate r ON r.InventoryPeriodID = m.InventoryPeriodID WHERE r.RIS = @p0)", Ris)
        Execute("DELETE FROM InventoryElement WHERE MaterialID IN (SELECT m.MaterialID FROM InventoryMaterial m JOIN InventoryReportDate r ON r.InventoryPeriodID = m.InventoryPeriodID WHERE r.RIS = @p0)", Ris)
        Execute("DELETE FROM InventoryMaterial WHERE InventoryPeriodID IN (SELECT r.InventoryPeriodID FROM InventoryReportDate r WHERE r.RIS = @p0)", Ris)
        Execute("DELETE FROM InventoryReportDate WHERE RIS = @p0", Ris)
        AddFacility(Ris)
        Execute("INSERT INTO InventoryReportDate (RIS, InventoryDate) VALUES (@p0, '2025-03-31')", Ris)
        ' Each pass adds one material with one element and one isotope of the given type. MAX
        ' picks the facility's period and then the rows just inserted, so the two types 20 and 81
        ' end up in separate lines of the same period.
        For Each type As String In {"20", "81"}
            Execute("INSERT INTO InventoryMaterial (InventoryPeriodID, SequenceNumber, NumberOfItems, BatchNumber, Project, OwnerCode) SELECT MAX(r.InventoryPeriodID), 1, 3, 'B-1', 'PROJ000001', 'G' FROM InventoryReportDate r WHERE r.RIS = @p0", Ris)
            Execute("INSERT INTO InventoryElement (MaterialID, ElementWeight) SELECT MAX(m.MaterialID), 100 FROM InventoryMaterial m")
            Execute("INSERT INTO InventoryIsotope (ElementID, MaterialType, GenericMaterialType, IsotopeWeight) SELECT MAX(e.ElementID), @p0, @p0, 7 FROM InventoryElement e", type)
        Next
        ' The program opens the printed form with IExplore.exe, so the directory holding it goes
        ' on the PATH before printing.
        IExploreOnPath()
        ' Forms already in today's folder are recorded, so only the form printed by this test is
        ' found afterwards.
        Dim before As List(Of String) = NewForms("FORM-742C", Nothing)

        InSAMSMode(Sub()
                       Dim screen As SAMS742CForm = OpenFromHandler(Of SAMS742CForm)("mnuReport742CSimulated_Click")
                       CType(Member(screen, "cboRIS"), Control).Text = Ris
                       Press(screen, "btnLoad")
                       Dim periods = CType(Member(screen, "Collection"), TalviTra.Inventory.ReportDate.Collection)
                       Assert.Equal(1, periods.Count)
                       Dim types = periods.Item(0).SAMSInventory742C
                       ' The types are sorted before comparing, so the grid's order does not
                       ' matter.
                       Assert.Equal({"20", "81"}, Enumerable.Range(0, types.Count).Select(Function(i) types.Item(i).GMaterialType).OrderBy(Function(t) t).ToArray())
                       ' Only type 81 is marked and given a city, so the form must hold 81 and not
                       ' 20.
                       Dim marked = Enumerable.Range(0, types.Count).Select(Function(i) types.Item(i)).First(Function(m) m.GMaterialType = "81")
                       marked.Print = True
                       marked.City = "SPRINGFIELD"
                       Run(screen, "btnPrint_Click", Member(screen, "btnPrint"), EventArgs.Empty)
                       screen.Close()
                   End Sub)

        ' Single fails when the print wrote no new form, or more than one.
        Dim report As String = NewForms("FORM-742C", before).Single()
        ' The clean copy's name drops ".xml" (4 characters) and adds "-clean.xml": "X.xml" becomes
        ' "X-clean.xml".
        Assert.True(System.IO.File.Exists(report.Substring(0, report.Length - 4) & "-clean.xml"))
        Dim text As String = System.IO.File.ReadAllText(report)
        Assert.Contains("href='FORM-742C.xsl'", text)
        Assert.Contains("<RIS>ZSC1</RIS>", text)
        Assert.Contains("<City>SPRINGFIELD</City>", text)
        Assert.Contains("<GenericMaterialType>81</GenericMaterialType>", text)
        ' Type 20 was not marked, so it is absent from the form.
        Assert.DoesNotContain("<GenericMaterialType>20</GenericMaterialType>", text)
    End Sub

    ''' <summary>742CSIM: the state of the address is typed in the material grid, as street, city and zip are.</summary>
    <Fact>
    Public Sub SimulatedForm742C_TakesTheStateTypedInTheMaterialGrid()
        Const Ris As String = "ZSC3"
        Execute("DELETE FROM InventoryIsotope WHERE ElementID IN (SELECT e.ElementID FROM InventoryElement e JOIN InventoryMaterial m ON m.MaterialID = e.MaterialID JOIN InventoryReportDate r ON r.InventoryPeriodID = m.InventoryPeriodID WHERE r.RIS = @p0)", Ris)
        Execute("DELETE FROM InventoryElement WHERE MaterialID IN (SELECT m.MaterialID FROM InventoryMaterial m JOIN InventoryReportDate r ON r.InventoryPeriodID = m.InventoryPeriodID WHERE r.RIS = @p0)", Ris)
        Execute("DELETE FROM InventoryMaterial WHERE InventoryPeriodID IN (SELECT r.InventoryPeriodID FROM InventoryReportDate r WHERE r.RIS = @p0)", Ris)
        Execute("DELETE FROM InventoryReportDate WHERE RIS = @p0", Ris)
        AddFacility(Ris)
        ' One period with one line of type 81, so the material grid has a first row to type into.
        Execute("INSERT INTO InventoryReportDate (RIS, InventoryDate) VALUES (@p0, '2025-03-31')", Ris)
        Execute("INSERT INTO InventoryMaterial (InventoryPeriodID, SequenceNumber, NumberOfItems, BatchNumber, Project, OwnerCode) SELECT MAX(r.InventoryPeriodID), 1, 3, 'B-1', 'PROJ000001', 'G' FROM InventoryReportDate r WHERE r.RIS = @p0", Ris)
        Execute("INSERT INTO InventoryElement (MaterialID, ElementWeight) SELECT MAX(m.MaterialID), 100 FROM InventoryMaterial m")
        Execute("INSERT INTO InventoryIsotope (ElementID, MaterialType, GenericMaterialType, IsotopeWeight) SELECT MAX(e.ElementID), '81', '81', 7 FROM InventoryElement e")

        InSAMSMode(Sub()
                       Dim screen As SAMS742CForm = OpenFromHandler(Of SAMS742CForm)("mnuReport742CSimulated_Click")
                       CType(Member(screen, "cboRIS"), Control).Text = Ris
                       Press(screen, "btnLoad")
                       Dim periods = CType(Member(screen, "Collection"), TalviTra.Inventory.ReportDate.Collection)
                       ' The DataGridView sits inside the screen's grid control, so it is reached
                       ' through two reads of Member.
                       Dim rows = CType(Member(Member(screen, "Inventory742CGrid"), "dgvGrid"), DataGridView)
                       ' Selecting the period's first visible cell makes the material grid show
                       ' that period's lines. DataGridView refuses an invisible cell as the
                       ' current cell.
                       rows.CurrentCell = rows.Rows(0).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible)
                       Dim materials = CType(Member(Member(screen, "InventorySelectGrid"), "dgvGrid"), DataGridView)
                       Assert.NotNull(materials.Columns("StateCode"))
                       materials.Rows(0).Cells("StateCode").Value = "IL"
                       ' The typed cell reaches the object's StateCode, as the values of street,
                       ' city and zip do.
                       Assert.Equal("IL", periods.Item(0).SAMSInventory742C.Item(0).StateCode)
                       screen.Close()
                   End Sub)
    End Sub

    ''' <summary>
    ''' 742CSIM with no BatchReportPath: the form is read from the program's folder, where the
    ''' generator wrote it, and its "-clean" copy is written beside it.
    ''' </summary>
    <Fact>
    Public Sub SimulatedForm742C_WithoutABatchReportPathReadsTheFormFromTheProgramFolder()
        ' AddInventory gives the facility one line of type 20 to mark.
        AddInventory("ZSC2")
        IExploreOnPath()
        WithoutABatchReportPath(Sub(folder)
                                    InSAMSMode(Sub()
                                                   Dim screen As SAMS742CForm = OpenFromHandler(Of SAMS742CForm)("mnuReport742CSimulated_Click")
                                                   CType(Member(screen, "cboRIS"), Control).Text = "ZSC2"
                                                   Press(screen, "btnLoad")
                                                   ' The first line of the first period is marked, as
                                                   ' ticking its Print box would.
                                                   CType(Member(screen, "Collection"), TalviTra.Inventory.ReportDate.Collection).Item(0).SAMSInventory742C.Item(0).Print = True
                                                   Press(screen, "btnPrint")
                                                   screen.Close()
                                               End Sub)

                                    ' The clean copy is searched in the PRINT folder under today's
                                    ' date in the program's folder, matching any form name.
                                    Assert.NotEmpty(Directory.GetFiles(Path.Combine(folder, "PRINT", Today.ToString("yyyyMMdd")), "FORM-742C-*-clean.xml"))
                                End Sub)
    End Sub

    ''' <summary>
    ''' The simulated forms written since the list given, in BatchReportPath\PRINT\yyyymmdd (the
    ''' generator's files, not their "-clean" copies).
    ''' </summary>
    Private Shared Function NewForms(ByVal reportID As String, ByVal before As List(Of String)) As List(Of String)
        ' BatchReportPath is read from the database on every call, so the folder follows whatever
        ' value is stored when NewForms runs.
        Dim folder As String = Path.Combine(CStr(Query("SELECT Value FROM GlobalParameters WHERE KeyField = 'BatchReportPath'").Rows(0)(0)), "PRINT", Today.ToString("yyyyMMdd"))
        ' A missing folder gives an empty list, so taking the "before" list works even on a day
        ' when nothing has been printed yet.
        If Not Directory.Exists(folder) Then Return New List(Of String)
        ' The pattern needs "-2" right after the report id, so "FORM-742-2*.xml" does not match
        ' FORM-742C files. Clean copies start the same way and are excluded by name. When before
        ' is Nothing, every match is returned.
        Return Directory.GetFiles(folder, reportID & "-2*.xml").Where(Function(f) Not f.EndsWith("-clean.xml") AndAlso (before Is Nothing OrElse Not before.Contains(f))).ToList()
    End Function

    ''' <summary>The program opens a form with IExplore.exe: the stand-in of stubs/IExplore goes on the PATH.</summary>
    Friend Shared Sub IExploreOnPath()
        ' The search climbs from the test's base directory until a parent holds stubs\IExplore. If
        ' no parent does, PATH is left unchanged.
        Dim root As DirectoryInfo = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until root Is Nothing OrElse Directory.Exists(Path.Combine(root.FullName, "stubs", "IExplore"))
            root = root.Parent
        Loop
        ' The directory is put in front of PATH, so its IExplore is found before any other.
        If root IsNot Nothing Then Environment.SetEnvironmentVariable("PATH", Path.Combine(root.FullName, "stubs", "IExplore") & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    ''' <summary>
    ''' An inventory of the facility dated 2025-03-31, processed on run 1, with one line of generic
    ''' material type 20. Returns its InventoryPeriodID.
    ''' </summary>
    Private Shared Function AddInventory(ByVal ris As String) As Integer
        ' The subquery texts bind the facility as @p0. The processes are deleted first, then
        ' isotopes, elements, materials and report dates, each from child to parent.
        Const Periods As String = "(SELECT r.InventoryPeriodID FROM InventoryReportDate r WHERE r.RIS = @p0)"
        Const Materials As String = "(SELECT m.MaterialID FROM InventoryMaterial m WHERE m.InventoryPeriodID IN " & Periods & ")"
        Execute("DELETE FROM InventoryProcess WHERE InventoryPeriodID IN " & Periods, ris)
        Execute("DELETE FROM InventoryIsotope WHERE ElementID IN (SELECT e.ElementID FROM InventoryElement e WHERE e.MaterialID IN " & Materials & ")", ris)
        Execute("DELETE FROM InventoryElement WHERE MaterialID IN " & Materials, ris)
        Execute("DELETE FROM InventoryMaterial WHERE InventoryPeriodID IN " & Periods, ris)
        Execute("DELETE FROM InventoryReportDate WHERE RIS = @p0", ris)
        AddFacility(ris)
        Execute("INSERT INTO InventoryReportDate (RIS, InventoryDate) VALUES (@p0, '2025-03-31')", ris)
        ' After the clearing, the facility's highest period ID is the period just inserted.
        Dim period As Integer = CInt(Query("SELECT MAX(InventoryPeriodID) FROM InventoryReportDate WHERE RIS = @p0", ris).Rows(0)(0))
        ' NumberOfItems 2, batch B-1 and owner G are the values the file-processing test reads
        ' back as "B-1|G|2".
        Execute("INSERT INTO InventoryMaterial (InventoryPeriodID, SequenceNumber, NumberOfItems, BatchNumber, Project, OwnerCode) VALUES (@p0, 1, 2, 'B-1', 'PROJ000001', 'G')", period)
        Dim material As Integer = CInt(Query("SELECT MAX(MaterialID) FROM InventoryMaterial WHERE InventoryPeriodID = @p0", period).Rows(0)(0))
        Execute("INSERT INTO InventoryElement (MaterialID, ElementWeight) VALUES (@p0, 100)", material)
        Execute("INSERT INTO InventoryIsotope (ElementID, MaterialType, GenericMaterialType, IsotopeWeight) SELECT e.ElementID, '20', '20', 5 FROM InventoryElement e WHERE e.MaterialID = @p0", material)
        ' The process row on run 1 marks the line as processed. With no detail row, the period has
        ' no error.
        Execute("INSERT INTO InventoryProcess (InventoryPeriodID, MaterialID, RunNumber, RIS, WorkDate, SequenceNumber, ProcessCode) VALUES (@p0, @p1, 1, @p2, '2025-04-01', 1, 'A')", period, material, ris)
        Return period
    End Function

    ''' <summary>
    ''' A material balance of the facility (2024-10-01 to 2025-03-31), processed on run 1, with one
    ''' line of generic material type 20. Returns its MaterialBalancePeriodID.
    ''' </summary>
    Private Shared Function AddMaterialBalance(ByVal ris As String) As Integer
        Const Periods As String = "(SELECT r.MaterialBalancePeriodID FROM MaterialBalanceReportDate r WHERE r.RIS = @p0)"
        Const Materials As String = "(SELECT m.MaterialID FROM MaterialBalanceMaterial m WHERE m.MaterialBalancePeriodID IN " & Periods & ")"
        ' Same order as AddInventory: processes, isotopes, elements, materials, then report dates.
        Execute("DELETE FROM MaterialBalanceProcess WHERE MaterialBalancePeriodID IN " & Periods, ris)
        Execute("DELETE FROM MaterialBalanceIsotope WHERE ElementID IN (SELECT e.ElementID FROM MaterialBalanceElement e WHERE e.MaterialID IN " & Materials & ")", ris)
        Execute("DELETE FROM MaterialBalanceElement WHERE MaterialID IN " & Materials, ris)
        Execute("DELETE FROM MaterialBalanceMaterial WHERE MaterialBalancePeriodID IN " & Periods, ris)
        Execute("DELETE FROM MaterialBalanceReportDate WHERE RIS = @p0", ris)
        AddFacility(ris)
        Execute("INSERT INTO MaterialBalanceReportDate (RIS, StartDate, EndDate) VALUES (@p0, '2024-10-01', '2025-03-31')", ris)
        Dim period As Integer = CInt(Query("SELECT MAX(MaterialBalancePeriodID) FROM MaterialBalanceReportDate WHERE RIS = @p0", ris).Rows(0)(0))
        ' InventoryChangeType 'BI' is what the FORM-742 test reads back as TIC2 and the processing
        ' test as the third field.
        Execute("INSERT INTO MaterialBalanceMaterial (MaterialBalancePeriodID, TypeCode, MaterialBalanceCategory, InventoryChangeType, SequenceNumber) VALUES (@p0, 'M', '01', 'BI', 1)", period)
        Dim material As Integer = CInt(Query("SELECT MAX(MaterialID) FROM MaterialBalanceMaterial WHERE MaterialBalancePeriodID = @p0", period).Rows(0)(0))
        Execute("INSERT INTO MaterialBalanceElement (MaterialID, ElementWeight) VALUES (@p0, 100)", material)
        Execute("INSERT INTO MaterialBalanceIsotope (ElementID, MaterialType, GenericMaterialType, IsotopeWeight) SELECT e.ElementID, '20', '20', 5 FROM MaterialBalanceElement e WHERE e.MaterialID = @p0", material)
        ' Processed on run 1 with no detail row, so the period is error free.
        Execute("INSERT INTO MaterialBalanceProcess (MaterialBalancePeriodID, MaterialID, RunNumber, RIS, WorkDate, SequenceNumber, ProcessCode) VALUES (@p0, @p1, 1, @p2, '2025-04-01', 1, 'A')", period, material, ris)
        Return period
    End Function

    ''' <summary>
    ''' INVEXPORT: the facility's open, processed inventory is written as PHYSICALINVENTORY (its
    ''' lines nested, from SAMS_Get_InventoryExportData over #work) and closed into the historical
    ''' inventories, which INVHIST then lists.
    ''' </summary>
    <Fact>
    Public Sub InventoryExport_WritesTheInventoryAndClosesItIntoHistorical()
        Dim period As Integer = AddInventory("ZSI1")
        Dim file As String = Path.Combine(Path.GetTempPath(), "sams_inventory" & Guid.NewGuid().ToString("N") & ".xml")

        InSAMSMode(Sub()
                       Dim screen As SAMSInventoryExportXMLForm = OpenFromHandler(Of SAMSInventoryExportXMLForm)("mnuInvExport_Click")
                       CType(Member(screen, "cboRIS"), Control).Text = "ZSI1"
                       Press(screen, "btnLoad")
                       Dim listed = CType(Member(screen, "Collection"), TalviTra.Inventory.InventoryErrorFree.Collection)
                       ' The single processed, error-free period of the facility is listed.
                       Assert.Equal(1, listed.Count)
                       SavingAs(file, Sub() Run(screen, "btnExecute_Click", Member(screen, "btnExecute"), EventArgs.Empty))
                       ' After Execute the period has left the list, because it was closed into
                       ' historical.
                       Assert.Equal(0, listed.Count)
                       screen.Close()

                       Dim history As SAMSInventoryHistoricalForm = OpenFromHandler(Of SAMSInventoryHistoricalForm)("mnuInvHistorical_Click")
                       CType(Member(history, "cboRIS"), Control).Text = "ZSI1"
                       Press(history, "btnLoad")
                       ' The historical screen now lists that period for the facility.
                       Assert.Equal(1, CType(Member(history, "Collection"), TalviTra.Inventory.InventoryErrorFree.Collection).Count)
                       history.Close()
                   End Sub)

        Dim written As New Xml.XmlDocument
        written.Load(file)
        Assert.Equal("PHYSICALINVENTORY", written.DocumentElement.Name)
        Dim inventory As Xml.XmlNode = written.DocumentElement.SelectSingleNode("INVENTORY")
        Assert.Equal("ZSI1", inventory.Attributes("RIS").Value)
        Assert.Equal("B-1", inventory.SelectSingleNode("MATERIAL").Attributes("BATCH").Value)
        Assert.Equal("5", inventory.SelectSingleNode("MATERIAL/ELEMENT/ISOTOPE").Attributes("ISOTOPEWEIGHT").Value)
        ' The closing sets DateClosed on the period.
        Assert.NotEqual(DBNull.Value, Query("SELECT DateClosed FROM InventoryReportDate WHERE InventoryPeriodID = @p0", period).Rows(0)(0))
    End Sub

    ''' <summary>
    ''' INVEXPORT with dates typed into its date boxes: of the facility's inventories of March and
    ''' June 2025, only the one in the range typed is loaded.
    ''' </summary>
    <Fact>
    Public Sub InventoryExport_LoadsOnlyTheInventoriesOfTheDatesTyped()
        AddInventory("ZSD1")
        ' A June period is added beside the March one from AddInventory. It has one processed
        ' material but no element or isotope.
        Execute("INSERT INTO InventoryReportDate (RIS, InventoryDate) VALUES ('ZSD1', '2025-06-30')")
        Dim june As Integer = CInt(Query("SELECT MAX(InventoryPeriodID) FROM InventoryReportDate WHERE RIS = 'ZSD1'").Rows(0)(0))
        Execute("INSERT INTO InventoryMaterial (InventoryPeriodID, SequenceNumber, NumberOfItems, BatchNumber, Project, OwnerCode) VALUES (@p0, 1, 2, 'B-2', 'PROJ000001', 'G')", june)
        ' MAX(MaterialID) over the whole table is the June material just inserted.
        Execute("INSERT INTO InventoryProcess (InventoryPeriodID, MaterialID, RunNumber, RIS, WorkDate, SequenceNumber, ProcessCode) SELECT @p0, MAX(MaterialID), 1, 'ZSD1', '2025-07-01', 1, 'A' FROM InventoryMaterial", june)

        InSAMSMode(Sub()
                       Dim screen As SAMSInventoryExportXMLForm = OpenFromHandler(Of SAMSInventoryExportXMLForm)("mnuInvExport_Click")
                       CType(Member(screen, "cboRIS"), Control).Text = "ZSD1"
                       ' The range typed, 2025-06-01 to 2025-12-31, includes 2025-06-30 but not
                       ' 2025-03-31.
                       For Each typed In {New With {.Box = "cboStartDate", .Text = "2025-06-01"}, New With {.Box = "cboEndDate", .Text = "2025-12-31"}}
                           Dim box As Control = CType(Member(Member(screen, typed.Box), "c1DropDown"), Control)
                           box.Text = typed.Text
                           ' OnLostFocus is protected, so it is run through Run. It lets the
                           ' drop-down take the typed text as a date, as leaving the box would.
                           Run(box, "OnLostFocus", EventArgs.Empty)
                       Next
                       Press(screen, "btnLoad")
                       Dim listed = CType(Member(screen, "Collection"), TalviTra.Inventory.InventoryErrorFree.Collection)
                       Assert.Equal(1, listed.Count)
                       ' The one period loaded is the June one, identified by its ID.
                       Assert.Equal(june, listed.Item(0).InventoryPeriodID)
                       screen.Close()
                   End Sub)
    End Sub

    ''' <summary>
    ''' MBHIST: a material balance moved to historical on MBEXPORT (Move To Historical only) is
    ''' what the historical screen lists for the facility, and no file is asked for.
    ''' </summary>
    <Fact>
    Public Sub MaterialBalanceHistorical_FindsThePeriodMovedOnTheExportScreen()
        Dim period As Integer = AddMaterialBalance("ZSB1")
        ' Only the messages added after this point are checked at the end.
        Dim seen As Integer = Answered.Count

        InSAMSMode(Sub()
                       Dim export As SAMSMaterialBalanceExportXMLForm = OpenFromHandler(Of SAMSMaterialBalanceExportXMLForm)("mnuMBExport_Click")
                       CType(Member(export, "cboRIS"), Control).Text = "ZSB1"
                       Press(export, "btnLoad")
                       ' With the XML box unchecked no file is asked for, so no save dialog needs
                       ' answering.
                       CType(Member(export, "chkExportXML"), CheckBox).Checked = False
                       Run(export, "btnExecute_Click", Member(export, "btnExecute"), EventArgs.Empty)
                       export.Close()

                       Dim screen As SAMSMaterialBalanceHistoricalForm = OpenFromHandler(Of SAMSMaterialBalanceHistoricalForm)("mnuMBHistorical_Click")
                       CType(Member(screen, "cboRIS"), Control).Text = "ZSB1"
                       Press(screen, "btnLoad")
                       Dim listed = CType(Member(screen, "Collection"), BraroMex.MaterialBalance.MaterialBalanceErrorFree.Collection)
                       Assert.Equal(1, listed.Count)
                       ' The listed period is the one moved on the export screen.
                       Assert.Equal(period, listed.Item(0).MaterialBalancePeriodID)
                       screen.Close()
                   End Sub)
        ' The message ends with a count of 1, the facility's single period.
        Assert.Contains(Answered.Skip(seen), Function(a) a.EndsWith(": 1 material balances moved to historical"))
    End Sub

    ''' <summary>
    ''' 742SIM: the marked generic material type of the facility's material balance is printed by
    ''' MaterialBalanceForm.BuildXMLSams742 as the simulated form FORM-742 (SAMS_Get_MaterialBalancePrint742).
    ''' </summary>
    <Fact>
    Public Sub SimulatedForm742_IsGeneratedForTheMarkedMaterialType()
        AddMaterialBalance("ZSF1")
        IExploreOnPath()
        ' Forms already present are recorded, so the one printed here can be singled out.
        Dim before As List(Of String) = NewForms("FORM-742", Nothing)

        InSAMSMode(Sub()
                       Dim screen As SAMS742Form = OpenFromHandler(Of SAMS742Form)("mnuReport742Simulated_Click")
                       CType(Member(screen, "cboRIS"), Control).Text = "ZSF1"
                       Press(screen, "btnLoad")
                       Dim periods = CType(Member(screen, "Collection"), BraroMex.MaterialBalance.ReportDate.Collection)
                       Assert.Equal(1, periods.Count)
                       ' The only material of the period carries generic type 20 from
                       ' AddMaterialBalance.
                       Assert.Equal("20", periods.Item(0).SAMS742Materials(0).GMaterialType)
                       periods.Item(0).SAMS742Materials(0).Print = True
                       Run(screen, "btnPrint_Click", Member(screen, "btnPrint"), EventArgs.Empty)
                       screen.Close()
                   End Sub)

        Dim report As String = NewForms("FORM-742", before).Single()
        Dim form As New Xml.XmlDocument
        form.Load(report)
        Assert.Equal("ZSF1", form.DocumentElement.Attributes("RISName").Value)
        ' SMT holds the marked generic type, 20.
        Assert.Equal("20", form.DocumentElement.SelectSingleNode("Group1").Attributes("SMT").Value)
        ' TIC2 holds the line's InventoryChangeType, 'BI'.
        Assert.Equal("BI", form.DocumentElement.SelectSingleNode("Group1/Group2").Attributes("TIC2").Value)
    End Sub

    ''' <summary>
    ''' 742SIM: marked lines of the same generic material type in two material balances of the
    ''' facility give a form for each.
    ''' </summary>
    <Fact>
    Public Sub SimulatedForm742_IsGeneratedForEachMarkedMaterialBalance()
        AddMaterialBalance("ZSF2")
        ' A second period of the facility, April to September 2025, which is given a line of type
        ' 20 of its own.
        Execute("INSERT INTO MaterialBalanceReportDate (RIS, StartDate, EndDate) VALUES ('ZSF2', '2025-04-01', '2025-09-30')")
        Execute("INSERT INTO MaterialBalanceMaterial (MaterialBalancePeriodID, TypeCode, MaterialBalanceCategory, InventoryChangeType, SequenceNumber) SELECT MAX(MaterialBalancePeriodID), 'M', '01', 'BI', 1 FROM MaterialBalanceReportDate WHERE RIS = 'ZSF2'")
        ' The join on the facility picks the material of the new period, because it is the
        ' facility's highest MaterialID.
        Dim material As Integer = CInt(Query("SELECT MAX(m.MaterialID) FROM MaterialBalanceMaterial m JOIN MaterialBalanceReportDate r ON r.MaterialBalancePeriodID = m.MaterialBalancePeriodID WHERE r.RIS = 'ZSF2'").Rows(0)(0))
        Execute("INSERT INTO MaterialBalanceElement (MaterialID, ElementWeight) VALUES (@p0, 100)", material)
        Execute("INSERT INTO MaterialBalanceIsotope (ElementID, MaterialType, GenericMaterialType, IsotopeWeight) SELECT e.ElementID, '20', '20', 5 FROM MaterialBalanceElement e WHERE e.MaterialID = @p0", material)
        ' Its process row, run 1 with no detail, makes the second period processed like the first.
        Execute("INSERT INTO MaterialBalanceProcess (MaterialBalancePeriodID, MaterialID, RunNumber, RIS, WorkDate, SequenceNumber, ProcessCode) SELECT m.MaterialBalancePeriodID, m.MaterialID, 1, 'ZSF2', '2025-10-01', 1, 'A' FROM MaterialBalanceMaterial m WHERE m.MaterialID = @p0", material)
        IExploreOnPath()
        Dim before As List(Of String) = NewForms("FORM-742", Nothing)

        InSAMSMode(Sub()
                       Dim screen As SAMS742Form = OpenFromHandler(Of SAMS742Form)("mnuReport742Simulated_Click")
                       CType(Member(screen, "cboRIS"), Control).Text = "ZSF2"
                       Press(screen, "btnLoad")
                       Dim periods = CType(Member(screen, "Collection"), BraroMex.MaterialBalance.ReportDate.Collection)
                       ' Both periods are listed. One line is marked in each, so two forms are
                       ' expected.
                       Assert.Equal(2, periods.Count)
                       periods.Item(0).SAMS742Materials(0).Print = True
                       periods.Item(1).SAMS742Materials(0).Print = True
                       Run(screen, "btnPrint_Click", Member(screen, "btnPrint"), EventArgs.Empty)
                       screen.Close()
                   End Sub)

        ' One new form per marked period.
        Assert.Equal(2, NewForms("FORM-742", before).Count)
    End Sub

    ''' <summary>
    ''' 742SIM with no BatchReportPath: MaterialBalanceForm reads the form from the program's
    ''' folder, where the generator wrote it, and writes its "-clean" copy beside it.
    ''' </summary>
    <Fact>
    Public Sub SimulatedForm742_WithoutABatchReportPathReadsTheFormFromTheProgramFolder()
        AddMaterialBalance("ZSF3")
        IExploreOnPath()
        WithoutABatchReportPath(Sub(folder)
                                    InSAMSMode(Sub()
                                                   Dim screen As SAMS742Form = OpenFromHandler(Of SAMS742Form)("mnuReport742Simulated_Click")
                                                   CType(Member(screen, "cboRIS"), Control).Text = "ZSF3"
                                                   Press(screen, "btnLoad")
                                                   ' The first line of the single period is marked
                                                   ' before Print.
                                                   CType(Member(screen, "Collection"), BraroMex.MaterialBalance.ReportDate.Collection).Item(0).SAMS742Materials(0).Print = True
                                                   Press(screen, "btnPrint")
                                                   screen.Close()
                                               End Sub)

                                    ' A clean copy of any FORM-742 form in today's PRINT folder
                                    ' under the program's folder is enough.
                                    Assert.NotEmpty(Directory.GetFiles(Path.Combine(folder, "PRINT", Today.ToString("yyyyMMdd")), "FORM-742-*-clean.xml"))
                                End Sub)
    End Sub

    ''' <summary>
    ''' 741SIM: a marked transfer header is printed by TransactionForm.BuildXMLSams741 as the
    ''' simulated form FORM-741.
    ''' </summary>
    <Fact>
    Public Sub SimulatedForm741_IsGeneratedForTheMarkedTransfer()
        ' ClearTransfers leaves ZS71 with only the transfer added next, so exactly one of the
        ' listed series belongs to it.
        ClearTransfers("ZS71", "ZS72")
        Dim version As Integer = AddTransfer("ZS71", "ZS72", "00000741", 0)
        IExploreOnPath()
        Dim before As List(Of String) = NewForms("FORM-741", Nothing)

        InSAMSMode(Sub()
                       Dim screen As SAMS741Form = OpenFromHandler(Of SAMS741Form)("mnuReport741Simulated_Click")
                       ' No shipper is chosen before Load, so the list can hold other shippers'
                       ' series.
                       Press(screen, "btnLoad")
                       Dim series = CType(Member(screen, "Collection"), NS_Transaction.Transaction.TransferSeries.Collection)
                       ' Single finds the ZS71 series and fails if it is missing or listed twice.
                       Dim row As Integer = Enumerable.Range(0, series.Count).Single(Function(i) series.Item(i).ShipperRIS = "ZS71")
                       ' The user selects the transfer's row; its headers show in the child grids.
                       Dim rows = CType(Member(Member(screen, "TransferSeriesGrid"), "dgvGrid"), DataGridView)
                       ' The first visible cell is used because DataGridView refuses an invisible
                       ' cell as the current cell.
                       rows.CurrentCell = rows.Rows(row).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible)
                       ' The series' first header, the transfer added above, is marked for
                       ' printing.
                       series.Item(row).SAMSHeaders.Item(0).Print = True
                       Run(screen, "btnPrint_Click", Member(screen, "btnPrint"), EventArgs.Empty)
                       screen.Close()
                   End Sub)

        Dim report As String = NewForms("FORM-741", before).Single()
        Dim form As New Xml.XmlDocument
        form.Load(report)
        ' The first child of the form's root element carries the transfer's shipper and transfer
        ' number as attributes.
        Dim receipt As Xml.XmlNode = form.DocumentElement.FirstChild
        Assert.Equal("ZS71", receipt.Attributes("SHIPPERRIS").Value)
        Assert.Equal("00000741", receipt.Attributes("TRANSFERNUMBER").Value)
    End Sub

End Class
