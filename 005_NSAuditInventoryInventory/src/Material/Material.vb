Namespace Material
''' <summary>
''' Audit history of the materials of one audited inventory period, from the InventoryMaterial
''' table.
''' </summary>
Public Class Collection
    Inherits NS_Material.Material.Collection

    ''' <summary>
    ''' Without a parent period the base filter applies. With one, rows must share its
    ''' InventoryPeriodID and have its AuditID as ParentID: "InventoryPeriodID = 3 And ParentID = 42".
    ''' </summary>
    Public Overrides ReadOnly Property ParentCriteria() As String
        Get
            ' ParentReportDate uses DirectCast, so a ParentObject of any other type throws
            ' InvalidCastException here instead of falling back to the base filter.
            If ParentReportDate Is Nothing Then Return MyBase.ParentCriteria
            With ParentReportDate
                ' Both numbers come from the parent period row. Audit materials of the same period
                ' that hang off a different audit row of it are therefore left out.
                Return DataFieldName("InventoryPeriodID") & " = " & .InventoryPeriodID.ToString() & " And " & DataFieldName("ParentID") & " = " & .AuditID.ToString()
            End With
        End Get
    End Property
    ''' <summary>
    ''' ReportDate.Obj.InventoryMaterials assigns this when it builds the collection, and each
    ''' material's Editable reaches the period through it.
    ''' </summary>
    Friend Property ParentReportDate() As NS_Audit_Inventory.Inventory.ReportDate.Obj
        Get
            Return DirectCast(ParentObject, NS_Audit_Inventory.Inventory.ReportDate.Obj)
        End Get
        Set(ByVal Value As NS_Audit_Inventory.Inventory.ReportDate.Obj)
            ParentObject = Value
        End Set
    End Property
    Public Overrides ReadOnly Property ReferenceLookup() As RalraLor.ReferenceLookup
        Get
            ' Forwards to the report date collection when this collection hangs under one. That
            ' collection builds a fresh lookup on every read, so callers still get a new lookup
            ' each time, but it reports into the report date collection's Errors.
            If ParentReportDate IsNot Nothing AndAlso ParentReportDate.MyParent IsNot Nothing Then
                Return ParentReportDate.MyParent.ReferenceLookup
            End If
            ' Without that chain, the lookup reports into this collection's own Errors.
            ReferenceLookup = New RalraLor.ReferenceLookup
            ReferenceLookup.Errors = Errors
        End Get
    End Property
    ''' <summary>
    ''' Shadows the base typed item. Rows loaded through Add are audit Obj instances, so the cast
    ''' holds for them.
    ''' </summary>
    Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As NS_Audit_Inventory.Inventory.Material.Obj
        Get
            Item = CType(NSBaseItem(index), NS_Audit_Inventory.Inventory.Material.Obj)
        End Get
    End Property
    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "InventoryMaterial"
        End Get
    End Property
    Public Overrides ReadOnly Property TableNames() As String
        Get
            Return "InventoryMaterial, InventoryElement, InventoryIsotope"
        End Get
    End Property
    ''' <summary>
    ''' Wrapping each row in the audit Obj is what makes the audit Elements, ConciseNotes and
    ''' Processes apply to loaded materials.
    ''' </summary>
    Protected Overrides Sub Add(ByVal row As DataRow)
        MyBase.Add(New Obj(row))
    End Sub
    Protected Overrides Sub InitPropertyMappings()
        ' Base mappings run first. Each name below maps to a column of the same name, and the
        ' audit columns at the end feed the audit getters on Obj.
        MyBase.InitPropertyMappings()
        With PropertyMappings
            For Each name As String In New String() {"InventoryPeriodID", "cccn", "Scrap", "ANSIScrapCode", "cuea_prod", "cuea_cat", "SequenceNumber",
                    "BatchNumber", "NumberOfItems", "KeyMeasurementPoint", "MeasurementBasis", "OtherKeyMeasurementPoint", "MeasurementMethod",
                    "CompCode", "FacilityCompCode", "IAEACompCode", "crpt_ccn", "ProcessCode", "Location", "SiteMBA",
                    "ChangedByUserID", "SystemDate", "ModType", "ParentID", "AuditID"}
                .Add(name, name)
            Next
        End With
    End Sub
End Class

''' <summary>
''' One audited inventory material row. Its elements, notes and processes are the audit
''' collections, matched to this row's AuditID.
''' </summary>
Public Class Obj
    Inherits NS_Material.Material.Obj

    Public Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Convert.ToInt32 throws on a DBNull column rather than reading 0, and the same holds for
    ''' AuditID and ParentID.
    ''' </summary>
    Public ReadOnly Property InventoryPeriodID() As Integer
        Get
            InventoryPeriodID = Convert.ToInt32(GetValue("InventoryPeriodID"))
        End Get
    End Property
    ''' <summary>
    ''' Elements of this row are filtered on it as their ParentID: MaterialID 5 with AuditID 17
    ''' gives the element filter MaterialID = 5 And ParentID = 17.
    ''' </summary>
    Public ReadOnly Property AuditID() As Integer
        Get
            AuditID = Convert.ToInt32(GetValue("AuditID"))
        End Get
    End Property
    Public ReadOnly Property ChangedByUserID() As String
        Get
            ChangedByUserID = Convert.ToString(GetValue("ChangedByUserID"))
        End Get
    End Property
    Public ReadOnly Property SystemDate() As Date
        Get
            SystemDate = CType(GetValue("SystemDate"), Date)
        End Get
    End Property
    Public ReadOnly Property ModType() As String
        Get
            ' Codes other than A, U and D yield an empty string.
            ModType = ""
            ' A DBNull value turns into an empty string here and takes the empty result. Matching
            ' is case-sensitive, so a lowercase a also reads as empty.
            Select Case GetValue("ModType").ToString()
                Case "A"
                    ModType = "ADD"
                Case "U"
                    ModType = "UPDATE"
                Case "D"
                    ModType = "DELETE"
            End Select
        End Get
    End Property
    Public ReadOnly Property ParentID() As Integer
        Get
            ParentID = Convert.ToInt32(GetValue("ParentID"))
        End Get
    End Property
    ''' <summary>
    ''' The field is seeded with the audit collection before the base getter runs, so the base
    ''' wires and filters the audit elements.
    ''' </summary>
    Public Overrides ReadOnly Property Elements() As NS_Material.Element.Collection
        Get
            If mvarElements Is Nothing Then
                mvarElements = New NS_Audit_Inventory.Inventory.Element.Collection
                Return MyBase.Elements
            End If
            ' After the first read, the cached collection is returned without being rebound or
            ' refiltered, unlike the base getter, which rebinds on every read.
            Return mvarElements
        End Get
    End Property
    Public ReadOnly Property InventoryElements() As NS_Audit_Inventory.Inventory.Element.Collection
        Get
            ' The cast holds because Elements seeds the field with the audit collection on its
            ' first read.
            Return CType(Elements, NS_Audit_Inventory.Inventory.Element.Collection)
        End Get
    End Property
    Public Overrides ReadOnly Property ConciseNotes() As NS_Material.ConciseNote.Collection
        Get
            ' Same seeding as Elements: the base getter binds and filters the audit concise notes
            ' once, and later reads skip rebinding.
            If mvarConciseNotes Is Nothing Then
                mvarConciseNotes = New NS_Audit_Inventory.Inventory.ConciseNote.Collection
                Return MyBase.ConciseNotes
            End If
            Return mvarConciseNotes
        End Get
    End Property
    Public ReadOnly Property InventoryConciseNotes() As NS_Audit_Inventory.Inventory.ConciseNote.Collection
        Get
            Return CType(ConciseNotes, NS_Audit_Inventory.Inventory.ConciseNote.Collection)
        End Get
    End Property
    Public Overrides ReadOnly Property Processes() As NS_Material.Process.Collection
        Get
            ' Rebinds here on every read instead of calling the base getter, whose binding step is
            ' private. With ParentObject set to this row, the audit processes filter against it.
            If mvarProcesses Is Nothing Then mvarProcesses = New NS_Audit_Inventory.Inventory.Process.Collection
            With mvarProcesses
                .Errors = MyParent.Errors
                .ProcessData = MyParent.ProcessData
                .ParentObject = Me
                .AssignDataSet(MyParent.Data)
                If Not .ProcessData.ImportedData Then .Filter()
            End With
            Return mvarProcesses
        End Get
    End Property
    Public ReadOnly Property InventoryProcesses() As NS_Audit_Inventory.Inventory.Process.Collection
        Get
            Return CType(Processes, NS_Audit_Inventory.Inventory.Process.Collection)
        End Get
    End Property
    ''' <summary>
    ''' Follows the period row the collection hangs under, so every material of a closed period is
    ''' read-only, and its elements follow through their own Editable. A collection with no parent
    ''' object throws here.
    ''' </summary>
    Public Overrides ReadOnly Property Editable() As Boolean
        Get
            Return MyParent.ParentObject.Editable
        End Get
    End Property
    Public Shadows ReadOnly Property MyParent() As NS_Audit_Inventory.Inventory.Material.Collection
        Get
            Return CType(Parent, NS_Audit_Inventory.Inventory.Material.Collection)
        End Get
    End Property
End Class

End Namespace
