' Wraps one data row of missed IAEA report data as an object whose properties read and write named
' columns through the base GetValue and SetValue. String setters trim and uppercase before
' storing, and integer getters convert the stored value with Convert.ToInt32. The object also
' exposes its owning collection and lazily builds a child collection of missed materials that
' shares that collection's errors and data set.
Imports NS_Base

Namespace IAEA2015Missed

Public Class Obj
    Inherits NSBase.NSBaseObject
    '=============================================================
    Public Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub
    Public Sub New()
        MyBase.New()
    End Sub
#Region "DREAM IAEA2015Missed"
    '=============================================================
    Public ReadOnly Property MyParent() As Collection
        Get
            ' Returns the base Parent as the IAEA2015Missed collection; the child collection
            ' property below reads Errors and Data from it, so it must be set before that property
            ' is used.
            Return Parent
        End Get
    End Property
    '=============================================================
#Region "Properties - Values (string friendly)"

    Public Property RIS() As String
        Get
            Return Convert.ToString(GetValue("RIS"))
        End Get
        Set(ByVal Value As String)
            ' Trim and ToUpper run on the incoming value, so assigning Nothing raises a
            ' NullReferenceException; for example " ab12 " is stored as "AB12".
            SetValue("RIS", Value.Trim.ToUpper)
        End Set
    End Property
    Public Property MissedID() As Int32
        Get
            Return Convert.ToInt32(GetValue("MissedID"))
        End Get
        Set(ByVal Value As Int32)
            SetValue("MissedID", Value)
        End Set
    End Property
    Public Property SeriesID() As Int32
        Get
            Return Convert.ToInt32(GetValue("SeriesID"))
        End Get
        Set(ByVal Value As Int32)
            SetValue("SeriesID", Value)
        End Set
    End Property
    Public Property VersionID() As Int32
        Get
            Return Convert.ToInt32(GetValue("VersionID"))
        End Get
        Set(ByVal Value As Int32)
            SetValue("VersionID", Value)
        End Set
    End Property
    Public Property MaterialID() As Int32
        Get
            Return Convert.ToInt32(GetValue("MaterialID"))
        End Get
        Set(ByVal Value As Int32)
            SetValue("MaterialID", Value)
        End Set
    End Property
    Public Property ElementID() As Int32
        Get
            Return Convert.ToInt32(GetValue("ElementID"))
        End Get
        Set(ByVal Value As Int32)
            SetValue("ElementID", Value)
        End Set
    End Property
    Public Property IsotopeID() As Int32
        Get
            Return Convert.ToInt32(GetValue("IsotopeID"))
        End Get
        Set(ByVal Value As Int32)
            SetValue("IsotopeID", Value)
        End Set
    End Property
    Public Property ReportType() As String
        Get
            Return Convert.ToString(GetValue("ReportType"))
        End Get
        Set(ByVal Value As String)
            SetValue("ReportType", Value.Trim.ToUpper)
        End Set
    End Property
    Public Property IAEAReportNumber() As Int32
        Get
            Return Convert.ToInt32(GetValue("IAEAReportNumber"))
        End Get
        Set(ByVal Value As Int32)
            SetValue("IAEAReportNumber", Value)
        End Set
    End Property


#End Region
    Public ReadOnly Property IAEA2015MissedMaterials() As IAEA2015MissedMaterial.Collection

        Get
            ' Built only on first access and cached in the field below, so later reads return the
            ' same collection without reloading it.
            If mvarIAEA2015MissedMaterials Is Nothing Then
                mvarIAEA2015MissedMaterials =
                        New IAEA2015MissedMaterial.Collection
                With mvarIAEA2015MissedMaterials
                    ' A Nothing Parent fails here; ParentObject is assigned before
                    ' SetFilterCriteria and Refresh run.
                    .Errors = MyParent.Errors
                    .ParentObject = Me
                    .AssignDataSet(MyParent.Data)
                    .SetFilterCriteria()
                    ' False means no null entry is added when the filtered result is empty, per
                    ' the Refresh(bolAddNullEntryIfEmpty) parameter described for the base.
                    .Refresh(False)
                End With
            End If
            Return mvarIAEA2015MissedMaterials
        End Get

    End Property
#End Region
    Private mvarIAEA2015MissedMaterials As IAEA2015MissedMaterial.Collection
End Class


End Namespace
