' Holds the material lines that belong to a communication header. The collection maps the
' ComMaterial columns to properties, wraps each data row in an Obj, and supplies a HeaderId
' criteria through ParentCriteria. ComHeader.Obj.ComMaterials creates the collection and sets that
' header as its parent. AddDefault appends a row filled with the header's id, the next MaterialID,
' blank codes and zero weights. Each material keeps IsotopeWeightPercent derived from its two
' weights and gets its pick lists through the collection's ReferenceLookup.
Imports NS_Interface
Imports NS_Utility
Imports RalraLor
Imports NS_Material
Imports NS_Material.Material
Imports NS_Base.NSBase

Namespace ComMaterial

    Public Class Collection
        Inherits NSBaseCollection

#Region "Events and Delegates"

        Public Event CurrentMaterial(ByVal message As String)

#End Region

#Region "Private Variables"

        Private Shared mvarBusinessService As INSBusinessLogic
        Private mvarProcessData As ProcessData
        Private mvarReferenceLookup As RalraLor.ReferenceLookup

#End Region

#Region "Parents"

        ''' <summary>
        ''' With a parent header, the criteria compares the HeaderId column to that header's id, so
        ''' a header with HeaderId 42 gives the column name followed by " = 42". Without a parent,
        ''' the base criteria is used unchanged.
        ''' </summary>
        Public Overrides ReadOnly Property ParentCriteria() As String
            Get
                If ParentComHeader Is Nothing Then
                    Return MyBase.ParentCriteria
                Else
                    With ParentComHeader
                        Return DataFieldName("HeaderId") & " = " & .HeaderId
                    End With
                End If
            End Get
        End Property

        ''' <summary>
        ''' This is a typed view of ParentObject, which ComHeader.Obj sets when it builds the
        ''' collection. AddDefault reads HeaderId from it, so it must be set before rows are added.
        ''' </summary>
        Friend Shadows Property ParentComHeader() As ComHeader.Obj
            Get
                ParentComHeader = MyBase.ParentObject
            End Get
            Set(ByVal Value As ComHeader.Obj)
                MyBase.ParentObject = Value
            End Set
        End Property

        ''' <summary>
        ''' The header collection's lookup is used when one is reachable, so the materials and their
        ''' header share one lookup. Without that parent chain, every read builds a new lookup
        ''' carrying this collection's Errors, and nothing is shared between calls.
        ''' </summary>
        Public ReadOnly Property ReferenceLookup() As RalraLor.ReferenceLookup
            Get
                If ParentComHeader IsNot Nothing AndAlso ParentComHeader.MyParent IsNot Nothing Then
                    Return ParentComHeader.MyParent.ReferenceLookup
                Else
                    Dim mvarReferenceLookup As New RalraLor.ReferenceLookup
                    With mvarReferenceLookup
                        .Errors = Errors
                    End With
                    Return mvarReferenceLookup
                End If
            End Get
        End Property

#End Region

#Region "Shared Properties"

#End Region

#Region "Public Properties"

        ''' <summary>
        ''' The index is zero-based, as the Item(Count - 1) call in AddDefault relies on.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Item = MyBase.BaseItem(index)
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                TableName = "ComMaterial"
            End Get
        End Property

        ''' <summary>
        ''' This lists all ten communication tables, the header and every child table, rather than
        ''' only ComMaterial.
        ''' </summary>
        Public Overloads Overrides ReadOnly Property TableNames() As String
            Get
                TableNames = "ComHeader, ComLinkCom, ComLink741Header, ComLink741Material, ComLink741Obligation, ComBatch, ComMaterial, ComTransitMatchMass, ComTransitMatchBatch, ComTransitMatchObl"
            End Get
        End Property

#End Region

#Region "Public Methods"

        ''' <summary>
        ''' Each loaded row becomes a material Obj bound to that row.
        ''' </summary>
        Protected Overloads Overrides Sub Add(ByVal row As System.Data.DataRow)
            MyBase.Add(New Obj(row))
        End Sub

#End Region


#Region "Overridables"

        ''' <summary>
        ''' This relies on the base AddDefault appending the new row last, so that Item(Count - 1)
        ''' is that row, and on ParentComHeader being set. ElementWeight is set to 0 before
        ''' IsotopeWeight, so both weight setters take their zero branch and never divide.
        ''' IsotopeWeightPercent ends at 0 either way.
        ''' </summary>
        Public Overrides Sub AddDefault()
            MyBase.AddDefault()
            With Item(Count - 1)
                .HeaderId = ParentComHeader.HeaderId
                ' MaxID comes from the base collection and gives the new line its MaterialID.
                .MaterialID = MaxID
                .MaterialType = ""
                .MaterialAllocation = ""
                .Obligation = ""
                .ElementWeight = 0.0
                .IsotopeWeight = 0.0
                .IsotopeWeightPercent = 0.0
                .ReportedUnitOfMeasure = ""
                .ReportedMaterialType = ""
            End With
        End Sub

        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            ' Each pair maps a property name to the column of the same name.
            With PropertyMappings
                .Add("HeaderId", "HeaderId")
                .Add("MaterialID", "MaterialID")
                .Add("MaterialType", "MaterialType")
                .Add("MaterialAllocation", "MaterialAllocation")
                .Add("Obligation", "Obligation")
                .Add("ElementWeight", "ElementWeight")
                .Add("IsotopeWeight", "IsotopeWeight")
                .Add("IsotopeWeightPercent", "IsotopeWeightPercent")
                .Add("ReportedUnitOfMeasure", "ReportedUnitOfMeasure")
                .Add("ReportedMaterialType", "ReportedMaterialType")
            End With
        End Sub

#End Region

    End Class

    Public Class Obj
        Inherits NSBaseObject

#Region "Constructor and Destructor"

        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region "Private Variables"

        Private mvarMaterials As NS_Material.Material.Collection
        Private mvarClose As Boolean
        Private mvarElements As NS_Material.Element.Collection
        Private mvarConciseNotes As NS_Material.ConciseNote.Collection
        Private mvarProcesses As NS_Material.Process.Collection
        Private mvarObligationMaterials As NS_Material.ObligationMaterial.Collection
        Private mvarSetEditable As Boolean = False

#End Region

#Region "Public Properties"

        Public Property HeaderId() As Integer
            Get
                HeaderId = GetValue("HeaderId")
            End Get
            Set(ByVal Value As Integer)
                SetValue("HeaderId", Value)
            End Set
        End Property

        Public Property MaterialID() As Integer
            Get
                MaterialID = GetValue("MaterialID")
            End Get
            Set(ByVal Value As Integer)
                SetValue("MaterialID", Value)
            End Set
        End Property

        Public Property MaterialType() As String
            Get
                MaterialType = GetValue("MaterialType")
            End Get
            Set(ByVal Value As String)
                SetValue("MaterialType", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property MaterialAllocation() As String
            Get
                MaterialAllocation = GetValue("MaterialAllocation")
            End Get
            Set(ByVal Value As String)
                SetValue("MaterialAllocation", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property Obligation() As String
            Get
                Obligation = GetValue("Obligation")
            End Get
            Set(ByVal Value As String)
                SetValue("Obligation", Value.Trim.ToUpper)
            End Set
        End Property

        ''' <summary>
        ''' Setting either weight recomputes IsotopeWeightPercent as IsotopeWeight / ElementWeight *
        ''' 100, so an isotope weight of 5 over an element weight of 200 gives 2.5. A zero element
        ''' weight yields 0 instead of a division. A value written directly to IsotopeWeightPercent
        ''' is replaced the next time either weight is set.
        ''' </summary>
        Public Property ElementWeight() As Double
            Get
                Return GetValue("ElementWeight")
            End Get
            Set(ByVal Value As Double)
                SetValue("ElementWeight", Value)
                If Not ElementWeight = 0 Then
                    IsotopeWeightPercent() = IsotopeWeight / ElementWeight * 100
                Else
                    IsotopeWeightPercent = 0.0
                End If
            End Set
        End Property

        Public Property IsotopeWeight() As Double
            Get
                Return GetValue("IsotopeWeight")
            End Get
            Set(ByVal Value As Double)
                SetValue("IsotopeWeight", Value)
                If Not ElementWeight = 0 Then
                    IsotopeWeightPercent() = IsotopeWeight / ElementWeight * 100
                Else
                    IsotopeWeightPercent = 0.0
                End If
            End Set
        End Property

        Public Property IsotopeWeightPercent() As Double
            Get
                Return GetValue("IsotopeWeightPercent")
            End Get
            Set(ByVal Value As Double)
                SetValue("IsotopeWeightPercent", Value)
            End Set
        End Property

        Public Property ReportedUnitOfMeasure() As String
            Get
                ReportedUnitOfMeasure = GetValue("ReportedUnitOfMeasure")
            End Get
            Set(ByVal Value As String)
                SetValue("ReportedUnitOfMeasure", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property ReportedMaterialType() As String
            Get
                ReportedMaterialType = GetValue("ReportedMaterialType")
            End Get
            Set(ByVal Value As String)
                SetValue("ReportedMaterialType", Value.Trim.ToUpper)
            End Set
        End Property

#End Region

#Region "ReadOnly Properties"

        Public Shadows ReadOnly Property MyParent() As Collection
            Get
                MyParent = Parent
            End Get
        End Property


        ''' <summary>
        ''' This is an in-memory flag held in mvarClose and is not written to the data row.
        ''' </summary>
        Public Property Close() As Boolean
            Get
                Close = mvarClose
            End Get
            Set(ByVal Value As Boolean)
                mvarClose = Value
            End Set
        End Property

        ''' <summary>
        ''' Material types come from the lookup's MaterialTypes collection, while the other lists
        ''' are static data categories. All of them go through MyParent, so the material must belong
        ''' to a collection before they are read.
        ''' </summary>
        Public ReadOnly Property MaterialTypeList() As RalraLor.MaterialType.Collection
            Get
                Return MyParent.ReferenceLookup.MaterialTypes
            End Get
        End Property

        Public ReadOnly Property MaterialAllocationList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("ComMaterialAllocation")
            End Get
        End Property

        Public ReadOnly Property ObligationList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("OBLIGATION CODES")
            End Get
        End Property

        Public ReadOnly Property ReportedUnitOfMeasureList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("ComReportedUnitOfmeasure")
            End Get
        End Property

        Public ReadOnly Property ReportedMaterialTypeList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("ComReportedMaterialType")
            End Get
        End Property

#End Region

#Region "Methods"

        Public Overrides Sub Delete()
            MyBase.Delete()
        End Sub

        Public Overrides Sub UnDelete()
            MyBase.UnDelete()
        End Sub

        Public Sub LogError(ByVal ErrorID As Integer, ByVal LineNumber As Integer, ByVal MaterialID As Integer, ByVal lErrorCode As String)

        End Sub

#End Region

#Region "Created for ComMaterial"
        ''' <summary>
        ''' These two methods set and clear the private mvarSetEditable flag and are callable only
        ''' within the same assembly.
        ''' </summary>
        Friend Sub SetEditable()
            mvarSetEditable = True
        End Sub

        Friend Sub SetNonEditable()
            mvarSetEditable = False
        End Sub

#End Region
    End Class


End Namespace
