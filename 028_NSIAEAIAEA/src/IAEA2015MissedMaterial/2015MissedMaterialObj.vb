' Defines a missed-material collection and object on top of the Material collection and object,
' adding activity and capture dates, a line count, a concise-note flag and an exclusion process
' period. The collection names IAEA207Data as its table and lists two more tables in TableNames.
' It turns each loaded row into this Obj and extends the base property mappings with the five
' added columns so the base can fill them.
Imports GalnoNix.Utility

Namespace IAEA2015MissedMaterial

Public Class Collection
    Inherits Material.Collection
    Default Public ReadOnly Property Item(ByVal index As Integer) As IAEA2015MissedMaterial.Obj
        Get
            ' Items come from Add and AddNullEntry below, which wrap rows in this Obj type; any
            ' other item type would make CType throw InvalidCastException.
            Return CType(BaseItem(index), IAEA2015MissedMaterial.Obj)
        End Get
    End Property

    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "IAEA207Data"
        End Get
    End Property

    Public Sub New()
        MyBase.New()
    End Sub
    Public Overrides ReadOnly Property TableNames As String
        Get
            Return "IAEA207Data,TransactionConciseNotes,IAEA2015DeleteEntries"
        End Get
    End Property
    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
        MyBase.Add(New IAEA2015MissedMaterial.Obj(row))
    End Sub

    Public Overrides Sub AddNullEntry()
        ' Base handling runs first, then an empty Obj with no backing row is added as the null
        ' entry.
        MyBase.AddNullEntry()
        MyBase.Add(New IAEA2015MissedMaterial.Obj())
    End Sub

    Protected Overrides Sub InitPropertyMappings()
        'This function is responsible for Initializing the property mapping collection.
        'It contains the relationship (mapping) between the database table columns and 
        'the Material Object property. This is used by the base collection Add(string id)
        'routine, to create a new instance of a material and load its data
        MyBase.InitPropertyMappings()     'set the base properties
        ' Base Material mappings stay in place; each pair maps a column name to the property of
        ' the same name.
        With PropertyMappings   ' add new properties here
            .Add("ActivityDate", "ActivityDate")
            .Add("CaptureDate", "CaptureDate")
            .Add("NumberOfLines", "NumberOfLines")
            .Add("ConciseNoteFlag", "ConciseNoteFlag")
            .Add("ExclusionProcessPeriod", "ExclusionProcessPeriod")

        End With
    End Sub

End Class
Public Class Obj
    Inherits Material.Obj
    Public Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub
    Public Sub New()
        MyBase.New()
    End Sub
#Region "DREAM IAEA 2015Missed Data"
#Region "Properties - Values (string friendly)"
    Public Property ActivityDate() As DateTime
        Get
            Return EvalDateForNull(GetValue("ActivityDate"))
        End Get
        Set(ByVal Value As DateTime)
            ' TranslateToNull on write and EvalDateForNull on read pair up, so a date passes
            ' through the base null translation both when stored and when read back.
            SetValue("ActivityDate", TranslateToNull(Value))
        End Set
    End Property
    Public Property CaptureDate() As DateTime
        Get
            Return EvalDateForNull(GetValue("CaptureDate"))
        End Get
        Set(ByVal Value As DateTime)
            SetValue("CaptureDate", TranslateToNull(Value))
        End Set
    End Property
    Public Property NumberOfLines() As Int32
        Get
            Return Convert.ToInt32(GetValue("NumberOfLines"))
        End Get
        Set(ByVal Value As Int32)
            SetValue("NumberOfLines", Value)
        End Set
    End Property
    Public Property ConciseNoteFlag() As String
        Get
            Return Convert.ToString(GetValue("ConciseNoteFlag"))
        End Get
        Set(ByVal Value As String)
            ' Trims and uppercases, so assigning Nothing raises a NullReferenceException.
            SetValue("ConciseNoteFlag", Value.Trim.ToUpper)
        End Set
    End Property
    Public Property ExclusionProcessPeriod() As Integer
        Get
            ' CInt converts the stored value; a Nothing value gives 0.
            Return CInt(GetValue("ExclusionProcessPeriod"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("ExclusionProcessPeriod", Value)
        End Set
    End Property

#End Region
#End Region
End Class




End Namespace
