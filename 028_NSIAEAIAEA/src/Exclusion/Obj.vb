' One exclusion record, held in a data row and read and written by column name. Integer properties
' convert the stored value with Convert.ToInt32, and date properties read through EvalDateForNull
' and write through TranslateToNull. Text setters normalise input before storing it, mostly by
' trimming and upper-casing, though some only upper-case or pad. The keys used here match the
' mappings registered by the exclusion collection, which creates these items from its rows.
Imports NS_Base.NSBase
Imports GalnoNix.Utility

Namespace Exclusion

  ''' <summary>
  ''' Exclusion class, working as object for Exclusion table
  ''' </summary>
  Public Class Obj
    Inherits NS_Base.NSBase.NSBaseObject

#Region "Constructor"
    Public Sub New(ByVal row As System.Data.DataRow)
      MyBase.New(row)
    End Sub
    Public Sub New()
      MyBase.New()
    End Sub
#End Region

#Region "Properties"
    Public Property IAEAExclusionID() As Integer
#If Not LSDUI Then
      Get
        ' Convert.ToInt32 throws on a DBNull column, so the integer properties of this class
        ' assume the column holds a value when read.
        Return Convert.ToInt32(GetValue("IAEAExclusionID"))
      End Get
      Set(ByVal Value As Integer)
        SetValue("IAEAExclusionID", Value)
      End Set
#End If
    End Property
    Public Property SeriesID() As Integer
#If Not LSDUI Then
      Get
        Return Convert.ToInt32(GetValue("SeriesID"))
      End Get
      Set(ByVal Value As Integer)
        SetValue("SeriesID", Value)
      End Set
#End If
    End Property
    Public Property VersionID() As Integer
#If Not LSDUI Then
      Get
        Return Convert.ToInt32(GetValue("VersionID"))
      End Get
      Set(ByVal Value As Integer)
        SetValue("VersionID", Value)
      End Set
#End If
    End Property
    Public Property ReportType() As String
#If Not LSDUI Then
      Get
        Return Convert.ToString(GetValue("ReportType"))
      End Get
      Set(ByVal Value As String)
        ' The value is trimmed and upper-cased before it is stored, so " ab " is saved as "AB". A
        ' Nothing value makes the Trim call throw.
        SetValue("ReportType", Value.Trim.ToUpper)
      End Set
#End If
    End Property
    Public Property IAEARIS() As String
#If Not LSDUI Then
      Get
        Return Convert.ToString(GetValue("IAEARIS"))
      End Get
      Set(ByVal Value As String)
        SetValue("IAEARIS", Value.Trim.ToUpper)
      End Set
#End If
    End Property
    Public Property IAEAReportNumber() As Integer
#If Not LSDUI Then
      Get
        Return Convert.ToInt32(GetValue("IAEAReportNumber"))
      End Get
      Set(ByVal Value As Integer)
        SetValue("IAEAReportNumber", Value)
      End Set
#End If
    End Property
    Public Property ShipperRIS() As String
#If Not LSDUI Then
      Get
        Return Convert.ToString(GetValue("ShipperRIS"))
      End Get
      Set(ByVal Value As String)
        SetValue("ShipperRIS", Value.Trim.ToUpper)
      End Set
#End If
    End Property
    Public Property ReceiverRIS() As String
#If Not LSDUI Then
      Get
        Return Convert.ToString(GetValue("ReceiverRIS"))
      End Get
      Set(ByVal Value As String)
        SetValue("ReceiverRIS", Value.Trim.ToUpper)
      End Set
#End If
    End Property
    Public Property TransferNumber() As String
#If Not LSDUI Then
      Get
        Return Convert.ToString(GetValue("TransferNumber"))
      End Get
      Set(ByVal Value As String)
        ' The value is left-padded with zeros to eight characters and upper-cased, but not
        ' trimmed, so "12a" becomes "0000012A". Input of eight characters or more is kept at its
        ' full length.
        SetValue("TransferNumber", Value.PadLeft(8, "0"c).ToUpper)
      End Set
#End If
    End Property
    Public Property CorrectionNumber() As String
#If Not LSDUI Then
      Get
        Return Convert.ToString(GetValue("CorrectionNumber"))
      End Get
      Set(ByVal Value As String)
        ' Only upper-cased, not trimmed, so surrounding spaces are stored as given.
        SetValue("CorrectionNumber", Value.ToUpper)
      End Set
#End If
    End Property
    Public Property ActionCode() As String
#If Not LSDUI Then
      Get
        Return Convert.ToString(GetValue("ActionCode"))
      End Get
      Set(ByVal Value As String)
        SetValue("ActionCode", Value.ToUpper)
      End Set
#End If
    End Property
    Public Property NumberOfLines() As Integer
#If Not LSDUI Then
      Get
        Return Convert.ToInt32(GetValue("NumberOfLines"))
      End Get
      Set(ByVal Value As Integer)
        SetValue("NumberOfLines", Value)
      End Set
#End If
    End Property
    Public Property GeneratedData() As String
#If Not LSDUI Then
      Get
        Return Convert.ToString(GetValue("GeneratedData"))
      End Get
      Set(ByVal Value As String)
        ' Like CorrectionNumber and ActionCode, this value is upper-cased without trimming, unlike
        ' mnotes and the RIS fields.
        SetValue("GeneratedData", Value.ToUpper)
      End Set
#End If
    End Property
    Public Property ActivityDate() As DateTime
#If Not LSDUI Then
      Get
        ' Reads go through EvalDateForNull and writes through TranslateToNull, the same pair
        ' CaptureDate uses, so both dates are converted the same way in each direction between
        ' DateTime and the stored value.
        Return EvalDateForNull(GetValue("ActivityDate"))
      End Get
      Set(ByVal Value As DateTime)
        SetValue("ActivityDate", TranslateToNull(Value))
      End Set
#End If
    End Property
    Public Property CaptureDate() As DateTime
#If Not LSDUI Then
      Get
        Return EvalDateForNull(GetValue("CaptureDate"))
      End Get
      Set(ByVal Value As DateTime)
        SetValue("CaptureDate", TranslateToNull(Value))
      End Set
#End If
    End Property
    Public Property ProcessPeriod() As Integer
#If Not LSDUI Then
      Get
        ' ProcessPeriod and ExclusionProcessPeriod are separate columns, and each is converted to
        ' an integer on read.
        Return Convert.ToInt32(GetValue("ProcessPeriod"))
      End Get
      Set(ByVal Value As Integer)
        SetValue("ProcessPeriod", Value)
      End Set
#End If
    End Property
    Public Property ExclusionProcessPeriod() As Integer
#If Not LSDUI Then
      Get
        Return Convert.ToInt32(GetValue("ExclusionProcessPeriod"))
      End Get
      Set(ByVal Value As Integer)
        SetValue("ExclusionProcessPeriod", Value)
      End Set
#End If
    End Property
    Public Property mnotes() As String
#If Not LSDUI Then
      Get
        Return Convert.ToString(GetValue("mnotes"))
      End Get
      Set(ByVal Value As String)
        ' Notes are trimmed and upper-cased on write, so mixed-case text is stored in upper case.
        SetValue("mnotes", Value.Trim.ToUpper)
      End Set
#End If
    End Property
#End Region

  End Class

End Namespace
