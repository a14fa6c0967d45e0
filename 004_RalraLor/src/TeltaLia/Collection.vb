' Common base for the record collections in this program, adding an optional audit mode and lazily
' built shared helpers. With the audit flag on, the audit columns are added to the property
' mappings and Refresh loads audited data for the collection's table between StartDate and EndDate
' instead of the normal data. ModTypes and ReferenceLookup are each created on first read and
' reused, and ReferenceLookup is what record objects use for their pick lists. Subclasses override
' Add and Clone, and call this class's InitPropertyMappings before adding their own columns.
Imports LSBase
Imports NS_Base.NSBase
Imports NS_Interface

Namespace TeltaLia


Public MustInherit Class Collection
    Inherits NSBaseCollection

    ''' <summary>
    ''' Changing the flag after construction switches Refresh between audited and normal loading but
    ''' does not add or remove the audit mappings.
    ''' </summary>
    Private mvarAuditFlag As Boolean
    Private mvarEndDate As Date
    Private mvarModTypes As ValueItem.Collection
    Private mvarReferenceLookup As ReferenceLookup
    Private mvarStartDate As Date

#Region " Collection Class Framework "

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The base constructor builds the mappings before the flag is set, so the audit columns are
    ''' mapped here.
    ''' </summary>
    Public Sub New(ByVal p_auditFlag As Boolean)
        MyBase.New()
        AUDIT_FLAG = p_auditFlag
        ' SortedList.Add throws ArgumentException on a duplicate key, so the audit columns must be
        ' mapped only once per mapping list.
        If AUDIT_FLAG Then MapAuditColumns()
    End Sub

    Public Property AUDIT_FLAG() As Boolean
        Get
            Return mvarAuditFlag
        End Get
        Set(ByVal Value As Boolean)
            mvarAuditFlag = Value
        End Set
    End Property

    Public Property EndDate() As Date
        Get
            Return mvarEndDate
        End Get
        Set(ByVal Value As Date)
            mvarEndDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Does nothing here; subclasses such as the MBRCategory collection override it to wrap each
    ''' row in their own object type.
    ''' </summary>
    Protected Overrides Sub Add(ByVal row As DataRow)
    End Sub

    Public Overridable Sub Clone(ByRef colObject As Obj)
    End Sub

    Protected Overrides Sub InitPropertyMappings()
        ' Subclasses call this first, so when the flag is on the audit columns enter the mappings
        ' before the subclass's own columns.
        MyBase.InitPropertyMappings()
        If AUDIT_FLAG Then MapAuditColumns()
    End Sub

    Private Sub MapAuditColumns()
            Dim myProps As SortedList = PropertyMappings
            myProps.Add("AuditID", "AuditID")
            myProps.Add("TableName", "TableName")
            myProps.Add("KeyFields", "KeyFields")
            myProps.Add("Image", "Image")
            myProps.Add("ChangedByUserID", "ChangedByUserID")
            myProps.Add("SystemDate", "SystemDate")
            myProps.Add("ModType", "ModType")
    End Sub

    Public Overrides Sub Refresh(ByVal getNewData As Boolean)
        If AUDIT_FLAG Then
            If getNewData Then
                ' StartDate and EndDate hold Date's default value if they were never set before a
                ' refresh.
                Dim mySelectCriteria As New AuditedDataSelectionCriteria(TableName, Me.StartDate, Me.EndDate)
                AssignDataSet(MyBusinessService.FindAuditedData(mySelectCriteria))
            End If
            ' Populate runs whether or not new data was fetched, so passing False rebuilds the
            ' items from the data already held.
            Populate()
        Else
            MyBase.Refresh(getNewData)
        End If
    End Sub

#End Region

#Region " Configurable Properties "

    Public Property StartDate() As Date
        Get
            Return mvarStartDate
        End Get
        Set(ByVal value As Date)
            mvarStartDate = value
        End Set
    End Property

    Public ReadOnly Property ModTypes() As ValueItem.Collection
        Get
            If mvarModTypes Is Nothing Then
                mvarModTypes = New ValueItem.Collection
                With (mvarModTypes)
                    .Errors = Me.Errors
                    ' Maps each modification code to its label: "A" to Added, "D" to Deleted, "U"
                    ' to Changed.
                    .Add("A", "Added")
                    .Add("D", "Deleted")
                    .Add("U", "Changed")
                End With
            End If
            
            Return mvarModTypes
        End Get
    End Property

    Public Overridable ReadOnly Property ReferenceLookup() As ReferenceLookup
        Get
            If mvarReferenceLookup Is Nothing Then
                ' Shares this collection's Errors object; being Overridable, a subclass can supply
                ' a different lookup.
                mvarReferenceLookup = New ReferenceLookup
                With (mvarReferenceLookup)
                    .Errors = Me.Errors
                End With
            End If
            Return mvarReferenceLookup
        End Get
    End Property

#End Region

End Class

End Namespace
