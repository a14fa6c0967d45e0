Namespace Header
    ''' <summary>
    ''' Audit rows of the transaction headers of one audited transfer series, each wrapped as an
    ''' audit header object.
    ''' </summary>
    Public Class Collection
        Inherits NS_Base.NSBase.NSBaseCollection

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Add wraps every row in a Header Obj, so this cast holds for each entry the collection
        ''' fills itself.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Return CType(NSBaseItem(index), Obj)
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "TransactionHeader"
            End Get
        End Property

        Public Overrides ReadOnly Property TableNames() As String
            Get
                ' The header table first, then the tables of its lines: material, element,
                ' isotope, concise notes and the three obligation tables.
                Return "TransactionHeader, TransactionMaterial, TransactionElement, TransactionIsotope, TransactionConciseNotes, TransactionObligationMaterial, TransactionObligationElement, TransactionObligationIsotope"
            End Get
        End Property

        ''' <summary>
        ''' Headers of the series' SeriesID recorded under the series' audit row, like the other
        ''' audit collections: "SeriesID = 4 And ParentID = 17".
        ''' </summary>
        Public Overrides ReadOnly Property ParentCriteria() As String
            Get
                ' A collection with no series behind it keeps the base collection's criteria.
                If ParentTransferSeries Is Nothing Then Return MyBase.ParentCriteria
                With ParentTransferSeries
                    ' Matching ParentID against the series row's AuditID picks only the headers
                    ' recorded under that one audit row, not those under other audit rows of the
                    ' same series. Both values are integers, so they go into the criteria
                    ' unquoted.
                    Return DataFieldName("SeriesID") & " = " & .SeriesID.ToString & " And " & DataFieldName("ParentID") & " = " & .AuditID.ToString
                End With
            End Get
        End Property

        ''' <summary>
        ''' This is a typed view of ParentObject; TransactionHeaders sets ParentObject to the series
        ''' object directly before it assigns data.
        ''' </summary>
        Friend Property ParentTransferSeries() As TransferSeries.Obj
            Get
                Return CType(ParentObject, TransferSeries.Obj)
            End Get
            Set(ByVal Value As TransferSeries.Obj)
                ParentObject = Value
            End Set
        End Property

        ''' <summary>
        ''' The series collection's lookup when there is one, else a new lookup reporting into
        ''' this collection's Errors.
        ''' </summary>
        Public ReadOnly Property ReferenceLookup() As RalraLor.ReferenceLookup
            Get
                ' The series collection's ReferenceLookup builds a new lookup on every read,
                ' reporting into that collection's Errors, which TransactionHeaders also hands to
                ' this collection.
                If ParentTransferSeries IsNot Nothing AndAlso ParentTransferSeries.MyParent IsNot Nothing Then
                    Return ParentTransferSeries.MyParent.ReferenceLookup
                End If
                Dim lookup As New RalraLor.ReferenceLookup
                ' Without a series, lookup problems are reported into this collection's own
                ' Errors.
                lookup.Errors = Errors
                Return lookup
            End Get
        End Property

        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New Obj(row))
        End Sub

        Protected Overrides Sub InitPropertyMappings()
            ' The base mappings are set up first, then each name below is added.
            MyBase.InitPropertyMappings()
            With PropertyMappings
                For Each name As String In New String() {"SeriesID", "VersionID", "CorrectionNumber", "ActionCode", "VersionStatus", "NumberofLines", "TICode",
                        "ForAccount", "ToAccount", "TransferAuthority", "TransferAuthorityTo", "SpecialIAEACode", "ActivityDate", "ConciseNoteFlag",
                        "TransmissionMode", "Capturedate", "ProcessPeriod", "ErrorCode", "PairCode", "SubmittedBy", "LicenseNumber", "PortOfEntry",
                        "GrossWeight", "TotalVolume", "MaterialDescription", "Misc", "GeneratedData", "GeneratedDetailLines", "IAEACountry", "PairKey",
                        "TransactionType", "FieldOfficeRIS", "ReportedByRIS", "SealedSource", "cgen_melberia", "ProcessPeriodClosed", "TransactionClosed",
                        "ChangeComment", "Historical", "AuditID", "ChangedByUserID", "SystemDate", "ModType", "ParentID"}
                    ' Each property maps to a column of the same name, so DataFieldName in
                    ' ParentCriteria returns "SeriesID" and "ParentID" unchanged.
                    .Add(name, name)
                Next
            End With
        End Sub

    End Class
End Namespace
