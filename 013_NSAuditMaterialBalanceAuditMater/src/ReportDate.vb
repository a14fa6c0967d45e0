Namespace ReportDate
    ''' <summary>
    ''' Audit rows of material balance report periods, loaded by FindData from the audit tables.
    ''' The period's materials and their lines share this collection's Data.
    ''' </summary>
    Public Class Collection
        Inherits NS_Base.NSBase.NSBaseCollection

        Public Sub New()
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                ' Every stored item is an Obj because Add wraps each row in one, so the cast
                ' holds.
                Return DirectCast(BaseItem(index), Obj)
            End Get
        End Property

        ''' <summary>
        ''' A new lookup on each read, reporting into this collection's Errors.
        ''' </summary>
        Public ReadOnly Property ReferenceLookup() As RalraLor.ReferenceLookup
            Get
                ' Each read builds a separate instance, so settings or loaded lists on one
                ' returned lookup are not seen by the next read.
                Dim lookup As New RalraLor.ReferenceLookup
                lookup.Errors = Errors
                Return lookup
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "MaterialBalanceReportDate"
            End Get
        End Property

        Public Overrides ReadOnly Property TableNames() As String
            Get
                ' Names the period and material tables; the materials child of each period reads
                ' its rows from this same Data.
                Return "MaterialBalanceReportDate,MaterialBalanceMaterial"
            End Get
        End Property

        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New Obj(row))
        End Sub

        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With PropertyMappings
                For Each name As String In New String() {"MaterialBalancePeriodID", "RIS", "GeneratedData", "StartDate", "EndDate", "DateClosed",
                        "AuditID", "ChangedByUserID", "SystemDate", "ModType", "ParentID"}
                    .Add(name, name)
                Next
            End With
        End Sub

        ''' <summary>
        ''' Replaces the collection's data with the audit rows of the RIS, period range and
        ''' material types given. Always returns True.
        ''' </summary>
        Public Function FindData(ByVal Ris As String, ByVal StartDate As Date, ByVal EndDate As Date, ByVal MaterialType As String, ByVal GenericMaterialType As String, ByVal UserName As String) As Boolean
            ' The parameters pass into the criteria unchanged; no range or empty-value checks
            ' happen here.
            Dim Criteria As New NS_Interface.MaterialBalanceAuditSelectionCriteria With {
                .Ris = Ris, .StartDate = StartDate, .EndDate = EndDate, .MaterialType = MaterialType,
                .GenericMaterialType = GenericMaterialType, .UserName = UserName}
            ' The business service's result replaces the collection's Data.
            AssignDataSet(MyBusinessService.FindAuditMaterialBalance(Criteria))
            Return True
        End Function

        Public Overrides Sub Refresh()
            ' Calls the overload with False, as the ComHeader collection does.
            Refresh(False)
        End Sub

    End Class

    ''' <summary>
    ''' Read-only view of one audited material balance period row.
    ''' </summary>
    Public Class Obj
        Inherits NS_Base.NSBase.NSBaseObject

        ''' <summary>
        ''' Built on the first read of MaterialBalanceMaterials and then kept for the life of this
        ''' object.
        ''' </summary>
        Private mvarMaterials As Material.Collection

        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

        Public ReadOnly Property MaterialBalancePeriodID() As Integer
            Get
                ' CInt throws on a DBNull value, so this getter expects the column to be filled,
                ' unlike the date getters, which go through EvalDateForNull.
                Return CInt(GetValue("MaterialBalancePeriodID"))
            End Get
        End Property

        Public ReadOnly Property RIS() As String
            Get
                Return Convert.ToString(GetValue("RIS"))
            End Get
        End Property

        Public ReadOnly Property GeneratedData() As String
            Get
                Return Convert.ToString(GetValue("GeneratedData"))
            End Get
        End Property

        Public ReadOnly Property StartDate() As Date
            Get
                Return GalnoNix.Utility.EvalDateForNull(GetValue("StartDate"))
            End Get
        End Property

        Public ReadOnly Property EndDate() As Date
            Get
                Return GalnoNix.Utility.EvalDateForNull(GetValue("EndDate"))
            End Get
        End Property

        Public ReadOnly Property DateClosed() As Date
            Get
                Return GalnoNix.Utility.EvalDateForNull(GetValue("DateClosed"))
            End Get
        End Property

        Public ReadOnly Property AuditID() As Integer
            Get
                Return CInt(GetValue("AuditID"))
            End Get
        End Property

        Public ReadOnly Property ChangedByUserID() As String
            Get
                ' ToString on DBNull gives "", so a missing user reads as empty text rather than
                ' failing.
                Return GetValue("ChangedByUserID").ToString
            End Get
        End Property

        Public ReadOnly Property SystemDate() As Date
            Get
                Return CDate(GetValue("SystemDate"))
            End Get
        End Property

        ''' <summary>
        ''' A, U and D become ADD, UPDATE and DELETE; anything else gives "".
        ''' </summary>
        Public ReadOnly Property ModType() As String
            Get
                ' The match is exact and case-sensitive: "a" or "Add" falls through to "".
                Select Case GetValue("ModType").ToString
                    Case "A" : Return "ADD"
                    Case "U" : Return "UPDATE"
                    Case "D" : Return "DELETE"
                End Select
                Return ""
            End Get
        End Property

        Public ReadOnly Property ParentID() As Integer
            Get
                Return CInt(GetValue("ParentID"))
            End Get
        End Property

        Public ReadOnly Property MaterialBalanceMaterials() As Material.Collection
            Get
                ' The child needs this object to belong to a ReportDate.Collection, since its
                ' Errors, ProcessData and Data all come from MyParent.
                If mvarMaterials Is Nothing Then
                    mvarMaterials = New Material.Collection
                    With mvarMaterials
                        .Errors = MyParent.Errors
                        .ProcessData = MyParent.ProcessData
                        ' ParentObject is set before AssignDataSet and Filter, so the child's
                        ' ParentCriteria already names this period and its AuditID.
                        .ParentObject = Me
                        .AssignDataSet(MyParent.Data)
                        ' With imported data no filter is applied, and the child keeps every
                        ' material row of the shared dataset.
                        If Not .ProcessData.ImportedData Then .Filter()
                    End With
                End If
                Return mvarMaterials
            End Get
        End Property

        ''' <summary>
        ''' As for the period itself: only a period with no close date is editable.
        ''' </summary>
        Public Overrides ReadOnly Property Editable() As Boolean
            Get
                ' A period whose DateClosed reads as EMPTYDATE gives True; any real close date
                ' gives False.
                Return DateClosed = GalnoNix.Utility.EMPTYDATE
            End Get
        End Property

        Public ReadOnly Property MyParent() As Collection
            Get
                ' Parent is cast to this namespace's collection; an object without a parent gives
                ' Nothing.
                Return DirectCast(Parent, Collection)
            End Get
        End Property

        Public ReadOnly Property RISList() As RalraLor.RIS.Collection
            Get
                ' Goes through ReferenceLookup, which builds a new lookup on every read, so two
                ' reads of RISList use different lookup instances.
                Return MyParent.ReferenceLookup.RISes
            End Get
        End Property

    End Class
End Namespace
