' Material row in a report period that exposes its columns as typed properties and owns three
' child collections: elements, concise notes and processes. Edits are normalized on the way in.
' Reference lists come from the parent collection's lookup, and errors and RIS values are written
' onto the last process. The parent collection must be set before Processes, Editable or any list
' property is read, since each goes through MyParent.
Imports RalraLor
Imports NS_Material

Namespace Material
    Public Class Obj
        Inherits NS_Material.Material.Obj
        Private mvarObligationMaterials As NS_Material.ObligationMaterial.Collection

        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

        Public Property MaterialBalancePeriodID() As Integer
            Get
                ' The stored column value is converted to Integer; this period ID links the
                ' material to its ReportDate.Obj.
                MaterialBalancePeriodID = Convert.ToInt32(GetValue("MaterialBalancePeriodID"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("MaterialBalancePeriodID", Value)
            End Set
        End Property

        Public Property TypeCode() As String
            Get
                Return Convert.ToString(GetValue("TypeCode"))
            End Get
            Set(ByVal Value As String)
                ' String setters trim and upper-case before storing, so a Nothing value cannot be
                ' assigned. Reads return the stored text through Convert.ToString.
                SetValue("TypeCode", Value.Trim.ToUpper())
            End Set
        End Property

        Public Property MaterialBalanceCategory() As String
            Get
                Return Convert.ToString(GetValue("MaterialBalanceCategory"))
            End Get
            Set(ByVal Value As String)
                ' Padded to at least two characters with leading zeros: " 5 " becomes "05", while
                ' "12" or "ABC" are stored unchanged.
                SetValue("MaterialBalanceCategory", Value.Trim.ToUpper().PadLeft(2, "0"c))
            End Set
        End Property

        Public Property OtherRIS() As String
            Get
                Return Convert.ToString(GetValue("OtherRIS"))
            End Get
            Set(ByVal Value As String)
                SetValue("OtherRIS", Value.Trim.ToUpper())
            End Set
        End Property

        Public Property InventoryChangeType() As String
            Get
                Return Convert.ToString(GetValue("InventoryChangeType"))
            End Get
            Set(ByVal Value As String)
                SetValue("InventoryChangeType", Value.Trim.ToUpper())
            End Set
        End Property

        Public Property InternalLineNumber() As String
            Get
                Return Convert.ToString(GetValue("InternalLineNumber"))
            End Get
            Set(ByVal Value As String)
                SetValue("InternalLineNumber", Value.Trim.ToUpper())
            End Set
        End Property

        Public Property InternalTransfer() As String
            Get
                Return Convert.ToString(GetValue("InternalTransfer"))
            End Get
            Set(ByVal Value As String)
                SetValue("InternalTransfer", Value.Trim.ToUpper())
            End Set
        End Property

        Public Property ES() As String
            Get
                Return Convert.ToString(GetValue("ES"))
            End Get
            Set(ByVal Value As String)
                SetValue("ES", Value.Trim.ToUpper())
            End Set
        End Property

        Public Property ProductionCode() As String
            Get
                Return Convert.ToString(GetValue("ProductionCode"))
            End Get
            Set(ByVal Value As String)
                SetValue("ProductionCode", Value.Trim.ToUpper())
            End Set
        End Property

        Public Overrides ReadOnly Property Elements() As NS_Material.Element.Collection
            Get
                ' First access stores the typed Element.Collection in the shared field and returns
                ' the base getter's result. Later calls return the stored collection, which is
                ' what lets MaterialBalanceElements cast it.
                If mvarElements Is Nothing Then
                    mvarElements = New Element.Collection
                    Return MyBase.Elements
                Else
                    Return mvarElements
                End If
            End Get
        End Property

        Public ReadOnly Property MaterialBalanceElements() As Element.Collection
            Get
                Return CType(Elements, Element.Collection)
            End Get
        End Property

        Public Overrides ReadOnly Property ConciseNotes() As NS_Material.ConciseNote.Collection
            Get
                ' Follows the same lazy pattern as Elements, so MaterialBalanceConciseNotes can
                ' cast the result to this project's ConciseNote.Collection.
                If mvarConciseNotes Is Nothing Then
                    mvarConciseNotes = New ConciseNote.Collection
                    Return MyBase.ConciseNotes
                Else
                    Return mvarConciseNotes
                End If
            End Get
        End Property

        Public ReadOnly Property MaterialBalanceConciseNotes() As ConciseNote.Collection
            Get
                Return CType(ConciseNotes, ConciseNote.Collection)
            End Get
        End Property


        Public Overrides ReadOnly Property Processes() As NS_Material.Process.Collection
            Get
                If mvarProcesses Is Nothing Then
                    mvarProcesses = New Process.Collection()
                End If
                ' Unlike Elements, this collection is reconfigured on every access. It takes the
                ' parent collection's errors and process data and is rebound to the parent's
                ' dataset. Unless the data is imported, it is then filtered again to this
                ' material.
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

        Public ReadOnly Property MaterialBalanceProcesses() As Process.Collection
            Get
                Return CType(Processes, Process.Collection)
            End Get
        End Property


        Public Overrides ReadOnly Property Editable() As Boolean
            Get
                ' Editability comes from the owning report date, which allows edits only while its
                ' DateClosed is empty.
                Return MyParent.ParentObject.Editable
            End Get
        End Property

        Public ReadOnly Property MyParent() As Collection
            Get
                Return DirectCast(Parent, Collection)
            End Get
        End Property

        Public ReadOnly Property TypeCodeList() As RalraLor.StaticData.Collection
            Get
                ' Each list property reads from MyParent.ReferenceLookup, which is either the
                ' report-date collection's lookup or a fresh one. The static data lists are chosen
                ' by their category key.
                TypeCodeList = MyParent.ReferenceLookup.StaticDataList("MBR DATA TYPE CODE")
            End Get
        End Property

        Public ReadOnly Property OtherRISList() As RalraLor.RIS.Collection
            Get
                OtherRISList = MyParent.ReferenceLookup.RISes
            End Get
        End Property

        Public ReadOnly Property ESList() As RalraLor.StaticData.Collection
            Get
                ESList = MyParent.ReferenceLookup.StaticDataList("ENTRY STATUS")
            End Get
        End Property
        Public ReadOnly Property MaterialBalanceCategoryList() As RalraLor.MBRCategory.Collection
            Get
                MaterialBalanceCategoryList = MyParent.ReferenceLookup.MBRCategories
            End Get
        End Property
        Public ReadOnly Property InventoryChangeTypeList() As RalraLor.StaticData.Collection
            Get
                InventoryChangeTypeList = MyParent.ReferenceLookup.StaticDataList("INVENTORY CHANGE TYP")
            End Get
        End Property

        Public Sub LogError(ByVal ErrorID As Integer, ByVal LineNumber As Integer)
            Dim index As Integer
            With Me.MaterialBalanceProcesses
                ' An error needs a process to attach to, so one is created when the material has
                ' none. The error then goes on a new detail of the last process.
                If .Count = 0 Then
                    .AddDefault()
                End If
                index = .Count - 1
                ' The index is taken after the optional AddDefault, so it always points at an
                ' existing process.
                With .Item(index).MaterialBalanceProcessDetails
                    .AddDefault()
                    With .Item(.Count - 1)
                        .ErrorID = ErrorID
                    End With
                End With
            End With
        End Sub

        Public Sub SetProcessRis()
            ' Only the latest process takes the report date's RIS; with no processes, nothing
            ' happens.
            If MaterialBalanceProcesses.Count > 0 Then
                MaterialBalanceProcesses(MaterialBalanceProcesses.Count - 1).RIS = MyParent.ParentMaterialBalanceReportDate.RIS
            End If
        End Sub

        Public Overrides Sub Delete()
            ' Deletion and undeletion cascade to the processes after the material itself. Each
            ' cascade goes through the Processes getter and its rebinding.
            MyBase.Delete()
            Processes.Delete()
        End Sub

        Public Overrides Sub UnDelete()
            MyBase.UnDelete()
            Processes.UnDelete()
        End Sub

    End Class
End Namespace
