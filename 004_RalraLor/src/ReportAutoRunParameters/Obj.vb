' Wraps one parameter row of a report auto run. It stores an upper-cased value and the ID of a
' parameter definition, and turns that ID into a readable ParameterName and back through the
' definitions of the owning report.
Imports ObvoTix.Base
Imports NS_Utility.Utility

Namespace ReportAutoRunParameters

Public NotInheritable Class Obj

    Inherits TeltaLia.Obj

  Public Sub New(ByVal row As DataRow)

    MyBase.New(row)

  End Sub

  Public Sub New()

    MyBase.New()

  End Sub

#Region "INTRINSIC VARIABLE DECLARATIONS"

#End Region

#Region "PUBLIC PROPERTY DECLARATIONS"
#End Region

#Region "INTRINSIC PROPERTY DECLARATIONS"

  Public Property ReportAutoRunID() As Integer
    Get
      ReportAutoRunID = Convert.ToInt32(GetValue("ReportAutoRunID"))
    End Get
    Set(ByVal value As Integer)
      SetValue("ReportAutoRunID", value)
    End Set
  End Property

  Public Property Value() As String
    Get
      Value = Convert.ToString(GetValue("Value"))
    End Get
    Set(ByVal Value As String)
      SetValue("Value", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property ReportIDParametersID() As Integer
    Get
      ReportIDParametersID = Convert.ToInt32(GetValue("ReportIDParametersID"))
    End Get
    Set(ByVal value As Integer)
      SetValue("ReportIDParametersID", value)
    End Set
  End Property


#End Region

#Region "DEPENDENT PROPERTY DECLARATIONS"
#End Region

#Region "LOOKUP PROPERTIES"

  Public Property ParameterName() As String
    Get
      Dim param As ReportIDParameters.Obj = Nothing
      ' The DBNull check comes first because reading ReportIDParametersID would throw on DBNull.
      ' With no ID, or no matching definition, the name is an empty string.
      If Not IsDBNull(GetValue("ReportIDParametersID")) Then param = DirectCast(ParameterNameList.FindObjectInCollection("ReportIDParametersID", ReportIDParametersID), ReportIDParameters.Obj)
      If param Is Nothing Then ParameterName = String.Empty Else ParameterName = param.ParameterName
    End Get
    Set(ByVal value As String)
      ' A name that matches no definition leaves the stored ID unchanged.
      Dim param As ReportIDParameters.Obj = DirectCast(ParameterNameList.FindObjectInCollection("ParameterName", value), ReportIDParameters.Obj)
      If param IsNot Nothing Then ReportIDParametersID = param.ReportIDParametersID
    End Set
  End Property

  Public ReadOnly Property ParameterNameList() As ReportIDParameters.Collection
    Get
      ' Climbs from this entry to its collection and then to the owning ReportAutoRun.Obj, so the
      ' list follows that parent's ReportID. This needs the entry to sit in a collection whose
      ' ParentObject is a ReportAutoRun.Obj.
      Return MyParent.ReferenceLookup.ReportParameters(DirectCast(DirectCast(Me.ParentObject, Collection).ParentObject, ReportAutoRun.Obj).ReportID)
    End Get
  End Property

#End Region

End Class

End Namespace
