' Wraps one report log row and exposes each column as a typed property that reads through GetValue
' and writes through SetValue using the column name. String setters trim their input. Date
' properties go through EvalDateForNull and TranslateToNull, and each date has a read-only text
' form that is empty when the date equals EMPTYDATE. Setting any of the four review flags, ADC,
' QC, Logged and Pulled, also writes that flag's user and date columns, so one assignment changes
' three columns. The four user ID list properties all return the parent's shared user lookup.
Imports System.Data.SqlTypes
Imports NS_Base.DBUtility
Imports GalnoNix.Utility
Imports NS_Utility.Utility
Imports ObvoTix.Base
Imports TelmeNo.ErrorHandling
Imports NS_Interface.Interface


Namespace ReportLog

  Public NotInheritable Class Obj
    Inherits RalraLor.TeltaLia.Obj

    ''' <summary>
    ''' Passes the row to the base constructor; the parameterless form below passes none.
    ''' </summary>
    Public Sub New(ByVal row As DataRow)
      MyBase.New(row)
    End Sub

    Public Sub New()
      MyBase.New()
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Integer columns are stored as given, with no trimming or range checks.
    ''' </summary>
    Public Property ReportLogID() As Int32
      Get
        Return Convert.ToInt32(GetValue("ReportLogID"))
      End Get
      Set(ByVal Value As Int32)
        SetValue("ReportLogID", Value)
      End Set
    End Property

    ''' <summary>
    ''' Value.Trim raises NullReferenceException when Value is Nothing, so callers clear this field
    ''' with an empty string; the same holds for every trimmed setter in this class.
    ''' </summary>
    Public Property ReportID() As String
      Get
        Return Convert.ToString(GetValue("ReportID"))
      End Get
      Set(ByVal Value As String)
        SetValue("ReportID", Value.Trim)
      End Set
    End Property

    Public Property ReportName() As String
      Get
        Return Convert.ToString(GetValue("ReportName"))
      End Get
      Set(ByVal Value As String)
        SetValue("ReportName", Value.Trim)
      End Set
    End Property

    Public Property Frequency() As String
      Get
        Return Convert.ToString(GetValue("Frequency"))
      End Get
      Set(ByVal Value As String)
        SetValue("Frequency", Value.Trim)
      End Set
    End Property

    Public Property Destination() As String
      Get
        Return Convert.ToString(GetValue("Destination"))
      End Get
      Set(ByVal Value As String)
        SetValue("Destination", Value.Trim)
      End Set
    End Property

    Public Property FileName() As String
      Get
        Return Convert.ToString(GetValue("FileName"))
      End Get
      Set(ByVal Value As String)
        SetValue("FileName", Value.Trim)
      End Set
    End Property

    ''' <summary>
    ''' Reads go through EvalDateForNull and writes through TranslateToNull, the pair used by every
    ''' date column in this class.
    ''' </summary>
    Public Property RunDate() As DateTime
      Get
        Return EvalDateForNull(GetValue("RunDate"))
      End Get
      Set(ByVal Value As DateTime)
        SetValue("RunDate", TranslateToNull(Value))
      End Set
    End Property

    ''' <summary>
    ''' IIf evaluates both branches, so RunDate.ToString runs even when the result is empty; the
    ''' text uses the current culture's date and time format.
    ''' </summary>
    Public ReadOnly Property RunDateTime() As String
      Get
        Return IIf(RunDate = EMPTYDATE, "", RunDate.ToString)
      End Get
    End Property

    Public Property Classification() As Int32
      Get
        Return Convert.ToInt32(GetValue("Classification"))
      End Get
      Set(ByVal Value As Int32)
        SetValue("Classification", Value)
      End Set
    End Property

    Public Property ContactKey() As Int32
      Get
        Return Convert.ToInt32(GetValue("ContactKey"))
      End Get
      Set(ByVal Value As Int32)
        SetValue("ContactKey", Value)
      End Set
    End Property

    Public Property ReceiverRIS() As String
      Get
        Return Convert.ToString(GetValue("ReceiverRIS"))
      End Get
      Set(ByVal Value As String)
        SetValue("ReceiverRIS", Value.Trim)
      End Set
    End Property

    Public Property ResponsibleRIS() As String
      Get
        Return Convert.ToString(GetValue("ResponsibleRIS"))
      End Get
      Set(ByVal Value As String)
        SetValue("ResponsibleRIS", Value.Trim)
      End Set
    End Property

    Public Property GeneratedByUserID() As String
      Get
        Return Convert.ToString(GetValue("GeneratedByUserID"))
      End Get
      Set(ByVal Value As String)
        SetValue("GeneratedByUserID", Value.Trim)
      End Set
    End Property

    ''' <summary>
    ''' Setting the flag also stamps ADCByUserID and ADCChangeDate, so callers do not set those two
    ''' themselves.
    ''' </summary>
    Public Property ADCChecked() As Boolean
      Get
        Return NS_Utility.Utility.ConvertToBoolean(GetValue("ADCChecked"))
      End Get
      Set(ByVal Value As Boolean)
        SetValue("ADCChecked", NS_Utility.Utility.ConvertBooleanToString(Value))

        ' Reads the flag back through the getter, so the branch follows the stored value after
        ' conversion rather than Value itself; setting True again re-stamps the user and time even
        ' if the flag was already set.
        If ADCChecked = True Then
          ADCByUserID = USERNAME.Substring(USERNAME.LastIndexOf("\") + 1)
          ' Now is local machine time, not UTC.
          ADCChangeDate = Now
        Else
          ADCByUserID = ""
          ' Clearing writes DateTime.MinValue through the ADCChangeDate setter, and therefore
          ' through TranslateToNull.
          ADCChangeDate = DateTime.MinValue
        End If

      End Set
    End Property

    Public Property ADCByUserID() As String
      Get
        Return Convert.ToString(GetValue("ADCByUserID"))
      End Get
      Set(ByVal Value As String)
        SetValue("ADCByUserID", Value.Trim)
      End Set
    End Property

    Public Property ADCChangeDate() As DateTime
      Get
        Return EvalDateForNull(GetValue("ADCChangeDate"))
      End Get
      Set(ByVal Value As DateTime)
        SetValue("ADCChangeDate", TranslateToNull(Value))
      End Set
    End Property

    ''' <summary>
    ''' Empty text when the date equals EMPTYDATE; otherwise the date and time in current-culture
    ''' format.
    ''' </summary>
    Public ReadOnly Property ADCChangeDateTime() As String
      Get
        Return IIf(ADCChangeDate = EMPTYDATE, "", ADCChangeDate.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Same pattern as ADCChecked: the stored flag decides whether QCByUserID and QCChangeDate get
    ''' the trimmed user name and Now, or are cleared.
    ''' </summary>
    Public Property QCChecked() As Boolean
      Get
        Return NS_Utility.Utility.ConvertToBoolean(GetValue("QCChecked"))
      End Get
      Set(ByVal Value As Boolean)
        SetValue("QCChecked", NS_Utility.Utility.ConvertBooleanToString(Value))

        If QCChecked = True Then
          QCByUserID = USERNAME.Substring(USERNAME.LastIndexOf("\") + 1)
          QCChangeDate = Now
        Else
          QCByUserID = ""
          QCChangeDate = DateTime.MinValue
        End If

      End Set
    End Property

    Public Property QCByUserID() As String
      Get
        Return Convert.ToString(GetValue("QCByUserID"))
      End Get
      Set(ByVal Value As String)
        SetValue("QCByUserID", Value.Trim)
      End Set
    End Property

    Public Property QCChangeDate() As DateTime
      Get
        Return EvalDateForNull(GetValue("QCChangeDate"))
      End Get
      Set(ByVal Value As DateTime)
        SetValue("QCChangeDate", TranslateToNull(Value))
      End Set
    End Property

    Public ReadOnly Property QCChangeDateTime() As String
      Get
        Return IIf(QCChangeDate = EMPTYDATE, "", QCChangeDate.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Same pattern as ADCChecked, stamping or clearing LoggedByUserID and LoggedDate.
    ''' </summary>
    Public Property LoggedChecked() As Boolean
      Get
        Return NS_Utility.Utility.ConvertToBoolean(GetValue("LoggedChecked"))
      End Get
      Set(ByVal Value As Boolean)
        SetValue("LoggedChecked", NS_Utility.Utility.ConvertBooleanToString(Value))

        If LoggedChecked = True Then
          LoggedByUserID = USERNAME.Substring(USERNAME.LastIndexOf("\") + 1)
          LoggedDate = Now
        Else
          LoggedByUserID = ""
          LoggedDate = DateTime.MinValue
        End If

      End Set
    End Property

    Public Property LoggedByUserID() As String
      Get
        Return Convert.ToString(GetValue("LoggedByUserID"))
      End Get
      Set(ByVal Value As String)
        SetValue("LoggedByUserID", Value.Trim)
      End Set
    End Property

    Public Property LoggedDate() As DateTime
      Get
        Return EvalDateForNull(GetValue("LoggedDate"))
      End Get
      Set(ByVal Value As DateTime)
        SetValue("LoggedDate", TranslateToNull(Value))
      End Set
    End Property

    Public ReadOnly Property LoggedDateTime() As String
      Get
        Return IIf(LoggedDate = EMPTYDATE, "", LoggedDate.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Same pattern as ADCChecked, stamping or clearing PulledByUserID and PulledDate.
    ''' </summary>
    Public Property PulledChecked() As Boolean
      Get
        Return NS_Utility.Utility.ConvertToBoolean(GetValue("PulledChecked"))
      End Get
      Set(ByVal Value As Boolean)
        SetValue("PulledChecked", NS_Utility.Utility.ConvertBooleanToString(Value))

        If PulledChecked = True Then
          PulledByUserID = USERNAME.Substring(USERNAME.LastIndexOf("\") + 1)
          PulledDate = Now
        Else
          PulledByUserID = ""
          PulledDate = DateTime.MinValue
        End If

      End Set
    End Property

    Public Property PulledByUserID() As String
      Get
        Return Convert.ToString(GetValue("PulledByUserID"))
      End Get
      Set(ByVal Value As String)
        SetValue("PulledByUserID", Value.Trim)
      End Set
    End Property

    Public Property PulledDate() As DateTime
      Get
        Return EvalDateForNull(GetValue("PulledDate"))
      End Get
      Set(ByVal Value As DateTime)
        SetValue("PulledDate", TranslateToNull(Value))
      End Set
    End Property

    Public ReadOnly Property PulledDateTime() As String
      Get
        Return IIf(PulledDate = EMPTYDATE, "", PulledDate.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Held as a trimmed string rather than a number, so leading zeros and non-digit characters are
    ''' kept.
    ''' </summary>
    Public Property ReportBatchNumber() As String
      Get
        Return Convert.ToString(GetValue("ReportBatchNumber"))
      End Get
      Set(ByVal Value As String)
        SetValue("ReportBatchNumber", Value.Trim)
      End Set
    End Property

    ''' <summary>
    ''' All four user ID list properties return the same MyParent.ReferenceLookup.UserIDs
    ''' collection, so a change made through one is seen through the others; a Nothing MyParent
    ''' raises NullReferenceException.
    ''' </summary>
    Public ReadOnly Property ADCByUserIDList() As Personnel.Collection
      Get
        Return MyParent.ReferenceLookup.UserIDs
      End Get
    End Property

    Public ReadOnly Property LoggedByUserIDList() As Personnel.Collection
      Get
        Return MyParent.ReferenceLookup.UserIDs
      End Get
    End Property

    Public ReadOnly Property PulledByUserIDList() As Personnel.Collection
      Get
        Return MyParent.ReferenceLookup.UserIDs
      End Get
    End Property

    Public ReadOnly Property QCByUserIDList() As Personnel.Collection
      Get
        Return MyParent.ReferenceLookup.UserIDs
      End Get
    End Property
#End Region

  End Class

End Namespace
