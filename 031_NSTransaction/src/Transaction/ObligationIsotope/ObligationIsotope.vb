Namespace Transaction.ObligationIsotope
Partial Public Class Collection

    Inherits NS_Material.ObligationIsotope.Collection


    ''' <summary>
    ''' Shadows the base indexer so callers get this namespace's Obj type, fetched from NSBaseItem
    ''' at the same index.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            Return Me.NSBaseItem(index)
        End Get
    End Property

    ''' <summary>
    ''' Ties this collection to the transaction isotope table instead of the material-level one.
    ''' </summary>
    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "TransactionObligationIsotope"
        End Get
    End Property

    Public Overrides ReadOnly Property TableNames() As String
        Get
            Dim pTableNames As New System.Text.StringBuilder
            ' Isotopes are the lowest level, so only their own table is listed.
            pTableNames.Append("TransactionObligationIsotope")
            ' The builder holds one name, so the result equals TableName.
            Return pTableNames.ToString
        End Get
    End Property

    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)

        ' Each row is wrapped in this namespace's Obj, which keeps the Item cast consistent.
        MyBase.Add(New Obj(row))

    End Sub

    Public Overrides Sub AddDefault()

        ' Adds nothing beyond the base default entry.
        MyBase.AddDefault()

    End Sub
    Public Overrides Sub AddNullEntry()
        ' The null entry is an empty object of the transaction isotope type.
        MyBase.Add(New Obj())
    End Sub

    Protected Overrides Sub InitPropertyMappings()
        ' No mappings are added beyond those of the base.
        MyBase.InitPropertyMappings()
    End Sub


End Class

Partial Public Class Obj

    Inherits NS_Material.ObligationIsotope.Obj

#Region "Class Level Declarations"


    Public Sub New(ByVal row As System.Data.DataRow)
        ' Used by the collection's Add; the base constructor handles the row.
        MyBase.New(row)

    End Sub

    Public Sub New()
        MyBase.New()

    End Sub


#End Region 'Class Level Declarations
End Class

End Namespace
