' Wraps one ReportAutoRun data row. Typed properties read and write named columns through GetValue
' and SetValue, a lazily built child collection holds the row's parameters, and lookup properties
' expose the reference lists behind its coded fields. String setters trim and upper-case their
' input. Boolean setters store the ConvertBooleanToString form, which the getters turn back with
' ConvertToBoolean. Deleting or restoring the row cascades to its parameters.
Imports ObvoTix.Base
Imports NS_Utility.Utility

Namespace ReportAutoRun

Public NotInheritable Class Obj

    Inherits TeltaLia.Obj

  Public Sub New(ByVal row As DataRow)

    MyBase.New(row)

  End Sub

  Public Sub New()

    MyBase.New()

  End Sub

#Region "INTRINSIC VARIABLE DECLARATIONS"

  ''' <summary>
  ''' Created on the first read of ReportAutoRunParameters and then reused for the life of this
  ''' object.
  ''' </summary>
  Private mvarReportAutoRunParameters As ReportAutoRunParameters.Collection

#End Region


#Region "PUBLIC PROPERTY DECLARATIONS"
#End Region

#Region "INTRINSIC PROPERTY DECLARATIONS"

  Public Property ReportAutoRunID() As Integer
    Get
      ' Convert.ToInt32 throws InvalidCastException when the column holds DBNull, so the integer
      ' properties expect a value in the row.
      ReportAutoRunID = Convert.ToInt32(GetValue("ReportAutoRunID"))
    End Get
    Set(ByVal value As Integer)
      SetValue("ReportAutoRunID", value)
    End Set
  End Property

  Public Property ReportID() As String
    Get
      ' Convert.ToString turns a DBNull column into an empty string, so string properties never
      ' return Nothing from a null column.
      ReportID = Convert.ToString(GetValue("ReportID"))
    End Get
    Set(ByVal Value As String)
      ' Input is trimmed and upper-cased before it is stored, so " ab1 " is saved as "AB1". A
      ' Nothing value throws NullReferenceException before anything is stored.
      SetValue("ReportID", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property ReportLevel() As String
    Get
      ReportLevel = Convert.ToString(GetValue("ReportLevel"))
    End Get
    Set(ByVal Value As String)
      SetValue("ReportLevel", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property DestinationCode() As String
    Get
      DestinationCode = Convert.ToString(GetValue("DestinationCode"))
    End Get
    Set(ByVal Value As String)
      SetValue("DestinationCode", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property NumberOfCopies() As Integer
    Get
      NumberOfCopies = Convert.ToInt32(GetValue("NumberOfCopies"))
    End Get
    Set(ByVal value As Integer)
      SetValue("NumberOfCopies", value)
    End Set
  End Property

  Public Property ResponsibleRis() As String
    Get
      ResponsibleRis = Convert.ToString(GetValue("ResponsibleRis"))
    End Get
    Set(ByVal Value As String)
      SetValue("ResponsibleRis", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property AgencyCategory() As String
    Get
      AgencyCategory = Convert.ToString(GetValue("AgencyCategory"))
    End Get
    Set(ByVal Value As String)
      SetValue("AgencyCategory", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property Classification() As Integer
    Get
      Classification = Convert.ToInt32(GetValue("Classification"))
    End Get
    Set(ByVal value As Integer)
      SetValue("Classification", value)
    End Set
  End Property

  Public Property ReceiverID() As Integer
    Get
      ReceiverID = Convert.ToInt32(GetValue("ReceiverID"))
    End Get
    Set(ByVal value As Integer)
      SetValue("ReceiverID", value)
    End Set
  End Property

  Public Property ReceiverRIS() As String
    Get
      ReceiverRIS = Convert.ToString(GetValue("ReceiverRIS"))
    End Get
    Set(ByVal Value As String)
      SetValue("ReceiverRIS", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property Frequency() As String
    Get
      Frequency = Convert.ToString(GetValue("Frequency"))
    End Get
    Set(ByVal Value As String)
      SetValue("Frequency", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property BatchRun() As Boolean
    Get
      ' Reads back the stored string form through ConvertToBoolean. The setter writes it with
      ' ConvertBooleanToString rather than storing a Boolean, and the same pairing holds for
      ' PageType, UseEsc and COBOLFMT.
      BatchRun = ConvertToBoolean(GetValue("BatchRun"))
    End Get
    Set(ByVal Value As Boolean)
      SetValue("BatchRun", ConvertBooleanToString(Value))
    End Set
  End Property

  Public Property RISString() As String
    Get
      RISString = Convert.ToString(GetValue("RISString"))
    End Get
    Set(ByVal Value As String)
      SetValue("RISString", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property PageType() As Boolean
    Get
      PageType = ConvertToBoolean(GetValue("PageType"))
    End Get
    Set(ByVal Value As Boolean)
      SetValue("PageType", ConvertBooleanToString(Value))
    End Set
  End Property

  Public Property UseEsc() As Boolean
    Get
      UseEsc = ConvertToBoolean(GetValue("UseEsc"))
    End Get
    Set(ByVal Value As Boolean)
      SetValue("UseEsc", ConvertBooleanToString(Value))
    End Set
  End Property

  Public Property COBOLFMT() As Boolean
    Get
      COBOLFMT = ConvertToBoolean(GetValue("COBOLFMT"))
    End Get
    Set(ByVal Value As Boolean)
      SetValue("COBOLFMT", ConvertBooleanToString(Value))
    End Set
  End Property

#End Region

#Region "DEPENDENT PROPERTY DECLARATIONS"

  Public ReadOnly Property ReportAutoRunParameters() As ReportAutoRunParameters.Collection
    Get
      ' Built once per object. It takes the parent collection's audit flag, error list and data
      ' set. ParentObject is set before SetFilterCriteria and Refresh because ParentCriteria,
      ' which reads this parent's ReportAutoRunID, falls back to the base criteria while no parent
      ' is set.
      If mvarReportAutoRunParameters Is Nothing Then
        mvarReportAutoRunParameters = New ReportAutoRunParameters.Collection(MyParent.AUDIT_FLAG)
        With mvarReportAutoRunParameters
          .Errors = MyParent.Errors
          .ParentObject = Me
          .AssignDataSet(MyParent.Data)
          .SetFilterCriteria()
          .Refresh(False)
        End With
      End If
      ReportAutoRunParameters = mvarReportAutoRunParameters
    End Get
  End Property

#End Region

#Region "LOOKUP PROPERTIES"

  Public ReadOnly Property AgencyCategoryList() As StaticData.Collection
    Get
      ' Each lookup list comes from the parent collection's ReferenceLookup, and the string
      ' argument picks which static data list is returned.
      AgencyCategoryList = MyParent.ReferenceLookup.StaticDataList("AGENCY CATEGORY")
    End Get
  End Property

  Public ReadOnly Property ClassificationList() As StaticData.Collection
    Get
      ClassificationList = MyParent.ReferenceLookup.StaticDataList("CLASSIFICATION NEW")
    End Get
  End Property

  Public ReadOnly Property DestinationCodeList() As StaticData.Collection
    Get
      DestinationCodeList = MyParent.ReferenceLookup.StaticDataList("REPORT DESTINATION")
    End Get
  End Property

  Public ReadOnly Property FrequencyList() As StaticData.Collection
    Get
      FrequencyList = MyParent.ReferenceLookup.StaticDataList("REPORT FREQUENCY")
    End Get
  End Property

  Public ReadOnly Property ReceiverIDList() As Contact.Collection
    Get
      ReceiverIDList = MyParent.ReferenceLookup.ContactKeys
    End Get
  End Property

  Public ReadOnly Property ReceiverRISList() As RIS.Collection
    Get
      ' ReceiverRISList and ResponsibleRisList both return the same RISes list.
      ReceiverRISList = MyParent.ReferenceLookup.RISes
    End Get
  End Property

  Public ReadOnly Property ReportIDList() As ReportID.Collection
    Get
      ReportIDList = MyParent.ReferenceLookup.ReportIDs
    End Get
  End Property

  Public ReadOnly Property ReportLevelList() As StaticData.Collection
    Get
      ReportLevelList = MyParent.ReferenceLookup.StaticDataList("REPORT LEVEL")
    End Get
  End Property

  Public ReadOnly Property ResponsibleRisList() As RIS.Collection
    Get
      ResponsibleRisList = MyParent.ReferenceLookup.RISes
    End Get
  End Property

#End Region


#Region "OVERRIDES"

  Public Overrides Sub Delete()
    ' Reading ReportAutoRunParameters below builds and loads the child collection if it was never
    ' accessed, so a delete always reaches the stored parameters.
    MyBase.Delete()
    ReportAutoRunParameters.Delete()
  End Sub

  Public Overrides Sub UnDelete()
    ' Restores the row first, then its parameters, mirroring Delete.
    MyBase.UnDelete()
    ReportAutoRunParameters.UnDelete()
  End Sub

#End Region

End Class

End Namespace
