Imports NS_Base

Namespace ComTransitMatchMass
''' <summary>
''' One transfer-matching mass record. It carries account, transfer, material and weight data plus
''' links to series, version, material, obligation and header.
''' </summary>
Public Class Obj
  Inherits NSBase.NSBaseObject

  ''' <summary>
  ''' Hands the row to the base constructor. Every property below reads and writes through the base
  ''' GetValue and SetValue, using its own name as the key, so the key strings there must stay the
  ''' same as the property names.
  ''' </summary>
  Public Sub New(ByVal row As DataRow)
    MyBase.New(row)
  End Sub

  ''' <summary>
  ''' Runs only the base parameterless constructor. No values are set, so a getter such as
  ''' ProcessPeriod or SeriesId throws until its key holds something that can be converted.
  ''' </summary>
  Public Sub New()
  End Sub

#Region "ComTransitMatchMass Class Implementation"
  'Structure Obj Class

  Public Property ShipperRIS() As String
    Get
      ' Convert.ToString turns both DBNull and Nothing into "", so the text getters never return
      ' Nothing.
      Return (Convert.ToString(Me.GetValue("ShipperRIS")))
    End Get
    Set(ByVal Value As String)
      ' All text setters trim and upper-case, e.g. " x12 " becomes "X12". A Nothing value throws
      ' NullReferenceException, so use "" for blank.
      Me.SetValue("ShipperRIS", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property ReceiverRIS() As String
    Get
      Return (Convert.ToString(Me.GetValue("ReceiverRIS")))
    End Get
    Set(ByVal Value As String)
      Me.SetValue("ReceiverRIS", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property TransferNumber() As String
    Get
      Return (Convert.ToString(Me.GetValue("TransferNumber")))
    End Get
    Set(ByVal Value As String)
      Me.SetValue("TransferNumber", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property CorrectionNumber() As String
    Get
      Return (Convert.ToString(Me.GetValue("CorrectionNumber")))
    End Get
    Set(ByVal Value As String)
      Me.SetValue("CorrectionNumber", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property ActionCode() As String
    Get
      Return (Convert.ToString(Me.GetValue("ActionCode")))
    End Get
    Set(ByVal Value As String)
      Me.SetValue("ActionCode", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property LineNumber() As Integer
    Get
      ' Convert.ToInt32 returns 0 for Nothing but throws InvalidCastException for DBNull. A stored
      ' string such as "12" is parsed, and 12 comes back.
      Return (Convert.ToInt32(Me.GetValue("LineNumber")))
    End Get
    Set(ByVal Value As Integer)
      ' The numeric setters store the value as given, with no trimming or range check, so a
      ' LineNumber of 0 or a negative number is kept.
      Me.SetValue("LineNumber", Value)
    End Set
  End Property

  Public Property MaterialType() As String
    Get
      Return (Convert.ToString(Me.GetValue("MaterialType")))
    End Get
    Set(ByVal Value As String)
      Me.SetValue("MaterialType", Value.Trim.ToUpper)

    End Set
  End Property

  Public Property GenericMaterialType() As String
    Get
      Return (Convert.ToString(Me.GetValue("GenericMaterialType")))
    End Get
    Set(ByVal Value As String)
      Me.SetValue("GenericMaterialType", Value.Trim.ToUpper)

    End Set
  End Property

  Public Property BatchNumber() As String
    Get
      Return (Convert.ToString(Me.GetValue("BatchNumber")))
    End Get
    Set(ByVal Value As String)
      Me.SetValue("BatchNumber", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property CountryOfObligation() As String
    Get
      Return (Convert.ToString(Me.GetValue("CountryOfObligation")))
    End Get
    Set(ByVal Value As String)
      Me.SetValue("CountryOfObligation", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property ElementWeight() As Double
    Get
      Return (Convert.ToDouble(Me.GetValue("ElementWeight")))
    End Get
    Set(ByVal Value As Double)
      Me.SetValue("ElementWeight", Value)
    End Set
  End Property

  Public Property IsotopeWeight() As Double
    Get
      Return (Convert.ToDouble(Me.GetValue("IsotopeWeight")))
    End Get
    Set(ByVal Value As Double)
      Me.SetValue("IsotopeWeight", Value)
    End Set
  End Property

  Public Property IsotopeWeightPercent() As Double
    Get
      Return (Convert.ToDouble(Me.GetValue("IsotopeWeightPercent")))
    End Get
    Set(ByVal Value As Double)
      ' The value is stored as given, and no check relates it to ElementWeight or IsotopeWeight. A
      ' value of 150 is kept unchanged.
      Me.SetValue("IsotopeWeightPercent", Value)
    End Set
  End Property

  Public Property ActivityDate() As Date
    Get
      ' The date goes through a string in the current culture and back. A DBNull column gives ""
      ' and CDate throws InvalidCastException. Fractions of a second are lost in the default
      ' string form.
      Return (CDate(Convert.ToString(Me.GetValue("ActivityDate"))))
    End Get
    Set(ByVal Value As Date)
      ' The Date is stored as a Date. Only the getter goes through a string, so reading it back
      ' can drop fractions of a second.
      Me.SetValue("ActivityDate", Value)
    End Set
  End Property

  Public Property ProcessPeriod() As Integer
    Get
      ' Read as text, then CInt: a stored 12 becomes "12" and then 12. A DBNull column becomes ""
      ' and throws InvalidCastException.
      Return (CInt(Convert.ToString(Me.GetValue("ProcessPeriod"))))
    End Get
    Set(ByVal Value As Integer)
      Me.SetValue("ProcessPeriod", Value)
    End Set
  End Property

  Public Property SeriesId() As Integer
    Get
      ' This getter uses the same text-then-CInt path as ProcessPeriod. Nothing and DBNull both
      ' become "", and CInt then throws InvalidCastException instead of returning 0.
      Return (CInt(Convert.ToString(Me.GetValue("SeriesId"))))
    End Get
    Set(ByVal Value As Integer)
      Me.SetValue("SeriesId", Value)
    End Set
  End Property

  Public Property VersionId() As Integer
    Get
      Return (CInt(Convert.ToString(Me.GetValue("VersionId"))))
    End Get
    Set(ByVal Value As Integer)
      Me.SetValue("VersionId", Value)
    End Set
  End Property

  Public Property MaterialId() As Integer
    Get
      Return (CInt(Convert.ToString(Me.GetValue("MaterialId"))))
    End Get
    Set(ByVal Value As Integer)
      Me.SetValue("MaterialId", Value)
    End Set
  End Property

  Public Property ObligationId() As Integer
    Get
      Return (CInt(Convert.ToString(Me.GetValue("ObligationId"))))
    End Get
    Set(ByVal Value As Integer)
      Me.SetValue("ObligationId", Value)
    End Set
  End Property

  Public Property HeaderId() As Integer
    Get
      ' HeaderId uses Convert.ToInt32 directly, unlike the other Id getters. Nothing gives 0, and
      ' DBNull still throws.
      Return (Convert.ToInt32(Me.GetValue("HeaderId")))
    End Get
    Set(ByVal Value As Integer)
      Me.SetValue("HeaderId", Value)
    End Set
  End Property

#End Region
  ''' <summary>
  ''' Returns Nothing when the record is not held by a collection.
  ''' </summary>
  Public ReadOnly Property MyParent() As Collection
    Get
      ' CType returns Nothing when Parent is Nothing. It throws InvalidCastException when Parent
      ' holds an object that is not a Collection.
      Return (CType(Me.Parent, Collection))
    End Get
  End Property

  ''' <summary>
  ''' Always True, whatever SetEditable or SetNonEditable last set.
  ''' </summary>
  Public Overrides ReadOnly Property Editable() As Boolean
    Get
      Return (True)
    End Get
  End Property

  Public Overrides Sub Delete()
    ' Adds nothing to the base Delete. The override exists only as the place to put
    ' record-specific deletion steps.
    MyBase.Delete()
  End Sub

  Public Overrides Sub UnDelete()
    ' Adds nothing to the base UnDelete. It mirrors Delete so that the two can be extended as a
    ' pair.
    MyBase.UnDelete()
  End Sub

  ''' <summary>
  ''' The body is empty, so a call has no effect and all four arguments are discarded. Callers get
  ''' no logging from it.
  ''' </summary>
  Public Sub LogError(ByVal ErrorID As Integer, ByVal LineNumber As Integer, ByVal MaterialID As Integer, ByVal lErrorCode As String)
  End Sub
#Region "Class Specific"

  Friend Sub SetEditable()
    ' Because this is Friend, only code in the same assembly can change the flag. It has no effect
    ' on the Editable property.
    mvarSetEditable = True
  End Sub

  Friend Sub SetNonEditable()
    mvarSetEditable = False
  End Sub

  ''' <summary>
  ''' Starts as False for both constructors. It changes only through SetEditable and SetNonEditable.
  ''' </summary>
  Private mvarSetEditable As Boolean = False

#End Region
End Class
End Namespace
