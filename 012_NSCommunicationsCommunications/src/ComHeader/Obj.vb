' Represents one communication header record held in a data row, and exposes each column as a
' typed property that reads and writes through the base object's GetValue and SetValue. Text
' setters trim and upper-case their input, and setting ActivityDate also updates the derived
' ActivityPeriod. Child collections for materials, batches, links and transit matches are built
' lazily on first access. Each one takes this header's parent collection's Errors, ProcessData and
' data set, and records this header as its parent object. Pick lists come from the parent
' collection's ReferenceLookup, and Delete and UnDelete pass down to four of the child
' collections.
Imports NS_Interface
Imports NS_Utility
Imports RalraLor
Imports NS_Material
Imports NS_Base.NSBase

Namespace ComHeader


    ''' <summary>
    ''' This class depends on belonging to a ComHeader.Collection. MyParent, the child collection
    ''' getters and every list property reach through that parent. A header made with the
    ''' parameterless constructor and not yet added to a collection cannot use them.
    ''' </summary>
    Public Class Obj
        Inherits NSBaseObject

#Region "Constructor"

        Public Sub New(ByVal row As System.Data.DataRow)
            MyBase.New(row)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region "Child Collections"

        ''' <summary>
        ''' These fields cache the child collections. Each stays Nothing until its property is first
        ''' read, and that instance is then reused for the life of this object.
        ''' </summary>
        Private mvarComLinkComs As ComLinkCom.Collection
        Private mvarComLink741Headers As ComLink741Header.Collection
        Private mvarComBatchs As ComBatch.Collection
        Private mvarComMaterials As ComMaterial.Collection
        Private mvarComTransitMatchMass As ComTransitMatchMass.Collection

        Private mvarComTransitMatchBatch As ComTransitMatchBatch.Collection
        Private mvarComTransitMatchObl As ComTransitMatchObl.Collection
        Private mvarClose As Boolean

#End Region

#Region "Public Properties"

        ''' <summary>
        ''' ComMaterial.Collection builds its ParentCriteria from this value, and its AddDefault
        ''' copies the value onto each new material row.
        ''' </summary>
        Public Property HeaderId() As Integer
            Get
                HeaderId = GetValue("HeaderId")
            End Get
            Set(ByVal Value As Integer)
                SetValue("HeaderId", Value)
            End Set
        End Property

        ''' <summary>
        ''' Every String setter in this class stores the value trimmed and upper-cased, so " ab12 "
        ''' is stored as "AB12". Because the setter calls Trim on the value, callers must pass a
        ''' non-Nothing string.
        ''' </summary>
        Public Property DocumentID() As String
            Get
                DocumentID = GetValue("DocumentID")
            End Get
            Set(ByVal Value As String)
                SetValue("DocumentID", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property CountryDocumentIssuedFrom() As String
            Get
                CountryDocumentIssuedFrom = GetValue("CountryDocumentIssuedFrom")
            End Get
            Set(ByVal Value As String)
                SetValue("CountryDocumentIssuedFrom", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property DocumentType() As String
            Get
                DocumentType = GetValue("DocumentType")
            End Get
            Set(ByVal Value As String)
                SetValue("DocumentType", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property SerialNumber() As String
            Get
                SerialNumber = GetValue("SerialNumber")
            End Get
            Set(ByVal Value As String)
                SetValue("SerialNumber", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property SourceDocumentType() As String
            Get
                SourceDocumentType = GetValue("SourceDocumentType")
            End Get
            Set(ByVal Value As String)
                SetValue("SourceDocumentType", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property RevisionNumber() As Integer
            Get
                RevisionNumber = GetValue("RevisionNumber")
            End Get
            Set(ByVal Value As Integer)
                SetValue("RevisionNumber", Value)
            End Set
        End Property

        Public Property ActivityFromCountry() As String
            Get
                ActivityFromCountry = GetValue("ActivityFromCountry")
            End Get
            Set(ByVal Value As String)
                SetValue("ActivityFromCountry", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property ActivityToCountry() As String
            Get
                ActivityToCountry = GetValue("ActivityToCountry")
            End Get
            Set(ByVal Value As String)
                SetValue("ActivityToCountry", Value.Trim.ToUpper)
            End Set
        End Property

        ''' <summary>
        ''' The value is written through TranslateToNull and read back through EvalDateForNull, so
        ''' it is converted in both directions between the stored form and the Date callers see.
        ''' CaptureDateB and ActivityDate follow the same pattern.
        ''' </summary>
        Public Property CaptureDateA() As Date
            Get
                CaptureDateA = GalnoNix.Utility.EvalDateForNull(GetValue("CaptureDateA"))
            End Get
            Set(ByVal Value As Date)
                SetValue("CaptureDateA", GalnoNix.Utility.TranslateToNull(Value))
            End Set
        End Property

        Public Property CaptureDateB() As Date
            Get
                CaptureDateB = GalnoNix.Utility.EvalDateForNull(GetValue("CaptureDateB"))
            End Get
            Set(ByVal Value As Date)
                SetValue("CaptureDateB", GalnoNix.Utility.TranslateToNull(Value))
            End Set
        End Property

        ''' <summary>
        ''' This setter writes two columns: the date itself and the ActivityPeriod derived from it.
        ''' </summary>
        Public Property ActivityDate() As Date
            Get
                ActivityDate = GalnoNix.Utility.EvalDateForNull(GetValue("ActivityDate"))
            End Get
            Set(ByVal Value As Date)
                SetValue("ActivityDate", GalnoNix.Utility.TranslateToNull(Value))
                ' An empty date leaves the period empty rather than a year-month number.
                If Value = Nothing Then
                    Me.SetValue("ActivityPeriod", DBNull.Value)
                Else
                    ' The period is the year times 100 plus the month, so month 7 of year Y gives
                    ' Y*100+7. Periods therefore sort in calendar order as plain integers. The
                    ' value is stored by assigning through the ActivityPeriod property.
                    ActivityPeriod = Value.Year * 100 + Value.Month
                End If
            End Set
        End Property

        Public Property License() As String
            Get
                License = GetValue("License")
            End Get
            Set(ByVal Value As String)
                SetValue("License", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property AlternateReferenceId() As String
            Get
                AlternateReferenceId = GetValue("AlternateReferenceId")
            End Get
            Set(ByVal Value As String)
                SetValue("AlternateReferenceId", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property Batch() As String
            Get
                Batch = GetValue("Batch")
            End Get
            Set(ByVal Value As String)
                SetValue("Batch", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property ImportExportId() As String
            Get
                ImportExportId = GetValue("ImportExportId")
            End Get
            Set(ByVal Value As String)
                SetValue("ImportExportId", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property AnnForecastId() As String
            Get
                AnnForecastId = GetValue("AnnForecastId")
            End Get
            Set(ByVal Value As String)
                SetValue("AnnForecastId", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property USReference() As String
            Get
                USReference = GetValue("USReference")
            End Get
            Set(ByVal Value As String)
                SetValue("USReference", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property PhysicalForm() As String
            Get
                PhysicalForm = GetValue("PhysicalForm")
            End Get
            Set(ByVal Value As String)
                SetValue("PhysicalForm", Value.Trim.ToUpper)
            End Set
        End Property

        ''' <summary>
        ''' The flag is stored in the string form produced by Utility.ConvertBooleanToString and
        ''' turned back into a Boolean by Utility.ConvertToBoolean. TransitMatched and Reconciled
        ''' use the same pair of helpers.
        ''' </summary>
        Public Property ActiveRecord() As Boolean
            Get
                ActiveRecord = Utility.ConvertToBoolean(GetValue("ActiveRecord"))
            End Get
            Set(ByVal Value As Boolean)
                SetValue("ActiveRecord", Utility.ConvertBooleanToString(Value))
            End Set
        End Property

        Public Property StatusOfEntry() As String
            Get
                StatusOfEntry = GetValue("StatusOfEntry")
            End Get
            Set(ByVal Value As String)
                SetValue("StatusOfEntry", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property TransitComment() As String
            Get
                TransitComment = GetValue("TransitComment")
            End Get
            Set(ByVal Value As String)
                SetValue("TransitComment", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property USPort() As String
            Get
                USPort = GetValue("USPort")
            End Get
            Set(ByVal Value As String)
                SetValue("USPort", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property TransitMatched() As Boolean
            Get
                TransitMatched = Utility.ConvertToBoolean(GetValue("TransitMatched"))
            End Get
            Set(ByVal Value As Boolean)
                SetValue("TransitMatched", Utility.ConvertBooleanToString(Value))
            End Set
        End Property

        Public Property Reconciled() As Boolean
            Get
                Reconciled = Utility.ConvertToBoolean(GetValue("Reconciled"))
            End Get
            Set(ByVal Value As Boolean)
                SetValue("Reconciled", Utility.ConvertBooleanToString(Value))
            End Set
        End Property

        Public Property ActivityPeriod() As Integer
            Get
                ' A database null returns Nothing, which for an Integer is 0, so callers see 0
                ' after ActivityDate has been cleared. A stored period is returned as it is.
                If Me.GetValue("ActivityPeriod") Is DBNull.Value Then Return Nothing Else Return Me.GetValue("ActivityPeriod")
            End Get
            Set(ByVal Value As Integer)
                ' This setter writes the period directly without touching ActivityDate. A value
                ' set here can therefore disagree with the date until ActivityDate is set again.
                Me.SetValue("ActivityPeriod", Value)
            End Set
        End Property

        Public Property CountryDocumentIssuedTo() As String
            Get
                CountryDocumentIssuedTo = GetValue("CountryDocumentIssuedTo")
            End Get
            Set(ByVal Value As String)
                SetValue("CountryDocumentIssuedTo", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property ReportedTransitMatchReportNum() As String
            Get
                ReportedTransitMatchReportNum = GetValue("ReportedTransitMatchReportNum")
            End Get
            Set(ByVal Value As String)
                SetValue("ReportedTransitMatchReportNum", Value.Trim.ToUpper)
            End Set
        End Property

#End Region

#Region "ReadOnly Properties"

        Public Overrides ReadOnly Property Editable() As Boolean
            Get
                ' The header always reports itself as editable, whatever its state.
                Editable = True
            End Get
        End Property

        ''' <summary>
        ''' This narrows the base Parent to ComHeader.Collection. The child collection getters and
        ''' all list properties dereference it without checking for Nothing.
        ''' </summary>
        Public Shadows ReadOnly Property MyParent() As ComHeader.Collection
            Get
                MyParent = Parent
            End Get
        End Property

        ''' <summary>
        ''' The collection is built on first read. It receives the parent collection's Errors,
        ''' ProcessData and data set, and records this header as its ParentObject. Filter runs only
        ''' when ProcessData.ImportedData is False. Later reads return the cached instance. The
        ''' other child collection properties below follow the same steps.
        ''' </summary>
        Public ReadOnly Property ComMaterials() As ComMaterial.Collection
            Get
                If mvarComMaterials Is Nothing Then
                    mvarComMaterials = New ComMaterial.Collection
                    With mvarComMaterials
                        .Errors = MyParent.Errors
                        .ProcessData = MyParent.ProcessData
                        .ParentObject = Me
                        .AssignDataSet(MyParent.Data)
                        If .ProcessData.ImportedData = False Then
                            .Filter()
                        End If
                    End With
                End If
                ComMaterials = mvarComMaterials
            End Get
        End Property

        Public ReadOnly Property ComLinkComs() As ComLinkCom.Collection
            Get
                If mvarComLinkComs Is Nothing Then
                    mvarComLinkComs = New ComLinkCom.Collection
                    With mvarComLinkComs
                        .Errors = MyParent.Errors
                        .ProcessData = MyParent.ProcessData
                        .ParentObject = Me
                        .AssignDataSet(MyParent.Data)
                        If .ProcessData.ImportedData = False Then
                            .Filter()
                        End If
                    End With
                End If
                ComLinkComs = mvarComLinkComs
            End Get
        End Property

        Public ReadOnly Property ComLink741Headers() As ComLink741Header.Collection
            Get
                If mvarComLink741Headers Is Nothing Then
                    mvarComLink741Headers = New ComLink741Header.Collection
                    With mvarComLink741Headers
                        .Errors = MyParent.Errors
                        .ProcessData = MyParent.ProcessData
                        .ParentObject = Me
                        .AssignDataSet(MyParent.Data)
                        If .ProcessData.ImportedData = False Then
                            .Filter()
                        End If
                    End With
                End If
                ComLink741Headers = mvarComLink741Headers
            End Get
        End Property

        Public ReadOnly Property ComBatchs() As ComBatch.Collection
            Get
                If mvarComBatchs Is Nothing Then
                    mvarComBatchs = New ComBatch.Collection
                    With mvarComBatchs
                        .Errors = MyParent.Errors
                        .ProcessData = MyParent.ProcessData
                        .ParentObject = Me
                        .AssignDataSet(MyParent.Data)
                        If .ProcessData.ImportedData = False Then
                            .Filter()
                        End If
                    End With
                End If
                ComBatchs = mvarComBatchs
            End Get
        End Property

        ''' <summary>
        ''' This drops the cached collection so that the next read of ComTransitMatchMasss builds
        ''' and filters a new one from the parent's data set. The two Clear methods below do the
        ''' same for batches and obligations. The other child collections have no reset method.
        ''' </summary>
        Public Sub ClearComTransitMatchMasss()
            mvarComTransitMatchMass = Nothing
        End Sub

        Public Sub ClearComTransitMatchBatchs()
            mvarComTransitMatchBatch = Nothing
        End Sub
        Public Sub ClearComTransitMatchObls()
            mvarComTransitMatchObl = Nothing
        End Sub
        ''' <summary>
        ''' This uses the same lazy construction as ComMaterials. The cached instance is discarded
        ''' only by ClearComTransitMatchMasss.
        ''' </summary>
        Public ReadOnly Property ComTransitMatchMasss() As ComTransitMatchMass.Collection
            Get
                If mvarComTransitMatchMass Is Nothing Then
                    mvarComTransitMatchMass = New ComTransitMatchMass.Collection
                    With mvarComTransitMatchMass
                        .Errors = MyParent.Errors
                        .ProcessData = MyParent.ProcessData
                        .ParentObject = Me
                        .AssignDataSet(MyParent.Data)
                        If .ProcessData.ImportedData = False Then
                            .Filter()
                        End If
                    End With
                End If
                ComTransitMatchMasss = mvarComTransitMatchMass
            End Get
        End Property

        Public ReadOnly Property ComTransitMatchBatchs() As ComTransitMatchBatch.Collection
            Get
                If mvarComTransitMatchBatch Is Nothing Then
                    mvarComTransitMatchBatch = New ComTransitMatchBatch.Collection
                    With mvarComTransitMatchBatch
                        .Errors = MyParent.Errors
                        .ProcessData = MyParent.ProcessData
                        .ParentObject = Me
                        .AssignDataSet(MyParent.Data)
                        If .ProcessData.ImportedData = False Then
                            .Filter()
                        End If
                    End With
                End If
                ComTransitMatchBatchs = mvarComTransitMatchBatch
            End Get
        End Property

        Public ReadOnly Property ComTransitMatchObls() As ComTransitMatchObl.Collection
            Get
                If mvarComTransitMatchObl Is Nothing Then
                    mvarComTransitMatchObl = New ComTransitMatchObl.Collection
                    With mvarComTransitMatchObl
                        .Errors = MyParent.Errors
                        .ProcessData = MyParent.ProcessData
                        .ParentObject = Me
                        .AssignDataSet(MyParent.Data)
                        If .ProcessData.ImportedData = False Then
                            .Filter()
                        End If
                    End With
                End If
                ComTransitMatchObls = mvarComTransitMatchObl
            End Get
        End Property

        ''' <summary>
        ''' Each list property fetches a lookup list from the parent collection's ReferenceLookup by
        ''' category name on every read. The four country list properties below all ask for the same
        ''' "COUNTRY CODES" category.
        ''' </summary>
        Public ReadOnly Property DocumentTypeList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("ComDocType")
            End Get
        End Property

        Public ReadOnly Property ActivityFromCountryList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("COUNTRY CODES")
            End Get
        End Property

        Public ReadOnly Property ActivityToCountryList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("COUNTRY CODES")
            End Get
        End Property

        Public ReadOnly Property CountryDocumentIssuedFromList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("COUNTRY CODES")
            End Get
        End Property

        Public ReadOnly Property CountryDocumentIssuedToList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("COUNTRY CODES")
            End Get
        End Property

        Public ReadOnly Property SourceDocumentTypeList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("ComSourceDocType")
            End Get
        End Property

        Public ReadOnly Property StatusOfEntryList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("ComStatus")
            End Get
        End Property

#End Region

#Region "Methods"

        ''' <summary>
        ''' The header is marked deleted first, and then materials, batches, 741 header links and
        ''' communication links are marked. Reading each child property here builds and filters that
        ''' collection if it has not been loaded yet. The transit match collections are not part of
        ''' this cascade.
        ''' </summary>
        Public Overrides Sub Delete()
            MyBase.Delete()
            ComMaterials.Delete()
            ComBatchs.Delete()
            ComLink741Headers.Delete()
            ComLinkComs.Delete()
        End Sub

        ''' <summary>
        ''' This reverses Delete in the same order: first the header, then the same four child
        ''' collections.
        ''' </summary>
        Public Overrides Sub UnDelete()
            MyBase.UnDelete()
            ComMaterials.UnDelete()
            ComBatchs.UnDelete()
            ComLink741Headers.UnDelete()
            ComLinkComs.UnDelete()
        End Sub


#End Region

    End Class

End Namespace
