' Process detail rows stored in the MaterialBalanceProcessDetail table. Each row is always
' editable and can describe its error by looking up its ErrorID in the MaterialBalanceErrorCode
' table of the owning collection's data.
Imports ObvoTix.Base
Imports NS_Base.NSBase
Imports NS_Utility.Utility
Namespace ProcessDetail

    Public Class Collection
        Inherits NS_Material.ProcessDetail.Collection

        Public Sub New()
            MyBase.new()
        End Sub

#Region "Public functions"

        ''' <summary>
        ''' Shadows the base indexer to return the local Obj created by Add(row) and AddNullEntry.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Return CType(MyBase.NSBaseItem(index), Obj)
            End Get
        End Property

#End Region

#Region "Protected Functions"

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "MaterialBalanceProcessDetail"
            End Get
        End Property

        Public Overrides ReadOnly Property TableNames() As String
            Get
                Return "MaterialBalanceProcessDetail"
            End Get
        End Property

        Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
            Add(New Obj(row))
        End Sub

        ''' <summary>
        ''' Defaults and mappings are left as the base detail collection defines them.
        ''' </summary>
        Public Overrides Sub AddDefault()
            MyBase.AddDefault()
        End Sub

        Public Overrides Sub AddNullEntry()
            Add(New Obj())
        End Sub

        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
        End Sub

#End Region

    End Class

    Public Class Obj
        Inherits NS_Material.ProcessDetail.Obj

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

        Public ReadOnly Property ErrorDescription() As String
            Get
                Dim drs() As DataRow
                ' Only the first matching error row is used: the loop returns on its first pass,
                ' joining the trimmed ShortDescription and Description with a space. For example,
                ' 'W1' and 'Low' give 'W1 Low'. With no matching row the result is an empty
                ' string.
                drs = MyParent.Data.Tables("MaterialBalanceErrorCode").Select("ErrorID = " & ErrorID)
                For Each dr As DataRow In drs
                    Return Trim(dr("ShortDescription").ToString) & " " & Trim(dr("Description").ToString)
                Next
                Return ""
            End Get
        End Property

#End Region


    End Class


End Namespace
