''' <summary>
''' The transaction jobs of the Transactions menu, run through their screens as the menu opens
''' them (StockJobScreens). The transfers are between facilities of the tests' own (TQS1, TQR1).
''' </summary>
Public Class TransactionJobTests

    Private Const Shipper As String = "TQS1"
    Private Const Receiver As String = "TQR1"

    Private Const Versions As String = "(SELECT h.VersionID FROM TransactionHeader h JOIN TransferSeries s ON s.SeriesID = h.SeriesID WHERE s.ShipperRIS = @p0)"

    ''' <summary>The error IDs logged on that material line of the tests' transfers.</summary>
    Private Shared Function LineErrors(ByVal lineNumber As Integer) As List(Of Integer)
        Return Query("SELECT d.ErrorID FROM TransactionProcessDetail d JOIN TransactionProcess p ON p.ProcessID = d.ProcessID " &
                     "WHERE p.VersionID IN " & Versions & " AND d.LineNumber = @p1", Shipper, lineNumber).
            Rows.Cast(Of DataRow)().Select(Function(row) CInt(row("ErrorID"))).ToList()
    End Function

    ''' <summary>
    ''' Transaction Edit from the menu, with the tests' transfer loaded.
    ''' </summary>
    Private Shared Function LoadTransfer() As TransactionForm
        Dim screen As TransactionForm = OpenFromMenu(Of TransactionForm)("Transactions/Transaction Edit")
        CType(Member(screen, "cboShipperRIS"), Control).Text = Shipper
        CType(Member(screen, "cboReceiverRis"), Control).Text = Receiver
        CType(Member(screen, "txtTransferNumber"), TextBox).Text = "161601"
        Press(screen, "btnLoad")
        Return screen
    End Function

    ''' <summary>
    ''' The daily run (TRANSPROCESS) over data/transaction_process.xml, after the tests' transfers
    ''' are removed. Returns the run's open process period.
    ''' </summary>
    Private Shared Function ImportTransfers() As Integer
        Const Materials As String = "(SELECT m.MaterialID FROM TransactionMaterial m WHERE m.VersionID IN " & Versions & ")"
        Const Obligations As String = "(SELECT o.ObligationID FROM TransactionObligationMaterial o WHERE o.VersionID IN " & Versions & ")"
        Execute("DELETE FROM TransactionProcessDetail WHERE ProcessID IN (SELECT p.ProcessID FROM TransactionProcess p WHERE p.VersionID IN " & Versions & ")", Shipper)
        Execute("DELETE FROM TransactionProcess WHERE VersionID IN " & Versions, Shipper)
        Execute("DELETE FROM TransactionIsotope WHERE ElementID IN (SELECT e.ElementID FROM TransactionElement e WHERE e.MaterialID IN " & Materials & ")", Shipper)
        Execute("DELETE FROM TransactionElement WHERE MaterialID IN " & Materials, Shipper)
        Execute("DELETE FROM TransactionMaterial WHERE VersionID IN " & Versions, Shipper)
        Execute("DELETE FROM TransactionObligationIsotope WHERE ElementID IN (SELECT e.ElementID FROM TransactionObligationElement e WHERE e.ObligationID IN " & Obligations & ")", Shipper)
        Execute("DELETE FROM TransactionObligationElement WHERE ObligationID IN " & Obligations, Shipper)
        Execute("DELETE FROM TransactionObligationMaterial WHERE VersionID IN " & Versions, Shipper)
        Execute("DELETE FROM TransactionConciseNotes WHERE VersionID IN " & Versions, Shipper)
        Execute("DELETE FROM TransactionHeader WHERE VersionID IN " & Versions, Shipper)
        Execute("DELETE FROM TransferSeries WHERE ShipperRIS = @p0", Shipper)
        AddFacility(Shipper)
        AddFacility(Receiver)

        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "transaction_process" & Guid.NewGuid().ToString("N") & ".xml")
        System.IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "transaction_process.xml"), file)
        Dim screen As TransactionProcessForm = OpenFromMenu(Of TransactionProcessForm)("Transactions/Transaction Processing")
        CType(Member(screen, "dlgFileOpen"), OpenFileDialog).FileName = file
        CType(Member(screen, "txtFileName"), TextBox).Text = IO.Path.GetFileName(file)
        Run(screen, "Process")
        Answering(Sub() screen.Close())
        Return CInt(Member(screen, "CurrentProcessPeriod"))
    End Function

    ''' <summary>
    ''' TRANSPROCESS: the run imports the file's transfer, saves it and runs the edit checks over
    ''' it, in the run's open process period (not the month of its action date, 2024-01). Line 02
    ''' has neither element nor isotope weight (error 186): only that line is rejected for it.
    ''' </summary>
    <Fact>
    Public Sub TransactionProcessing_ImportsTheFileAndRejectsTheLineWithoutWeight()
        Dim period As Integer = ImportTransfers()

        Assert.Equal(period, CInt(Query("SELECT h.ProcessPeriod FROM TransactionHeader h WHERE h.VersionID IN " & Versions, Shipper).Rows(0)(0)))
        Assert.Equal(2, Query("SELECT m.MaterialID FROM TransactionMaterial m WHERE m.VersionID IN " & Versions, Shipper).Rows.Count)
        Assert.Contains(186, LineErrors(2))
        Assert.DoesNotContain(186, LineErrors(1))
    End Sub

    ''' <summary>
    ''' TRANSEDIT: the screen finds the transfer by shipper, receiver and number; a header change
    ''' is validated with the edit checks and saved.
    ''' </summary>
    <Fact>
    Public Sub TransactionEdit_LoadsChangesValidatesAndSavesTheTransfer()
        ImportTransfers()
        Dim screen As TransactionForm = LoadTransfer()
        Dim series As NS_Transaction.Transaction.TransferSeries.Collection = CType(Member(screen, "Collection"), NS_Transaction.Transaction.TransferSeries.Collection)
        Assert.Equal(1, series.Count)
        Assert.Equal("00161601", series(0).TransferNumber)

        series(0).TransactionHeaders(0).LicenseNumber = "LIC0000002"
        Press(screen, "btnValidate")
        Press(screen, "btnSave")
        Answering(Sub() screen.Close())

        Assert.Equal("LIC0000002", CStr(Query("SELECT h.LicenseNumber FROM TransactionHeader h WHERE h.VersionID IN " & Versions, Shipper).Rows(0)(0)))
    End Sub

    ''' <summary>
    ''' TRANSEDIT: a material line added on the screen and saved (no weight: its edit checks log
    ''' errors) has its error rows saved under the line's new key.
    ''' </summary>
    <Fact>
    Public Sub TransactionEdit_SavesTheErrorsOfANewLineUnderItsKey()
        ImportTransfers()
        Dim screen As TransactionForm = LoadTransfer()
        Press(screen, "btnMaterialAdd")
        Dim series As NS_Transaction.Transaction.TransferSeries.Collection = CType(Member(screen, "Collection"), NS_Transaction.Transaction.TransferSeries.Collection)
        With series(0).TransactionHeaders(0).TransactionMaterials
            .Item(.Count - 1).LineNumber = New ObvoTix.Base.NullableInt32(3)
        End With
        Press(screen, "btnSave")
        Answering(Sub() screen.Close())

        Dim errors As DataTable = Query("SELECT d.MaterialID, m.LineNumber FROM TransactionProcessDetail d JOIN TransactionProcess p ON p.ProcessID = d.ProcessID " &
                                        "LEFT JOIN TransactionMaterial m ON m.MaterialID = d.MaterialID WHERE p.VersionID IN " & Versions & " AND d.LineNumber = 3", Shipper)
        Assert.NotEmpty(errors.Rows)
        Assert.All(errors.Rows.Cast(Of DataRow)(), Sub(row) Assert.Equal(3, CInt(row("LineNumber"))))
    End Sub

    ''' <summary>
    ''' TRANSEDIT: a line added on the screen with material type 81 is saved with its generic type,
    ''' so a search on generic type 81 finds the transfer (its imported lines are made type 20).
    ''' </summary>
    <Fact>
    Public Sub TransactionEdit_ANewLineIsFoundByItsGenericMaterialType()
        ImportTransfers()
        Execute("UPDATE TransactionIsotope i JOIN TransactionElement e ON e.ElementID = i.ElementID JOIN TransactionMaterial m ON m.MaterialID = e.MaterialID " &
                "SET i.MaterialType = '20' WHERE m.VersionID IN " & Versions, Shipper)
        Dim screen As TransactionForm = LoadTransfer()
        Press(screen, "btnMaterialAdd")
        Dim series As NS_Transaction.Transaction.TransferSeries.Collection = CType(Member(screen, "Collection"), NS_Transaction.Transaction.TransferSeries.Collection)
        With series(0).TransactionHeaders(0).TransactionMaterials
            .Item(.Count - 1).LineNumber = New ObvoTix.Base.NullableInt32(3)
            .Item(.Count - 1).TransactionElements(0).TransactionIsotopes(0).MaterialType = "81"
        End With
        Press(screen, "btnSave")
        series.FindData("", Now, "", "", Shipper, Receiver, Now, Now, 0, "N", "N", "", "81", "", 0, 0, "username", "N")
        Answering(Sub() screen.Close())

        Assert.Equal(1, series.Data.Tables("TransactionHeader").Rows.Count)
    End Sub

    ''' <summary>
    ''' TRANSEDIT Copy (btnCopyHeader, CloneHeader): a header whose obligation has an element and an
    ''' isotope is copied with all three, each under a new key of its own.
    ''' </summary>
    <Fact>
    Public Sub TransactionEdit_CopyOfAHeaderCopiesItsObligationIsotopes()
        ImportTransfers()
        Execute("INSERT INTO TransactionObligationMaterial (SeriesID, VersionID, LineNumber, CountryOfObligation) " &
                "SELECT h.SeriesID, h.VersionID, 1, 'CA' FROM TransactionHeader h WHERE h.VersionID IN " & Versions, Shipper)
        Execute("INSERT INTO TransactionObligationElement (ObligationID, ElementType, ElementWeight) " &
                "SELECT o.ObligationID, 'U', 10 FROM TransactionObligationMaterial o WHERE o.VersionID IN " & Versions, Shipper)
        Execute("INSERT INTO TransactionObligationIsotope (ElementID, IsotopeType, MaterialType, IsotopeWeight) SELECT e.ElementID, 'U235', '20', 1 " &
                "FROM TransactionObligationElement e JOIN TransactionObligationMaterial o ON o.ObligationID = e.ObligationID WHERE o.VersionID IN " & Versions, Shipper)
        Dim screen As TransactionForm = LoadTransfer()
        Press(screen, "btnCopyHeader")
        Dim data As DataSet = CType(Member(screen, "Collection"), NS_Transaction.Transaction.TransferSeries.Collection).Data
        Answering(Sub() screen.Close())

        Dim elements As DataRow() = data.Tables("TRANSACTIONOBLIGATIONELEMENT").Select()
        Dim isotopes As DataRow() = data.Tables("TRANSACTIONOBLIGATIONISOTOPE").Select("", "IsotopeID")
        Assert.Equal(2, isotopes.Length)
        Assert.True(CInt(isotopes(0)("IsotopeID")) < 0)
        Assert.Equal(elements.Single(Function(e) CInt(e("ElementID")) < 0)("ElementID"), isotopes(0)("ElementID"))
    End Sub

    ''' <summary>
    ''' TRANSEDIT Copy of the header, which has a concise note (the file's), saved: the copy's note is
    ''' saved beside the header's, under a key of its own.
    ''' </summary>
    <Fact>
    Public Sub TransactionEdit_SavesTheCopyOfAHeadersNote()
        ImportTransfers()
        Dim screen As TransactionForm = LoadTransfer()
        Press(screen, "btnCopyHeader")
        Press(screen, "btnSave")
        Answering(Sub() screen.Close())

        Assert.Equal(2, Query("SELECT n.ConciseNotesID FROM TransactionConciseNotes n WHERE n.VersionID IN " & Versions, Shipper).Rows.Count)
    End Sub

    ''' <summary>
    ''' TRANSEDIT Print with no BatchReportPath: the form (FORM-741) is read from the program's
    ''' folder, here also the generator's folder, and its "-clean" copy is written beside it.
    ''' </summary>
    <Fact>
    Public Sub TransactionEdit_PrintWithoutABatchReportPathReadsTheFormFromTheProgramFolder()
        ImportTransfers()
        SAMSJobTests.IExploreOnPath()
        WithoutABatchReportPath(Sub(folder)
                                    Dim screen As TransactionForm = LoadTransfer()
                                    Press(screen, "btnPrint")
                                    Answering(Sub() screen.Close())

                                    Assert.NotEmpty(IO.Directory.GetFiles(IO.Path.Combine(folder, "PRINT", Today.ToString("yyyyMMdd")), "FORM-741-*-clean.xml"))
                                End Sub)
    End Sub

    ''' <summary>
    ''' TRANSCLOSE: the close checks compatibility, closes the open period the screen shows, with
    ''' the tests' transfer in it, and generates the inventories.
    ''' </summary>
    <Fact>
    Public Sub TransactionClose_ClosesTheOpenPeriod()
        ImportTransfers()
        Dim screen As TransactionCloseForm = OpenFromMenu(Of TransactionCloseForm)("Transactions/Transaction Close")
        Dim period As Integer = CInt(CType(Member(screen, "lblProcessPeriodtxt"), Label).Text)
        Press(screen, "btnClose")
        Answering(Sub() screen.Close())

        Assert.Contains("Transaction Closing: Closing Completed", Answered)
        Assert.Equal(0, Query("SELECT h.VersionID FROM TransactionHeader h WHERE h.ProcessPeriod <= @p0 AND IFNULL(h.ProcessPeriodClosed, 0) = 0", period).Rows.Count)
        Assert.Equal(1, Query("SELECT h.VersionID FROM TransactionHeader h WHERE h.VersionID IN " & Versions & " AND h.TransactionClosed = 1", Shipper).Rows.Count)
    End Sub

    ''' <summary>
    ''' TRANSSEARCH: a search with no criterion lists every transfer line, the tests' two among
    ''' them.
    ''' </summary>
    <Fact>
    Public Sub TransactionSearch_WithoutCriteriaListsTheTransferLines()
        ImportTransfers()
        Dim screen As TransSearch = OpenFromMenu(Of TransSearch)("Transactions/Transaction Search")
        ' The owner code box comes up on the first code in the data: cleared, as the user does.
        CType(Member(screen, "cbOwnerCode"), ComboBox).SelectedIndex = -1
        Press(screen, "btnSearch")
        Dim found As DataTable = CType(CType(CType(Member(screen, "dgvMainLookUp"), DataGridView).DataSource, BindingSource).DataSource, DataTable)
        Answering(Sub() screen.Close())

        Assert.Equal(2, found.Select("[Shipper RIS] = '" & Shipper & "'").Length)
    End Sub

    ''' <summary>
    ''' TRANSDELOPENDUPS: of two open versions of the same transfer, correction and action, the
    ''' older one goes with its lines and the latest stays.
    ''' </summary>
    <Fact>
    Public Sub DeleteOpenDuplicates_KeepsTheLatestVersionOnly()
        ImportTransfers()
        Execute("INSERT INTO TransactionHeader (SeriesID, CorrectionNumber, ActionCode, ProcessPeriod, Historical, ProcessPeriodClosed, TransactionClosed) " &
                "SELECT h.SeriesID, h.CorrectionNumber, h.ActionCode, h.ProcessPeriod, h.Historical, 0, 0 FROM TransactionHeader h WHERE h.VersionID IN " & Versions, Shipper)
        Dim latest As Integer = CInt(Query("SELECT MAX(h.VersionID) FROM TransactionHeader h WHERE h.VersionID IN " & Versions, Shipper).Rows(0)(0))
        Dim screen As TransactionDeleteDuplicates = OpenFromMenu(Of TransactionDeleteDuplicates)("Transactions/Delete Open Duplicates")
        Run(screen, "Process")
        Answering(Sub() screen.Close())

        Dim left As DataTable = Query("SELECT h.VersionID FROM TransactionHeader h WHERE h.VersionID IN " & Versions, Shipper)
        Assert.Equal(latest, CInt(left.Rows.Cast(Of DataRow)().Single()(0)))
        Assert.Equal(0, Query("SELECT m.MaterialID FROM TransactionMaterial m WHERE m.VersionID IN " & Versions, Shipper).Rows.Count)
    End Sub

    ''' <summary>
    ''' TRANSDATAGEN: the inventory data generation of this month adds the tests' transfer (of this
    ''' month) to the receiver's generated inventory: line 01's weight, line 02 has none.
    ''' </summary>
    <Fact>
    Public Sub DataGeneration_GeneratesTheReceiversInventoryFromTheTransfer()
        ImportTransfers()
        Dim period As Integer = Now.Year * 100 + Now.Month
        Execute("UPDATE TransactionHeader SET ProcessPeriod = @p1 WHERE VersionID IN " & Versions, Shipper, period)
        ' The receiver's inventories generated by earlier closes would be its base.
        Const Generated As String = "(SELECT m.MaterialID FROM InventoryMaterial m JOIN InventoryReportDate r ON r.InventoryPeriodID = m.InventoryPeriodID WHERE r.RIS = @p0)"
        Execute("DELETE FROM InventoryIsotope WHERE ElementID IN (SELECT e.ElementID FROM InventoryElement e WHERE e.MaterialID IN " & Generated & ")", Receiver)
        Execute("DELETE FROM InventoryElement WHERE MaterialID IN " & Generated, Receiver)
        Execute("DELETE FROM InventoryMaterial WHERE MaterialID IN " & Generated, Receiver)
        Execute("DELETE FROM InventoryReportDate WHERE RIS = @p0", Receiver)
        Dim screen As TransactionDataGeneration = OpenFromMenu(Of TransactionDataGeneration)("Transactions/Data Generation")
        CType(Member(screen, "txtFileName"), TextBox).Text = period.ToString()
        Run(screen, "Process")
        Answering(Sub() screen.Close())

        Dim weights As DataTable = Query("SELECT e.ElementWeight FROM InventoryReportDate r JOIN InventoryMaterial m ON m.InventoryPeriodID = r.InventoryPeriodID " &
                                         "JOIN InventoryElement e ON e.MaterialID = m.MaterialID WHERE r.RIS = @p0 AND r.GeneratedData = 'G' AND r.InventoryDate = LAST_DAY(CURDATE())", Receiver)
        Assert.Equal(123.45, CDbl(weights.Rows.Cast(Of DataRow)().Single()(0)), 6)
    End Sub

    ''' <summary>
    ''' TRANSGOVNOTIF: the tests' transfer as a receipt (action C) of obligated material by a
    ''' facility of an obligated country: the run for its period saves its notification (GNII),
    ''' the imported isotopes' generic type (81) being obligated.
    ''' </summary>
    <Fact>
    Public Sub GovernmentNotifications_SavesTheNotificationOfAnObligatedReceipt()
        Dim period As Integer = ImportTransfers()
        Execute("UPDATE TransactionHeader SET ActionCode = 'C' WHERE VersionID IN " & Versions, Shipper)
        RunGovernmentNotifications(period)

        Dim saved As DataTable = Query("SELECT GovernmentNotification, Country, TransferNumber FROM GovernmentNotification WHERE ProcessDate = @p0 AND ReceiverRIS = @p1", period, Receiver)
        Assert.Equal("GNII TL 00161601", String.Join(" ", saved.Rows.Cast(Of DataRow)().Single().ItemArray))
    End Sub

    ''' <summary>
    ''' TRANSGOVNOTIF: the notification lists the batch of each of its lines, also a batch whose
    ''' number is the start of one listed before it (BATCH-A1, then BATCH-A).
    ''' </summary>
    <Fact>
    Public Sub GovernmentNotifications_ListsEveryBatchOfTheLines()
        Dim period As Integer = ImportTransfers()
        Execute("UPDATE TransactionHeader SET ActionCode = 'C' WHERE VersionID IN " & Versions, Shipper)
        Execute("UPDATE TransactionMaterial SET BatchNumber = (CASE WHEN LineNumber = 1 THEN 'BATCH-A1' ELSE 'BATCH-A' END) WHERE VersionID IN " & Versions, Shipper)
        RunGovernmentNotifications(period)

        Dim saved As DataTable = Query("SELECT GovtBatchNumber FROM GovernmentNotification WHERE ProcessDate = @p0 AND ReceiverRIS = @p1", period, Receiver)
        Assert.Equal("BATCH-A1, BATCH-A", CStr(saved.Rows.Cast(Of DataRow)().Single()(0)))
    End Sub

    ''' <summary>
    ''' TRANSGOVNOTIF run again for a period whose notification is saved: the save of the same
    ''' notification number is rolled back, and the run fails instead of ending as if it saved.
    ''' A later run, the saved one removed, saves it again.
    ''' </summary>
    <Fact>
    Public Sub GovernmentNotifications_ARunWhoseSaveIsRolledBackFails()
        Dim period As Integer = ImportTransfers()
        Execute("UPDATE TransactionHeader SET ActionCode = 'C' WHERE VersionID IN " & Versions, Shipper)
        RunGovernmentNotifications(period)
        Assert.ThrowsAny(Of Exception)(Sub() RunGovernmentNotifications(period, again:=True))
        RunGovernmentNotifications(period)
        Assert.Equal(1, Query("SELECT NotificationNumber FROM GovernmentNotification WHERE ProcessDate = @p0", period).Rows.Count)
    End Sub

    ''' <summary>
    ''' TRANSGOVNOTIF for that period, with the tests' receiver in an obligated country (TL) and
    ''' material type 81 obligated; the period's notifications saved before are removed first,
    ''' unless the run is made again.
    ''' </summary>
    Private Shared Sub RunGovernmentNotifications(ByVal period As Integer, Optional ByVal again As Boolean = False)
        Execute("DELETE FROM StaticData WHERE FieldName IN ('OBLGD COUNTRY RIS', 'OBLG MATERIAL TYPE') AND IDCode IN (@p0, '81')", Receiver)
        Execute("INSERT INTO StaticData (FieldName, IDCode, Description, cl1, cl2) VALUES ('OBLGD COUNTRY RIS', @p0, 'Test land', 'TL', 'TL'), ('OBLG MATERIAL TYPE', '81', 'Type 81', '', '')", Receiver)
        If Not again Then Execute("DELETE FROM GovernmentNotification WHERE ProcessDate = @p0", period)
        Dim screen As BaseProcessForm = OpenFromMenu(Of BaseProcessForm)("Transactions/Government Notifications")
        CType(Member(screen, "txtFileName"), TextBox).Text = period.ToString()
        Try
            Run(screen, "Process")
        Finally
            Answering(Sub() screen.Close())
            Execute("DELETE FROM StaticData WHERE FieldName IN ('OBLGD COUNTRY RIS', 'OBLG MATERIAL TYPE') AND IDCode IN (@p0, '81')", Receiver)
        End Try
    End Sub

    ''' <summary>
    ''' TRANSEDIT with the tests' transfer and its errors, at the size it opens in (898x766) and
    ''' made larger: the process grids stand between the tab area and the bottom buttons.
    ''' </summary>
    <Fact>
    Public Sub TransactionEdit_ErrorGridEndsAboveTheButtonsAtEverySize()
        ImportTransfers()
        Dim screen As TransactionForm = LoadTransfer()
        Dim part As Func(Of String, Control) = Function(name) CType(Member(screen, name), Control)
        For Each size As Drawing.Size In {New Drawing.Size(898, 766), New Drawing.Size(1100, 950)}
            screen.Size = size
            Assert.True(part("TabControl1").Bottom <= part("grdProcess").Top AndAlso part("grdProcess").Bottom <= part("grdProcessDetail").Top)
            Assert.True(part("grdProcessDetail").Bottom <= part("btnSave").Top AndAlso part("btnSave").Bottom <= screen.ClientSize.Height)
        Next
        Answering(Sub() screen.Close())
    End Sub

    ''' <summary>
    ''' TRANSOBLSUM and TRANSGOVNOTIF: the obligation summary and the government notifications run
    ''' for the period entered.
    ''' </summary>
    <Theory>
    <InlineData("Obligation Summary", "Obligation Summary End")>
    <InlineData("Government Notifications", "Government Notifications")>
    Public Sub PeriodJobs_RunForThePeriodEntered(ByVal item As String, ByVal lastLine As String)
        Dim screen As BaseProcessForm = OpenFromMenu(Of BaseProcessForm)("Transactions/" & item)
        CType(Member(screen, "txtFileName"), TextBox).Text = (Now.Year * 100 + Now.Month).ToString()
        Run(screen, "Process")
        Dim status As String = CType(Member(screen, "txtStatus"), TextBox).Text
        Answering(Sub() screen.Close())

        Assert.StartsWith(lastLine, status.Trim().Split(ControlChars.Lf).Last().Trim())
    End Sub

End Class
