Imports ObvoTix.Base

Namespace Material

''' <summary>
''' Abstract material line. Owns its elements, concise notes and processes, which take their
''' errors, process data and data set from the parent collection, and cascades delete and
''' undelete to its elements and concise notes.
''' </summary>
Public MustInherit Class Obj
  Inherits NS_Base.NSBase.NSBaseObject

  ''' <summary>
  ''' Protected so that derived materials can seed them with their own collection types before
  ''' calling the base getters.
  ''' </summary>
  Protected mvarElements As Element.Collection
  Protected mvarConciseNotes As ConciseNote.Collection
  Protected mvarProcesses As Process.Collection

  ''' <summary>
  ''' Protected because the class is abstract; derived collections construct their own Obj from each
  ''' row.
  ''' </summary>
  Protected Sub New(ByVal row As DataRow)
    MyBase.New(row)
  End Sub

  Protected Sub New()
    MyBase.New()
  End Sub

#Region " Data Access "

  Public Property MaterialID() As Integer
    Get
      Return Convert.ToInt32(GetValue("MaterialID"))
    End Get
    Set(ByVal Value As Integer)
      SetValue("MaterialID", Value)
    End Set
  End Property

  Public Property Project() As String
    Get
      Return Convert.ToString(GetValue("Project"))
    End Get
    Set(ByVal Value As String)
      ' Like the other code fields, the value is trimmed and upper-cased before storing, so " abc
      ' " becomes "ABC". A Nothing value throws on Trim.
      SetValue("Project", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property OwnerCode() As String
    Get
      Return Convert.ToString(GetValue("OwnerCode"))
    End Get
    Set(ByVal Value As String)
      SetValue("OwnerCode", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property NumberOfItems() As NullableInt32
    Get
      ' Unlike the element weights, a null count is not turned into 0: the setter writes DBNull
      ' back.
      If GetValue("NumberOfItems") Is DBNull.Value Then Return New NullableInt32(True)
      Return New NullableInt32(Convert.ToInt32(GetValue("NumberOfItems")))
    End Get
    Set(ByVal Value As NullableInt32)
      If Value.IsNull Then
        SetValue("NumberOfItems", DBNull.Value)
      Else
        SetValue("NumberOfItems", Value.Value)
      End If
    End Set
  End Property

  Public Property SequenceNumber() As NullableInt32
    Get
      ' Same null handling as NumberOfItems.
      If GetValue("SequenceNumber") Is DBNull.Value Then Return New NullableInt32(True)
      Return New NullableInt32(Convert.ToInt32(GetValue("SequenceNumber")))
    End Get
    Set(ByVal Value As NullableInt32)
      If Value.IsNull Then
        SetValue("SequenceNumber", DBNull.Value)
      Else
        SetValue("SequenceNumber", Value.Value)
      End If
    End Set
  End Property

  Public Property CompCode() As String
    Get
      Return Convert.ToString(GetValue("CompCode"))
    End Get
    Set(ByVal Value As String)
      SetValue("CompCode", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property IAEACompCode() As String
    Get
      Return Convert.ToString(GetValue("IAEACompCode"))
    End Get
    Set(ByVal Value As String)
      SetValue("IAEACompCode", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property FacilityCompCode() As String
    Get
      Return Convert.ToString(GetValue("FacilityCompCode"))
    End Get
    Set(ByVal Value As String)
      SetValue("FacilityCompCode", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property KeyMeasurementPoint() As String
    Get
      Return Convert.ToString(GetValue("KeyMeasurementPoint"))
    End Get
    Set(ByVal Value As String)
      SetValue("KeyMeasurementPoint", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property MeasurementBasis() As String
    Get
      Return Convert.ToString(GetValue("MeasurementBasis"))
    End Get
    Set(ByVal Value As String)
      SetValue("MeasurementBasis", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property OtherKeyMeasurementPoint() As String
    Get
      Return Convert.ToString(GetValue("OtherKeyMeasurementPoint"))
    End Get
    Set(ByVal Value As String)
      SetValue("OtherKeyMeasurementPoint", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property MeasurementMethod() As String
    Get
      Return Convert.ToString(GetValue("MeasurementMethod"))
    End Get
    Set(ByVal Value As String)
      SetValue("MeasurementMethod", Value.Trim.ToUpper)
    End Set
  End Property

#End Region

#Region " First Element and Isotope "

  ' A material line reports the weights and types of its first element and that element's first
  ' isotope, so both must exist.

  Public ReadOnly Property ElementType() As String
    Get
      ' Elements(0) uses the element collection's typed default item, after the Elements getter
      ' has rebound and refiltered the collection.
      Return Elements(0).ElementType
    End Get
  End Property

  Public ReadOnly Property ElementWeight() As NullableDouble
    Get
      Return Elements(0).ElementWeight
    End Get
  End Property

  Public ReadOnly Property MaterialType() As String
    Get
      ' Each of these reads rebinds and refilters both the elements and the first element's
      ' isotopes, since both getters bind on every read.
      Return Elements(0).Isotopes(0).MaterialType
    End Get
  End Property

  Public ReadOnly Property GenericMaterialType() As String
    Get
      Return Elements(0).Isotopes(0).GenericMaterialType
    End Get
  End Property

  Public ReadOnly Property IsotopeWeight() As NullableDouble
    Get
      Return Elements(0).Isotopes(0).IsotopeWeight
    End Get
  End Property

  Public ReadOnly Property IsotopeWeightPercent() As NullableDouble
    Get
      Return Elements(0).Isotopes(0).IsotopeWeightPercent
    End Get
  End Property

#End Region

#Region " Children "

  Public Overridable ReadOnly Property Elements() As Element.Collection
    Get
      ' A derived override that seeds mvarElements and then calls this getter gets its own
      ' collection bound here.
      If mvarElements Is Nothing Then mvarElements = New Element.Collection
      Bind(mvarElements)
      Return mvarElements
    End Get
  End Property

  Public Overridable ReadOnly Property ConciseNotes() As ConciseNote.Collection
    Get
      If mvarConciseNotes Is Nothing Then mvarConciseNotes = New ConciseNote.Collection
      Bind(mvarConciseNotes)
      Return mvarConciseNotes
    End Get
  End Property

  Public Overridable ReadOnly Property Processes() As Process.Collection
    Get
      ' Processes are bound like the other children but are not part of Delete or UnDelete below.
      If mvarProcesses Is Nothing Then mvarProcesses = New Process.Collection
      Bind(mvarProcesses)
      Return mvarProcesses
    End Get
  End Property

  ''' <summary>
  ''' Reapplied on every read: the child collection takes the parent's errors, process data and
  ''' data set, with this material as its parent. Imported data is not filtered.
  ''' </summary>
  Private Sub Bind(ByVal children As NS_Base.NSBase.NSBaseCollection)
    With children
      .Errors = MyParent.Errors
      .ProcessData = MyParent.ProcessData
      ' ParentObject is set before Filter so that the child's ParentCriteria can read this
      ' material; for elements that is MaterialID = this row's MaterialID.
      .ParentObject = Me
      ' The child gets the parent collection's Data, so materials, elements, notes and processes
      ' all read the same data set.
      .AssignDataSet(MyParent.Data)
      ' With imported data Filter is skipped, and the child keeps whatever rows AssignDataSet gave
      ' it.
      If Not .ProcessData.ImportedData Then .Filter()
    End With
  End Sub

#End Region

#Region " Parent "

  Public Shadows ReadOnly Property MyParent() As Collection
    Get
      ' Derived material classes shadow this with their own collection type.
      Return CType(Parent, Collection)
    End Get
  End Property

#End Region

#Region " Status "

  ''' <summary>
  ''' Elements (with their isotopes) and concise notes go with the material; derived classes add
  ''' their processes.
  ''' </summary>
  Public Overrides Sub Delete()
    MyBase.Delete()
    ' The material is marked before its children. Reading Elements and ConciseNotes rebinds them
    ' first, so the children deleted are those that match the current filter.
    Elements.Delete()
    ConciseNotes.Delete()
  End Sub

  Public Overrides Sub UnDelete()
    ' Restores in the same order as Delete.
    MyBase.UnDelete()
    Elements.UnDelete()
    ConciseNotes.UnDelete()
  End Sub

#End Region

End Class

End Namespace
