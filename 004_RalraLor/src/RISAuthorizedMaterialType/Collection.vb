' Holds the material types authorized for one RIS under one of three purposes, chosen by the enum
' passed to the constructor. That choice selects the table name, the material-type list each item
' offers, and the filter translation. ParentCriteria narrows a load to the parent RIS's rows, and
' uses a pattern over KeyFields instead when the audit flag is set. AddDefault copies the parent's
' RIS into each new entry, so ParentRIS must be set before it is called.
Imports System.ComponentModel
Imports LSBase
Imports LSUtility
Imports RalraLor.TeltaLia

Namespace RISAuthorizedMaterialType
    Public NotInheritable Class Collection
        Inherits TeltaLia.Collection

        ''' <summary>
        ''' Set only by the constructors and never changed afterwards, so one collection always
        ''' works against a single table.
        ''' </summary>
        Private mvarMaterialTypeAuthorizedFor As MaterialTypeAuthorizedFor_Enum

        ''' <summary>
        ''' Calls the base's parameterless constructor implicitly, so the audit flag keeps whatever
        ''' value the base sets.
        ''' </summary>
        Public Sub New(ByVal MaterialTypeAuthorizedFor As MaterialTypeAuthorizedFor_Enum)
            mvarMaterialTypeAuthorizedFor = MaterialTypeAuthorizedFor
        End Sub

        Public Sub New(ByVal p_auditFlag As Boolean, ByVal MaterialTypeAuthorizedFor As MaterialTypeAuthorizedFor_Enum)
            MyBase.New(p_auditFlag)
            mvarMaterialTypeAuthorizedFor = MaterialTypeAuthorizedFor
        End Sub

        Public ReadOnly Property CollectionType() As MaterialTypeAuthorizedFor_Enum
            Get
                Return mvarMaterialTypeAuthorizedFor
            End Get
        End Property

        ''' <summary>
        ''' CType throws InvalidCastException if an entry is not a RISAuthorizedMaterialType.Obj;
        ''' Add and AddNullEntry only insert that type.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Item = CType(BaseItem(index), Obj)
            End Get
        End Property

        ''' <summary>
        ''' A value outside the enum yields an empty name.
        ''' </summary>
        Public Overrides ReadOnly Property TableName() As String
            Get
                ' Each purpose maps to its own table, and all three are read through the same two
                ' column mappings.
                Select Case mvarMaterialTypeAuthorizedFor
                    Case MaterialTypeAuthorizedFor_Enum.Inventory
                        Return "RISMaterialTypeInventory"
                    Case MaterialTypeAuthorizedFor_Enum.MaterialBalance
                        Return "RISMaterialTypeMaterialBalance"
                    Case MaterialTypeAuthorizedFor_Enum.Transaction
                        Return "RISMaterialTypeTransaction"
                    Case Else
                        Return ""
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Declared Friend, so only this assembly can set the parent. Reading it returns Nothing
        ''' when no parent is set, and throws InvalidCastException if ParentObject holds another
        ''' type.
        ''' </summary>
        Friend Property ParentRIS() As RIS.Obj
            Get
                Return CType(ParentObject, RIS.Obj)
            End Get
            Set(ByVal Value As RIS.Obj)
                ParentObject = Value
            End Set
        End Property

        ''' <summary>
        ''' With no parent RIS the base criteria apply. Otherwise, for RIS "ABC", the normal filter
        ''' is RIS = 'ABC' and the audit filter is KeyFields Like '%RIS=ABC', or '%RIS=ABC;%' where a
        ''' next key follows. Both column names are passed through DataFieldName.
        ''' </summary>
        Public Overrides ReadOnly Property ParentCriteria() As String
            Get
                If ParentRIS Is Nothing Then
                    Return MyBase.ParentCriteria
                Else
                    With ParentRIS
                        If AUDIT_FLAG Then
                            Return "(" + DataFieldName("KeyFields") + " Like " + "'%" + DataFieldName("RIS") + "=" + .RIS + "' Or " + DataFieldName("KeyFields") + " Like " + "'%" + DataFieldName("RIS") + "=" + .RIS + ";%')"
                        Else
                            Return DataFieldName("RIS") + " = '" + .RIS + "'"
                        End If
                    End With
                End If
            End Get
        End Property

#Region "Collection Overrides"
        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New Obj(row))
        End Sub

        ''' <summary>
        ''' Relies on the base having appended the new entry as the last item. ParentRIS must be
        ''' set, because reading .RIS on Nothing throws NullReferenceException. MaterialType starts
        ''' as "".
        ''' </summary>
        Public Overrides Sub AddDefault()
            MyBase.AddDefault()

            With Item(Count - 1)
                .RIS = ParentRIS.RIS
                .MaterialType = ""
            End With
        End Sub
        ''' <summary>
        ''' The base call runs first, then an empty Obj with no row is appended.
        ''' </summary>
        Public Overrides Sub AddNullEntry()
            MyBase.AddNullEntry()
            MyBase.Add(New Obj)
        End Sub

        ''' <summary>
        ''' The base call is expected to append the new entry, which then receives the source's two
        ''' values. colObject must be a RISAuthorizedMaterialType.Obj, or the cast throws.
        ''' </summary>
        Public Overrides Sub Clone(ByRef colObject As RalraLor.TeltaLia.Obj)
            MyBase.Clone(colObject)

            Dim aRISAuthorizedMaterialType As Obj = CType(colObject, Obj)
            With Item(Count - 1)
                .MaterialType = aRISAuthorizedMaterialType.MaterialType
                .RIS = aRISAuthorizedMaterialType.RIS
            End With
        End Sub

        ''' <summary>
        ''' Maps the two property names to columns of the same name; this mapping is used whichever
        ''' of the three tables is selected.
        ''' </summary>
        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()

            With PropertyMappings
                .Add("RIS", "RIS")
                .Add("MaterialType", "MaterialType")
            End With
        End Sub

        Protected Overloads Function Lookup(ByVal whereClause As String) As Obj
            Lookup = CType(GenericLookup(whereClause), Obj)
        End Function
        ''' <summary>
        ''' All three purposes translate against the MaterialType column; a value outside the enum
        ''' returns "".
        ''' </summary>
        Public Function TranslateFilter(ByVal filterCriteria As String) As String
            Select Case mvarMaterialTypeAuthorizedFor
                Case MaterialTypeAuthorizedFor_Enum.Inventory
                    Return MyBase.TranslateFilter(filterCriteria, "MaterialType")
                Case MaterialTypeAuthorizedFor_Enum.MaterialBalance
                    Return MyBase.TranslateFilter(filterCriteria, "MaterialType")
                Case MaterialTypeAuthorizedFor_Enum.Transaction
                    Return MyBase.TranslateFilter(filterCriteria, "MaterialType")
            End Select
            Return ""
        End Function

#End Region

        ''' <summary>
        ''' The members have the implicit values Transaction = 0, MaterialBalance = 1 and Inventory
        ''' = 2, so reordering them changes the underlying numbers.
        ''' </summary>
        Public Enum MaterialTypeAuthorizedFor_Enum
            Transaction
            MaterialBalance
            Inventory
        End Enum
    End Class
End Namespace
