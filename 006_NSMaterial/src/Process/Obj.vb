' Wraps one process row and owns the ProcessDetail collection for it. Column properties read
' through GetValue and write through SetValue, and most string setters trim and upper-case their
' input. ProcessDetails is re-bound to this process on every access, and Delete and UnDelete carry
' through to the details. Editable follows the collection's parent object.
Imports LSBase

Namespace Process

Public Class Obj
  Inherits NS_Base.NSBase.NSBaseObject

  Public Sub New(ByVal row As DataRow)
    MyBase.New(row)
  End Sub

  Public Sub New()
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

  Public Property ProcessID() As Integer
    Get
      Return Convert.ToInt32(GetValue("ProcessID"))
    End Get
    Set(ByVal Value As Integer)
      SetValue("ProcessID", Value)
    End Set
  End Property

  Public Property ProcessCode() As String
    Get
      Return Convert.ToString(GetValue("ProcessCode"))
    End Get
    Set(ByVal Value As String)
      ' Upper-cased but not trimmed, unlike the other string setters, so surrounding spaces are
      ' kept.
      SetValue("ProcessCode", Value.ToUpper)
    End Set
  End Property

  Public Property SubmittedBy() As String
    Get
      Return Convert.ToString(GetValue("SubmittedBy"))
    End Get
    Set(ByVal Value As String)
      SetValue("SubmittedBy", Value.Trim.ToUpper)
    End Set
  End Property


  Public Property ReportedByRIS() As String
    Get
      Return Convert.ToString(GetValue("ReportedByRIS"))
    End Get
    Set(ByVal Value As String)
      SetValue("ReportedByRIS", Value.Trim.ToUpper)
    End Set
  End Property



  Public Property Status() As String
    Get
      Return Convert.ToString(GetValue("Status"))
    End Get
    Set(ByVal Value As String)
      SetValue("Status", Value.Trim.ToUpper)
    End Set
  End Property


  Public Property RunNumber() As Integer
    Get
      Return Convert.ToInt32(GetValue("RunNumber"))
    End Get
    Set(ByVal Value As Integer)
      SetValue("RunNumber", Value)
    End Set
  End Property

  Public Property RIS() As String
    Get
      Return Convert.ToString(GetValue("RIS"))
    End Get
    Set(ByVal Value As String)
      SetValue("RIS", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property WorkDate() As Date
    Get
      ' Convert.ToDateTime throws on a DBNull column.
      Return Convert.ToDateTime(GetValue("WorkDate"))
    End Get
    Set(ByVal Value As Date)
      SetValue("WorkDate", Value)
    End Set
  End Property

  Public Property SequenceNumber() As Integer
    Get
      Dim tmpNumber As Integer
      ' Reads the column as text and parses it, so a DBNull (empty text) or a non-integer such as
      ' "2.5" returns 0, where Convert.ToInt32 would throw.
      Integer.TryParse(GetValue("SequenceNumber").ToString(), tmpNumber)
      Return tmpNumber
    End Get
    Set(ByVal Value As Integer)
      SetValue("SequenceNumber", Value)
    End Set
  End Property

#End Region

#Region " Processes "

  Protected mvarProcessDetails As ProcessDetail.Collection


  Public Overridable ReadOnly Property ProcessDetails() As ProcessDetail.Collection
    Get
      If mvarProcessDetails Is Nothing Then
        mvarProcessDetails = New ProcessDetail.Collection
      End If

      ' Each access repeats the set-up: Errors, ProcessData and the data set come from the parent
      ' collection, and ParentObject is this process, which ProcessDetail.Collection needs for its
      ' ProcessID filter and defaults. Filter is skipped for imported data.
      With mvarProcessDetails

        .Errors = MyParent.Errors
        .ProcessData = MyParent.ProcessData
        .ParentObject = Me
        .AssignDataSet(MyParent.Data)

        If Not .ProcessData.ImportedData Then .Filter()

      End With

      Return mvarProcessDetails
    End Get
  End Property

#End Region

#Region " Parent "

  Protected Overridable Shadows ReadOnly Property MyParent() As Collection
    Get
      Return CType(Parent, Collection)
    End Get
  End Property

  Protected Overridable ReadOnly Property MyParentObj() As LSInterface.IGridObject
    Get
      ' Returns the collection's parent object as it is, so this class works under any IGridObject
      ' owner; derived classes may override it.
      Return Parent.ParentObject
    End Get
  End Property

  'Returns True if the Parent Obj is editable
  Public Overrides ReadOnly Property Editable As Boolean
    Get
      Return MyParentObj.Editable
    End Get
  End Property

#End Region

  Public Property ChangedByUserId() As String
    Get
      Return Convert.ToString(GetValue("ChangedByUserId"))
    End Get
    Set(ByVal Value As String)
      SetValue("ChangedByUserId", Value.Trim.ToUpper)
    End Set
  End Property


#Region " Status "

  Public Overrides Sub Delete()
    MyBase.Delete()
    ' Marks this row first, then every detail row in ProcessDetails.
    ProcessDetails.Delete()

  End Sub

  Public Overrides Sub UnDelete()
    MyBase.UnDelete()
    ProcessDetails.UnDelete()
  End Sub

#End Region
End Class

End Namespace
