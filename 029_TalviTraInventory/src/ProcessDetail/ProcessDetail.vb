' Binds process detail records to the InventoryProcessDetail table. It filters them by the
' ProcessID of the owning inventory process when one is set, and falls back to the base criteria
' otherwise. Each detail item can build a readable error text by looking up its ErrorID in the
' InventoryErrorCode table of the parent's data set.
Namespace ProcessDetail
Public Class Collection
    Inherits NS_Material.ProcessDetail.Collection

    Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            Return MyBase.Item(index)
        End Get
    End Property

    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "InventoryProcessDetail"
        End Get
    End Property

    Public Overrides ReadOnly Property TableNames() As String
        Get
            Return "InventoryProcessDetail"
        End Get
    End Property

    Public Overrides ReadOnly Property ParentCriteria() As String
        Get
            If ParentProcess Is Nothing Then
                Return MyBase.ParentCriteria
            Else
                With ParentProcess
                    ' For a parent process with ProcessID 15, the filter becomes the mapped column
                    ' name followed by " = 15".
                    Return DataFieldName("ProcessID") & " = " & .ProcessID
                End With
            End If
        End Get
    End Property
    Protected Overrides Sub Add(ByVal row As DataRow)
        MyBase.Add(New Obj(row))
    End Sub

    Public Overrides Sub AddDefault()
        ' Adds nothing beyond the base behaviour.
        MyBase.AddDefault()
    End Sub

    Public Overrides Sub AddNullEntry()
        Add(New Obj)
    End Sub

    Protected Overrides Sub InitPropertyMappings()
        MyBase.InitPropertyMappings()

    End Sub

    ''' <summary>
    ''' Setting this assigns ParentObject, which ParentCriteria reads to narrow the rows to one
    ''' process.
    ''' </summary>
    Friend Property ParentProcess() As Process.Obj
        Get
            Return ParentObject
        End Get
        Set(ByVal Value As Process.Obj)
            ParentObject = Value
        End Set
    End Property

End Class

Public Class Obj
    Inherits NS_Material.ProcessDetail.Obj

    Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    Sub New()
        MyBase.New()
    End Sub

    Public Overrides ReadOnly Property Editable() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property ErrorDescription() As String
        Get
            Dim row As DataRow
            Dim rows() As DataRow

            ' The lookup needs an InventoryErrorCode table in the parent collection's data set.
            rows = MyParent.Data.Tables("InventoryErrorCode").Select("ErrorID = " & ErrorID)

            For Each row In rows
                With row
                    ' The loop returns on the first match: ShortDescription "E7" and Description
                    ' "Bad count" give "E7 Bad count".
                    Return Trim(.Item("ShortDescription").ToString) & " " & Trim(.Item("Description").ToString)
                End With
            Next

            ' An ErrorID with no matching code row yields an empty string.
            Return ""
        End Get
    End Property


End Class
End Namespace
