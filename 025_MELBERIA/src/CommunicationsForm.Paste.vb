' Copies a set of communication headers into the form's header collection as new records. Along
' with each header it copies that header's materials, linked communications, 741 headers and
' batches, and under each 741 header its materials and obligations. PasteHeader drives the
' process: for every source header it appends a default header, copies the scalar fields onto it,
' then calls the child routines with the new header's id and its position in Collection. Each
' routine calls AddDefault and then reads the item at Count - 1, so it depends on AddDefault
' appending at the end.
Imports NS_Communications.Communications

Partial Public Class CommunicationsForm
    Inherits NS_TemplateForm


#Region "Private Subs/Functions"

    ''' <summary>
    ''' Appends one new header per source item, in source order. For example, with three headers
    ''' already present and two copied, the new ones land at indexes 3 and 4, and those indexes are
    ''' handed to the child routines. Item 0 is read before the loop, so copyCollection must hold at
    ''' least one header.
    ''' </summary>
    Private Sub PasteHeader(ByVal copyCollection As ComHeader.Collection)
        Dim copyId As Integer = copyCollection(0).HeaderId
        Dim NewId As Integer = 0
        Dim Idx As Integer = 0
        Dim iNewHeaderIdx As Integer
        ' The current row filter is saved so it can be restored after the paste; clearing it means
        ' the headers are added and indexed over the unfiltered view.
        Dim OldFilter As String = Collection.Data.Tables("comheader").DefaultView.RowFilter
        Collection.Filter("")

        For i As Integer = 0 To copyCollection.Count - 1

            With Collection
                .AddDefault()
                ' The last index is the new header. The child routines use this index, not the id,
                ' to find it again.
                iNewHeaderIdx = .Count - 1
            End With

            With Collection(iNewHeaderIdx)

                ' Only field values are copied. HeaderId is not assigned, so the new header keeps
                ' the id AddDefault gave it and stays a separate record from its source.
                .DocumentID = copyCollection(i).DocumentID
                .CountryDocumentIssuedFrom = copyCollection(i).CountryDocumentIssuedFrom
                .DocumentType = copyCollection(i).DocumentType
                .SerialNumber = copyCollection(i).SerialNumber
                .SourceDocumentType = copyCollection(i).SourceDocumentType
                .RevisionNumber = copyCollection(i).RevisionNumber

                .ActivityFromCountry = copyCollection(i).ActivityFromCountry
                .ActivityToCountry = copyCollection(i).ActivityToCountry
                .CaptureDateA = copyCollection(i).CaptureDateA
                .CaptureDateB = copyCollection(i).CaptureDateB
                .ActivityDate = copyCollection(i).ActivityDate
                .License = copyCollection(i).License
                .AlternateReferenceId = copyCollection(i).AlternateReferenceId
                .Batch = copyCollection(i).Batch
                .ImportExportId = copyCollection(i).ImportExportId
                .AnnForecastId = copyCollection(i).AnnForecastId
                .USReference = copyCollection(i).USReference
                .PhysicalForm = copyCollection(i).PhysicalForm
                .ActiveRecord = copyCollection(i).ActiveRecord
                .StatusOfEntry = copyCollection(i).StatusOfEntry
                .TransitComment = copyCollection(i).TransitComment
                .USPort = copyCollection(i).USPort
                .TransitMatched = copyCollection(i).TransitMatched
                .Reconciled = copyCollection(i).Reconciled
                .CountryDocumentIssuedTo = copyCollection(i).CountryDocumentIssuedTo
                .ActivityPeriod = copyCollection(i).ActivityPeriod
                .ReportedTransitMatchReportNum = copyCollection(i).ReportedTransitMatchReportNum

                ' Children are pasted only after the header fields are set. Each call gets the new
                ' header's HeaderId and reaches its parent through Collection(HeaderTableIdx).
                PasteComMaterial(copyCollection(i).ComMaterials, .HeaderId, iNewHeaderIdx)
                PasteComLinkCom(copyCollection(i).ComLinkComs, .HeaderId, iNewHeaderIdx)
                PasteComLink741Header(copyCollection(i).ComLink741Headers, .HeaderId, iNewHeaderIdx)
                PasteComBatch(copyCollection(i).ComBatchs, .HeaderId, iNewHeaderIdx)

            End With

        Next

        ' Puts back the filter saved before the paste, then refreshes the collection.
        Collection.Data.Tables("comheader").DefaultView.RowFilter = OldFilter
        Collection.Refresh(False)
    End Sub

    ''' <summary>
    ''' Appends a copy of each source material under the header at HeaderTableIdx; an empty source
    ''' adds nothing. Weights and the weight percent are copied as stored, not recalculated.
    ''' </summary>
    Private Sub PasteComMaterial(ByVal copyCollection As ComMaterial.Collection, ByVal NewHeaderId As Integer, ByVal HeaderTableIdx As Integer)
        Dim Idx As Integer

        For i As Integer = 0 To copyCollection.Count - 1

            With Collection(HeaderTableIdx).ComMaterials
                .AddDefault()
                Idx = .Count - 1
            End With

            With Collection(HeaderTableIdx).ComMaterials(Idx)

                .MaterialType = copyCollection(i).MaterialType
                .MaterialAllocation = copyCollection(i).MaterialAllocation
                .Obligation = copyCollection(i).Obligation
                .ElementWeight = copyCollection(i).ElementWeight
                .IsotopeWeight = copyCollection(i).IsotopeWeight
                .IsotopeWeightPercent = copyCollection(i).IsotopeWeightPercent
                .ReportedUnitOfMeasure = copyCollection(i).ReportedUnitOfMeasure
                .ReportedMaterialType = copyCollection(i).ReportedMaterialType

            End With
        Next
    End Sub

    ''' <summary>
    ''' Each linked-communication entry carries over only ParentID, so the pasted header links to
    ''' the same parents as its source.
    ''' </summary>
    Private Sub PasteComLinkCom(ByVal copyCollection As ComLinkCom.Collection, ByVal NewHeaderId As Integer, ByVal HeaderTableIdx As Integer)
        Dim Idx As Integer

        For i As Integer = 0 To copyCollection.Count - 1

            With Collection(HeaderTableIdx).ComLinkComs
                .AddDefault()
                Idx = .Count - 1
            End With

            With Collection(HeaderTableIdx).ComLinkComs(Idx)

                .ParentID = copyCollection(i).ParentID

            End With
        Next
    End Sub

    ''' <summary>
    ''' Copies each batch's number, material type and both weights onto new batch items under the
    ''' pasted header.
    ''' </summary>
    Private Sub PasteComBatch(ByVal copyCollection As ComBatch.Collection, ByVal NewHeaderId As Integer, ByVal HeaderTableIdx As Integer)
        Dim Idx As Integer

        For i As Integer = 0 To copyCollection.Count - 1

            With Collection(HeaderTableIdx).ComBatchs
                .AddDefault()
                Idx = .Count - 1
            End With

            With Collection(HeaderTableIdx).ComBatchs(Idx)

                .Batch = copyCollection(i).Batch
                .MaterialType = copyCollection(i).MaterialType
                .ElementWeight = copyCollection(i).ElementWeight
                .IsotopeWeight = copyCollection(i).IsotopeWeight

            End With
        Next
    End Sub

    ''' <summary>
    ''' Copies each 741 header, then its materials and obligations through the new object. This
    ''' gives three levels: communication header, 741 header, 741 lines.
    ''' </summary>
    Private Sub PasteComLink741Header(ByVal copyCollection As ComLink741Header.Collection, ByVal NewHeaderId As Integer, ByVal HeaderTableIdx As Integer)
        Dim Idx As Integer

        For i As Integer = 0 To copyCollection.Count - 1

            With Collection(HeaderTableIdx).ComLink741Headers
                .AddDefault()
                Idx = .Count - 1
            End With

            With Collection(HeaderTableIdx).ComLink741Headers(Idx)

                .SeriesID = copyCollection(i).SeriesID
                .VersionID = copyCollection(i).VersionID
                .ShipperRIS = copyCollection(i).ShipperRIS
                .ReceiverRIS = copyCollection(i).ReceiverRIS
                .TransferNumber = copyCollection(i).TransferNumber
                .CorrectionNumber = copyCollection(i).CorrectionNumber
                .ActionCode = copyCollection(i).ActionCode
                .ActivityDate = copyCollection(i).ActivityDate
                .ProcessPeriod = copyCollection(i).ProcessPeriod

                ' The newly added 741 header object is passed in so the nested routines add to it
                ' directly. Its own HeaderId becomes the HeaderId written on each nested line.
                PasteComLink741Material(Collection(HeaderTableIdx).ComLink741Headers(Idx), copyCollection(i).ComLink741Materials, .HeaderId, HeaderTableIdx, Idx)
                PasteComLink741Obligation(Collection(HeaderTableIdx).ComLink741Headers(Idx), copyCollection(i).ComLink741Obligations, .HeaderId, HeaderTableIdx, Idx)

            End With
        Next
    End Sub

    Private Sub PasteComLink741Material(ByRef objlAddTo As ComLink741Header.Obj, ByVal copyCollection As ComLink741Material.Collection, ByVal NewHeaderId As Integer, ByVal HeaderTableIdx As Integer, ByVal Idx As Integer)
        Dim iMatIdx As Integer = 0

        For i As Integer = 0 To copyCollection.Count - 1

            With objlAddTo.ComLink741Materials
                .AddDefault()
                iMatIdx = .Count - 1
            End With

            With objlAddTo.ComLink741Materials(iMatIdx)

                ' HeaderId is set from NewHeaderId rather than copied, so each material belongs to
                ' the new 741 header instead of the source one.
                .HeaderId = NewHeaderId
                .VersionID = copyCollection(i).VersionID
                .MaterialID = copyCollection(i).MaterialID
                .LineNumber = copyCollection(i).LineNumber
                .BatchNumber = copyCollection(i).BatchNumber
                .MaterialType = copyCollection(i).MaterialType
                .GenericMaterialType = copyCollection(i).GenericMaterialType
                .ElementWeight = copyCollection(i).ElementWeight
                .IsotopeWeight = copyCollection(i).IsotopeWeight
                .IsotopeWeightPercent = copyCollection(i).IsotopeWeightPercent

            End With
        Next
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the material routine, for obligations. Idx is received ByVal and
    ''' reused as the local position, so overwriting it leaves the caller's Idx unchanged.
    ''' </summary>
    Private Sub PasteComLink741Obligation(ByRef objlAddTo As ComLink741Header.Obj, ByVal copyCollection As ComLink741Obligation.Collection, ByVal NewHeaderId As Integer, ByVal HeaderTableIdx As Integer, ByVal Idx As Integer)

        For i As Integer = 0 To copyCollection.Count - 1

            With objlAddTo.ComLink741Obligations
                .AddDefault()
                Idx = .Count - 1
            End With

            With objlAddTo.ComLink741Obligations(Idx)
                ' As with materials, the obligation's HeaderId comes from the new 741 header; all
                ' other values are copied from the source line.
                .HeaderId = NewHeaderId
                .VersionID = copyCollection(i).VersionID
                .ObligationID = copyCollection(i).ObligationID
                .LineNumber = copyCollection(i).LineNumber
                .CountryOfObligation = copyCollection(i).CountryOfObligation
                .MaterialType = copyCollection(i).MaterialType
                .GenericMaterialType = copyCollection(i).GenericMaterialType
                .ElementWeight = copyCollection(i).ElementWeight
                .IsotopeWeight = copyCollection(i).IsotopeWeight
            End With
        Next
    End Sub

#End Region

End Class
