Imports System.Reflection
Imports NS_Communications.Communications

''' <summary>
''' The Communications menu: COMEDIT (CommunicationsForm) and the annex screens, opened from the
''' menu as the program does (StockJobScreens), over a transfer and documents of the tests' own
''' (shipper CQS1, receiver CQR1, licence CQ-LIC).
''' </summary>
Public Class CommunicationJobTests

    Private Const Shipper As String = "CQS1"
    Private Const Receiver As String = "CQR1"
    Private Const Licence As String = "CQ-LIC"
    Private Const Serial As String = "CQ-0001"

    Private Const Versions As String = "(SELECT h.VersionID FROM TransactionHeader h JOIN TransferSeries s ON s.SeriesID = h.SeriesID WHERE s.ShipperRIS = @p0)"
    Private Const Headers As String = "(SELECT HeaderId FROM ComHeader WHERE SerialNumber = @p0)"

    Private Shared Sub RemoveTestData()
        For Each table As String In {"ComLink741Material", "ComLink741Obligation", "ComLink741Header"}
            Execute("DELETE FROM " & table & " WHERE HeaderId IN " & Headers, Serial)
        Next
        Execute("DELETE FROM ComHeader WHERE SerialNumber = @p0", Serial)
        For Each type As String In {"1A", "2"}
            Execute("DELETE FROM AnnexFileUpload WHERE FileType = @p1 AND FileLinkID IN (SELECT idx FROM Annex" & type & " WHERE LicenseNumber = @p0)", Licence, type)
            Execute("DELETE FROM Annex" & type & " WHERE LicenseNumber = @p0", Licence)
        Next
        Execute("DELETE FROM TransactionObligationMaterial WHERE VersionID IN " & Versions, Shipper)
        Execute("DELETE FROM TransactionIsotope WHERE ElementID IN (SELECT e.ElementID FROM TransactionElement e JOIN TransactionMaterial m ON m.MaterialID = e.MaterialID WHERE m.VersionID IN " & Versions & ")", Shipper)
        Execute("DELETE FROM TransactionElement WHERE MaterialID IN (SELECT m.MaterialID FROM TransactionMaterial m WHERE m.VersionID IN " & Versions & ")", Shipper)
        Execute("DELETE FROM TransactionMaterial WHERE VersionID IN " & Versions, Shipper)
        Execute("DELETE FROM TransactionHeader WHERE VersionID IN " & Versions, Shipper)
        Execute("DELETE FROM TransferSeries WHERE ShipperRIS = @p0", Shipper)
    End Sub

    Private Shared Function Scalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
        Return Query(sql, values).Rows(0)(0)
    End Function

    ''' <summary>Transfer 00000077 under the licence: one material line and one obligation line.</summary>
    Private Shared Sub AddTransfer()
        RemoveTestData()
        AddTransfer("00000077", "CQB")
    End Sub

    ''' <summary>A transfer of that number under the licence: material line 1 of that batch and one obligation line.</summary>
    Private Shared Sub AddTransfer(ByVal number As String, ByVal batch As String)
        Execute("INSERT INTO TransferSeries (ShipperRIS, ReceiverRIS, TransferNumber) VALUES (@p0, @p1, @p2)", Shipper, Receiver, number)
        Dim series As Object = Scalar("SELECT MAX(SeriesID) FROM TransferSeries WHERE ShipperRIS = @p0", Shipper)
        Execute("INSERT INTO TransactionHeader (SeriesID, CorrectionNumber, ActionCode, ActivityDate, ProcessPeriod, LicenseNumber) VALUES (@p0, '', '', '2024-06-03', 202406, @p1)", series, Licence)
        Dim version As Object = Scalar("SELECT MAX(VersionID) FROM TransactionHeader WHERE SeriesID = @p0", series)
        Execute("INSERT INTO TransactionMaterial (VersionID, LineNumber, BatchNumber, NumberOfItems) VALUES (@p0, 1, @p1, 1)", version, batch)
        Dim material As Object = Scalar("SELECT MAX(MaterialID) FROM TransactionMaterial WHERE VersionID = @p0", version)
        Execute("INSERT INTO TransactionElement (MaterialID, ElementWeight) VALUES (@p0, 7.25)", material)
        Dim element As Object = Scalar("SELECT MAX(ElementID) FROM TransactionElement WHERE MaterialID = @p0", material)
        Execute("INSERT INTO TransactionIsotope (ElementID, MaterialType, GenericMaterialType, IsotopeWeight, IsotopeWeightPercent) VALUES (@p0, '20', '20', 0.25, 3)", element)
        Execute("INSERT INTO TransactionObligationMaterial (SeriesID, VersionID, LineNumber, CountryOfObligation) VALUES (@p0, @p1, 1, 'CA')", series, version)
    End Sub

    ''' <summary>
    ''' COMEDIT: the document is found by its serial number, its 741 link (shipper, receiver and
    ''' transfer number, not yet matched) is matched to the transfer by Match 741s, and Save writes
    ''' the match, its material and its obligation line.
    ''' </summary>
    <Fact>
    Public Sub CommunicationsEdit_FindsMatchesAndSavesTheDocument()
        AddTransfer()
        Try
            Execute("INSERT INTO ComHeader (DocumentID, SerialNumber, RevisionNumber, DocumentType, ActiveRecord) VALUES ('CQ', @p0, 0, 'X', 'T')", Serial)
            Dim header As Integer = CInt(Scalar("SELECT HeaderId FROM ComHeader WHERE SerialNumber = @p0", Serial))
            Execute("INSERT INTO ComLink741Header (HeaderId, SeriesID, VersionID, ShipperRIS, ReceiverRIS, TransferNumber, CorrectionNumber, ActionCode) VALUES (@p0, 0, 0, @p1, @p2, '00000077', '', '')", header, Shipper, Receiver)

            Dim screen As CommunicationsForm = OpenFromMenu(Of CommunicationsForm)("Communications/Communications Edit")
            Try
                CType(Member(screen, "txtSerialNumberFrom"), TextBox).Text = Serial
                CType(Member(screen, "txtSerialNumberTo"), TextBox).Text = Serial
                Press(screen, "btnLoad")
                Dim documents As ComHeader.Collection = CType(Member(screen, "Collection"), ComHeader.Collection)
                Assert.Equal(1, documents.Count)
                Assert.Equal(header, documents(0).HeaderId)

                Press(screen, "btnMatch741s")
                Press(screen, "btnSave")

                Dim link As DataRow = Query("SELECT l.SeriesID, l.VersionID, l.ProcessPeriod, s.TransferNumber FROM ComLink741Header l JOIN TransferSeries s ON s.SeriesID = l.SeriesID WHERE l.HeaderId = @p0", header).Rows.Cast(Of DataRow)().Single()
                Assert.Equal("00000077", link("TransferNumber"))
                Assert.Equal(202406, CInt(link("ProcessPeriod")))
                Dim line As DataRow = Query("SELECT BatchNumber, ElementWeight, VersionID FROM ComLink741Material WHERE HeaderId = @p0", header).Rows.Cast(Of DataRow)().Single()
                Assert.Equal("CQB", line("BatchNumber"))
                Assert.Equal(7.25D, Convert.ToDecimal(line("ElementWeight")))
                Assert.Equal(CInt(link("VersionID")), CInt(line("VersionID")))
                Assert.Equal("CA", Scalar("SELECT CountryOfObligation FROM ComLink741Obligation WHERE HeaderId = @p0", header))
            Finally
                screen.Close()
            End Try
        Finally
            RemoveTestData()
        End Try
    End Sub

    ''' <summary>
    ''' COMEDIT: a document with two 741 links not yet matched (transfers 00000077 and 00000078);
    ''' after Match 741s each link lists its own transfer's material line, the first one only CQB.
    ''' </summary>
    <Fact>
    Public Sub CommunicationsEdit_MatchFilesEachLinksLinesUnderThatLink()
        AddTransfer()
        AddTransfer("00000078", "CQC")
        Try
            Execute("INSERT INTO ComHeader (DocumentID, SerialNumber, RevisionNumber, DocumentType, ActiveRecord) VALUES ('CQ', @p0, 0, 'X', 'T')", Serial)
            Dim header As Integer = CInt(Scalar("SELECT HeaderId FROM ComHeader WHERE SerialNumber = @p0", Serial))
            For Each number As String In {"00000077", "00000078"}
                Execute("INSERT INTO ComLink741Header (HeaderId, SeriesID, VersionID, ShipperRIS, ReceiverRIS, TransferNumber, CorrectionNumber, ActionCode) VALUES (@p0, 0, 0, @p1, @p2, @p3, '', '')", header, Shipper, Receiver, number)
            Next

            Dim screen As CommunicationsForm = OpenFromMenu(Of CommunicationsForm)("Communications/Communications Edit")
            Try
                CType(Member(screen, "txtSerialNumberFrom"), TextBox).Text = Serial
                CType(Member(screen, "txtSerialNumberTo"), TextBox).Text = Serial
                Press(screen, "btnLoad")
                Press(screen, "btnMatch741s")

                Dim links As ComLink741Header.Collection = CType(Member(screen, "Collection"), ComHeader.Collection)(0).ComLink741Headers
                Assert.Equal(2, links.Count)
                For i As Integer = 0 To 1
                    Dim batches As New List(Of String)
                    For j As Integer = 0 To links(i).ComLink741Materials.Count - 1
                        batches.Add(links(i).ComLink741Materials(j).BatchNumber)
                    Next
                    Assert.Equal({If(links(i).TransferNumber = "00000077", "CQB", "CQC")}, batches)
                Next
            Finally
                Answering(Sub() screen.Close(), TelmeNo.ChangesPendingForm.UserResponse.Discard)
            End Try
        Finally
            RemoveTestData()
        End Try
    End Sub

    ''' <summary>
    ''' COMEDIT: the copy of the document (same serial, revision and type) is pending when Refresh is
    ''' pressed and Save Changes chosen; the duplicate check stops the save, and the copy stays on
    ''' the screen, unsaved, instead of being replaced by the reload.
    ''' </summary>
    <Fact>
    Public Sub CommunicationsEdit_ASaveStoppedByTheDuplicateCheckKeepsTheChangesOnRefresh()
        RemoveTestData()
        Try
            Execute("INSERT INTO ComHeader (DocumentID, SerialNumber, RevisionNumber, DocumentType, ActiveRecord) VALUES ('CQ', @p0, 0, 'X', 'T')", Serial)

            Dim screen As CommunicationsForm = OpenFromMenu(Of CommunicationsForm)("Communications/Communications Edit")
            Try
                CType(Member(screen, "txtSerialNumberFrom"), TextBox).Text = Serial
                CType(Member(screen, "txtSerialNumberTo"), TextBox).Text = Serial
                Press(screen, "btnLoad")
                Press(screen, "btnCopyComHeader")
                Dim documents As ComHeader.Collection = CType(Member(screen, "Collection"), ComHeader.Collection)
                Assert.Equal(2, documents.Count)

                Dim refresh As MethodInfo = GetType(CommunicationsForm).GetMethod("btnRefresh_Click", BindingFlags.NonPublic Or BindingFlags.Instance)
                Answered.Clear()
                Answering(Sub() refresh.Invoke(screen, {screen, EventArgs.Empty}), TelmeNo.ChangesPendingForm.UserResponse.Save)

                Assert.Contains(Answered, Function(text) text.Contains("Duplicates"))
                Assert.Equal(2, documents.Count)
                Assert.True(documents.Dirty)
                Assert.Equal(1, Query("SELECT HeaderId FROM ComHeader WHERE SerialNumber = @p0", Serial).Rows.Count)
            Finally
                Answering(Sub() screen.Close(), TelmeNo.ChangesPendingForm.UserResponse.Discard)
            End Try
        Finally
            RemoveTestData()
        End Try
    End Sub

    ''' <summary>
    ''' COMEDIT, Transit Match Mass tab: the search by shipper lists the transfer's material line
    ''' (Get_TransitMatchMassAndBatch); Move Transit Recs files it under a new 741 link of the
    ''' document, which Save writes (the transit lists themselves are not saved).
    ''' </summary>
    <Fact>
    Public Sub CommunicationsEdit_MovesATransitMatchUnderTheDocument()
        AddTransfer()
        Try
            Execute("INSERT INTO ComHeader (DocumentID, SerialNumber, RevisionNumber, DocumentType, ActiveRecord) VALUES ('CQ', @p0, 0, 'X', 'T')", Serial)
            Dim header As Integer = CInt(Scalar("SELECT HeaderId FROM ComHeader WHERE SerialNumber = @p0", Serial))

            Dim screen As CommunicationsForm = OpenFromMenu(Of CommunicationsForm)("Communications/Communications Edit")
            Try
                CType(Member(screen, "txtSerialNumberFrom"), TextBox).Text = Serial
                CType(Member(screen, "txtSerialNumberTo"), TextBox).Text = Serial
                Press(screen, "btnLoad")
                CType(Member(screen, "txtShipper"), TextBox).Text = Shipper
                Press(screen, "btnTransitMatchMass")
                Dim documents As ComHeader.Collection = CType(Member(screen, "Collection"), ComHeader.Collection)
                Assert.Equal(1, documents(0).ComTransitMatchMasss.Count)
                Assert.Equal("CQB", documents(0).ComTransitMatchMasss(0).BatchNumber)

                ' The user picks the line on the tab.
                CType(Member(screen, "TabControl1"), TabControl).SelectedTab = CType(Member(screen, "tabTransitMatchMass"), TabPage)
                Dim lines As DataGridView = CType(Member(Member(screen, "grdComTransitMatchMass"), "dgvGrid"), DataGridView)
                lines.Rows(0).Selected = True
                Press(screen, "btnMoveTransitMatchMass")
                Press(screen, "btnSave")

                Dim link As DataRow = Query("SELECT ShipperRIS, TransferNumber, VersionID FROM ComLink741Header WHERE HeaderId = @p0", header).Rows.Cast(Of DataRow)().Single()
                Assert.Equal("00000077", link("TransferNumber"))
                Assert.Equal(CInt(link("VersionID")), CInt(Scalar("SELECT VersionID FROM ComLink741Material WHERE HeaderId = @p0 AND BatchNumber = 'CQB'", header)))
                Assert.Equal(0, Query("SELECT HeaderId FROM ComTransitMatchMass WHERE HeaderId = @p0", header).Rows.Count)
            Finally
                screen.Close()
            End Try
        Finally
            RemoveTestData()
        End Try
    End Sub

    ''' <summary>
    ''' COMEDIT, Transit Match Mass tab: a search with no document loaded has no document to list
    ''' the lines under and leaves the screen as it is.
    ''' </summary>
    <Fact>
    Public Sub CommunicationsEdit_TransitSearchWithNoDocumentLeavesTheScreenAsItIs()
        AddTransfer()
        Try
            Dim screen As CommunicationsForm = OpenFromMenu(Of CommunicationsForm)("Communications/Communications Edit")
            Try
                CType(Member(screen, "txtShipper"), TextBox).Text = Shipper
                Press(screen, "btnTransitMatchMass")
                Assert.Equal(0, CType(Member(screen, "Collection"), ComHeader.Collection).Count)
            Finally
                screen.Close()
            End Try
        Finally
            RemoveTestData()
        End Try
    End Sub

    ''' <summary>
    ''' INFOOTHERPARTIESRETRANSFERS: Load Details after a search with no hits, where the grid has no
    ''' current row, loads nothing and leaves the detail grids empty.
    ''' </summary>
    <Fact>
    Public Sub ThirdPartyRetransfer_LoadDetailsAfterASearchWithNoHitsLoadsNothing()
        Dim screen As ConfirmationOfThirdPartyOnRetransfer = OpenFromMenu(Of ConfirmationOfThirdPartyOnRetransfer)("Communications/Confirmation to Third Party on Retransfer")
        Try
            CType(Member(screen, "txtShipperRIS"), TextBox).Text = "CQNONE"
            Press(screen, "btnSearch5")
            Press(screen, "btnLoadDetails")
            Assert.Null(CType(Member(screen, "dgMaterial"), DataGridView).DataSource)
        Finally
            screen.Close()
        End Try
    End Sub

    ''' <summary>Makes the row of that reference the grid's current, selected row.</summary>
    Private Shared Sub SelectRow(ByVal grid As DataGridView, ByVal reference As String)
        Dim row As DataGridViewRow = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) Convert.ToString(r.Cells("ReferenceNumber").Value) = reference)
        grid.CurrentCell = row.Cells("ReferenceNumber")
        row.Selected = True
    End Sub

    ''' <summary>
    ''' USNOTIFICATIONANNEXES: Load Details of an annex 1A lists the other annexes of its transfer.
    ''' A corresponding annex whose reference prefix maps to no annex type (VI-) gives no report and
    ''' records no file; one of annex 2 (II-) gives its report and records it. The annex's own report
    ''' marks it generated, so a second generation asks before overwriting.
    ''' </summary>
    <Fact>
    Public Sub PriorNotification_ReportsTheAnnexAndOnlyTheCorrespondingAnnexesOfAKnownType()
        AddTransfer()
        Try
            For Each annex As String() In {New String() {"1A", "IA-CQ-1"}, New String() {"2", "II-CQ-1"}, New String() {"2", "VI-CQ-1"}}
                Execute("INSERT INTO Annex" & annex(0) & " (Revision, ReferenceNumber, MELBERIA_Country_Code, ShipperRIS, ReceiverRIS, LicenseNumber, Generated) VALUES (0, @p0, '', @p1, @p2, @p3, 0)", annex(1), Shipper, Receiver, Licence)
            Next
            Dim folder As String = Annex_Data.Common.getDocumentUploadPath()
            Dim screen As PriorNotificationOfShipment = OpenFromMenu(Of PriorNotificationOfShipment)("Communications/Prior Notification of Shipment")
            Try
                Dim annexes As DataGridView = CType(Member(screen, "dgPriorNotificationOfShipment"), DataGridView)
                SelectRow(annexes, "IA-CQ-1")
                Press(screen, "btnLoadDetails")
                Dim others As DataGridView = CType(Member(screen, "dgCorrespondingAnnexes"), DataGridView)

                Dim seen As Integer = StockJobScreens.Answered.Count
                SelectRow(others, "VI-CQ-1")
                Press(screen, "btnGenerateReportForCorrespondingAnnex")
                Assert.Equal(seen, StockJobScreens.Answered.Count)
                Assert.False(File.Exists(folder & "VI-CQ-1_Rev_0.pdf"))
                Assert.Equal(0, Query("SELECT FileName FROM AnnexFileUpload WHERE FileName = 'VI-CQ-1'").Rows.Count)

                SelectRow(others, "II-CQ-1")
                Press(screen, "btnGenerateReportForCorrespondingAnnex")
                Assert.Contains("Report generated successfully", StockJobScreens.Answered.Last())
                Assert.Contains("CQB", File.ReadAllText(folder & "II-CQ-1_Rev_0.pdf"))
                Assert.Equal("2", Scalar("SELECT FileType FROM AnnexFileUpload WHERE FileName = 'II-CQ-1'"))

                ' The annex's own report, as its Generate button's worker runs it.
                Run(screen, "GenerateReport", screen, EventArgs.Empty)
                Assert.True(File.Exists(folder & "IA-CQ-1_Rev_0.pdf"))
                Press(screen, "btnRefresh")
                SelectRow(annexes, "IA-CQ-1")
                Assert.Equal("Y", Convert.ToString(annexes.CurrentRow.Cells("Generated").Value))
                seen = StockJobScreens.Answered.Count
                Run(screen, "GenerateReport", screen, EventArgs.Empty)
                Assert.Contains(StockJobScreens.Answered.Skip(seen), Function(text) text.Contains("This report has been generated"))
            Finally
                screen.Close()
                For Each name As String In {"II-CQ-1", "IA-CQ-1", "VI-CQ-1"}
                    File.Delete(folder & name & "_Rev_0.pdf")
                Next
            End Try
        Finally
            RemoveTestData()
        End Try
    End Sub

End Class
