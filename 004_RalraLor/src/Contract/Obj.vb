' Wraps one row of the Contract table and reads and writes its columns through the base GetValue
' and SetValue. String setters trim and upper-case the value before storing it. The Contract
' setter also writes the new name into each ContractDetailLines row in the parent collection's
' DataSet that carries the same ContractID. Detail lines are exposed as a child collection, built
' on first use, that shares the parent's DataSet, error collection and audit flag. Delete and
' UnDelete cascade to that collection, and the lookup lists come from the parent's
' ReferenceLookup.
Imports GalnoNix
Imports RalraLor.ReferenceLookupClasses.ReferenceLookup

Namespace Contract
Public NotInheritable Class Obj
      Inherits RalraLor.TeltaLia.Obj
#Region " Class Data & Declarations "
'---------------------------------------------------------------------------------------
' Class: Obj
'
' Description: Provides a class to contain either a single row or 
'              the currently qualified record for the Contract Table.
'---------------------------------------------------------------------------------------

      Private mvarContractDetailLines As RalraLor.ContractDetailLine.Collection 'local copy

#End Region
#Region " Class Methods & Properties "

#Region " Constructors "

      'Constructor
      Public Sub New(ByVal row As System.Data.DataRow)
            MyBase.New(Row)
      End Sub

      Public Sub New()
            MyBase.New()
      End Sub

#End Region 'Constructors

#Region " Public Properties "
      '----Begin Property Definitions for Contract Class 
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
                  Dim row As System.Data.DataRow
                  ' MyParent must be a Contract.Collection whose DataSet holds a
                  ' ContractDetailLines table; otherwise the cast or the Rows access throws before
                  ' anything is written.
                  For Each row In CType(MyParent, RalraLor.Contract.Collection).Data.Tables("ContractDetailLines").Rows
                        ' With ContractID 42 and a new value of " abc ", every detail row whose
                        ' ContractID is 42 gets "ABC", and so does this row, which keeps the
                        ' copied name in step. A Nothing value throws on Trim.
                        If CType(row("ContractID"), Integer) = ContractID Then
                              row("Contract") = Value.Trim.ToUpper
                        End If
                  Next
                  SetValue("Contract", Value.Trim.ToUpper)
            End Set
      End Property
      Public Property PowerCeiling() As String
            Get
                  Return CType(GetValue("PowerCeiling"), String)
            End Get
            Set(ByVal Value As String)
                  SetValue("PowerCeiling", Value.Trim.ToUpper)
            End Set
      End Property
      Public Property AuthorizedDate() As Date
            Get
                  ' Conversion between a stored null and a Date happens in the paired helpers,
                  ' EvalDateForNull on read and TranslateToNull on write, not here.
                  Return Utility.EvalDateForNull(GetValue("AuthorizedDate"))
            End Get
            Set(ByVal Value As Date)
                  SetValue("AuthorizedDate", Utility.TranslateToNull(Value))
            End Set
      End Property
      Public Property ExpirationDate() As Date
            Get
                  Return Utility.EvalDateForNull(GetValue("ExpirationDate"))
            End Get
            Set(ByVal Value As Date)
                  SetValue("ExpirationDate", Utility.TranslateToNull(Value))
            End Set
      End Property
      Public Property Status() As String
            Get
                  Return CType(GetValue("Status"), String)
            End Get
            Set(ByVal Value As String)
                  SetValue("Status", Value.Trim.ToUpper)
            End Set
      End Property
      Public Property Comments() As String
            Get
                  Return CType(GetValue("Comments"), String)
            End Get
            Set(ByVal Value As String)
                  SetValue("Comments", Value.Trim.ToUpper)
            End Set
      End Property
      '----End Property Definitions for Contract Class 
#End Region

#Region " Public Sub-Classes "
      Public ReadOnly Property ContractDetailLines() As RalraLor.ContractDetailLine.Collection
            Get
                  ' The collection is built only once for each object. Later reads return the
                  ' cached instance without filtering or refreshing it again.
                  If mvarContractDetailLines Is Nothing Then
                        ' The parent's audit flag selects which filter form the child's
                        ' ParentCriteria produces.
                        mvarContractDetailLines = New RalraLor.ContractDetailLine.Collection(Me.MyParent.AUDIT_FLAG)
                        With mvarContractDetailLines
                              ' point the child collection to the same error collection
                              .Errors = MyParent.Errors
                              ' The child's ParentCriteria reads this object through
                              ' ParentContract to filter by ContractID. With no parent set, it
                              ' falls back to the base criteria.
                              .ParentObject = Me
                              ' Shares the parent's DataSet, so the child sees the same
                              ' ContractDetailLines rows that the Contract setter edits.
                              .AssignDataSet(MyParent.Data)
                              .SetFilterCriteria()
                              .Refresh(False)
                        End With
                  End If
                  Return mvarContractDetailLines
            End Get
      End Property
#End Region

#Region " Public Collections "

      Public ReadOnly Property PowerCeilingList() As StaticData.Collection
            Get
                  ' Looked up again on every read, using the "CON POWER CEILING" key.
                  PowerCeilingList = Me.MyParent.ReferenceLookup.StaticDataList("CON POWER CEILING")
            End Get
      End Property
      Public ReadOnly Property StatusList() As StaticData.Collection
            Get
                  StatusList = Me.MyParent.ReferenceLookup.StaticDataList("CON STATUS")
            End Get
      End Property
#End Region

#Region " Public Methods "
      Public Overrides Sub Delete()
            MyBase.Delete()
            ' Reading ContractDetailLines here may first build and load the child collection. Its
            ' lines are then deleted along with the contract, and UnDelete reverses both in the
            ' same order.
            ContractDetailLines.Delete()
      End Sub

      Public Overrides Sub UnDelete()
            MyBase.UnDelete()
            ContractDetailLines.UnDelete()
      End Sub

#End Region

#End Region

End Class
End Namespace
