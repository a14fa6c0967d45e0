' Manages the transaction header rows that belong to one transfer series, on top of the shared
' NSBase collection behaviour. ParentObject holds the owning TransferSeries.Obj. ParentCriteria
' and AddDefault both read that series' SeriesID, so the parent must be set before either is used.
' AddDefault appends a header whose fields hold blank or zero values. For imported data or an
' add-button action it also seeds the header's process list. InitPropertyMappings ties each table
' column to the property of the same name.
Imports ObvoTix.Base
Imports NS_Interface

Namespace Transaction.Header

    '///////////////////////////////////////////////////////////////////////////
    'Collection Class
    '///////////////////////////////////////////////////////////////////////////
    Public Class Collection
        Inherits NS_Base.NSBase.NSBaseCollection

        Public Event CurrentHeader(ByVal message As String)

        Private Shared mvarBusinessService As INSBusinessLogic
        Private mvarProcessData As NS_Utility.ProcessData
        Private mvarReferenceLookup As RalraLor.ReferenceLookup

        Public Overrides ReadOnly Property ParentCriteria() As String
            Get
                ' Without a parent series, the base criteria are used unchanged. Otherwise the
                ' clause limits rows to the parent's SeriesID: a series with SeriesID 17 gives the
                ' mapped column name followed by " = 17".
                If ParentTransferSeries Is Nothing Then
                    ParentCriteria = MyBase.ParentCriteria
                Else
                    With ParentTransferSeries
                        ParentCriteria = _
                                   DataFieldName("SeriesID") & " = " & _
                                   .SeriesID
                    End With
                End If
            End Get
        End Property
        ''' <summary>
        ''' The getter casts ParentObject, so it returns Nothing when no parent is set and fails if
        ''' ParentObject holds anything other than a TransferSeries.Obj.
        ''' </summary>
        Friend Property ParentTransferSeries() As TransferSeries.Obj
            'returns the reference object that contains this collection object
            'same as MyParent except object is fully qualified
            Get
                ParentTransferSeries = CType(ParentObject, TransferSeries.Obj)
            End Get
            Set(ByVal Value As TransferSeries.Obj)
                'sets the reference object that contains this collection object
                'used by reference collection classes
                ParentObject = Value
            End Set
        End Property
        Public ReadOnly Property ReferenceLookup() As RalraLor.ReferenceLookup
            Get
                ' The shared lookup is reused only when both the parent series and its owning
                ' collection exist. AndAlso short-circuits, so MyParent is never read on a missing
                ' series.
                If Not ParentTransferSeries Is Nothing AndAlso _
                   Not ParentTransferSeries.MyParent Is Nothing Then
                    ReferenceLookup = ParentTransferSeries.MyParent.ReferenceLookup
                Else
                    ' In this fallback a new lookup is built on every read and reports into this
                    ' collection's Errors, so nothing is kept between calls.
                    ReferenceLookup = New RalraLor.ReferenceLookup
                    ReferenceLookup.Errors = Errors
                End If
            End Get
        End Property

        'The default property provides direct access to an item in the 
        'ListObject collection without having to refer to the object's List property
        Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Header.Obj
            Get
                ' Casts the untyped item held by the base collection to a header object.
                Item = CType(BaseItem(index), Obj)
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                TableName = "TransactionHeader"
            End Get
        End Property
        ''' <summary>
        ''' The header table comes first, followed by its material, element, isotope, concise-note
        ''' and obligation tables. The TransferSeries collection returns the same list with its own
        ''' table in front.
        ''' </summary>
        Public Overrides ReadOnly Property TableNames() As String
            Get
                TableNames = _
                    "TransactionHeader, " & _
                    "TransactionMaterial, " & _
                    "TransactionElement, " & _
                    "TransactionIsotope, " & _
                    "TransactionConciseNotes, " & _
                    "TransactionObligationMaterial, " & _
                    "TransactionObligationElement, " & _
                    "TransactionObligationIsotope"
            End Get
        End Property
        Protected Overrides Sub Add(ByVal row As DataRow)
            'Add copies the row to the new 
            'collection object's data table 
            'and adds the object to the collection
            MyBase.Add(New Obj(row))
        End Sub
        ''' <summary>
        ''' String fields start empty, nullable numbers at 0, Historical at False and Capturedate at
        ''' the current local time.
        ''' </summary>
        Public Overrides Sub AddDefault()
            'BaseCollection.AddDefault initializes a new collection object
            'setting the version and validate properties  
            MyBase.AddDefault()
            'set the reference properties to the current 
            'reference object
            With Item(Count - 1)
                ' Item(Count - 1) is the entry that MyBase.AddDefault just appended.
                ' ParentTransferSeries must be set here, because its SeriesID is read without a
                ' null check.
                .SeriesID = ParentTransferSeries.SeriesID
                ' The new version id is taken from the shared BaseCollection.MaxID, not from this
                ' collection's rows.
                .VersionID = ObvoTix.Base.BaseCollection.MaxID
                .VersionStatus = ""
                .NumberofLines = New NullableInt32(0)
                .TICode = ""
                .ForAccount = ""
                .ToAccount = ""
                .TransferAuthority = ""
                .TransferAuthorityTo = ""
                .SpecialIAEACode = ""
                .ConciseNoteFlag = ""
                .TransmissionMode = ""
                .Capturedate = Now
                .ProcessPeriod = New NullableInt32(0)
                .ErrorCode = ""
                .SubmittedBy = ""
                .LicenseNumber = ""
                .PortOfEntry = ""
                .PairCode = ""
                .GrossWeight = New NullableDouble(0)
                .CorrectionNumber = ""
                .GeneratedData = ""
                .TotalVolume = New NullableInt32(0)
                .MaterialDescription = ""
                .Misc = ""
                .GeneratedDetailLines = ""
                .IAEACountry = ""
                .PairKey = ""
                .TransactionType = New NullableInt32(0)
                .FieldOfficeRIS = ""
                .ReportedByRIS = ""
                .SealedSource = ""
                .cgen_melberia = ""
                .ChangeComment = ""
                .Historical = False
                .ProcessPeriodClosed = New NullableInt32(0)
                .TransactionClosed = New NullableInt32(0)

                ' Or does not short-circuit, so both flags are read. Only imported data or an
                ' add-button action gives the new header a default process entry followed by
                ' SetProcessRis. Other new headers start without one.
                If ProcessData.ImportedData _
                    Or ProcessData.AddButton Then
                    .TransactionProcesses.AddDefault()
                    .SetProcessRis()
                End If

            End With
        End Sub
        ''' <summary>
        ''' Every column here maps to a property of identical name. The list also covers ActionCode
        ''' and ActivityDate, which AddDefault does not assign.
        ''' </summary>
        Protected Overrides Sub InitPropertyMappings()
            'InitPropertyMappings sets up the mapping between 
            'database columns (left) and Object property names and index numbers(right).
            'MyBase.InitPropertyMappings also Adds a mapping for
            'the VersionID, Version and VersionAction columns
            MyBase.InitPropertyMappings()
            'Add adds a row to the SortedList PropertyMappings
            With PropertyMappings
                .Add("SeriesID", "SeriesID")
                .Add("VersionID", "VersionID")
                .Add("CorrectionNumber", "CorrectionNumber")
                .Add("ActionCode", "ActionCode")
                .Add("VersionStatus", "VersionStatus")
                .Add("NumberofLines", "NumberofLines")
                .Add("TICode", "TICode")
                .Add("ForAccount", "ForAccount")
                .Add("ToAccount", "ToAccount")
                .Add("TransferAuthority", "TransferAuthority")
                .Add("TransferAuthorityTo", "TransferAuthorityTo")
                .Add("SpecialIAEACode", "SpecialIAEACode")
                .Add("ActivityDate", "ActivityDate")
                .Add("ConciseNoteFlag", "ConciseNoteFlag")
                .Add("TransmissionMode", "TransmissionMode")
                .Add("Capturedate", "Capturedate")
                .Add("ProcessPeriod", "ProcessPeriod")
                .Add("ErrorCode", "ErrorCode")
                .Add("PairCode", "PairCode")
                .Add("SubmittedBy", "SubmittedBy")
                .Add("LicenseNumber", "LicenseNumber")
                .Add("PortOfEntry", "PortOfEntry")
                .Add("GrossWeight", "GrossWeight")
                .Add("TotalVolume", "TotalVolume")
                .Add("MaterialDescription", "MaterialDescription")
                .Add("Misc", "Misc")
                .Add("GeneratedData", "GeneratedData")
                .Add("GeneratedDetailLines", "GeneratedDetailLines")
                .Add("IAEACountry", "IAEACountry")
                .Add("PairKey", "PairKey")
                .Add("TransactionType", "TransactionType")
                .Add("FieldOfficeRIS", "FieldOfficeRIS")
                .Add("ReportedByRIS", "ReportedByRIS")
                .Add("SealedSource", "SealedSource")
                .Add("cgen_melberia", "cgen_melberia")
                .Add("ProcessPeriodClosed", "ProcessPeriodClosed")
                .Add("TransactionClosed", "TransactionClosed")
                .Add("ChangeComment", "ChangeComment")
                .Add("Historical", "Historical")
            End With
        End Sub
    End Class

End Namespace
