' One material-balance report period, with its columns as properties and the first-seen RIS and
' dates kept as originals. Its child collections of materials, SAMS 742 materials and processes
' are bound lazily from the parent collection's dataset. Edits are allowed only until the period
' is closed, and materials inherit that rule. A RIS change is pushed to the last process of every
' material, and delete or undelete cascades to the materials and from them to their processes.
Imports System.ComponentModel
Imports GalnoNix.Utility
Imports ObvoTix.Base
Imports NS_Utility
Imports NS_Material
Imports NS_Base.NSBase
Imports RalraLor

Namespace ReportDate

    Public Class Obj
        Inherits NSBaseObject
        Private mvarMaterials As Material.Collection
        Private mvarSAMS742Materials As SAMSMaterialBalance742.Collection
        Private mvarProcesses As Process.Collection
        Private mvarClose As Boolean
        Private mvarHasErrors As Boolean
        Private mvarRISCategory As String
        ''' <summary>
        ''' Each original holds the first value read or written; Nothing, or the default Date, means
        ''' the value has not been captured yet.
        ''' </summary>
        Private mvarOriginalRIS As String = Nothing
        Private mvarOriginalStartDate As Date = Nothing
        Private mvarOriginalEndDate As Date = Nothing

        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

        Public Property MaterialBalancePeriodID() As Integer
            Get
                MaterialBalancePeriodID = Convert.ToInt32(GetValue("MaterialBalancePeriodID"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("MaterialBalancePeriodID", Value)
            End Set
        End Property

        Public Property RIS() As String
            Get
                ' The first read or write captures the value as OriginalRIS, and later changes
                ' leave it as it is.
                If mvarOriginalRIS Is Nothing Then
                    mvarOriginalRIS = Convert.ToString(GetValue("RIS"))
                End If
                Return Convert.ToString(GetValue("RIS"))
            End Get
            Set(ByVal Value As String)
                ' The value is stored before SetProcessRis runs, because each material reads the
                ' RIS back from this object when it updates its last process.
                SetValue("RIS", Value.Trim.ToUpper)
                If mvarOriginalRIS Is Nothing Then
                    mvarOriginalRIS = Value.Trim.ToUpper
                End If
                SetProcessRis()
            End Set
        End Property

        Public ReadOnly Property OriginalRIS() As String
            Get
                Return mvarOriginalRIS
            End Get
        End Property

        Public Property GeneratedData() As String
            Get
                Return Convert.ToString(GetValue("GeneratedData"))
            End Get
            Set(ByVal Value As String)
                SetValue("GeneratedData", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property StartDate() As Date
            Get
                ' The original dates use Date's default as the not-captured marker. If the
                ' captured value is itself that default, it is captured again on the next access.
                If mvarOriginalStartDate = Nothing Then
                    mvarOriginalStartDate = EvalDateForNull(GetValue("StartDate"))
                End If
                Return EvalDateForNull(GetValue("StartDate"))
            End Get
            Set(ByVal Value As Date)
                SetValue("StartDate", TranslateToNull(Value))
                If mvarOriginalStartDate = Nothing Then
                    mvarOriginalStartDate = TranslateToNull(Value)
                End If
            End Set
        End Property

        Public ReadOnly Property OriginalStartdate As Date
            Get
                Return mvarOriginalStartDate
            End Get
        End Property

        Public Property EndDate() As Date
            Get
                If mvarOriginalEndDate = Nothing Then
                    mvarOriginalEndDate = EvalDateForNull(GetValue("EndDate"))
                End If
                Return EvalDateForNull(GetValue("EndDate"))
            End Get
            Set(ByVal Value As Date)
                SetValue("EndDate", TranslateToNull(Value))
                If mvarOriginalEndDate = Nothing Then
                    mvarOriginalEndDate = TranslateToNull(Value)
                End If
            End Set
        End Property

        Public ReadOnly Property OriginalEndDate As Date
            Get
                Return mvarOriginalEndDate
            End Get
        End Property


        Public Property DateClosed() As Date
            Get
                Return EvalDateForNull(GetValue("DateClosed"))
            End Get
            Set(ByVal Value As Date)
                ' Editable compares this against EMPTYDATE, so setting any other date closes the
                ' period for editing.
                SetValue("DateClosed", TranslateToNull(Value))
            End Set
        End Property


        Public ReadOnly Property MaterialBalanceMaterials() As Material.Collection
            Get
                ' Built once, then reused. It is bound to the parent's errors, process data and
                ' dataset with this period as its parent, and is filtered to the period ID unless
                ' the data is imported.
                If mvarMaterials Is Nothing Then
                    mvarMaterials = New Material.Collection()
                    With mvarMaterials
                        .Errors = MyParent.Errors
                        .ProcessData = MyParent.ProcessData
                        .ParentObject = Me
                        .AssignDataSet(MyParent.Data)
                        If Not .ProcessData.ImportedData Then .Filter()
                    End With
                End If
                Return mvarMaterials
            End Get
        End Property

        Public ReadOnly Property SAMS742Materials() As SAMSMaterialBalance742.Collection
            Get
                If mvarSAMS742Materials Is Nothing Then
                    mvarSAMS742Materials = New SAMSMaterialBalance742.Collection()
                    With mvarSAMS742Materials
                        .Errors = MyParent.Errors
                        .ProcessData = MyParent.ProcessData
                        .ParentObject = Me
                        .AssignDataSet(MyParent.Data)
                        If Not .ProcessData.ImportedData Then .Filter()
                    End With
                End If
                Return mvarSAMS742Materials
            End Get
        End Property


        Public ReadOnly Property MaterialBalanceProcesses() As NS_Material.Process.Collection
            Get
                ' Unlike the materials, the process collection is rebound and refiltered on every
                ' access, so repeated reads repeat that work.
                If mvarProcesses Is Nothing Then
                    mvarProcesses = New Process.Collection()
                End If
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

        Public Overrides ReadOnly Property Editable() As Boolean
            Get
                ' A period is editable only while DateClosed equals EMPTYDATE, and materials take
                ' their Editable value from here.
                If DateClosed = EMPTYDATE Then Return True
                Return False
            End Get
        End Property

        Public ReadOnly Property MyParent() As Collection
            Get
                Return DirectCast(Parent, Collection)
            End Get
        End Property

        Public ReadOnly Property MaterialBalance742C() As Material.Collection
            Get
                ' Another name for MaterialBalanceMaterials that returns the same collection
                ' instance.
                MaterialBalance742C = MaterialBalanceMaterials
            End Get
        End Property

        Public ReadOnly Property RISList() As RalraLor.RIS.Collection
            Get
                Return MyParent.ReferenceLookup.RISes
            End Get
        End Property

        Public Overrides Sub Delete()
            ' The period is marked first and then its materials, each of which cascades to its own
            ' processes.
            MyBase.Delete()
            MaterialBalanceMaterials.Delete()
        End Sub

        Public Overrides Sub UnDelete()
            MyBase.UnDelete()
            MaterialBalanceMaterials.UnDelete()
        End Sub

        Public Sub SetProcessRis()
            ' With no materials, lastIndex is -1 and the loop does nothing.
            Dim lastIndex As Integer = MaterialBalanceMaterials.Count - 1
            For index As Integer = 0 To lastIndex
                MaterialBalanceMaterials(index).SetProcessRis()
            Next
        End Sub

    End Class
End Namespace
