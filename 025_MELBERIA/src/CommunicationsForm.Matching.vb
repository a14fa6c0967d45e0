' Fills the communication form's in-memory header collection with transit-match and link-741 data
' fetched through report requests, and checks pending headers for duplicates before saving. The
' match handlers take the HeaderId of the first current grid item, find that header's position
' through the TableIndex column of the ComHeader table, and clear the collection filter. They then
' append child items (masses, batches, link headers, materials, obligations) under that header and
' rebind grdComHeader. Match741 also writes series, version, activity date and process period back
' into the link header row, which removes it from the set btnMatch741s selects on a later click.
' CheckForDuplicates stages changed headers in a temporary table for the duplicate query.
Option Explicit On
Imports LSBase
Imports LSInterface
Imports LSPresentation
Imports NS_Communications.Communications
Imports System.Math

Imports NS_IAEA
Imports NS_Transaction.TR
Imports TalviTra.InventoryItemBatch





Partial Public Class CommunicationsForm
    Inherits NS_TemplateForm

#Region "Transit Match Mass"
    ''' <summary>
    ''' Appends the obligation rows returned by Get_ComTransactions for lHeaderId to the obligations
    ''' of link header l741Headeridx under that header, reading them from the second result table;
    ''' unlike Match741 it adds no materials and writes nothing back to hrow.
    ''' </summary>
    Private Sub Match741Obl(ByVal hrow As DataRow,
                            ByVal lShipperRIS As String,
                            ByVal lReceiverRIS As String,
                            ByVal lTransferNumber As String,
                            ByVal lCorrectionNumber As String,
                            ByVal lActionCode As String,
                            ByVal lHeaderId As Int32,
                            ByVal lSeriesId As Int32,
                            ByVal lVersionId As Int32,
                            ByVal l741Headeridx As Int32
                            )
        Dim MyDataSet As New DataSet
        Dim lCount As Integer
        Dim lIndex As Integer

        Dim MyReport As New ReportRequest("Get_ComTransactions")
        With MyReport
            .Parameters.Add("ShipperRIS", lShipperRIS)
            .Parameters.Add("ReceiverRIS", lReceiverRIS)
            .Parameters.Add("TransferNumber", lTransferNumber)
            ' An empty correction number is sent as a single space, so the parameter never carries
            ' an empty string.
            .Parameters.Add("CorrectionNumber", IIf(lCorrectionNumber = "", " ", lCorrectionNumber))
            .Parameters.Add("ActionCode", lActionCode)
            .Parameters.Add("HeaderId", lHeaderId)
        End With

        ' A Nothing result or a DataSet without tables is passed over silently, and nothing is
        ' appended.
        MyDataSet = MyMain.Presentation.GetReport(MyReport)

        If Not MyDataSet Is Nothing Then
            If MyDataSet.Tables.Count > 0 Then
                Dim lLink741idx As Integer
                ' Maps the HeaderId to the header's position in Collection through the TableIndex
                ' column; a ComHeader row with this HeaderId must exist, or indexing the empty
                ' Select result throws.
                lLink741idx = Collection.Data.Tables("ComHeader").Select("HeaderId = " & lHeaderId.ToString())(0).Item("TableIndex")
                Dim sfilter1 As String
                sfilter1 = Collection.Data.Tables("ComHeader").DefaultView.RowFilter
                ' Clears the collection's row filter before the header is addressed by its
                ' TableIndex; the filter in force is first copied to sfilter1.
                Collection.Filter("")
                ' Rows are limited to this header and sorted by VersionID then LineNumber, so
                ' obligations are appended in version and line order.
                For Each lrow741 As DataRow In MyDataSet.Tables(1).Select("HeaderId = " & lHeaderId.ToString(), "VersionID, LineNumber")
                    With lrow741
                        With Collection(lLink741idx).ComLink741Headers(l741Headeridx).ComLink741Obligations
                            ' AddDefault appends a blank item, which is then the last one (Count -
                            ' 1) and is filled in place.
                            .AddDefault()
                            lCount = .Count - 1
                            With .Item(lCount)
                                .HeaderId = lrow741("HeaderId")
                                .VersionID = lrow741("VersionID")
                                .ObligationID = lrow741("ObligationID")
                                .CountryOfObligation = lrow741("CountryOfObligation")
                                .MaterialType = lrow741("MaterialType")
                                .GenericMaterialType = lrow741("GenericMaterialType")
                                ' ElementWeight is converted through Double to Decimal, while
                                ' IsotopeWeight is assigned as read.
                                .ElementWeight = CDec(CDbl(lrow741("ElementWeight")))
                                .IsotopeWeight = lrow741("IsotopeWeight")
                            End With
                        End With
                    End With
                Next
            End If
        End If


    End Sub

    ''' <summary>
    ''' Replaces the transit-match mass and batch lists of the first current header with the rows
    ''' Get_TransitMatchMassAndBatch returns for that header, shipper, receiver and date range.
    ''' </summary>
    Private Sub btnTransitMatchMass_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTransitMatchMass.Click
        Dim MyDataSet As New DataSet
        Dim lCount As Integer
        Dim lIndex As Integer
        ' Blank shipper or receiver text is sent as a single space; transfer, correction and
        ' action codes are always a single space here.
        Dim sShipper As String = IIf(txtShipper.Text = "", " ", txtShipper.Text)
        Dim sReceiver As String = IIf(txtReceiver.Text = "", " ", txtReceiver.Text)
        Dim sTransferNumber As String = " "
        Dim sCorrectionNumber As String = " "
        Dim sActionCode As String = " "
        Dim i As Integer, lHeaderId As Integer
        Dim dtm As Date
        Dim dtm1 As Date
        dtm = cboTransitMatchStartDate.DateSelected
        dtm1 = cboTransitMatchEndDate.DateSelected

        Dim mycollection As NS_Communications.Communications.ComHeader.Collection
        mycollection = grdComHeader.CurrentItemCollection

        ' Only the first item's HeaderId is taken. With no current item there is no header to
        ' search for, so nothing is done.
        If mycollection.MyCount = 0 Then Exit Sub
        For i = 0 To mycollection.MyCount - 1
            lHeaderId = mycollection(i).HeaderId
            Exit For
        Next
        Dim MyReport As New ReportRequest("Get_TransitMatchMassAndBatch")
        With MyReport
            .Parameters.Add("HeaderId", lHeaderId)
            .Parameters.Add("Shipper", sShipper)
            .Parameters.Add("Receiver", sReceiver)
            .Parameters.Add("TransferNumber", sTransferNumber)
            .Parameters.Add("CorrectionNumber", sCorrectionNumber)
            .Parameters.Add("ActionCode", sActionCode)
            .Parameters.Add("StartDate", dtm)
            .Parameters.Add("EndDate", dtm1)
        End With


        MyDataSet = MyMain.Presentation.GetReport(MyReport)

        If Not MyDataSet Is Nothing Then
            If MyDataSet.Tables.Count > 0 Then
                Dim lBatchidx As Integer
                Dim lMassidx As Integer
                ' Finds the header's position in Collection by its TableIndex; the header must be
                ' present in the ComHeader table.
                lMassidx = Collection.Data.Tables("ComHeader").Select("HeaderId = " & lHeaderId.ToString())(0).Item("TableIndex")
                Dim sfilter1 As String
                sfilter1 = Collection.Data.Tables("ComHeader").DefaultView.RowFilter
                Collection.Filter("")
                ' Existing masses are cleared first, so repeated clicks replace the list rather
                ' than add to it.
                Collection(lMassidx).ClearComTransitMatchMasss()
                ' Rows are appended sorted by shipper, receiver, transfer number, correction
                ' number, action code and material type, which fixes their order in the
                ' collection.
                For Each lrow As DataRow In MyDataSet.Tables(0).Select(" ", "ShipperRIS, ReceiverRIS,TransferNumber,CorrectionNumber,ActionCode,MaterialType")
                    With lrow
                        With Collection.Item(lMassidx).ComTransitMatchMasss
                            .AddDefault()
                            lCount = .Count - 1
                            With .Item(lCount)
                                .ShipperRIS = lrow.Item("ShipperRIS").ToString
                                .ReceiverRIS = lrow.Item("ReceiverRIS").ToString
                                .TransferNumber = lrow.Item("TransferNumber").ToString
                                .CorrectionNumber = lrow.Item("CorrectionNumber").ToString
                                .ActionCode = lrow.Item("ActionCode").ToString
                                .LineNumber = lrow.Item("LineNumber")
                                .MaterialType = lrow.Item("MaterialType").ToString
                                .GenericMaterialType = lrow.Item("GenericMaterialType").ToString
                                .BatchNumber = lrow.Item("BatchNumber").ToString
                                .ElementWeight = lrow.Item("ElementWeight")
                                .IsotopeWeight = lrow.Item("IsotopeWeight")
                                .IsotopeWeightPercent = lrow.Item("IsotopeWeightPercent")
                                .ActivityDate = lrow.Item("ActivityDate")
                                .ProcessPeriod = lrow.Item("ProcessPeriod")
                                .SeriesId = lrow.Item("SeriesId")
                                .VersionId = lrow.Item("VersionID")
                                .MaterialId = lrow.Item("MaterialId")
                                .ObligationId = lrow.Item("ObligationId")
                                .HeaderId = lrow.Item("HeaderId")


                            End With

                        End With
                    End With
                Next
                ' The batch table is optional; the batch list is only cleared and refilled when a
                ' second table comes back, otherwise the previous batches stay.
                If MyDataSet.Tables.Count > 1 Then
                    Dim lFilter As String

                    Collection(lMassidx).ClearComTransitMatchBatchs()
                    For Each lrow1 As DataRow In MyDataSet.Tables(1).Select(" ", "ShipperRIS, ReceiverRIS,TransferNumber,CorrectionNumber,ActionCode,MaterialType")
                        With lrow1
                            With Collection.Item(lMassidx).ComTransitMatchBatchs
                                .AddDefault()
                                lCount = .Count - 1
                                With .Item(lCount)
                                    .ShipperRIS = lrow1.Item("ShipperRIS").ToString
                                    .ReceiverRIS = lrow1.Item("ReceiverRIS").ToString
                                    .TransferNumber = lrow1.Item("TransferNumber").ToString
                                    .CorrectionNumber = lrow1.Item("CorrectionNumber").ToString
                                    .ActionCode = lrow1.Item("ActionCode").ToString
                                    .MaterialType = lrow1.Item("MaterialType").ToString
                                    .CountryOfObligation = lrow1.Item("CountryOfObligation").ToString
                                    .ElementWeight = lrow1.Item("ElementWeight")
                                    .IsotopeWeight = lrow1.Item("IsotopeWeight")
                                    .ActivityDate = lrow1.Item("ActivityDate")
                                    .ProcessPeriod = lrow1.Item("ProcessPeriod")
                                    .SeriesId = lrow1.Item("SeriesId")
                                    .VersionId = lrow1.Item("VersionID")
                                    .HeaderId = lrow1.Item("HeaderId")


                                End With

                            End With
                        End With
                    Next
                End If
            End If
        End If

        ' Rebinding makes the grid show the newly filled mass and batch lists.
        grdComHeader.Rebind()

    End Sub

    ''' <summary>
    ''' Copies each selected transit-match mass into a link-741 structure: it reuses or creates the
    ''' link header for the mass's HeaderId and VersionID, then appends one material carrying the
    ''' mass's line, batch, material type and weights.
    ''' </summary>
    Private Sub btnMoveTransitMatchMass_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveTransitMatchMass.Click
        Dim lCount As Integer
        Dim lIndex As Integer
        Dim lIndex1 As Integer
        Dim MyCollection As NS_Communications.Communications.ComTransitMatchMass.Collection

        ' Works on the selected rows of grdComTransitMatchMass rather than the current item, so
        ' several masses can be moved in one click.
        MyCollection = grdComTransitMatchMass.SelectedItems
        For i As Integer = 0 To MyCollection.MyCount - 1
            With MyCollection.Item(i)
                Dim lShipperRIS As String = .ShipperRIS
                Dim lReceiverRIS As String = .ReceiverRIS
                Dim lTransferNumber As String = .TransferNumber
                Dim lCorrectionNumber As String = .CorrectionNumber
                Dim lActionCode As String = .ActionCode
                Dim lHeaderId As Integer = .HeaderId
                Dim lSeriesId As Integer = .SeriesId
                Dim lVersionId As Integer = .VersionId
                Dim lActivityDate As Date = .ActivityDate
                Dim lProcessPeriod As Integer = .ProcessPeriod
                Dim lMaterialID As Integer = .MaterialId
                Dim lLineNumber As Integer = .LineNumber
                Dim lBatchNumber As String = .BatchNumber
                Dim lMaterialType As String = .MaterialType
                Dim lGenericMaterialType As String = .GenericMaterialType
                ' Weights are held as Double between reading the mass and assigning the material.
                Dim lElementWeight As Double = .ElementWeight
                Dim lIsotopeWeight As Double = .IsotopeWeight
                Dim lIsotopeWeightPercent As Double = .IsotopeWeightPercent

                Dim lfound As Boolean = True


                Dim lLink741idx As Integer
                ' The header position is looked up again for every selected mass, since masses may
                ' belong to different headers.
                lLink741idx = Collection.Data.Tables("ComHeader").Select("HeaderId = " & lHeaderId.ToString())(0).Item("TableIndex")
                Dim sfilter1 As String
                sfilter1 = Collection.Data.Tables("ComHeader").DefaultView.RowFilter
                Collection.Filter("")
                With Collection(lLink741idx).ComLink741Headers
                    ' lfound stays True only when no ComLink741Header row has both this HeaderId
                    ' and this VersionID; any match sets it False, so True means a new link header
                    ' is needed.
                    lfound = True
                    For Each lrow1 As DataRow In Collection.Data.Tables("ComLink741Header").Select("HeaderId = " & lHeaderId.ToString() & " and VersionID = " & lVersionId.ToString())

                        lfound = False
                        Exit For
                    Next
                    If lfound = True Then
                        ' The new link header takes the mass's shipper, receiver, transfer,
                        ' correction, action, series, version, activity date and process period,
                        ' and its index Count - 1 becomes lCount for the material below.
                        .AddDefault()
                        lCount = .Count - 1
                        With .Item(lCount)
                            .ShipperRIS = lShipperRIS
                            .ReceiverRIS = lReceiverRIS
                            .TransferNumber = lTransferNumber
                            .CorrectionNumber = lCorrectionNumber
                            .ActionCode = lActionCode
                            .SeriesID = lSeriesId
                            .VersionID = lVersionId
                            .HeaderId = lHeaderId
                            .ActivityDate = lActivityDate
                            .ProcessPeriod = lProcessPeriod

                        End With

                    Else
                        ' Otherwise lCount is the first of this header's link headers whose
                        ' VersionID matches; if none matches it stays 0, so the material goes
                        ' under the first link header.
                        lCount = 0
                        For lindex = 0 To Collection.Item(lLink741idx).ComLink741Headers.Count - 1

                            If lVersionId = Collection.Item(lLink741idx).ComLink741Headers(lindex).VersionID Then
                                lCount = lindex
                                Exit For
                            End If
                        Next

                    End If
                End With

                ' lCount, set by either branch above, picks the link header that receives the
                ' material.
                With Collection.Item(lLink741idx).ComLink741Headers(lCount).ComLink741Materials
                    .AddDefault()
                    lIndex = .Count - 1
                    With .Item(lIndex)
                        .HeaderId = lHeaderId
                        .VersionID = lVersionId
                        .MaterialID = lMaterialID
                        .LineNumber = lLineNumber
                        .BatchNumber = lBatchNumber
                        .MaterialType = lMaterialType
                        .GenericMaterialType = lGenericMaterialType
                        .ElementWeight = lElementWeight
                        .IsotopeWeight = lIsotopeWeight
                        .IsotopeWeightPercent = lIsotopeWeightPercent
                    End With
                End With

            End With
        Next
        ' Rebinding shows the added link headers and materials.
        grdComHeader.Rebind()
    End Sub

    ''' <summary>
    ''' Runs Match741 for every link header of the first current item that is still unmatched, that
    ''' is, whose SeriesID and VersionID are both 0.
    ''' </summary>
    Private Sub btnMatch741s_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMatch741s.Click


        Dim lHeaderId As Int32
        Dim i As Integer

        Dim mycollection As NS_Communications.Communications.ComLink741Header.Collection
        mycollection = grdComLink741Header.CurrentItemCollection

        ' Only the first item's HeaderId is used; with no current item lHeaderId stays 0 and the
        ' select below looks for HeaderId 0.
        For i = 0 To mycollection.MyCount - 1
            lHeaderId = mycollection(i).HeaderId
            Exit For
        Next

        ' Sorted by VersionID; because Match741 writes a non-zero series and version back into
        ' hrow, a matched row no longer passes this filter on a later click.
        For Each hrow As DataRow In Collection.Data.Tables("COMLINK741HEADER").Select("HeaderId = " & lHeaderId.ToString() & "  and SeriesID = 0 and VersionID = 0 ", "VersionID")
            Dim lShipper As String
            Dim lReceiver As String
            Dim lTransferNumber As String
            Dim lCorrectionNumber As String
            Dim lActionCode As String
            Dim lHeaderId74x As Integer
            Dim lSeriesId As Integer
            Dim lVersionId As Integer

            lShipper = hrow.Item("ShipperRIS")
            lReceiver = hrow.Item("ReceiverRIS")
            lTransferNumber = hrow.Item("TransferNumber")
            lCorrectionNumber = hrow.Item("CorrectionNumber")
            lActionCode = hrow.Item("ActionCode")
            lHeaderId74x = hrow.Item("HeaderId")
            lSeriesId = hrow.Item("SeriesID")
            lVersionId = hrow.Item("VersionID")

            ' hrow's position among the header's link headers (IndexMappings holds it 1-based), so
            ' its materials and obligations are appended under its own link header.
            Match741(hrow, lShipper, lReceiver, lTransferNumber, lCorrectionNumber, lActionCode, lHeaderId74x, lSeriesId, lVersionId, _
                     CInt(CType(grdComLink741Header.MyCollection, ComLink741Header.Collection).IndexMappings(CInt(hrow.Item("TableIndex")))) - 1)
        Next

        grdComHeader.Rebind()

    End Sub

    ''' <summary>
    ''' Fetches the transactions for one link header, appends materials from the first result table
    ''' and obligations from the second under link header l741Headeridx of the header, then stamps
    ''' hrow with the series, version, activity date and process period found.
    ''' </summary>
    Private Sub Match741(ByVal hrow As DataRow,
                         ByVal lShipperRIS As String,
                         ByVal lReceiverRIS As String,
                         ByVal lTransferNumber As String,
                         ByVal lCorrectionNumber As String,
                         ByVal lActionCode As String,
                         ByVal lHeaderId As Int32,
                         ByVal lSeriesId As Int32,
                         ByVal lVersionId As Int32,
                         ByVal l741Headeridx As Int32
                         )
        Dim MyDataSet As New DataSet
        Dim lCount As Integer
        Dim lIndex As Integer

        Dim MyReport As New ReportRequest("Get_ComTransactions")
        With MyReport
            .Parameters.Add("ShipperRIS", lShipperRIS)
            .Parameters.Add("ReceiverRIS", lReceiverRIS)
            .Parameters.Add("TransferNumber", lTransferNumber)
            .Parameters.Add("CorrectionNumber", IIf(lCorrectionNumber = "", " ", lCorrectionNumber))
            .Parameters.Add("ActionCode", lActionCode)
            .Parameters.Add("HeaderId", lHeaderId)
        End With

        ' A Nothing result or an empty DataSet leaves the collection and hrow untouched.
        MyDataSet = MyMain.Presentation.GetReport(MyReport)

        If Not MyDataSet Is Nothing Then
            If MyDataSet.Tables.Count > 0 Then
                Dim lLink741idx As Integer
                lLink741idx = Collection.Data.Tables("ComHeader").Select("HeaderId = " & lHeaderId.ToString())(0).Item("TableIndex")
                Dim sfilter1 As String
                sfilter1 = Collection.Data.Tables("ComHeader").DefaultView.RowFilter
                Collection.Filter("")
                ' ldtm and lprocessperiod keep the values of the last material row read, and
                ' lSeriesId and lVersionId are overwritten the same way, so the values passed in
                ' only remain when no rows come back.
                Dim ldtm As Date
                Dim lprocessperiod As Integer
                For Each lrow741 As DataRow In MyDataSet.Tables(0).Select("HeaderId = " & lHeaderId.ToString(), "VersionID, LineNumber")
                    With lrow741
                        ldtm = lrow741("ActivityDate")
                        lprocessperiod = lrow741("ProcessPeriod")
                        With Collection(lLink741idx).ComLink741Headers(l741Headeridx).ComLink741Materials
                            .AddDefault()
                            lCount = .Count - 1
                            With .Item(lCount)
                                lSeriesId = lrow741("SeriesId")
                                lVersionId = lrow741("VersionID")
                                .HeaderId = lrow741("HeaderId")
                                .VersionID = lrow741("VersionID")
                                .MaterialID = lrow741("MaterialID")
                                .LineNumber = lrow741("LineNumber")
                                .BatchNumber = lrow741("BatchNumber")
                                .MaterialType = lrow741("MaterialType")
                                .GenericMaterialType = lrow741("GenericMaterialType")
                                .ElementWeight = CDec(CDbl(lrow741("ElementWeight")))
                                .IsotopeWeight = lrow741("IsotopeWeight")
                                .IsotopeWeightPercent = lrow741("IsotopeWeightPercent")
                            End With
                        End With
                    End With
                Next
                If MyDataSet.Tables.Count > 1 Then
                    ' Obligation rows also overwrite lHeaderId and lVersionId, so when obligations
                    ' exist the version stamped on hrow is that of the last obligation row; the
                    ' Select expression is built before the loop, so this reassignment does not
                    ' change which rows are read.
                    For Each lrow1 As DataRow In MyDataSet.Tables(1).Select("HeaderId = " & lHeaderId.ToString(), "VersionID, LineNumber")
                        With lrow1
                            With Collection(lLink741idx).ComLink741Headers(l741Headeridx).ComLink741Obligations
                                .AddDefault()
                                lCount = .Count - 1
                                With .Item(lCount)
                                    lHeaderId = lrow1("HeaderId")
                                    lVersionId = lrow1("VersionID")
                                    .HeaderId = lrow1("HeaderId")
                                    .VersionID = lrow1("VersionID")
                                    .ObligationID = lrow1("ObligationID")
                                    .LineNumber = lrow1("LineNumber")
                                    .CountryOfObligation = lrow1("CountryOfObligation")
                                    .MaterialType = lrow1("MaterialType")
                                    .GenericMaterialType = lrow1("GenericMaterialType")
                                    .ElementWeight = lrow1("ElementWeight")
                                    .IsotopeWeight = lrow1("IsotopeWeight")
                                End With
                            End With
                        End With
                    Next
                End If

                ' hrow is updated only when it is given and process period, version and series are
                ' all non-zero, since comparing an Integer with Nothing compares it with 0; with
                ' no material rows the period stays 0 and the row stays unmatched.
                If Not hrow Is Nothing Then
                    If lprocessperiod <> Nothing Then
                        If lVersionId <> Nothing Then
                            If lSeriesId <> Nothing Then



                                With hrow

                                    .Item("VersionID") = lVersionId
                                    .Item("SeriesID") = lSeriesId
                                    .Item("ActivityDate") = ldtm
                                    .Item("ProcessPeriod") = lprocessperiod

                                End With
                            End If
                        End If
                    End If
                End If
            End If
        End If


    End Sub

#End Region

    ''' <summary>
    ''' Loading is delegated entirely to LoadClick.
    ''' </summary>
    Private Sub btnLoad_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        LoadClick()
    End Sub


    ''' <summary>
    ''' Returns True, after listing the duplicates in a message box, when the duplicate query
    ''' reports any row for the staged headers; returns False when it reports none.
    ''' </summary>
    Private Function CheckForDuplicates() As Boolean

        Try

            ' if document already exists...warning message and commit NOT ok.

            ' Insert new Table to temp Table
            Dim ProcTable As New DataTable
            ProcTable.TableName = "work"

            'Add the Columns
            With ProcTable.Columns
                ' The column order must match the object array added for each row below: HeaderId,
                ' SerialNumber, RevisionNumber, DocumentType.
                .Add("HeaderId", Type.GetType("System.Int32"))
                .Add("SerialNumber", Type.GetType("System.String"))
                .Add("RevisionNumber", Type.GetType("System.Int32"))
                .Add("DocumentType", Type.GetType("System.String"))
            End With

            Dim lheaderid As Int32
            Dim lserialnumber As String
            Dim lrevisionnumber As Int32
            Dim ldoctype As String

            Dim hrow As DataRow
            For Each hrow In Collection.Data.Tables("ComHeader").Rows
                ' Only added or modified headers are staged for the check; unchanged and deleted
                ' rows are skipped.
                If hrow.RowState = DataRowState.Added Or hrow.RowState = DataRowState.Modified Then
                    lheaderid = hrow.Item("HeaderId")
                    lserialnumber = hrow.Item("SerialNumber").ToString
                    lrevisionnumber = hrow.Item("RevisionNumber")
                    ldoctype = hrow.Item("DocumentType").ToString

                    ProcTable.Rows.Add(New Object() {lheaderid, lserialnumber, lrevisionnumber, ldoctype})

                End If
            Next

            'save data to the temp table
            MyMain.Presentation.SaveDataToTemp(ProcTable, ProcTable.TableName)

            Dim lrq As New ReportRequest("Get_CommunicationDuplicates")
            With lrq
                .ProcedureName = "Get_CommunicationDuplicates"
            End With

            Dim Ds As DataSet
            ' The Finally drops the temporary table whether or not the report succeeds, and any
            ' exception still reaches the outer Catch.
            Try
                Ds = MyMain.Presentation.GetReport(lrq)
            Finally
                'remove the temp table.....
                MyMain.Presentation.DropTemporaryTable(ProcTable.TableName)
            End Try

            'check for duplicates......

            Dim msg As String = ""


            ' Each returned row adds one line of serial number, revision and document type; for
            ' example serial A1, revision 2, type X adds the line "A1 2 X".
            For Each lrow As DataRow In Ds.Tables(0).Select("")

                lserialnumber = lrow.Item("SerialNumber").ToString
                lrevisionnumber = lrow.Item("RevisionNumber")
                ldoctype = lrow.Item("DocumentType").ToString

                msg = msg & lserialnumber & " " & lrevisionnumber.ToString & " " & ldoctype & vbCrLf

            Next

            If msg <> "" Then
                MsgBox("The following Duplicates Errors need to be corrected: " & vbCrLf & msg)

                CheckForDuplicates = True
            Else

                CheckForDuplicates = False
            End If
        Catch ex As Exception
            ' On any exception the error is shown and, unless the result was already set, the
            ' function returns its default False.
            MsgBox("Communications CheckForDuplicates Error: " & ex.Message)
        End Try
    End Function

    Private Sub btnComMaterialAddClick(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnComMaterialDeleteClick(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnComMaterialUnDeleteClick(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnComLinkComAddClick(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnComLinkComDeleteClick(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnComLinkComUnDeleteClick(sender As Object, e As EventArgs)

    End Sub


    Private Sub tabTransitMatchMass_Click(sender As Object, e As EventArgs) Handles tabTransitMatchMass.Click

    End Sub

    ''' <summary>
    ''' Passes the current header items to PasteHeader and rebinds the grid so the result is shown.
    ''' </summary>
    Private Sub btnCopyComHeader_Click(sender As Object, e As EventArgs) Handles btnCopyComHeader.Click

        Dim mycollection As NS_Communications.Communications.ComHeader.Collection
        mycollection = grdComHeader.CurrentItemCollection

        PasteHeader(mycollection)

        grdComHeader.Rebind()

    End Sub


End Class
