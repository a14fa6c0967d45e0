' Report-date entries offered for deletion. Each Obj is always editable and carries a
' DeleteMaterialBalance choice held in a private field. The collection maps a
' DeleteMaterialBalance column, but the Obj property reads and writes its field rather than the
' row.
Imports ObvoTix.Base
Imports NS_Base.NSBase
Imports NS_Utility.Utility
Imports GalnoNix.Utility

Namespace MaterialBalanceDelete

    Public Class Collection
        Inherits MaterialBalance.ReportDate.Collection

#Region "Public Functions"

        ''' <summary>
        ''' Shadows the base indexer to return the local Obj that Add(row) and AddNullEntry create.
        ''' </summary>
        Default Shadows ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Return CType(MyBase.BaseItem(index), Obj)
            End Get
        End Property

#End Region

#Region "Protected Functions"

        Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
            Add(New Obj(row))
        End Sub

        Public Overrides Sub AddNullEntry()
            Add(New Obj())
        End Sub

        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With PropertyMappings
                .Add("DeleteMaterialBalance", "DeleteMaterialBalance")
            End With
        End Sub

#End Region

    End Class

    Public Class Obj
        Inherits MaterialBalance.ReportDate.Obj

        Dim mvarClose As Boolean

        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        Public Sub New()
        End Sub

#Region "Public Properties"

        Public Overrides ReadOnly Property Editable() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Starts as False for every new Obj, since its backing Boolean field is never initialised
        ''' from the row.
        ''' </summary>
        Public Property DeleteMaterialBalance() As Boolean
            Get
                Return mvarClose
            End Get
            Set(ByVal value As Boolean)
                mvarClose = value
            End Set
        End Property

#End Region


    End Class

End Namespace
