Namespace Material
    ''' <summary>
    ''' Audit rows of the materials of one audited material balance period.
    ''' </summary>
    Public Class Collection
        Inherits NS_Material.Material.Collection

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Materials of the period recorded under the period's audit row, like the other audit
        ''' collections: "MaterialBalancePeriodID = 42 And ParentID = 345".
        ''' </summary>
        Public Overrides ReadOnly Property ParentCriteria() As String
            Get
                ' Without a parent period the base class's criteria apply unchanged.
                If ParentMaterialBalanceReportDate Is Nothing Then Return MyBase.ParentCriteria
                With ParentMaterialBalanceReportDate
                    ' The parent's AuditID, not its own period ID, goes into ParentID, so only
                    ' materials recorded under that one audit row match, not those under other
                    ' audit rows of the same period.
                    Return DataFieldName("MaterialBalancePeriodID") & " = " & CStr(.MaterialBalancePeriodID) &
                        " And " & DataFieldName("ParentID") & " = " & CStr(.AuditID)
                End With
            End Get
        End Property

        ''' <summary>
        ''' Kept in ParentObject, which ReportDate.Obj.MaterialBalanceMaterials sets to the period;
        ''' the getter casts it back, so ParentObject must hold a ReportDate.Obj or Nothing.
        ''' </summary>
        Friend Property ParentMaterialBalanceReportDate() As ReportDate.Obj
            Get
                Return DirectCast(ParentObject, ReportDate.Obj)
            End Get
            Set(ByVal Value As ReportDate.Obj)
                ParentObject = Value
            End Set
        End Property

        ''' <summary>
        ''' The period collection the parent period belongs to; Nothing without a parent period.
        ''' </summary>
        Public ReadOnly Property MyParent() As ReportDate.Collection
            Get
                If ParentMaterialBalanceReportDate Is Nothing Then Return Nothing
                Return ParentMaterialBalanceReportDate.MyParent
            End Get
        End Property

        ''' <summary>
        ''' With a parent period this shares the period collection's lookup; without one, each read
        ''' builds a separate lookup reporting into this collection's Errors.
        ''' </summary>
        Public Overrides ReadOnly Property ReferenceLookup() As RalraLor.ReferenceLookup
            Get
                If MyParent IsNot Nothing Then Return MyParent.ReferenceLookup
                Dim lookup As New RalraLor.ReferenceLookup
                lookup.Errors = Errors
                Return lookup
            End Get
        End Property

        ''' <summary>
        ''' Shadows the base Item so callers get this namespace's Obj; the cast holds because Add
        ''' wraps every row in that type.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Return DirectCast(NSBaseItem(index), Obj)
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "MaterialBalanceMaterial"
            End Get
        End Property

        Public Overrides ReadOnly Property TableNames() As String
            Get
                ' Names the material table with its element and isotope tables.
                Return "MaterialBalanceMaterial, MaterialBalanceElement, MaterialBalanceIsotope"
            End Get
        End Property

        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New Obj(row))
        End Sub

        Protected Overrides Sub InitPropertyMappings()
            ' Base mappings come first; each audit column then maps to a property of the same
            ' name.
            MyBase.InitPropertyMappings()
            With PropertyMappings
                For Each name As String In New String() {"MaterialBalancePeriodID", "TypeCode", "MaterialBalanceCategory", "OtherRIS", "InventoryChangeType",
                        "InternalLineNumber", "InternalTransfer", "ES", "ProductionCode", "SequenceNumber",
                        "AuditID", "ChangedByUserID", "SystemDate", "ModType", "ParentID"}
                    .Add(name, name)
                Next
            End With
        End Sub

    End Class
End Namespace
