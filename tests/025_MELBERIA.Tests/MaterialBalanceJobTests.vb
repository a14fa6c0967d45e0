''' <summary>
''' The material balance jobs of the Material Balance menu, run through their screens as the menu
''' opens them. Each test works on a facility (RIS) of its own.
''' </summary>
Public Class MaterialBalanceJobTests

    Private Shared Sub ClearBalances(ByVal ris As String)
        Const Periods As String = "(SELECT r.MaterialBalancePeriodID FROM MaterialBalanceReportDate r WHERE r.RIS = @p0)"
        Const Materials As String = "(SELECT m.MaterialID FROM MaterialBalanceMaterial m WHERE m.MaterialBalancePeriodID IN " & Periods & ")"
        Execute("DELETE FROM MaterialBalanceProcessDetail WHERE ProcessID IN (SELECT p.ProcessID FROM MaterialBalanceProcess p WHERE p.MaterialID IN " & Materials & ")", ris)
        Execute("DELETE FROM MaterialBalanceProcess WHERE MaterialID IN " & Materials, ris)
        Execute("DELETE FROM MaterialBalanceConciseNotes WHERE MaterialID IN " & Materials, ris)
        Execute("DELETE FROM MaterialBalanceIsotope WHERE ElementID IN (SELECT e.ElementID FROM MaterialBalanceElement e WHERE e.MaterialID IN " & Materials & ")", ris)
        Execute("DELETE FROM MaterialBalanceElement WHERE MaterialID IN " & Materials, ris)
        Execute("DELETE FROM MaterialBalanceMaterial WHERE MaterialBalancePeriodID IN " & Periods, ris)
        Execute("DELETE FROM MaterialBalanceReportDate WHERE RIS = @p0", ris)
        AddFacility(ris)
    End Sub

    ''' <summary>
    ''' An open material balance of the facility over the year with one ending-balance line
    ''' (sequence 1, other RIS CCCC, owner G) of one element and isotope; returns its MaterialBalancePeriodID.
    ''' </summary>
    Private Shared Function AddBalance(ByVal ris As String, ByVal year As Integer) As Integer
        Execute("INSERT INTO MaterialBalanceReportDate (RIS, GeneratedData, StartDate, EndDate) VALUES (@p0, NULL, @p1, @p2)", ris, New Date(year, 1, 1), New Date(year, 12, 31))
        Dim period As Integer = CInt(Query("SELECT MAX(MaterialBalancePeriodID) AS ID FROM MaterialBalanceReportDate WHERE RIS = @p0", ris).Rows(0)(0))
        Execute("INSERT INTO MaterialBalanceMaterial (MaterialBalancePeriodID, SequenceNumber, MaterialBalanceCategory, OtherRIS, OwnerCode) VALUES (@p0, 1, '80', 'CCCC', 'G')", period)
        Dim material As Integer = CInt(Query("SELECT MAX(MaterialID) AS ID FROM MaterialBalanceMaterial WHERE MaterialBalancePeriodID = @p0", period).Rows(0)(0))
        Execute("INSERT INTO MaterialBalanceElement (MaterialID, ElementWeight) VALUES (@p0, 100)", material)
        Execute("INSERT INTO MaterialBalanceIsotope (ElementID, MaterialType, GenericMaterialType, IsotopeWeight) SELECT e.ElementID, '81', '81', 10 FROM MaterialBalanceElement e WHERE e.MaterialID = @p0", material)
        Execute("INSERT INTO MaterialBalanceProcess (MaterialBalancePeriodID, MaterialID, RunNumber, RIS, WorkDate, SequenceNumber, ProcessCode) VALUES (@p0, @p1, 1, @p2, @p3, 1, 'A')", period, material, ris, New Date(year, 12, 31))
        Return period
    End Function

    Private Shared Function Periods(ByVal ris As String, ByVal where As String) As Integer
        Return Query("SELECT MaterialBalancePeriodID FROM MaterialBalanceReportDate WHERE RIS = @p0 AND " & where, ris).Rows.Count
    End Function

    ''' <summary>The error IDs logged on the processes of the material of that line.</summary>
    Private Shared Function LineErrors(ByVal ris As String, ByVal sequenceNumber As Integer) As List(Of Integer)
        Return Query("SELECT d.ErrorID FROM MaterialBalanceProcessDetail d JOIN MaterialBalanceProcess p ON p.ProcessID = d.ProcessID " &
                     "JOIN MaterialBalanceMaterial m ON m.MaterialID = p.MaterialID JOIN MaterialBalanceReportDate r ON r.MaterialBalancePeriodID = m.MaterialBalancePeriodID " &
                     "WHERE r.RIS = @p0 AND m.SequenceNumber = @p1", ris, sequenceNumber).
            Rows.Cast(Of DataRow)().Select(Function(row) CInt(row("ErrorID"))).ToList()
    End Function

    ''' <summary>
    ''' MBPROCESS: the daily run imports the file, saves it and runs the material balance rules
    ''' over the run's lines; the line of data code 7 (the type code must be 3 or 4: error 1) is rejected.
    ''' </summary>
    <Fact>
    Public Sub MaterialBalanceProcessing_ImportsTheFileAndRejectsTheLineOfAnUnknownTypeCode()
        ClearBalances("ZMP1")
        Dim file As String = Path.Combine(Path.GetTempPath(), "mb_lines" & Guid.NewGuid().ToString("N") & ".xml")
        System.IO.File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "mb_lines.xml"), file)

        Dim screen As MaterialBalanceProcessForm = OpenFromMenu(Of MaterialBalanceProcessForm)("Material Balance/Material Balance Processing")
        CType(Member(screen, "dlgFileOpen"), OpenFileDialog).FileName = file
        CType(Member(screen, "txtFileName"), TextBox).Text = Path.GetFileName(file)
        Run(screen, "Process")
        Leave(screen)

        Assert.Equal(2, Query("SELECT m.MaterialID FROM MaterialBalanceMaterial m JOIN MaterialBalanceReportDate r ON r.MaterialBalancePeriodID = m.MaterialBalancePeriodID WHERE r.RIS = 'ZMP1'").Rows.Count)
        Assert.Contains(1, LineErrors("ZMP1", 2))
        Assert.DoesNotContain(1, LineErrors("ZMP1", 1))
    End Sub

    ''' <summary>
    ''' MBEDIT: the facility's material balance is loaded into the edit screen, a line's other RIS
    ''' is changed and saved.
    ''' </summary>
    <Fact>
    Public Sub MaterialBalanceEdit_LoadsTheFacilitysBalanceAndSavesAChangedLine()
        ClearBalances("ZME1")
        AddBalance("ZME1", 2022)

        Dim screen As MaterialBalanceForm = OpenFromMenu(Of MaterialBalanceForm)("Material Balance/Material Balance Edit")
        CType(Member(screen, "cboRIS"), Control).Text = "ZME1"
        Press(screen, "btnLoad")
        Dim balances As BraroMex.MaterialBalance.ReportDate.Collection = CType(Member(screen, "Collection"), BraroMex.MaterialBalance.ReportDate.Collection)
        Assert.Equal(1, balances.Count)
        balances(0).MaterialBalanceMaterials(0).SetValue("OtherRIS", "DDDD")
        Press(screen, "btnSave")
        Leave(screen)

        Assert.Equal("DDDD", CStr(Query("SELECT m.OtherRIS FROM MaterialBalanceMaterial m JOIN MaterialBalanceReportDate r ON r.MaterialBalancePeriodID = m.MaterialBalancePeriodID WHERE r.RIS = 'ZME1'").Rows(0)(0)))
    End Sub

    ''' <summary>
    ''' MBEDIT: a line that already had an error is deleted and the change saved; the rules number
    ''' the error rows around the deleted ones, so the save goes through.
    ''' </summary>
    <Fact>
    Public Sub MaterialBalanceEdit_SavesTheDeletionOfALineWithErrors()
        ClearBalances("ZME2")
        Dim period As Integer = AddBalance("ZME2", 2022)
        Execute("INSERT INTO MaterialBalanceProcessDetail (ProcessID, ErrorID, LineNumber, ExcludeError) SELECT ProcessID, 1, 1, 'F' FROM MaterialBalanceProcess WHERE MaterialBalancePeriodID = @p0", period)

        Dim screen As MaterialBalanceForm = OpenFromMenu(Of MaterialBalanceForm)("Material Balance/Material Balance Edit")
        CType(Member(screen, "cboRIS"), Control).Text = "ZME2"
        Press(screen, "btnLoad")
        Press(screen, "btnMaterialDelete")
        Press(screen, "btnSave")
        Leave(screen)

        Assert.Equal(0, Query("SELECT MaterialID FROM MaterialBalanceMaterial WHERE MaterialBalancePeriodID = @p0", period).Rows.Count)
    End Sub

    ''' <summary>
    ''' MBCLOSE: the facility's open balances are listed, one is marked and closed.
    ''' </summary>
    <Fact>
    Public Sub MaterialBalanceClose_ClosesTheMarkedBalance()
        ClearBalances("ZMC1")
        AddBalance("ZMC1", 2021)
        AddBalance("ZMC1", 2022)

        Dim screen As MaterialBalanceCloseForm = OpenFromMenu(Of MaterialBalanceCloseForm)("Material Balance/Material Balance Close")
        CType(Member(screen, "cboRIS"), Control).Text = "ZMC1"
        Press(screen, "btnProcess")
        Dim balances As BraroMex.MaterialBalance.MaterialBalanceClose.Collection = CType(Member(screen, "Collection"), BraroMex.MaterialBalance.MaterialBalanceClose.Collection)
        Assert.Equal(2, balances.Count)
        balances.Item(0).MBClose = True
        Press(screen, "btnClose")
        Leave(screen)

        Assert.Equal(1, Periods("ZMC1", "DateClosed IS NOT NULL AND StartDate = '2021-01-01'"))
        Assert.Equal(1, Periods("ZMC1", "DateClosed IS NULL"))
    End Sub

    ''' <summary>
    ''' MBDELETE: the facility's open balances are listed, one is marked and deleted with its lines.
    ''' </summary>
    <Fact>
    Public Sub MaterialBalanceBatchDelete_DeletesTheMarkedBalance()
        ClearBalances("ZMD1")
        AddBalance("ZMD1", 2021)
        AddBalance("ZMD1", 2022)

        Dim screen As MaterialBalanceBatchDeleteForm = OpenFromMenu(Of MaterialBalanceBatchDeleteForm)("Material Balance/Material Balance Batch Delete")
        CType(Member(screen, "cboRIS"), Control).Text = "ZMD1"
        Press(screen, "btnProcess")
        Dim balances As BraroMex.MaterialBalance.MaterialBalanceDelete.Collection = CType(Member(screen, "Collection"), BraroMex.MaterialBalance.MaterialBalanceDelete.Collection)
        Assert.Equal(2, balances.Count)
        balances.Item(1).DeleteMaterialBalance = True
        Press(screen, "btnDelete")
        Leave(screen)

        Assert.Equal(1, Periods("ZMD1", "StartDate = '2021-01-01'"))
        Assert.Equal(0, Periods("ZMD1", "StartDate = '2022-01-01'"))
    End Sub

    ''' <summary>
    ''' MBDELETEDUPOPEN: of two open lines with the same sequence number only the later stays.
    ''' </summary>
    <Fact>
    Public Sub DeleteOpenDuplicates_KeepsTheLatestLineOfASequenceNumber()
        ClearBalances("ZMU1")
        Dim period As Integer = AddBalance("ZMU1", 2022)
        Execute("INSERT INTO MaterialBalanceMaterial (MaterialBalancePeriodID, SequenceNumber, MaterialBalanceCategory, OtherRIS) VALUES (@p0, 1, '80', 'LATR')", period)

        Click("Material Balance/Delete Open Duplicates")

        Dim left As DataTable = Query("SELECT OtherRIS FROM MaterialBalanceMaterial WHERE MaterialBalancePeriodID = @p0", period)
        Assert.Equal(1, left.Rows.Count)
        Assert.Equal("LATR", CStr(left.Rows(0)(0)))
    End Sub

    ''' <summary>
    ''' MBSEARCH: the balance search of a facility lists its material type.
    ''' </summary>
    <Fact>
    Public Sub MaterialBalanceSearch_ListsTheFacilitysBalance()
        ClearBalances("ZMS1")
        AddBalance("ZMS1", 2022)
        ' The screen lists the owner codes of the transactions, the blank one first (no owner filter).
        Execute("INSERT INTO TransactionMaterial (OwnerCode) SELECT NULL FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM TransactionMaterial WHERE OwnerCode IS NULL)")

        Dim screen As MaterialBalanceSearch = OpenFromMenu(Of MaterialBalanceSearch)("Material Balance/Material Balance Search")
        CType(Member(screen, "txtRIS"), TextBox).Text = "ZMS1"
        Run(screen, "btnSumSearch_Click", Member(screen, "btnSumSearch"), EventArgs.Empty)
        Dim found As DataTable = CType(CType(CType(Member(screen, "dgvMainLookUp"), DataGridView).DataSource, BindingSource).DataSource, DataTable)
        Leave(screen)

        Assert.NotEqual(0, found.Rows.Count)
        Assert.All(found.Rows.Cast(Of DataRow)(), Sub(row) Assert.Contains("ZMS1", row.ItemArray.Select(Function(v) Convert.ToString(v).Trim())))
    End Sub

End Class
