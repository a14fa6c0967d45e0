Imports NS_Base.NSBase
Imports NS_Interface

Namespace ComHeader

    ''' <summary>
    ''' Transfer-document headers stored in ComHeader. One FindCommunications call loads the headers
    ''' together with every table in TableNames; each header's child collections filter that same
    ''' dataset.
    ''' </summary>
    Public Class Collection
        Inherits NSBaseCollection

        Private mvarReferenceLookup As RalraLor.ReferenceLookup

        Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Return CType(Me.BaseItem(index), Obj)
            End Get
        End Property

        ''' <summary>
        ''' One lookup for the whole collection. The headers' lists and the child collections
        ''' (through ParentComHeader.MyParent) all read it, so it is built once and kept.
        ''' </summary>
        Public ReadOnly Property ReferenceLookup() As RalraLor.ReferenceLookup
            Get
                If mvarReferenceLookup Is Nothing Then
                    mvarReferenceLookup = New RalraLor.ReferenceLookup
                    mvarReferenceLookup.Errors = Me.Errors
                End If
                Return mvarReferenceLookup
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return ("ComHeader")
            End Get
        End Property

        Public Overrides ReadOnly Property TableNames() As String
            Get
                Return ("ComHeader, ComLinkCom, ComLink741Header, ComLink741Material, ComLink741Obligation, ComBatch, " & _
                        "ComMaterial, ComTransitMatchMass, ComTransitMatchBatch, ComTransitMatchObl")
            End Get
        End Property

        Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
            MyBase.Add(New Obj(row))
        End Sub

        ''' <summary>
        ''' Appends a header with a new (negative) HeaderId that the save replaces, and its children
        ''' follow. Text fields start empty because the getters cannot read DBNull; the dates stay
        ''' empty, so ActivityPeriod stays unset until ActivityDate is given.
        ''' </summary>
        Public Overrides Sub AddDefault()
            MyBase.AddDefault()
            With Me.Item(Me.Count - 1)
                .HeaderId = NSBaseCollection.MaxID
                .DocumentID = ""
                .CountryDocumentIssuedFrom = ""
                .CountryDocumentIssuedTo = ""
                .DocumentType = ""
                .SerialNumber = ""
                .SourceDocumentType = ""
                .RevisionNumber = 0
                .ActivityFromCountry = ""
                .ActivityToCountry = ""
                .License = ""
                .AlternateReferenceId = ""
                .Batch = ""
                .ImportExportId = ""
                .AnnForecastId = ""
                .USReference = ""
                .PhysicalForm = ""
                .ActiveRecord = True
                .StatusOfEntry = ""
                .TransitComment = ""
                .USPort = ""
                .TransitMatched = False
                .Reconciled = False
                .ReportedTransitMatchReportNum = ""
            End With
        End Sub

        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()

            With Me.PropertyMappings
                .Add("HeaderId", "HeaderId")
                .Add("DocumentID", "DocumentID")
                .Add("CountryDocumentIssuedFrom", "CountryDocumentIssuedFrom")
                .Add("CountryDocumentIssuedTo", "CountryDocumentIssuedTo")
                .Add("DocumentType", "DocumentType")
                .Add("SerialNumber", "SerialNumber")
                .Add("SourceDocumentType", "SourceDocumentType")
                .Add("RevisionNumber", "RevisionNumber")
                .Add("ActivityFromCountry", "ActivityFromCountry")
                .Add("ActivityToCountry", "ActivityToCountry")
                .Add("CaptureDateA", "CaptureDateA")
                .Add("CaptureDateB", "CaptureDateB")
                .Add("ActivityDate", "ActivityDate")
                .Add("ActivityPeriod", "ActivityPeriod")
                .Add("License", "License")
                .Add("AlternateReferenceId", "AlternateReferenceId")
                .Add("Batch", "Batch")
                .Add("ImportExportId", "ImportExportId")
                .Add("AnnForecastId", "AnnForecastId")
                .Add("USReference", "USReference")
                .Add("PhysicalForm", "PhysicalForm")
                .Add("ActiveRecord", "ActiveRecord")
                .Add("StatusOfEntry", "StatusOfEntry")
                .Add("TransitComment", "TransitComment")
                .Add("USPort", "USPort")
                .Add("TransitMatched", "TransitMatched")
                .Add("Reconciled", "Reconciled")
                .Add("ReportedTransitMatchReportNum", "ReportedTransitMatchReportNum")
            End With
        End Sub

        ''' <summary>
        ''' Replaces the collection's data with the FindCommunications result and always returns
        ''' True. ReturnNoRows "Y" asks for the table shapes only, so a first Add has a dataset.
        ''' </summary>
        Public Function FindData(ByVal TableName As String, ByVal DateLastUpdated As Date, ByVal ServerName As String, ByVal DatabaseName As String, _
                                 ByVal SerialNumberFrom As String, ByVal SerialNumberTo As String, ByVal ActivityStartDate As Date, ByVal ActivityEndDate As Date, _
                                 ByVal CaptureStartDate As Date, ByVal CaptureEndDate As Date, ByVal UserName As String, ByVal ReturnNoRows As String) As Boolean
            Dim Criteria As New CommunicationsSelectionCriteria
            With Criteria
                .TableName = TableName
                .DateLastUpdated = DateLastUpdated
                .ServerName = ServerName
                .DatabaseName = DatabaseName
                .SerialNumberFrom = SerialNumberFrom
                .SerialNumberTo = SerialNumberTo
                .ActivityStartDate = ActivityStartDate
                .ActivityEndDate = ActivityEndDate
                .CaptureStartDate = CaptureStartDate
                .CaptureEndDate = CaptureEndDate
                .Username = UserName
                .ReturnNoRows = ReturnNoRows
            End With
            AssignDataSet(MyBusinessService.FindCommunications(Criteria))
            Return True
        End Function

        Public Overrides Sub Refresh()
            'Rebuild from the loaded dataset; FindData fetches new data
            Refresh(False)
        End Sub

        Public Overrides Sub Validate(Optional ByVal RunNumber As Integer = 0, Optional ByVal WorkDate As Date = #12:00:00 AM#)
            Validate(Data, RunNumber, WorkDate)
        End Sub

        ''' <summary>
        ''' Validates only while the form's Validate button (or a run's edits) asks for it.
        ''' </summary>
        Public Overrides Sub Validate(ByRef tempData As DataSet, Optional ByVal RunNumber As Integer = 0, Optional ByVal WorkDate As Date = #12:00:00 AM#)
            If ProcessData.RunEdits Or ProcessData.ValidateButton Then
                If Not tempData Is Nothing Then
                    Try
                        BusinessService.Validate(tempData, RunNumber, WorkDate)
                    Catch e As System.Net.Sockets.SocketException
                        WriteConnectionFailure("Validate")
                    End Try
                    MergeErrors(tempData)
                End If
            End If
        End Sub

    End Class

End Namespace
