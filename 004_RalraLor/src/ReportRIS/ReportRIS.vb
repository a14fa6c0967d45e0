' Defines the collection and entry types for the ReportRIS table. The collection wraps each
' DataRow in an Obj and maps every property to a column of the same name. Defaults, null entries
' and clones are filled into the entry at the end of its list after the base call. The Obj stores
' text fields trimmed and upper-cased and boolean flags through ConvertBooleanToString, and it
' exposes the parent's RIS lookup collection.
Imports NS_Base.DBUtility
Imports NS_Utility.Utility
Imports ObvoTix.Base
Imports GalnoNix.Utility
Imports TelmeNo.ErrorHandling


Namespace ReportRIS

  ''' <summary>
  ''' Unlike the RIS collection, this one overrides only TableName, not TableNames.
  ''' </summary>
  Public NotInheritable Class Collection
    Inherits TeltaLia.Collection

    Public Sub New()
      MyBase.New()
    End Sub

    Public Sub New(ByVal p_auditFlag As Boolean)
      MyBase.New(p_auditFlag)
    End Sub

#Region "Properties"
    Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
      Get
        Return CType(BaseItem(index), Obj)
      End Get
    End Property
#End Region

#Region "Methods"
    Public Overrides ReadOnly Property TableName() As String
      Get
        Return "ReportRIS"
      End Get
    End Property

    Protected Overrides Sub Add(ByVal row As DataRow)
      MyBase.Add(New Obj(row))
    End Sub

    ''' <summary>
    ''' Depends on the base call appending the new entry last. Only RIS is then set, to an empty
    ''' string, which the RIS setter keeps empty after Trim and ToUpper.
    ''' </summary>
    Public Overrides Sub AddDefault()
      MyBase.AddDefault()

      With Item(Count - 1)
        .RIS = ""
      End With

    End Sub

    Public Overrides Sub AddNullEntry()
      MyBase.AddNullEntry()
      MyBase.Add(New Obj())
    End Sub

    ''' <summary>
    ''' colObject must be a ReportRIS Obj. The eight fields listed here, the same ones mapped in
    ''' InitPropertyMappings, are copied into the last entry.
    ''' </summary>
    Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
      MyBase.Clone(colObject)

      Dim sourceObj As Obj = CType(colObject, Obj)

      With Item(Count - 1)
        .RIS = sourceObj.RIS
        .Name = sourceObj.Name
        .Name2 = sourceObj.Name2
        .DataChangeAllowed = sourceObj.DataChangeAllowed
        .DOESecAllowed = sourceObj.DOESecAllowed
        .SimexLink = sourceObj.SimexLink
        .UseClassifiedLink = sourceObj.UseClassifiedLink
        .UseUnclassifiedLink = sourceObj.UseUnclassifiedLink
      End With

    End Sub

    Protected Overrides Sub InitPropertyMappings()
      MyBase.InitPropertyMappings()

      With PropertyMappings
        .Add("RIS", "RIS")
        .Add("Name", "Name")
        .Add("Name2", "Name2")
        .Add("DataChangeAllowed", "DataChangeAllowed")
        .Add("DOESecAllowed", "DOESecAllowed")
        .Add("SimexLink", "SimexLink")
        .Add("UseClassifiedLink", "UseClassifiedLink")
        .Add("UseUnclassifiedLink", "UseUnclassifiedLink")
      End With

    End Sub

    ''' <summary>
    ''' Casts the generic lookup result to Obj.
    ''' </summary>
    Protected Overloads Function Lookup(ByVal whereClause As String) As Obj
      Return CType(GenericLookup(whereClause), Obj)
    End Function

    ''' <summary>
    ''' Filters are translated with RIS as the second argument, the same as in the RIS collection.
    ''' </summary>
    Public Overloads Function TranslateFilter(ByVal filterCriteria As String) As String
      Return Me.TranslateFilter(filterCriteria, "RIS")
    End Function
#End Region

  End Class

  Public NotInheritable Class Obj
    Inherits TeltaLia.Obj

    Public Sub New(ByVal row As DataRow)
      MyBase.New(row)
    End Sub

    Public Sub New()
      MyBase.New()
    End Sub

#Region "Properties"
    Public Property RIS() As String
      Get
        Return Convert.ToString(GetValue("RIS"))
      End Get

      Set(ByVal Value As String)
        ' Normalises the key, so " ab12 " is stored as AB12; a Nothing value raises
        ' NullReferenceException at Trim.
        SetValue("RIS", Value.Trim.ToUpper)
      End Set
    End Property

    Public Property Name() As String
      Get
        Return Convert.ToString(GetValue("Name"))
      End Get

      Set(ByVal Value As String)
        ' Name, Name2 and SimexLink are upper-cased as well, so mixed-case input such as a link is
        ' not kept as typed.
        SetValue("Name", Value.Trim.ToUpper)
      End Set
    End Property

    Public Property Name2() As String
      Get
        Return Convert.ToString(GetValue("Name2"))
      End Get

      Set(ByVal Value As String)
        SetValue("Name2", Value.Trim.ToUpper)
      End Set
    End Property

    ''' <summary>
    ''' Stored through ConvertBooleanToString and read back through ConvertToBoolean, the same pair
    ''' that the other flag properties use.
    ''' </summary>
    Public Property DataChangeAllowed() As Boolean
      Get
        Return NS_Utility.Utility.ConvertToBoolean(GetValue("DataChangeAllowed"))
      End Get

      Set(ByVal Value As Boolean)
        SetValue("DataChangeAllowed", NS_Utility.Utility.ConvertBooleanToString(Value))
      End Set
    End Property

    Public Property DOESecAllowed() As Boolean
      Get
        Return NS_Utility.Utility.ConvertToBoolean(GetValue("DOESecAllowed"))
      End Get

      Set(ByVal Value As Boolean)
        SetValue("DOESecAllowed", NS_Utility.Utility.ConvertBooleanToString(Value))
      End Set
    End Property

    Public Property SimexLink() As String
      Get
        Return Convert.ToString(GetValue("SimexLink"))
      End Get

      Set(ByVal Value As String)
        SetValue("SimexLink", Value.Trim.ToUpper)
      End Set
    End Property

    Public Property UseClassifiedLink() As Boolean
      Get
        Return NS_Utility.Utility.ConvertToBoolean(GetValue("UseClassifiedLink"))
      End Get

      Set(ByVal Value As Boolean)
        SetValue("UseClassifiedLink", NS_Utility.Utility.ConvertBooleanToString(Value))
      End Set
    End Property

    Public Property UseUnclassifiedLink() As Boolean
      Get
        Return NS_Utility.Utility.ConvertToBoolean(GetValue("UseUnclassifiedLink"))
      End Get

      Set(ByVal Value As Boolean)
        SetValue("UseUnclassifiedLink", NS_Utility.Utility.ConvertBooleanToString(Value))
      End Set
    End Property

    ''' <summary>
    ''' Returns the parent's RIS lookup typed as the RIS collection; a Nothing MyParent raises
    ''' NullReferenceException.
    ''' </summary>
    Public ReadOnly Property RISList() As RalraLor.RIS.Collection
      Get
        Return MyParent.ReferenceLookup.RISes
      End Get
    End Property
#End Region

  End Class

End Namespace
