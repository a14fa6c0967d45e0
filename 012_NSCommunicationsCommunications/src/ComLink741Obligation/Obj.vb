' Wraps one ComLink741Obligation DataRow and exposes its columns as typed properties, read with
' GetValue and written with SetValue. Keys and weights are plain Integer and Double, so a DBNull
' in those columns makes the getters throw. Code columns are trimmed and upper-cased on write.
' Action codes, TI codes and account lists come from the owning Collection's ReferenceLookup, so
' those members need the object to belong to a Collection.
Imports NS_Base

Namespace ComLink741Obligation
Public Class Obj
  Inherits NSBase.NSBaseObject

  ''' <summary>
  ''' Called by Collection.Add for each loaded row.
  ''' </summary>
  Public Sub New(ByVal row As DataRow)
    MyBase.New(row)
  End Sub

  Public Sub New()
  End Sub

#Region "ComLink741Obligation Class Implementation"
  'Structure Obj Class

  Public Property HeaderId() As Integer
    Get
      Return (Convert.ToInt32(Me.GetValue("HeaderId")))
    End Get
    Set(ByVal Value As Integer)
      Me.SetValue("HeaderId", Value)
    End Set
  End Property

  Public Property VersionID() As Integer
    Get
      Return (Convert.ToInt32(Me.GetValue("VersionID")))
    End Get
    Set(ByVal Value As Integer)
      Me.SetValue("VersionID", Value)
    End Set
  End Property

  Public Property ObligationID() As Integer
    Get
      Return (Convert.ToInt32(Me.GetValue("ObligationID")))
    End Get
    Set(ByVal Value As Integer)
      Me.SetValue("ObligationID", Value)
    End Set
  End Property

  Public Property LineNumber() As Integer
    Get
      Return (Convert.ToInt32(Me.GetValue("LineNumber")))
    End Get
    Set(ByVal Value As Integer)
      Me.SetValue("LineNumber", Value)
    End Set
  End Property

  Public Property CountryOfObligation() As String
    Get
      Return (Convert.ToString(Me.GetValue("CountryOfObligation")))
    End Get
    Set(ByVal Value As String)
      ' Country codes are stored in one form: " gb " becomes "GB". Value must not be Nothing,
      ' because Trim is called on it.
      Me.SetValue("CountryOfObligation", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property MaterialType() As String
    Get
      Return (Convert.ToString(Me.GetValue("MaterialType")))
    End Get
    Set(ByVal Value As String)
      ' MaterialType and GenericMaterialType follow the same trim and upper-case rule.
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

#End Region
  ''' <summary>
  ''' This is Nothing when the object is not in a Collection, and every list property below then
  ''' fails.
  ''' </summary>
  Public ReadOnly Property MyParent() As Collection
    Get
      Return (CType(Me.Parent, Collection))
    End Get
  End Property

  ''' <summary>
  ''' An in-memory flag only; it has no column mapping.
  ''' </summary>
  Private mvarClose As Boolean
  Public Property Close() As Boolean
    Get
      Return (Me.mvarClose)
    End Get
    Set(ByVal Value As Boolean)
      Me.mvarClose = Value
    End Set
  End Property

#Region "Static Data"

  ''' <summary>
  ''' Looks up static data by the key "ACTION CODES"; TICodeList does the same with "TI CODES".
  ''' </summary>
  Public ReadOnly Property ActionCodeList() As RalraLor.StaticData.Collection
    Get
      Return (MyParent.ReferenceLookup.StaticDataList("ACTION CODES"))
    End Get
  End Property
  Public ReadOnly Property TICodeList() As RalraLor.StaticData.Collection
    Get
      Return (MyParent.ReferenceLookup.StaticDataList("TI CODES"))
    End Get
  End Property

#End Region

#Region "RIS"
  ''' <summary>
  ''' ForAccountList and ToAccountList both return the lookup's RISes collection, so both draw on
  ''' the same entries.
  ''' </summary>
  Public ReadOnly Property ForAccountList() As RalraLor.RIS.Collection
    Get
      Return (MyParent.ReferenceLookup.RISes)
    End Get
  End Property
  Public ReadOnly Property ToAccountList() As RalraLor.RIS.Collection
    Get
      Return (MyParent.ReferenceLookup.RISes)
    End Get
  End Property

#End Region

  ''' <summary>
  ''' Delete and UnDelete pass straight through to the base class.
  ''' </summary>
  Public Overrides Sub Delete()
    MyBase.Delete()
  End Sub

  Public Overrides Sub UnDelete()
    MyBase.UnDelete()
  End Sub

  Public Sub LogError(ByVal ErrorID As Integer, ByVal LineNumber As Integer, ByVal MaterialID As Integer, ByVal lErrorCode As String)
  End Sub
#Region "Class Specific"

  ''' <summary>
  ''' Only code in this assembly can change mvarSetEditable, which starts False.
  ''' </summary>
  Friend Sub SetEditable()
    mvarSetEditable = True
  End Sub

  Friend Sub SetNonEditable()
    mvarSetEditable = False
  End Sub

  Private mvarSetEditable As Boolean = False

#End Region
End Class
End Namespace
