Namespace ReportDate
''' <summary>
''' Audit history of inventory report periods, loaded by FindData from the audit tables. The
''' period's materials and their lines share this collection's Data.
''' </summary>
Public Class Collection
    Inherits NS_Base.NSBase.NSBaseCollection

    Default Public ReadOnly Property Item(ByVal index As Integer) As NS_Audit_Inventory.Inventory.ReportDate.Obj
        Get
            ' Rows loaded through Add are Obj instances, so the cast holds for them.
            Item = CType(BaseItem(index), NS_Audit_Inventory.Inventory.ReportDate.Obj)
        End Get
    End Property
    ''' <summary>
    ''' A new lookup on each read, reporting into this collection's Errors.
    ''' </summary>
    Public ReadOnly Property ReferenceLookup() As RalraLor.ReferenceLookup
        Get
            ' The audit material collection's ReferenceLookup forwards here, so each audit
            ' material lookup is also a new instance reporting into this collection's Errors.
            ReferenceLookup = New RalraLor.ReferenceLookup
            ReferenceLookup.Errors = Errors
        End Get
    End Property
    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "InventoryReportDate"
        End Get
    End Property
    Public Overrides ReadOnly Property TableNames() As String
        Get
            Return "InventoryReportDate,InventoryMaterial"
        End Get
    End Property
    Protected Overrides Sub Add(ByVal row As DataRow)
        ' Wraps each loaded row so that its materials come through InventoryMaterials.
        MyBase.Add(New Obj(row))
    End Sub
    Protected Overrides Sub InitPropertyMappings()
        ' Each name maps to a column of the same name, and Obj reads every one of them through
        ' GetValue.
        MyBase.InitPropertyMappings()
        With PropertyMappings
            .Add("InventoryPeriodID", "InventoryPeriodID")
            .Add("RIS", "RIS")
            .Add("GeneratedData", "GeneratedData")
            .Add("InventoryDate", "InventoryDate")
            .Add("DateClosed", "DateClosed")
            .Add("ChangedByUserID", "ChangedByUserID")
            .Add("SystemDate", "SystemDate")
            .Add("ModType", "ModType")
            .Add("ParentID", "ParentID")
            .Add("AuditID", "AuditID")
        End With
    End Sub
    ''' <summary>
    ''' Replaces the collection's data with the audit rows of the RIS, date range and material
    ''' types given. Always returns True.
    ''' </summary>
    Public Function FindData(ByVal Ris As String, ByVal StartDate As Date, ByVal EndDate As Date, ByVal MaterialType As String, ByVal GenericMaterialType As String, ByVal UserName As String) As Boolean
        ' The six arguments go unchanged into the selection criteria for the business service.
        Dim Criteria As New NS_Interface.AuditInventorySelectionCriteria With {
            .Ris = Ris, .StartDate = StartDate, .EndDate = EndDate, .MaterialType = MaterialType,
            .GenericMaterialType = GenericMaterialType, .UserName = UserName}
        ' Replaces Data with the service result. Material collections built afterwards by
        ' InventoryMaterials take this Data.
        AssignDataSet(MyBusinessService.FindAuditInventory(Criteria))
        ' A failing service call surfaces as an exception from the line above, never as False.
        Return True
    End Function
    Public Overrides Sub Refresh()
        ' Routes the parameterless refresh to the base overload with False, as the material and
        ' element collections do.
        Refresh(False)
    End Sub
End Class

''' <summary>
''' Read-only view of one audited inventory report period row.
''' </summary>
Public Class Obj
    Inherits NS_Base.NSBase.NSBaseObject

    ''' <summary>
    ''' Built once by InventoryMaterials and reused after that.
    ''' </summary>
    Private mvarMaterials As NS_Audit_Inventory.Inventory.Material.Collection

    Public Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    Public ReadOnly Property InventoryPeriodID() As Integer
        Get
            InventoryPeriodID = Convert.ToInt32(GetValue("InventoryPeriodID"))
        End Get
    End Property
    Public ReadOnly Property RIS() As String
        Get
            RIS = Convert.ToString(GetValue("RIS"))
        End Get
    End Property
    Public ReadOnly Property GeneratedData() As String
        Get
            GeneratedData = Convert.ToString(GetValue("GeneratedData"))
        End Get
    End Property
    Public ReadOnly Property InventoryDate() As Date
        Get
            ' Unlike SystemDate, the two period dates go through GalnoNix.Utility.EvalDateForNull
            ' rather than a direct cast.
            InventoryDate = GalnoNix.Utility.EvalDateForNull(GetValue("InventoryDate"))
        End Get
    End Property
    Public ReadOnly Property DateClosed() As Date
        Get
            DateClosed = GalnoNix.Utility.EvalDateForNull(GetValue("DateClosed"))
        End Get
    End Property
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
            ' A direct CType, so a DBNull SystemDate throws InvalidCastException.
            SystemDate = CType(GetValue("SystemDate"), Date)
        End Get
    End Property
    Public ReadOnly Property ModType() As String
        Get
            ' Codes other than A, U and D yield an empty string.
            ModType = ""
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
    Public ReadOnly Property InventoryMaterials() As NS_Audit_Inventory.Inventory.Material.Collection
        Get
            ' The collection is wired and filtered only on this first read, so AssignDataSet does
            ' not run again for it, even after FindData replaces the parent's data.
            If mvarMaterials Is Nothing Then
                mvarMaterials = New NS_Audit_Inventory.Inventory.Material.Collection
                With mvarMaterials
                    .Errors = MyParent.Errors
                    .ProcessData = MyParent.ProcessData
                    ' With this row as parent, the materials filter on its InventoryPeriodID, with
                    ' its AuditID as ParentID: period 7 with AuditID 15 gives InventoryPeriodID =
                    ' 7 And ParentID = 15.
                    .ParentObject = Me
                    .AssignDataSet(MyParent.Data)
                    ' With imported data no filter runs, and the materials keep whatever rows
                    ' AssignDataSet gave them.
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
            ' Materials read this through their collection's parent object, and elements read it
            ' through their material, so closing a period makes its whole tree read-only.
            Return DateClosed = GalnoNix.Utility.EMPTYDATE
        End Get
    End Property
    Public Shadows ReadOnly Property MyParent() As Collection
        Get
            Return CType(Parent, Collection)
        End Get
    End Property
    Public ReadOnly Property RISList() As RalraLor.RIS.Collection
        Get
            ' Each read builds a new lookup through MyParent.ReferenceLookup.
            Return MyParent.ReferenceLookup.RISes
        End Get
    End Property
End Class

End Namespace
