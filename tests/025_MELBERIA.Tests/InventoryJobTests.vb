''' <summary>
''' The inventory jobs of the Inventory menu, run through their screens as the menu opens them.
''' Each test works on a facility (RIS) of its own.
''' </summary>
Public Class InventoryJobTests

    Private Shared Sub ClearInventory(ByVal ris As String)
        Const Periods As String = "(SELECT r.InventoryPeriodID FROM InventoryReportDate r WHERE r.RIS = @p0)"
        Const Materials As String = "(SELECT m.MaterialID FROM InventoryMaterial m WHERE m.InventoryPeriodID IN " & Periods & ")"
        Execute("DELETE FROM InventoryProcessDetail WHERE ProcessID IN (SELECT p.ProcessID FROM InventoryProcess p WHERE p.MaterialID IN " & Materials & ")", ris)
        Execute("DELETE FROM InventoryProcess WHERE MaterialID IN " & Materials, ris)
        Execute("DELETE FROM InventoryConciseNotes WHERE MaterialID IN " & Materials, ris)
        Execute("DELETE FROM InventoryIsotope WHERE ElementID IN (SELECT e.ElementID FROM InventoryElement e WHERE e.MaterialID IN " & Materials & ")", ris)
        Execute("DELETE FROM InventoryElement WHERE MaterialID IN " & Materials, ris)
        Execute("DELETE FROM InventoryMaterial WHERE InventoryPeriodID IN " & Periods, ris)
        Execute("DELETE FROM InventoryReportDate WHERE RIS = @p0", ris)
        AddFacility(ris)
    End Sub

    ''' <summary>
    ''' An open inventory of the facility with one line (sequence 1, batch B-1) of one element and
    ''' isotope; returns its InventoryPeriodID.
    ''' </summary>
    Private Shared Function AddInventory(ByVal ris As String, ByVal inventoryDate As Date) As Integer
        Execute("INSERT INTO InventoryReportDate (RIS, GeneratedData, InventoryDate) VALUES (@p0, NULL, @p1)", ris, inventoryDate)
        Dim period As Integer = CInt(Query("SELECT MAX(InventoryPeriodID) AS ID FROM InventoryReportDate WHERE RIS = @p0", ris).Rows(0)(0))
        Execute("INSERT INTO InventoryMaterial (InventoryPeriodID, SequenceNumber, NumberOfItems, BatchNumber, Project, OwnerCode) VALUES (@p0, 1, 1, 'B-1', 'PROJ000001', 'G')", period)
        Dim material As Integer = CInt(Query("SELECT MAX(MaterialID) AS ID FROM InventoryMaterial WHERE InventoryPeriodID = @p0", period).Rows(0)(0))
        Execute("INSERT INTO InventoryElement (MaterialID, ElementWeight) VALUES (@p0, 100)", material)
        Execute("INSERT INTO InventoryIsotope (ElementID, MaterialType, GenericMaterialType, IsotopeWeight) SELECT e.ElementID, '81', '81', 10 FROM InventoryElement e WHERE e.MaterialID = @p0", material)
        Execute("INSERT INTO InventoryProcess (InventoryPeriodID, MaterialID, RunNumber, RIS, WorkDate, SequenceNumber, ProcessCode) VALUES (@p0, @p1, 1, @p2, @p3, 1, 'A')", period, material, ris, inventoryDate)
        Return period
    End Function

    Private Shared Function Periods(ByVal ris As String, ByVal where As String) As Integer
        Return Query("SELECT InventoryPeriodID FROM InventoryReportDate WHERE RIS = @p0 AND " & where, ris).Rows.Count
    End Function

    ''' <summary>The error IDs logged on the latest process of the material of that line.</summary>
    Private Shared Function LineErrors(ByVal ris As String, ByVal sequenceNumber As Integer) As List(Of Integer)
        Return Query("SELECT d.ErrorID FROM InventoryProcessDetail d JOIN InventoryProcess p ON p.ProcessID = d.ProcessID " &
                     "JOIN InventoryMaterial m ON m.MaterialID = p.MaterialID JOIN InventoryReportDate r ON r.InventoryPeriodID = m.InventoryPeriodID " &
                     "WHERE r.RIS = @p0 AND m.SequenceNumber = @p1", ris, sequenceNumber).
            Rows.Cast(Of DataRow)().Select(Function(row) CInt(row("ErrorID"))).ToList()
    End Function

    ''' <summary>
    ''' INVPROCESS: the daily run imports the file, saves it and runs the inventory rules over the
    ''' run's lines. Owner Q is neither G nor J (error 47): only that line is rejected for it.
    ''' </summary>
    <Fact>
    Public Sub InventoryProcessing_ImportsTheFileAndRejectsTheLineWithAnOtherOwner()
        ClearInventory("ZIP1")

        Dim screen As InventoryProcessForm = OpenFromMenu(Of InventoryProcessForm)("Inventory/Inventory Processing")
        ChooseFile(screen, "inv_owner.xml")
        Run(screen, "Process")
        Leave(screen)

        Assert.Equal(2, Query("SELECT m.MaterialID FROM InventoryMaterial m JOIN InventoryReportDate r ON r.InventoryPeriodID = m.InventoryPeriodID WHERE r.RIS = 'ZIP1'").Rows.Count)
        Assert.Contains(47, LineErrors("ZIP1", 2))
        Assert.DoesNotContain(47, LineErrors("ZIP1", 1))
    End Sub

    ''' <summary>
    ''' INVPROCESS: two runs of a file with a note each save the note, under a key the database
    ''' gives.
    ''' </summary>
    <Fact>
    Public Sub InventoryProcessing_SavesTheNotesOfTwoRuns()
        ClearInventory("ZIP1")

        Dim screen As InventoryProcessForm = OpenFromMenu(Of InventoryProcessForm)("Inventory/Inventory Processing")
        For Each pass As Integer In {1, 2}
            ChooseFile(screen, "inv_note.xml")
            Run(screen, "Process")
        Next
        Leave(screen)

        Assert.Equal(2, Query("SELECT n.ConciseNotesID FROM InventoryConciseNotes n JOIN InventoryReportDate r ON r.InventoryPeriodID = n.InventoryPeriodID WHERE r.RIS = 'ZIP1' AND n.ConciseNotesID > 0").Rows.Count)
    End Sub

    ''' <summary>Chooses a copy of the test file as the import file.</summary>
    Private Shared Sub ChooseFile(ByVal screen As InventoryProcessForm, ByVal name As String)
        Dim file As String = Path.Combine(Path.GetTempPath(), Path.GetFileNameWithoutExtension(name) & Guid.NewGuid().ToString("N") & ".xml")
        System.IO.File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", name), file)
        CType(Member(screen, "dlgFileOpen"), OpenFileDialog).FileName = file
        CType(Member(screen, "txtFileName"), TextBox).Text = Path.GetFileName(file)
    End Sub

    ''' <summary>
    ''' INVPROCESS: a run stopped at the "no import file" question (Cancel) ends the transaction it
    ''' began, so the import of the next run is committed: another connection sees its lines.
    ''' </summary>
    <Fact>
    Public Sub InventoryProcessing_ARunAfterACancelledOneIsCommitted()
        ClearInventory("ZIP1")

        Dim screen As InventoryProcessForm = OpenFromMenu(Of InventoryProcessForm)("Inventory/Inventory Processing")
        Answer = DialogResult.Cancel
        Try
            Run(screen, "Process")
        Finally
            Answer = DialogResult.OK
        End Try
        ChooseFile(screen, "inv_owner.xml")
        Run(screen, "Process")
        Leave(screen)

        Assert.Equal(2, Query("SELECT m.MaterialID FROM InventoryMaterial m JOIN InventoryReportDate r ON r.InventoryPeriodID = m.InventoryPeriodID WHERE r.RIS = 'ZIP1'").Rows.Count)
    End Sub

    ''' <summary>
    ''' INVPROCESS: a run without an import file after an import keeps the import's log beside its
    ''' file; its own log takes the run's name.
    ''' </summary>
    <Fact>
    Public Sub InventoryProcessing_ARunWithoutAFileKeepsTheLogOfTheImportBefore()
        ClearInventory("ZIP1")

        Dim screen As InventoryProcessForm = OpenFromMenu(Of InventoryProcessForm)("Inventory/Inventory Processing")
        ChooseFile(screen, "inv_owner.xml")
        Dim log As String = Path.ChangeExtension(CType(Member(screen, "dlgFileOpen"), OpenFileDialog).FileName, ".log")
        Run(screen, "Process")
        Dim importLog As String = System.IO.File.ReadAllText(log)
        Run(screen, "Process")
        Leave(screen)

        Assert.Equal(importLog, System.IO.File.ReadAllText(log))
    End Sub

    ''' <summary>
    ''' INVPROCESS: after the first Inventory Processing window is closed, the edit checks of a
    ''' second one report their status to the open window only, none to the closed one (in the
    ''' program the run, on its worker, stopped there: the closed window has no handle).
    ''' </summary>
    <Fact>
    Public Sub InventoryProcessing_ASecondWindowReportsToItselfOnly()
        Dim closedStatus As Label = Nothing
        For Each window As Integer In {1, 2}
            ClearInventory("ZIP1")
            Dim screen As InventoryProcessForm = OpenFromMenu(Of InventoryProcessForm)("Inventory/Inventory Processing")
            ChooseFile(screen, "inv_owner.xml")
            Run(screen, "Process")
            Leave(screen)
            If closedStatus Is Nothing Then closedStatus = CType(Member(screen, "lblStatus"), Label)
        Next

        Assert.StartsWith("Run Completed for Run #", closedStatus.Text)
    End Sub

    ''' <summary>
    ''' INVPROCESS: a deletion line (process code D, sequence 0) of a material type on file is not
    ''' stored itself; the new line beside it in the file is.
    ''' </summary>
    <Fact>
    Public Sub InventoryProcessing_ADeletionLineKeepsTheOtherLinesOfTheFile()
        ClearInventory("ZIP1")
        AddInventory("ZIP1", New Date(2022, 12, 31))

        Dim screen As InventoryProcessForm = OpenFromMenu(Of InventoryProcessForm)("Inventory/Inventory Processing")
        ChooseFile(screen, "inv_delete.xml")
        Run(screen, "Process")
        Leave(screen)

        Dim lines As DataTable = Query("SELECT m.SequenceNumber FROM InventoryMaterial m JOIN InventoryReportDate r ON r.InventoryPeriodID = m.InventoryPeriodID WHERE r.RIS = 'ZIP1' AND m.SequenceNumber IN (0, 2)")
        Assert.Equal({2}, lines.Rows.Cast(Of DataRow)().Select(Function(row) CInt(row(0))).ToArray())
    End Sub

    ''' <summary>
    ''' INVEDIT: the facility's inventory is loaded into the edit screen, a line's batch is changed
    ''' and saved.
    ''' </summary>
    <Fact>
    Public Sub InventoryEdit_LoadsTheFacilitysInventoryAndSavesAChangedLine()
        ClearInventory("ZIE1")
        AddInventory("ZIE1", New Date(2022, 12, 31))

        Dim screen As InventoryForm = OpenFromMenu(Of InventoryForm)("Inventory/Inventory Edit")
        CType(Member(screen, "cboRIS"), Control).Text = "ZIE1"
        Press(screen, "btnLoad")
        Dim inventories As TalviTra.Inventory.ReportDate.Collection = CType(Member(screen, "Collection"), TalviTra.Inventory.ReportDate.Collection)
        Assert.Equal(1, inventories.Count)
        inventories(0).InventoryMaterials(0).SetValue("BatchNumber", "B-EDITED")
        Press(screen, "btnSave")
        Leave(screen)

        Assert.Equal("B-EDITED", CStr(Query("SELECT m.BatchNumber FROM InventoryMaterial m JOIN InventoryReportDate r ON r.InventoryPeriodID = m.InventoryPeriodID WHERE r.RIS = 'ZIE1'").Rows(0)(0)))
    End Sub

    ''' <summary>
    ''' INVCLOSE: the facility's open inventories are listed, one is marked and closed.
    ''' </summary>
    <Fact>
    Public Sub InventoryClose_ClosesTheMarkedInventory()
        ClearInventory("ZIC1")
        AddInventory("ZIC1", New Date(2022, 11, 30))
        AddInventory("ZIC1", New Date(2022, 12, 31))

        Dim screen As InventoryCloseForm = OpenFromMenu(Of InventoryCloseForm)("Inventory/Inventory Close")
        CType(Member(screen, "cboRIS"), Control).Text = "ZIC1"
        Press(screen, "btnProcess")
        Dim inventories As TalviTra.Inventory.InventoryClose.Collection = CType(Member(screen, "Collection"), TalviTra.Inventory.InventoryClose.Collection)
        Assert.Equal(2, inventories.Count)
        inventories.Item(0).Close = True
        Press(screen, "btnClose")
        Leave(screen)

        Assert.Equal(1, Periods("ZIC1", "DateClosed IS NOT NULL AND InventoryDate = '2022-11-30'"))
        Assert.Equal(1, Periods("ZIC1", "DateClosed IS NULL"))
    End Sub

    ''' <summary>
    ''' INVDELETE: the facility's open inventories are listed, one is marked and deleted with its
    ''' lines.
    ''' </summary>
    <Fact>
    Public Sub InventoryBatchDelete_DeletesTheMarkedInventory()
        ClearInventory("ZID1")
        AddInventory("ZID1", New Date(2022, 11, 30))
        AddInventory("ZID1", New Date(2022, 12, 31))

        Dim screen As InventoryBatchDeleteForm = OpenFromMenu(Of InventoryBatchDeleteForm)("Inventory/Inventory Batch Delete")
        CType(Member(screen, "cboRIS"), Control).Text = "ZID1"
        Press(screen, "btnProcess")
        Dim inventories As TalviTra.Inventory.InventoryDelete.Collection = CType(Member(screen, "Collection"), TalviTra.Inventory.InventoryDelete.Collection)
        Assert.Equal(2, inventories.Count)
        inventories.Item(1).DeleteInventory = True
        Press(screen, "btnDelete")
        Leave(screen)

        Assert.Equal(1, Periods("ZID1", "InventoryDate = '2022-11-30'"))
        Assert.Equal(0, Periods("ZID1", "InventoryDate = '2022-12-31'"))
    End Sub

    ''' <summary>
    ''' INVDELETEDUPOPEN: of two open lines with the same sequence number only the later stays.
    ''' </summary>
    <Fact>
    Public Sub DeleteOpenDuplicates_KeepsTheLatestLineOfASequenceNumber()
        ClearInventory("ZIU1")
        Dim period As Integer = AddInventory("ZIU1", New Date(2022, 12, 31))
        Execute("INSERT INTO InventoryMaterial (InventoryPeriodID, SequenceNumber, NumberOfItems, BatchNumber) VALUES (@p0, 1, 1, 'B-LATER')", period)

        Click("Inventory/Delete Open Duplicates")

        Dim left As DataTable = Query("SELECT BatchNumber FROM InventoryMaterial WHERE InventoryPeriodID = @p0", period)
        Assert.Equal(1, left.Rows.Count)
        Assert.Equal("B-LATER", CStr(left.Rows(0)(0)))
    End Sub

    ''' <summary>
    ''' INVSEARCH: the search of a facility's last inventory lists its line.
    ''' </summary>
    <Fact>
    Public Sub InventorySearch_ListsTheLinesOfTheFacilitysLastInventory()
        ClearInventory("ZIS1")
        AddInventory("ZIS1", New Date(2022, 12, 31))
        ' The screen lists the owner codes of the transactions, the blank one first (no owner filter).
        Execute("INSERT INTO TransactionMaterial (OwnerCode) SELECT NULL FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM TransactionMaterial WHERE OwnerCode IS NULL)")

        Dim screen As InvSearch = OpenFromMenu(Of InvSearch)("Inventory/Inventory Search")
        CType(Member(screen, "txtRIS"), TextBox).Text = "ZIS1"
        CType(Member(screen, "chkLastInv"), CheckBox).Checked = True
        Press(screen, "btnSearch")
        Dim found As DataTable = CType(CType(CType(Member(screen, "dgvMainLookUp"), DataGridView).DataSource, BindingSource).DataSource, DataTable)
        Leave(screen)

        Assert.Equal(1, found.Rows.Count)
        Assert.Contains("B-1", found.Rows(0).ItemArray.Select(Function(v) Convert.ToString(v).Trim()))
    End Sub

    ''' <summary>
    ''' P-112-NMIA: the facility's inventory dates are listed.
    ''' </summary>
    <Fact>
    Public Sub P112NMIA_ListsTheFacilitysInventoryDates()
        ClearInventory("ZIN1")
        AddInventory("ZIN1", New Date(2022, 12, 31))

        Dim screen As frmP112NMIA = OpenFromMenu(Of frmP112NMIA)("Inventory/P-112 NMIA")
        CType(Member(screen, "txtRepRIS"), TextBox).Text = "ZIN1"
        Press(screen, "btnSearch")
        Dim found As DataGridView = CType(Member(screen, "dgvMainLookUp"), DataGridView)
        Dim rows As Integer = found.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow)
        Leave(screen)

        Assert.Equal(1, rows)
    End Sub

End Class
