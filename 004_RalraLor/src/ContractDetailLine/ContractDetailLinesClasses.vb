' Holds the ContractDetailLines table as a collection of row wrappers tied to one parent contract.
' The collection maps each property name to its column and limits rows to the parent's ContractID
' through ParentCriteria. That filter is a plain equality, or a LIKE pattern on KeyFields when
' auditing. It also seeds new rows and copies data into cloned ones. Each Obj exposes one row's
' columns, upper-casing strings, and offers reference lists for its coded fields. ParentContract
' has to be set before AddDefault, because that method reads the parent's ID and name.
Imports GalnoNix
Imports RalraLor.ReferenceLookupClasses.ReferenceLookup

Namespace ContractDetailLine

   <Serializable()> _
   Public NotInheritable Class Collection
      Inherits RalraLor.TeltaLia.Collection

#Region " Class Member Declarations "
      'none
#End Region

#Region " Class Methods & Properties "

#Region " Public Methods "

      Public Sub New()
            MyBase.New()
      End Sub

      Public Sub New(ByVal p_auditFlag As Boolean)
            MyBase.New(p_auditFlag)
      End Sub

      ''' <summary>
      ''' Items come in through the Add(row) overload, which wraps each row as an Obj, so this cast
      ''' matches them.
      ''' </summary>
      Default Public ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                  Item = CType(BaseItem(index), Obj)
            End Get
      End Property

      '----Begin Property Definitions for ContractDetailLine Class
      Public Overrides ReadOnly Property TableName() As String
            Get
                  ' Must match the table name that Contract.Obj's Contract setter walks when it
                  ' propagates a renamed contract.
                  Return "ContractDetailLines"
            End Get
      End Property
      ''' <summary>
      ''' With no parent contract, the base criteria apply. Column names come from DataFieldName.
      ''' For ContractID 42 the filter reads "&lt;ContractID column&gt; = 42". Under auditing it
      ''' reads "&lt;KeyFields column&gt; Like '%&lt;ContractID column&gt;=42'", or the same pattern
      ''' followed by ";%" where a next key follows.
      ''' </summary>
      Public Overrides ReadOnly Property ParentCriteria() As String
            Get
                  If ParentContract Is Nothing Then
                        ' return the default
                        Return MyBase.ParentCriteria
                  Else
                        With ParentContract
                              ' There is no trailing wildcard after the ID in the first pattern.
                              ' So for ContractID 4, "%ContractID=4" does not match a key ending
                              ' "ContractID=42", and the ";%" form only matches when a separator
                              ' follows the 4.
                              If Me.AUDIT_FLAG Then
                                    'Audit version of column is named differently and is flagged.
                                    Return "(" & DataFieldName("KeyFields") & " Like '%" & DataFieldName("ContractID") & "=" & .ContractID & "' Or " & DataFieldName("KeyFields") & " Like '%" & DataFieldName("ContractID") & "=" & .ContractID & ";%')"
                              Else
                                     ' The ID is numeric, so it goes into the filter unquoted.
                                     Return DataFieldName("ContractID") & " = " & .ContractID.ToString
                              End If
                        End With
                  End If
            End Get
      End Property
      '----End Property Definitions for ContractDetailLine Class 
      Friend Property ParentContract() As RalraLor.Contract.Obj
            Get
                  ' Typed view of ParentObject. Nothing stays Nothing, and any parent of another
                  ' type makes the cast throw.
                  Return CType(Me.ParentObject, RalraLor.Contract.Obj)
            End Get
            Set(ByVal Value As RalraLor.Contract.Obj)
                  Me.ParentObject = Value
            End Set
      End Property

#End Region

#Region " Protected Methods "
      Protected Overloads Overrides Sub Add(ByVal row As System.Data.DataRow)
            ' Wrapping each row as an Obj keeps the casts in Item, AddDefault and Clone valid.
            Add(New Obj(row))
      End Sub

      Public Overrides Sub AddDefault()
            MyBase.AddDefault()
            ' MyBase.AddDefault appends the new entry at the end, so the last item is the one
            ' filled here. A missing ParentContract throws a NullReferenceException.
            With Me.Item(Me.Count - 1)
                  ' The ID comes from the base MaxID. The contract name is copied so it matches
                  ' the value that Contract.Obj keeps in step with its detail rows.
                  .ContractDetailLinesID = MaxID
                  .ContractID = ParentContract.ContractID
                  .Contract = ParentContract.Contract
                  ' The numeric columns start at zero, so their Decimal and Integer getters read 0
                  ' rather than converting an empty value.
                  .ElementWeight = 0
                  .IsotopeWeight = 0
                  .WeightPercent = 0
                  .Orderby = 0
            End With
      End Sub

      Public Overrides Sub AddNullEntry()
            MyBase.AddNullEntry()
            ' The entry is built with no DataRow, unlike the rows wrapped by Add(row).
            Add(New Obj)
      End Sub

      Public Overrides Sub Clone(ByRef colObject As RalraLor.TeltaLia.Obj)
            MyBase.Clone(colObject)
            Dim newObject As Obj
            ' The source has to be a ContractDetailLine.Obj, or this cast throws.
            newObject = CType(colObject, Obj)
            ' The last item is the copy's target. Only the data columns are copied here, not
            ' ContractDetailLinesID, ContractID or Contract.
            With Me.Item(Me.Count - 1)
                  .MaterialType = newObject.MaterialType
                  .ElementWeight = newObject.ElementWeight
                  .WeightPercent = newObject.WeightPercent
                  .IsotopeWeight = newObject.IsotopeWeight
                  .UnitMeasure = newObject.UnitMeasure
                  .EndUser = newObject.EndUser
                  .PurposeCode = newObject.PurposeCode
                  .DetailLines = newObject.DetailLines
                  .Orderby = newObject.Orderby
            End With
      End Sub

      Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            ' Each of the twelve property names that Obj passes to GetValue and SetValue is mapped
            ' here to a column of the same name.
            With Me.PropertyMappings
                  .Add("ContractDetailLinesID", "ContractDetailLinesID")
                  .Add("ContractID", "ContractID")
                  .Add("Contract", "Contract")
                  .Add("MaterialType", "MaterialType")
                  .Add("ElementWeight", "ElementWeight")
                  .Add("WeightPercent", "WeightPercent")
                  .Add("IsotopeWeight", "IsotopeWeight")
                  .Add("UnitMeasure", "UnitMeasure")
                  .Add("EndUser", "EndUser")
                  .Add("PurposeCode", "PurposeCode")
                  .Add("DetailLines", "DetailLines")
                  .Add("Orderby", "Orderby")
            End With
      End Sub

      Protected Function Lookup(ByVal whereClause As String) As Obj
            ' A Nothing result passes through the cast as Nothing.
            Return CType(GenericLookup(whereClause), Obj)
      End Function
      Public Function TranslateFilter(ByVal filterCriteria As String) As String
            ' Supplies ContractDetailLinesID as the key column to the base translation.
            Return MyBase.TranslateFilter(filterCriteria, "ContractDetailLinesID")
      End Function
#End Region

#End Region

   End Class

   ''' <summary>
   ''' Wraps a single ContractDetailLines row.
   ''' </summary>
   <Serializable()> _
   Public NotInheritable Class Obj
      Inherits RalraLor.TeltaLia.Obj

#Region " Class Member Declarations "
      'none
#End Region

#Region " Class Methods & Properties "

#Region " Constructors "

      'Constructor
      Public Sub New(ByVal row As System.Data.DataRow)
            MyBase.New(row)
      End Sub

      Public Sub New()
            MyBase.New()
      End Sub

#End Region 'Constructors

#Region " Public Properties "
      '----Begin Property Definitions for ContractDetailLine Class
      Public Property ContractDetailLinesID() As Integer
            Get
                  ' Numeric getters convert whatever GetValue returns. A null value that the base
                  ' does not translate would make the CType throw.
                  Return CType(GetValue("ContractDetailLinesID"), Integer)
            End Get
            Set(ByVal Value As Integer)
                  SetValue("ContractDetailLinesID", Value)
            End Set
      End Property
      Public Property ContractID() As Integer
            Get
                  Return CType(GetValue("ContractID"), Integer)
            End Get
            Set(ByVal Value As Integer)
                  SetValue("ContractID", Value)
            End Set
      End Property
      Public Property Contract() As String
            Get
                  Return CType(GetValue("Contract"), String)
            End Get
            Set(ByVal Value As String)
                  ' Unlike Contract.Obj's setter, this one changes only its own row.
                  SetValue("Contract", Value.Trim.ToUpper)
            End Set
      End Property
      Public Property MaterialType() As String
            Get
                  Return CType(GetValue("MaterialType"), String)
            End Get
            Set(ByVal Value As String)
                  ' String setters store the value trimmed and upper-cased: " abc " is stored as
                  ' "ABC". A Nothing value throws on Trim.
                  SetValue("MaterialType", Value.Trim.ToUpper)
            End Set
      End Property
      Public Property ElementWeight() As Decimal
            Get
                  Return CType(GetValue("ElementWeight"), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                  SetValue("ElementWeight", Value)
            End Set
      End Property
      Public Property WeightPercent() As Decimal
            Get
                  Return CType(GetValue("WeightPercent"), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                  SetValue("WeightPercent", Value)
            End Set
      End Property
      Public Property IsotopeWeight() As Decimal
            Get
                  Return CType(GetValue("IsotopeWeight"), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                  SetValue("IsotopeWeight", Value)
            End Set
      End Property
      Public Property UnitMeasure() As String
            Get
                  Return CType(GetValue("UnitMeasure"), String)
            End Get
            Set(ByVal Value As String)
                  SetValue("UnitMeasure", Value.Trim.ToUpper)
            End Set
      End Property
      Public Property EndUser() As String
            Get
                  Return CType(GetValue("EndUser"), String)
            End Get
            Set(ByVal Value As String)
                  SetValue("EndUser", Value.Trim.ToUpper)
            End Set
      End Property
      Public Property PurposeCode() As String
            Get
                  Return CType(GetValue("PurposeCode"), String)
            End Get
            Set(ByVal Value As String)
                  SetValue("PurposeCode", Value.Trim.ToUpper)
            End Set
      End Property
      Public Property DetailLines() As String
            Get
                  Return CType(GetValue("DetailLines"), String)
            End Get
            Set(ByVal Value As String)
                  SetValue("DetailLines", Value.Trim.ToUpper)
            End Set
      End Property
      Public Property Orderby() As Integer
            Get
                  Return CType(GetValue("Orderby"), Integer)
            End Get
            Set(ByVal Value As Integer)
                  SetValue("Orderby", Value)
            End Set
      End Property
      '----End Property Definitions for ContractDetailLine Class 
#End Region

#Region " Public Sub-Classes "

#End Region

#Region " Public Collections "

      Public ReadOnly Property EndUserList() As RalraLor.RIS.Collection
            Get
                  ' End users are drawn from the RISes collection rather than from a static-data
                  ' key.
                  EndUserList = Me.MyParent.ReferenceLookup.RISes
            End Get
      End Property
      Public ReadOnly Property MaterialTypeList() As RalraLor.MaterialType.Collection
            Get
                  MaterialTypeList = Me.MyParent.ReferenceLookup.MaterialTypes
            End Get
      End Property
      Public ReadOnly Property PurposeCodeList() As StaticData.Collection
            Get
                  ' Static-data lists are fetched again on every read, using the "PURPOSE CODE"
                  ' key here and "CON UNIT MEAS" below.
                  PurposeCodeList = Me.MyParent.ReferenceLookup.StaticDataList("PURPOSE CODE")
            End Get
      End Property
      Public ReadOnly Property UnitMeasureList() As StaticData.Collection
            Get
                  UnitMeasureList = Me.MyParent.ReferenceLookup.StaticDataList("CON UNIT MEAS")
            End Get
      End Property
#End Region

#End Region

   End Class
End Namespace
