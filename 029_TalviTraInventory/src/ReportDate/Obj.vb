' Represents one inventory report date, or period, and owns its material collections. Both
' material collections are built once, on first use, from the parent collection's data and are
' filtered to this period unless the data was imported. RIS and InventoryDate remember the first
' value read or written, so callers can compare against it later. Setting RIS pushes the value
' down to each material's last process.
Imports NS_Base.NSBase
Imports CyviLio.Exceptions
Imports TelmeNo
Imports GalnoNix.Utility

Namespace ReportDate
Public Class Obj
    Inherits NSBaseObject

#Region " Class Level Variables "

    Private mvarMaterials As Material.Collection
    Private mvarSAMSMaterials As SAMSInventory742C.Collection
    Private mvarClose As Boolean
    ''' <summary>
    ''' Stays Nothing until the first RIS read or write fills it.
    ''' </summary>
    Private mvarOriginalRIS As String = Nothing
    Private mvarOriginalInventoryDate As Date = Nothing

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

    Public Property RIS() As String
        Get
            ' The first read captures the stored value as the original.
            If mvarOriginalRIS Is Nothing Then
                mvarOriginalRIS = Convert.ToString(GetValue("RIS"))
            End If
            Return Convert.ToString(GetValue("RIS"))

        End Get

        Set(ByVal Value As String)
            SetValue("RIS", Value.Trim.ToUpper)
            ' A write captures the original only if no read came before it.
            If mvarOriginalRIS Is Nothing Then
                mvarOriginalRIS = Value.Trim.ToUpper
            End If

            ' Propagates to every material, which builds InventoryMaterials if it does not exist
            ' yet.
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

    Public Property InventoryDate() As Date
        Get
            ' Nothing for a Date is its default value, so the capture repeats as long as the
            ' stored original still equals that default.
            If mvarOriginalInventoryDate = Nothing Then
                mvarOriginalInventoryDate = EvalDateForNull(GetValue("InventoryDate"))
            End If
            Return EvalDateForNull(GetValue("InventoryDate"))

        End Get

        Set(ByVal Value As Date)
            If mvarOriginalInventoryDate = Nothing Then
                ' TranslateToNull is applied to both the original and the stored value.
                mvarOriginalInventoryDate = TranslateToNull(Value)
            End If
            SetValue("InventoryDate", TranslateToNull(Value))

        End Set
    End Property

    Public ReadOnly Property OriginalInventoryDate() As Date
        Get
            Return mvarOriginalInventoryDate
        End Get

    End Property

    Public Property DateClosed() As Date
        Get
            Return EvalDateForNull(GetValue("DateClosed"))

        End Get

        Set(ByVal Value As Date)
            SetValue("DateClosed", TranslateToNull(Value))

        End Set
    End Property

    Public ReadOnly Property InventoryMaterials() As Material.Collection

        Get
            ' Built and filtered once; later accesses return the cached collection, unlike
            ' Material.Obj.Processes, which rebinds on each access.
            If mvarMaterials Is Nothing Then
                mvarMaterials = New Material.Collection
                With mvarMaterials
                    .Errors = MyParent.Errors
                    .ProcessData = MyParent.ProcessData
                    ' Makes this date the source of the material collection's ParentCriteria and
                    ' ReferenceLookup.
                    .ParentObject = Me
                    .AssignDataSet(MyParent.Data)
                    If Not .ProcessData.ImportedData Then
                        .Filter()
                    End If
                End With
            End If
            Return mvarMaterials

        End Get

    End Property

    Public ReadOnly Property SAMS742CInventories() As SAMSInventory742C.Collection

        Get
            ' Same one-time setup, here for the SAMS inventory collection.
            If mvarSAMSMaterials Is Nothing Then
                mvarSAMSMaterials = New SAMSInventory742C.Collection
                With mvarSAMSMaterials
                    .Errors = MyParent.Errors
                    .ProcessData = MyParent.ProcessData
                    .ParentObject = Me
                    .AssignDataSet(MyParent.Data)
                    If Not .ProcessData.ImportedData Then
                        .Filter()
                    End If
                End With
            End If
            Return mvarSAMSMaterials

        End Get

    End Property

    Public Overrides ReadOnly Property Editable() As Boolean

        Get
            ' Open while DateClosed equals EMPTYDATE; any closing date makes the period and its
            ' materials read-only.
            If DateClosed = EMPTYDATE Then
                Return True
            Else
                Return False
            End If
        End Get

    End Property

    Public Shadows ReadOnly Property MyParent() As Collection

        Get
            Return CType(Parent, Collection)

        End Get

    End Property


    ''' <summary>
    ''' Alias of InventoryMaterials.
    ''' </summary>
    Public ReadOnly Property Inventory742C() As Material.Collection

        Get
            Return InventoryMaterials
        End Get

    End Property


    Public ReadOnly Property SAMSInventory742C() As SAMSInventory742C.Collection

        Get
            Return SAMS742CInventories
        End Get

    End Property

    Public ReadOnly Property RISList() As RalraLor.RIS.Collection

        Get
            ' Goes through the parent collection's ReferenceLookup, which builds a new lookup on
            ' each call.
            Return MyParent.ReferenceLookup.RISes
        End Get

    End Property

#End Region

#Region " Public Methods "

    Public Overrides Sub [Delete]()

        ' Deleting or restoring a period cascades to its materials and, through them, to their
        ' processes.
        MyBase.Delete()
        InventoryMaterials.Delete()

    End Sub


    Public Overrides Sub UnDelete()

        MyBase.UnDelete()
        InventoryMaterials.UnDelete()

    End Sub

    Public Sub SetProcessRis()
        Dim i As Integer
        ' Each material copies this date's RIS onto its last process.
        For i = 0 To InventoryMaterials.Count - 1
            InventoryMaterials(i).SetProcessRis()

        Next
    End Sub


#End Region

End Class
End Namespace
