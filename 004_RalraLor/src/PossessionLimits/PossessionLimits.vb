' Defines the collection and row object for the PossessionLimits table on top of the shared
' TeltaLia base classes. The collection wraps each DataRow it adds in an Obj, and gives the base
' class the table name, the property-to-column map and RIS as the filter column. It also gives
' typed access to its entries. Each Obj property reads through GetValue and writes through
' SetValue. When the parent collection is in audit mode, reads return text parsed from the audit
' record held by the TeltaLia Obj instead of row values. String setters trim and upper-case their
' input before storing it.
#Region " PossessionLimits.vb Option Strict On option "

Option Strict On
Option Explicit On 

Imports RalraLor.TeltaLia
#End Region

Namespace PossessionLimits

    Public NotInheritable Class Collection
        Inherits RalraLor.TeltaLia.Collection

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal p_auditFlag As Boolean)
            MyBase.New(p_auditFlag)
        End Sub

        ''' <summary>
        ''' Shadows the base indexer so callers get an Obj without casting; an entry of any other
        ''' type would make the CType throw InvalidCastException.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Return CType(MyBase.BaseItem(index), Obj)
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "PossessionLimits"
            End Get
        End Property

        ''' <summary>
        ''' Each DataRow handed to this method is wrapped in a new Obj, which keeps the indexer's
        ''' cast to Obj valid for row-based entries.
        ''' </summary>
        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New Obj(row))
        End Sub

        Public Overrides Sub AddDefault()
            MyBase.AddDefault()
            ' The entry appended by the base call is taken to be the last one, so Count - 1
            ' indexes it; RIS is then set to the empty string, which the setter trims and
            ' upper-cases to itself.
            With Me.Item(Me.Count - 1)
                .RIS = ""
            End With
        End Sub

        Public Overrides Sub AddNullEntry()
            MyBase.AddNullEntry()
            ' After the base call, an Obj built with the parameterless constructor, with no
            ' DataRow, is appended.
            MyBase.Add(New Obj)
        End Sub

        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            ' Each property name maps to a column of the same name, matching the name its getter
            ' passes to GetValue. The count of entries also sizes the arrays the TeltaLia Obj
            ' fills when parsing audit text: the 18 mappings here, plus any the base adds, give at
            ' least 19 slots.
            With PropertyMappings
                .Add("RIS", "RIS")
                .Add("MaterialType", "MaterialType")
                .Add("License", "License")
                .Add("PossessionLimits", "PossessionLimits")
                .Add("WeightPercentLower", "WeightPercentLower")
                .Add("WeightPercentHigher", "WeightPercentHigher")
                .Add("DocketNumber", "DocketNumber")
                .Add("DateValid", "DateValid")
                .Add("DateExpired", "DateExpired")
                .Add("AuthorizationCode", "AuthorizationCode")
                .Add("Status", "Status")
                .Add("DateLastChanged", "DateLastChanged")
                .Add("ChangeType", "ChangeType")
                .Add("DateEffected", "DateEffected")
                .Add("AuthorizationNumber", "AuthorizationNumber")
                .Add("UserID", "UserID")
                .Add("PriorChange", "PriorChange")
                .Add("PossessionApplicability", "PossessionApplicability")
            End With
        End Sub

        ''' <summary>
        ''' Passes the where clause to the inherited GenericLookup and casts the result to this
        ''' table's Obj.
        ''' </summary>
        Protected Function Lookup(ByVal whereClause As String) As Obj
            Lookup = CType(GenericLookup(whereClause), Obj)
        End Function

        ''' <summary>
        ''' Gives RIS as the column name to the base TranslateFilter, so filter criteria for this
        ''' table are translated against RIS.
        ''' </summary>
        Public Function TranslateFilter(ByVal filterCriteria As String) As String
            TranslateFilter = MyBase.TranslateFilter(filterCriteria, "RIS")
        End Function

    End Class

    ''' <summary>
    ''' Row object for one PossessionLimits record; each property converts whatever GetValue returns
    ''' to its declared type.
    ''' </summary>
    Public NotInheritable Class Obj
        Inherits RalraLor.TeltaLia.Obj
        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

#Region "Column Definitions"

        ''' <summary>
        ''' String getters use Convert.ToString, which turns Nothing into an empty string. Setters
        ''' trim and upper-case, so ' ab ' is stored as 'AB' and a Nothing value raises
        ''' NullReferenceException.
        ''' </summary>
        Public Property RIS() As String
            Get
                RIS = System.Convert.ToString(GetValue("RIS"))
            End Get
            Set(ByVal Value As String)
                SetValue("RIS", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property MaterialType() As String
            Get
                MaterialType = System.Convert.ToString(GetValue("MaterialType"))
            End Get
            Set(ByVal Value As String)
                SetValue("MaterialType", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property License() As String
            Get
                License = System.Convert.ToString(GetValue("License"))
            End Get
            Set(ByVal Value As String)
                SetValue("License", Value.Trim.ToUpper)
            End Set
        End Property

        ''' <summary>
        ''' Decimal getters rely on Convert.ToDecimal. In audit mode GetValue returns parsed text
        ''' such as '12.5', which is parsed with the current culture; an unfilled parsed slot
        ''' (Nothing) gives 0, while a DBNull from the row raises InvalidCastException.
        ''' </summary>
        Public Property PossessionLimits() As Decimal
            Get
                PossessionLimits = System.Convert.ToDecimal(GetValue("PossessionLimits"))
            End Get
            Set(ByVal Value As Decimal)
                SetValue("PossessionLimits", Value)
            End Set
        End Property

        Public Property WeightPercentLower() As Decimal
            Get
                WeightPercentLower = System.Convert.ToDecimal(GetValue("WeightPercentLower"))
            End Get
            Set(ByVal Value As Decimal)
                SetValue("WeightPercentLower", Value)
            End Set
        End Property

        Public Property WeightPercentHigher() As Decimal
            Get
                WeightPercentHigher = System.Convert.ToDecimal(GetValue("WeightPercentHigher"))
            End Get
            Set(ByVal Value As Decimal)
                SetValue("WeightPercentHigher", Value)
            End Set
        End Property

        Public Property DocketNumber() As String
            Get
                DocketNumber = System.Convert.ToString(GetValue("DocketNumber"))
            End Get
            Set(ByVal Value As String)
                SetValue("DocketNumber", Value.Trim.ToUpper)
            End Set
        End Property

        ''' <summary>
        ''' Date getters go through Convert.ToDateTime, so parsed audit text is read with the
        ''' current culture and Nothing gives DateTime.MinValue.
        ''' </summary>
        Public Property DateValid() As Date
            Get
                DateValid = System.Convert.ToDateTime(GetValue("DateValid"))
            End Get
            Set(ByVal Value As Date)
                SetValue("DateValid", Value)
            End Set
        End Property

        Public Property DateExpired() As Date
            Get
                DateExpired = System.Convert.ToDateTime(GetValue("DateExpired"))
            End Get
            Set(ByVal Value As Date)
                SetValue("DateExpired", Value)
            End Set
        End Property

        Public Property AuthorizationCode() As String
            Get
                AuthorizationCode = System.Convert.ToString(GetValue("AuthorizationCode"))
            End Get
            Set(ByVal Value As String)
                SetValue("AuthorizationCode", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property Status() As String
            Get
                Status = System.Convert.ToString(GetValue("Status"))
            End Get
            Set(ByVal Value As String)
                SetValue("Status", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property DateLastChanged() As DateTime
            Get
                DateLastChanged = System.Convert.ToDateTime(GetValue("DateLastChanged"))
            End Get
            Set(ByVal Value As DateTime)
                SetValue("DateLastChanged", Value)
            End Set
        End Property

        Public Property ChangeType() As String
            Get
                ChangeType = System.Convert.ToString(GetValue("ChangeType"))
            End Get
            Set(ByVal Value As String)
                SetValue("ChangeType", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property DateEffected() As Date
            Get
                DateEffected = System.Convert.ToDateTime(GetValue("DateEffected"))
            End Get
            Set(ByVal Value As Date)
                SetValue("DateEffected", Value)
            End Set
        End Property

        Public Property AuthorizationNumber() As String
            Get
                AuthorizationNumber = System.Convert.ToString(GetValue("AuthorizationNumber"))
            End Get
            Set(ByVal Value As String)
                SetValue("AuthorizationNumber", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property UserID() As String
            Get
                UserID = System.Convert.ToString(GetValue("UserID"))
            End Get
            Set(ByVal Value As String)
                SetValue("UserID", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property PriorChange() As String
            Get
                PriorChange = System.Convert.ToString(GetValue("PriorChange"))
            End Get
            Set(ByVal Value As String)
                SetValue("PriorChange", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property PossessionApplicability() As String
            Get
                PossessionApplicability = System.Convert.ToString(GetValue("PossessionApplicability"))
            End Get
            Set(ByVal Value As String)
                SetValue("PossessionApplicability", Value.Trim.ToUpper)
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Casts the inherited Parent to this namespace's Collection; an Obj whose parent is
        ''' another collection type would throw InvalidCastException here.
        ''' </summary>
        Friend ReadOnly Property MyParent() As Collection
            Get
                MyParent = CType(Parent, Collection)
            End Get
        End Property
    End Class 'Obj

End Namespace
