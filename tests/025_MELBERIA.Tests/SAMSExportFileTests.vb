''' <summary>
''' The SAMS inventory and material balance export screens: which periods they list as error free,
''' and their files going through the program's own processing (helpers of SAMSJobTests).
''' </summary>
Partial Public Class SAMSJobTests

    ''' <summary>
    ''' INVEXPORT, MBEXPORT: a period of two processed lines, the error of its last line excluded,
    ''' is not listed while its first line keeps an error, and is once that one is excluded too.
    ''' </summary>
    <Fact>
    Public Sub ExportScreens_ListAPeriodOnlyWhenNoLineKeepsAnError()
        Dim inventory As Integer = AddInventory("ZSE3")
        Execute("INSERT INTO InventoryMaterial (InventoryPeriodID, SequenceNumber, NumberOfItems, BatchNumber) VALUES (@p0, 2, 1, 'B-2')", inventory)
        Execute("INSERT INTO InventoryProcess (InventoryPeriodID, MaterialID, RunNumber, RIS, WorkDate, SequenceNumber, ProcessCode) SELECT @p0, MAX(MaterialID), 1, 'ZSE3', '2025-04-01', 2, 'A' FROM InventoryMaterial", inventory)
        Execute("INSERT INTO InventoryProcessDetail (ProcessID, ErrorID, LineNumber, ExcludeError) SELECT p.ProcessID, 47, 1, ELT(p.SequenceNumber, 'F', 'T') FROM InventoryProcess p WHERE p.InventoryPeriodID = @p0", inventory)
        Dim balance As Integer = AddMaterialBalance("ZSE3")
        Execute("INSERT INTO MaterialBalanceMaterial (MaterialBalancePeriodID, TypeCode, MaterialBalanceCategory, SequenceNumber) VALUES (@p0, 'M', '01', 2)", balance)
        Execute("INSERT INTO MaterialBalanceProcess (MaterialBalancePeriodID, MaterialID, RunNumber, RIS, WorkDate, SequenceNumber, ProcessCode) SELECT @p0, MAX(MaterialID), 1, 'ZSE3', '2025-04-01', 2, 'A' FROM MaterialBalanceMaterial", balance)
        Execute("INSERT INTO MaterialBalanceProcessDetail (ProcessID, ErrorID, LineNumber, ExcludeError) SELECT p.ProcessID, 1, 1, ELT(p.SequenceNumber, 'F', 'T') FROM MaterialBalanceProcess p WHERE p.MaterialBalancePeriodID = @p0", balance)

        For Each listed As Integer In {0, 1}
            If listed = 1 Then
                Execute("UPDATE InventoryProcessDetail SET ExcludeError = 'T' WHERE ProcessID IN (SELECT p.ProcessID FROM InventoryProcess p WHERE p.InventoryPeriodID = @p0)", inventory)
                Execute("UPDATE MaterialBalanceProcessDetail SET ExcludeError = 'T' WHERE ProcessID IN (SELECT p.ProcessID FROM MaterialBalanceProcess p WHERE p.MaterialBalancePeriodID = @p0)", balance)
            End If
            InSAMSMode(Sub()
                           For Each handler As String In {"mnuInvExport_Click", "mnuMBExport_Click"}
                               Dim screen As Form = OpenFromHandler(Of Form)(handler)
                               CType(Member(screen, "cboRIS"), Control).Text = "ZSE3"
                               Press(screen, "btnLoad")
                               Assert.Equal(listed, CInt(Member(screen, "Collection").Count))
                               screen.Close()
                           Next
                       End Sub)
        Next
    End Sub

    ''' <summary>
    ''' INVEXPORT, MBEXPORT, then INVPROCESS, MBPROCESS: the files the export screens write go
    ''' through Inventory and Material Balance Processing: the facility's periods come back with
    ''' their dates and their lines with the values of their nodes.
    ''' </summary>
    <Fact>
    Public Sub ExportedFiles_GoThroughInventoryAndMaterialBalanceProcessing()
        AddInventory("ZSR1")
        AddMaterialBalance("ZSR1")
        Dim files As New Dictionary(Of String, String) From {{"mnuInvExport_Click", "Inventory/Inventory Processing"}, {"mnuMBExport_Click", "Material Balance/Material Balance Processing"}}
        Dim file As String = Path.Combine(Path.GetTempPath(), "sams_export" & Guid.NewGuid().ToString("N"))
        InSAMSMode(Sub()
                       For Each handler As String In files.Keys
                           Dim screen As Form = OpenFromHandler(Of Form)(handler)
                           CType(Member(screen, "cboRIS"), Control).Text = "ZSR1"
                           Press(screen, "btnLoad")
                           CType(Member(screen, "chkMoveHistorical"), CheckBox).Checked = False
                           SavingAs(file & handler & ".xml", Sub() Run(screen, "btnExecute_Click", Member(screen, "btnExecute"), EventArgs.Empty))
                           screen.Close()
                       Next
                   End Sub)
        ' The facility's periods move to another facility, to come back from the files.
        Execute("UPDATE InventoryReportDate SET RIS = 'ZSR0' WHERE RIS = 'ZSR1'")
        Execute("UPDATE MaterialBalanceReportDate SET RIS = 'ZSR0' WHERE RIS = 'ZSR1'")

        For Each handler As String In files.Keys
            Dim screen As Form = OpenFromMenu(Of Form)(files(handler))
            CType(Member(screen, "dlgFileOpen"), OpenFileDialog).FileName = file & handler & ".xml"
            CType(Member(screen, "txtFileName"), TextBox).Text = Path.GetFileName(file & handler & ".xml")
            Run(screen, "Process")
            Leave(screen)
        Next

        Assert.Equal("B-1|G|2|2025-03-31|20|5", CStr(Query("SELECT CONCAT(m.BatchNumber, '|', m.OwnerCode, '|', m.NumberOfItems, '|', DATE(r.InventoryDate), '|', i.MaterialType, '|', i.IsotopeWeight) " &
            "FROM InventoryMaterial m JOIN InventoryReportDate r ON r.InventoryPeriodID = m.InventoryPeriodID JOIN InventoryElement e ON e.MaterialID = m.MaterialID " &
            "JOIN InventoryIsotope i ON i.ElementID = e.ElementID WHERE r.RIS = 'ZSR1'").Rows(0)(0)))
        Assert.Equal("M|01|BI|2024-10-01|2025-03-31|20|5", CStr(Query("SELECT CONCAT(m.TypeCode, '|', m.MaterialBalanceCategory, '|', m.InventoryChangeType, '|', DATE(r.StartDate), '|', DATE(r.EndDate), '|', i.MaterialType, '|', i.IsotopeWeight) " &
            "FROM MaterialBalanceMaterial m JOIN MaterialBalanceReportDate r ON r.MaterialBalancePeriodID = m.MaterialBalancePeriodID JOIN MaterialBalanceElement e ON e.MaterialID = m.MaterialID " &
            "JOIN MaterialBalanceIsotope i ON i.ElementID = e.ElementID WHERE r.RIS = 'ZSR1'").Rows(0)(0)))
    End Sub

End Class
