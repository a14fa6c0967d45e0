' Holds the parameter rows of one ReportAutoRun entry, limited to its parent's ReportAutoRunID.
' The owning ReportAutoRun.Obj sets ParentObject when it builds this collection. ParentCriteria
' and AddDefault both read that parent, so new entries take its key.
Imports ObvoTix.Base
Imports NS_Utility.Utility

Namespace ReportAutoRunParameters

Public NotInheritable Class Collection
  Inherits TeltaLia.Collection

#Region "INTRINSIC VARIABLE DECLARATIONS"
#End Region

#Region "CONSTRUCTORS"

  Public Sub New()

    MyBase.New()

  End Sub

  Public Sub New(ByVal p_auditFlag As Boolean)

    MyBase.New(p_auditFlag)

  End Sub

#End Region

#Region "PUBLIC PROPERTY DECLARATIONS"
#End Region

#Region "INTRINSIC PROPERTY DECLARATIONS"

  Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
    Get
      Return DirectCast(BaseItem(index), Obj)
    End Get
  End Property

  Public Overrides ReadOnly Property TableName() As String
    Get
      TableName = "ReportAutoRunParameters"
    End Get
  End Property

  Public Overrides ReadOnly Property DerivedFields() As String
    Get
      ' ParameterName is a computed property of the Obj, resolved through the reference lookup, so
      ' it is added to the base list of derived fields.
      Return MyBase.DerivedFields + "ParameterName"
    End Get
  End Property

  Public Overrides ReadOnly Property ParentCriteria() As String
    Get
      ' Without a parent the base criteria apply. In audit mode the pattern has only a leading
      ' wildcard, so it matches KeyFields values that end with the ID pair. If the names map to
      ' themselves and the ID is 42, audit mode yields KeyFields Like '%ReportAutoRunID=42' and
      ' normal mode yields ReportAutoRunID = 42.
      If ParentReportAutoRun Is Nothing Then Return MyBase.ParentCriteria

      With ParentReportAutoRun
        If AUDIT_FLAG Then
          Return DataFieldName("KeyFields") & " Like '%" & DataFieldName("ReportAutoRunID") & "=" & .ReportAutoRunID & "'"
        Else
          Return DataFieldName("ReportAutoRunID") & " = " & .ReportAutoRunID.ToString
        End If
      End With

    End Get
  End Property

  Friend Property ParentReportAutoRun() As ReportAutoRun.Obj
    Get
      ' DirectCast of a Nothing parent yields Nothing, which is the case ParentCriteria checks
      ' for.
      Return DirectCast(ParentObject, ReportAutoRun.Obj)
    End Get
    Set(ByVal Value As ReportAutoRun.Obj)
      ParentObject = Value
    End Set
  End Property

#End Region

#Region "COLLECTION OVERRIDES"

  Protected Overrides Sub Add(ByVal row As DataRow)

    MyBase.Add(New Obj(row))

  End Sub

  Public Overrides Sub AddDefault()

    Dim newObj As Obj

    MyBase.AddDefault()

    newObj = Me(Count - 1)
    ' The new parameter takes its parent's key. This needs ParentObject to be a ReportAutoRun.Obj;
    ' a Nothing parent raises NullReferenceException.
    newObj.ReportAutoRunID = DirectCast(ParentObject, ReportAutoRun.Obj).ReportAutoRunID
    newObj = Nothing

  End Sub

  Public Overrides Sub AddNullEntry()

    MyBase.AddNullEntry()
    MyBase.Add(New Obj())

  End Sub

  Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)

    Dim newObj As Obj
    Dim iObj As Obj

    MyBase.Clone(colObject)

    iObj = DirectCast(colObject, Obj)
    newObj = Me(Count - 1)
    ' Only the value and the parameter definition ID are copied. ReportAutoRunID stays as
    ' AddDefault set it, which lets ReportAutoRun.Collection.Clone attach the copies to a new
    ' parent.
    newObj.Value = iObj.Value
    newObj.ReportIDParametersID = iObj.ReportIDParametersID

    newObj = Nothing

  End Sub

  Protected Overrides Sub InitPropertyMappings()

    MyBase.InitPropertyMappings()

    With PropertyMappings
      .Add("ReportAutoRunID", "ReportAutoRunID")
      .Add("Value", "Value")
      .Add("ReportIDParametersID", "ReportIDParametersID")
    End With

  End Sub

  Protected Function Lookup(ByVal whereClause As String) As Obj

    Lookup = DirectCast(GenericLookup(whereClause), Obj)

  End Function

  Public Overloads Function TranslateFilter(ByVal filterCriteria As String) As String

    TranslateFilter = MyBase.TranslateFilter(filterCriteria, "ReportAutoRunID")

  End Function

#End Region

End Class

End Namespace
