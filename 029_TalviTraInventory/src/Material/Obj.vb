' Represents one inventory material row and ties it to its period, its processes and the owning
' report date. Element and concise-note collections are seeded with inventory subtypes so the
' typed accessors can cast them. Processes, by contrast, is rebound to the parent collection's
' data on every access. LogError and SetProcessRis both act on the last process, and Delete and
' UnDelete cascade to the processes.
Imports NS_Base.NSBase
Imports NS_Utility.Utility
Imports NS_Material.Material
Imports RalraLor


Namespace Material
Public Class Obj
    Inherits NS_Material.Material.Obj

#Region " Class Level Variables "

    Private mvarLookup As New RalraLor.ReferenceLookup

    Private mvarInventoryReportDate As ReportDate.Obj
    Private mvarCompCode As String
    Private mvarIAEACompCode As String
    Private mvarFacilityCompCode As String

#End Region

#Region " Constructors "

    Public Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    Public Sub New()
    End Sub

#End Region

#Region " Private Properties "

#End Region

#Region " Public Properties "

    Public Property InventoryPeriodID() As Integer
        Get
            Return Convert.ToInt32(GetValue("InventoryPeriodID"))

        End Get

        Set(ByVal Value As Integer)
            SetValue("InventoryPeriodID", Value)

        End Set
    End Property

    Public Overrides ReadOnly Property Elements() As NS_Material.Element.Collection

        Get
            ' On first access the inherited field is given the inventory Element.Collection before
            ' the base getter runs, so that InventoryElements can cast the result to that type.
            If mvarElements Is Nothing Then
                mvarElements = New Element.Collection
                Return MyBase.Elements
            Else
                Return mvarElements
            End If

        End Get

    End Property

    Public ReadOnly Property InventoryElements() As Element.Collection

        Get
            Return CType(Elements, Element.Collection)
        End Get

    End Property


    Public Overrides ReadOnly Property ConciseNotes() As NS_Material.ConciseNote.Collection

        Get
            ' Same seeding as Elements, here for concise notes.
            If mvarConciseNotes Is Nothing Then
                mvarConciseNotes = New ConciseNote.Collection
                Return MyBase.ConciseNotes
            Else
                Return mvarConciseNotes
            End If

        End Get

    End Property

    Public ReadOnly Property InventoryConciseNotes() As ConciseNote.Collection

        Get
            Return CType(ConciseNotes, ConciseNote.Collection)
        End Get

    End Property

    Public Overrides ReadOnly Property Processes() As NS_Material.Process.Collection

        Get
            ' Only the instance is cached. On every access the errors, process data, parent and
            ' data set are reassigned, and the collection is re-filtered unless the data was
            ' imported.
            If mvarProcesses Is Nothing Then
                mvarProcesses = New Process.Collection
            End If
            With mvarProcesses
                .Errors = MyParent.Errors
                .ProcessData = MyParent.ProcessData
                .ParentObject = Me
                .AssignDataSet(MyParent.Data)
                If Not .ProcessData.ImportedData Then
                    .Filter()
                End If
            End With
            Return mvarProcesses

        End Get

    End Property

    Public ReadOnly Property InventoryProcesses() As Process.Collection

        Get
            Return CType(Processes, Process.Collection)
        End Get

    End Property


    Public Overrides ReadOnly Property Editable() As Boolean

        Get
            ' Follows the owning report date, so materials become read-only once that date has a
            ' closing date.
            Return MyParent.ParentObject.Editable

        End Get

    End Property

    Public Shadows ReadOnly Property MyParent() As Collection

        Get
            Return CType(Parent, Collection)

        End Get

    End Property

    Public Property HasErrors() As String
        Get
            Return Convert.ToString(GetValue("HasErrors"))

        End Get

        Set(ByVal Value As String)
            SetValue("HasErrors", Value.Trim.ToUpper)

        End Set
    End Property

#End Region

#Region " Public Methods "

    Public Sub LogError(ByVal ErrorID As Integer, ByVal LineNumber As Integer)

        Dim i As Integer
        Dim Position As Integer
        Dim currentProcesses As Process.Collection = Me.InventoryProcesses

        ' Makes sure a process exists to attach the error to.
        If currentProcesses.Count = 0 Then
            currentProcesses.AddDefault()
        End If

        ' Errors always go on the last process.
        i = currentProcesses.Count - 1
        With currentProcesses(i).InventoryProcessDetails
            .AddDefault()
            Position = .Count - 1
            With .Item(Position)
                ' Keeps the new detail row linked to the process that holds it.
                If Not (InventoryProcesses(i).ProcessID = .ProcessID) Then
                    .ProcessID = InventoryProcesses(i).ProcessID
                End If
                .ErrorID = ErrorID
            End With
        End With

    End Sub

    Public Sub SetProcessRis()

        ' Only the last process takes the report date's RIS; with no processes nothing changes.
        If InventoryProcesses.Count > 0 Then
            InventoryProcesses.Item(InventoryProcesses.Count - 1).RIS = MyParent.ParentInventoryReportDate.RIS
        End If

    End Sub

    Public Overrides Sub [Delete]()

        ' Processes are deleted or restored together with the material.
        MyBase.Delete()
        Processes.Delete()

    End Sub


    Public Overrides Sub UnDelete()

        MyBase.UnDelete()
        Processes.UnDelete()

    End Sub


#End Region

End Class
End Namespace
