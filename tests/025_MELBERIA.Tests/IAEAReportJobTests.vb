''' <summary>
''' The IAEA report screens of the IAEA menu, opened from the main window's menu as the user does
''' (StockJobScreens), and the Delete IAEA Data screen, which no menu item opens, opened beside the
''' main window. Facility ZZM288 and transfers ZZ2880nn belong to these tests only.
''' </summary>
Public Class IAEAReportJobTests

    Private Const Ris As String = "ZZM288"

    Private Shared Sub CleanUp()
        Execute("DELETE FROM IAEA2015ReportNumber WHERE ReportGroup = 'ICR-207' AND ReportNumber IN (SELECT IAEAReportNumber FROM IAEA207DataNew WHERE TransferNumber LIKE 'ZZ2880%')")
        Execute("DELETE FROM IAEA207DataNew WHERE TransferNumber LIKE 'ZZ2880%'")
        Execute("DELETE FROM IAEA207DataNewForce WHERE TransferNumber LIKE 'ZZ2880%'")
        Execute("DELETE FROM IAEA288DataNew WHERE IAEAReportRIS = @p0", Ris)
        Execute("DELETE FROM IAEA288DataNewForce WHERE IAEAReportRIS = @p0", Ris)
        Execute("DELETE FROM IAEA288MBR WHERE IAEAReportRIS = @p0", Ris)
        Execute("DELETE FROM IAEA2015ReportNumber WHERE RIS = @p0", Ris)
        Execute("DELETE FROM IAEAAttachedSelected WHERE RIS = @p0", Ris)
        Execute("DELETE FROM IAEAReportNumber WHERE RIS = @p0", Ris)
        Execute("DELETE FROM TransactionIsotope WHERE ElementID IN (SELECT e.ElementID FROM TransactionElement e JOIN TransactionMaterial m ON m.MaterialID = e.MaterialID JOIN TransactionHeader h ON h.VersionID = m.VersionID JOIN TransferSeries s ON s.SeriesID = h.SeriesID WHERE s.TransferNumber LIKE 'ZZ2880%')")
        Execute("DELETE FROM TransactionElement WHERE MaterialID IN (SELECT m.MaterialID FROM TransactionMaterial m JOIN TransactionHeader h ON h.VersionID = m.VersionID JOIN TransferSeries s ON s.SeriesID = h.SeriesID WHERE s.TransferNumber LIKE 'ZZ2880%')")
        Execute("DELETE FROM TransactionMaterial WHERE VersionID IN (SELECT h.VersionID FROM TransactionHeader h JOIN TransferSeries s ON s.SeriesID = h.SeriesID WHERE s.TransferNumber LIKE 'ZZ2880%')")
        Execute("DELETE FROM TransactionProcess WHERE VersionID IN (SELECT h.VersionID FROM TransactionHeader h JOIN TransferSeries s ON s.SeriesID = h.SeriesID WHERE s.TransferNumber LIKE 'ZZ2880%')")
        Execute("DELETE FROM TransactionHeader WHERE SeriesID IN (SELECT SeriesID FROM TransferSeries WHERE TransferNumber LIKE 'ZZ2880%')")
        Execute("DELETE FROM TransferSeries WHERE TransferNumber LIKE 'ZZ2880%'")
    End Sub

    ''' <summary>One shipment of the facility with one line of the batch; returns its MaterialID.</summary>
    Private Shared Function Ship(ByVal transfer As String, ByVal batch As String, ByVal activityDate As Date) As Integer
        Execute("INSERT INTO TransferSeries (ShipperRIS, ReceiverRIS, TransferNumber) VALUES (@p0, 'ZZM289', @p1)", Ris, transfer)
        Execute("INSERT INTO TransactionHeader (SeriesID, ActionCode, VersionStatus, ActivityDate, ReportedByRIS) SELECT SeriesID, 'A', 'C', @p1, @p2 FROM TransferSeries WHERE TransferNumber = @p0", transfer, activityDate, Ris)
        Execute("INSERT INTO TransactionProcess (VersionID, RIS) SELECT h.VersionID, @p1 FROM TransactionHeader h JOIN TransferSeries s ON s.SeriesID = h.SeriesID WHERE s.TransferNumber = @p0", transfer, Ris)
        Execute("INSERT INTO TransactionMaterial (VersionID, LineNumber, BatchNumber, CompCode, NumberOfItems) SELECT h.VersionID, 1, @p1, 'C1', 1 FROM TransactionHeader h JOIN TransferSeries s ON s.SeriesID = h.SeriesID WHERE s.TransferNumber = @p0", transfer, batch)
        Execute("INSERT INTO TransactionElement (MaterialID, ElementWeight) SELECT m.MaterialID, 1000 FROM TransactionMaterial m JOIN TransactionHeader h ON h.VersionID = m.VersionID JOIN TransferSeries s ON s.SeriesID = h.SeriesID WHERE s.TransferNumber = @p0", transfer)
        Execute("INSERT INTO TransactionIsotope (ElementID, MaterialType, IsotopeType, IsotopeWeight) SELECT e.ElementID, '10', 'U235', 40 FROM TransactionElement e JOIN TransactionMaterial m ON m.MaterialID = e.MaterialID JOIN TransactionHeader h ON h.VersionID = m.VersionID JOIN TransferSeries s ON s.SeriesID = h.SeriesID WHERE s.TransferNumber = @p0", transfer)
        Return CInt(Query("SELECT m.MaterialID FROM TransactionMaterial m JOIN TransactionHeader h ON h.VersionID = m.VersionID JOIN TransferSeries s ON s.SeriesID = h.SeriesID WHERE s.TransferNumber = @p0", transfer).Rows(0)(0))
    End Function

    ''' <summary>
    ''' Save Changes with a material forced onto the next report and an edited line of the shown
    ''' report: both are saved, the forced line and then the edit.
    ''' </summary>
    <Fact>
    Public Sub Icr288_SaveWithAForcedMaterialAndAnEditedLine_SavesBoth()
        CleanUp()
        Try
            Execute("INSERT INTO IAEAAttachedSelected (RIS, StartDate) VALUES (@p0, '2020-01-01')", Ris)
            Ship("ZZ288001", "B-1", #6/2/2025#)
            Dim forced As Integer = Ship("ZZ288002", "B-2", #7/2/2025#)

            Dim screen As IAEA288 = OpenFromMenu(Of IAEA288)("IAEA/IAEA 288 Report")
            CType(Member(screen, "cbRIS"), ComboBox).SelectedValue = Ris
            CType(Member(screen, "txtStartDate"), TextBox).Text = "06/01/2025"
            CType(Member(screen, "txtEndDate"), TextBox).Text = "06/30/2025"
            Press(screen, "btnProcess")

            ' The line's report date is edited; leaving the row marks it Changed, as
            ' dgvResults_RowValidating does (Mono's grid does not report the row dirty).
            Dim results = CType(Member(screen, "dgvResults"), DataGridView)
            results.Rows(0).Cells("T003_IAEAReportDate").Value = "20250701"
            results.Rows(0).Cells("Changed").Value = True

            CType(Member(screen, "txtMaterialID"), TextBox).Text = forced.ToString
            Press(screen, "btnForceMaterial")
            CType(Member(screen, "txtChangeComments"), TextBox).Text = "ZZ DATE"
            Answered.Clear()
            Press(screen, "btnSave")
            Leave(screen)

            Assert.Contains(Answered, Function(a) a.Contains("Forced Rows - Changes Saved"))
            Assert.Contains(Answered, Function(a) a.Contains("Main Results - Changes Saved"))
            Assert.Equal(1, Query("SELECT * FROM IAEA288DataNewForce WHERE IAEAReportRIS = @p0 AND MaterialID = @p1", Ris, forced).Rows.Count)
            Assert.Equal("20250701", CStr(Query("SELECT T003_IAEAReportDate FROM IAEA288DataNew WHERE IAEAReportRIS = @p0 AND T446_BatchNumber = 'B-1'", Ris).Rows(0)(0)))
        Finally
            CleanUp()
        End Try
    End Sub

    ''' <summary>
    ''' Mark Submitted before any report is shown (the results grid has no row) reports the error
    ''' instead of throwing out of the screen.
    ''' </summary>
    <Fact>
    Public Sub Icr288_MarkSubmittedWithNoReportShown_ReportsTheError()
        CleanUp()
        Try
            Execute("INSERT INTO IAEAAttachedSelected (RIS, StartDate) VALUES (@p0, '2020-01-01')", Ris)
            Dim screen As IAEA288 = OpenFromMenu(Of IAEA288)("IAEA/IAEA 288 Report")
            Answered.Clear()
            Press(screen, "btnIAEASubmit")
            Leave(screen)

            Assert.Contains(Answered, Function(a) a.Contains("Error Updating Submitted Date"))
        Finally
            CleanUp()
        End Try
    End Sub

    ''' <summary>
    ''' The MBR tab: MBR 2, still open, found after the submitted MBR 1 can be edited again.
    ''' </summary>
    <Fact>
    Public Sub Icr288_OpenMbrFoundAfterASubmittedOne_IsEditable()
        CleanUp()
        Try
            Execute("INSERT INTO IAEAAttachedSelected (RIS, StartDate) VALUES (@p0, '2020-01-01')", Ris)
            Execute("INSERT INTO IAEA288MBR (IAEAReportRIS, active, IAEAReportNumber, IAEALineNumber, T411_UseCode, TagElementWeight, submittedDate) VALUES (@p0, 1, 1, 1, 'MB', '1000', '2025-07-01'), (@p0, 1, 2, 1, 'MB', '2000', NULL)", Ris)
            Dim screen As IAEA288 = OpenFromMenu(Of IAEA288)("IAEA/IAEA 288 Report")
            For Each number As String In {"1", "2"}
                CType(Member(screen, "txtMBRRepNumber"), TextBox).Text = number
                Press(screen, "btnSearchMBR")
            Next
            Dim mbr = CType(Member(screen, "dgvMBR"), DataGridView)
            Leave(screen)

            Assert.False(mbr.ReadOnly)
            Assert.NotEqual(Drawing.Color.LightGray, mbr.DefaultCellStyle.BackColor)
        Finally
            CleanUp()
        End Try
    End Sub

    ''' <summary>
    ''' Save Changes with the waiting forced lines shown (the forced-lines link) and an edited line
    ''' of the shown report: both are saved, the forced lines and then the edit. The 207 report
    ''' takes every facility's lines, so the transfer lies in 2033, where no other data is.
    ''' </summary>
    <Fact>
    Public Sub Icr207_SaveWithTheForcedLinesShownAndAnEditedLine_SavesBoth()
        CleanUp()
        Try
            Ship("ZZ288003", "B-3", #6/2/2033#)

            Dim screen As IAEA207 = OpenFromMenu(Of IAEA207)("IAEA/IAEA 207 Report")
            CType(Member(screen, "txtStartDate"), TextBox).Text = "06/01/2033"
            CType(Member(screen, "txtEndDate"), TextBox).Text = "06/30/2033"
            Press(screen, "btnProcess")
            ' The generated report is found by its number, which opens its lines for editing.
            CType(Member(screen, "txtPastReport"), TextBox).Text = CStr(Query("SELECT IAEAReportNumber FROM IAEA207DataNew WHERE TransferNumber = 'ZZ288003'").Rows(0)(0))
            Run(screen, "btnFind_Click_1", Member(screen, "btnFind"), EventArgs.Empty)

            ' The line's report date is edited; leaving the row marks it Changed, as
            ' dgvResults_RowValidating does (Mono's grid does not report the row dirty).
            Dim results = CType(Member(screen, "dgvResults"), DataGridView)
            results.Rows(0).Cells("T003_IAEAReportDate").Value = "20330701"
            results.Rows(0).Cells("Changed").Value = True

            ' A line waiting to be forced onto the next report, shown by the link.
            Execute("INSERT INTO IAEA207DataNewForce (active, TransferNumber, T446_BatchNumber, forceonreport) VALUES (1, 'ZZ288009', 'F-9', 1)")
            Run(screen, "lblForce_LinkClicked", Member(screen, "lblForce"), New LinkLabelLinkClickedEventArgs(Nothing))
            CType(Member(screen, "txtChangeComments"), TextBox).Text = "ZZ DATE"
            Answered.Clear()
            Press(screen, "btnSave")
            Leave(screen)

            Assert.Contains(Answered, Function(a) a.Contains("Forced Rows - Changes Saved"))
            Assert.Contains(Answered, Function(a) a.Contains("Main Results - Changes Saved"))
            Assert.Equal("20330701", CStr(Query("SELECT T003_IAEAReportDate FROM IAEA207DataNew WHERE TransferNumber = 'ZZ288003'").Rows(0)(0)))
        Finally
            CleanUp()
        End Try
    End Sub

    ''' <summary>The Delete IAEA Data screen over the filter's rows, the one row it shows selected.</summary>
    Private Shared Function DeleteScreenWith(ByVal reportNumber As String) As DeleteIAEADataForm
        Dim main As mdiMain = StockJobScreens.Main
        Dim screen As New DeleteIAEADataForm(New NS_IAEA.IAEA.ReportNumber.Collection, New TelmeNo.Errors.Collection)
        screen.Show()
        CType(Member(screen, "cbo_RIS"), ComboBox).Text = Ris
        CType(Member(screen, "txt_ReportNumber"), TextBox).Text = reportNumber
        Press(screen, "btn_Load")
        Dim grid = CType(Member(Member(screen, "grdIAEAReportNumber"), "dgvGrid"), DataGridView)
        Assert.Equal(1, grid.Rows.Count)
        grid.Rows(0).Selected = True
        Return screen
    End Function

    ''' <summary>
    ''' Delete IAEA Data: of reports 3, 4 and 5 of the facility, 3 loaded alone by its number is
    ''' refused, as not the latest; 5 is deleted.
    ''' </summary>
    <Fact>
    Public Sub DeleteIAEAData_DeletesTheLatestReportNumberOnly()
        CleanUp()
        Try
            For Each number As Integer In {3, 4, 5}
                Execute("INSERT INTO IAEAReportNumber (RIS, ReportGroup, ReportNumber, ReportName, ProcessPeriod, DateGenerated) VALUES (@p0, 'ICR-288', @p1, 'ICR-288', @p2, @p3)", Ris, number, 202500 + number, New Date(2025, number, 1))
            Next
            For Each number As String In {"3", "5"}
                Dim screen As DeleteIAEADataForm = DeleteScreenWith(number)
                Press(screen, "btn_Delete")
                screen.Close()
            Next

            Assert.Equal({3, 4}, Query("SELECT ReportNumber FROM IAEAReportNumber WHERE RIS = @p0 ORDER BY ReportNumber", Ris).Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0))).ToArray())
        Finally
            CleanUp()
        End Try
    End Sub

End Class
