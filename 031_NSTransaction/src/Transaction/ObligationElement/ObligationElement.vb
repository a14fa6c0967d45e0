' Transaction-side wrappers for obligation elements. The collection keeps the material base
' behaviour but points at the transaction tables, and Add turns each data row into a transaction
' element object. Each element hands out its isotopes as a transaction isotope collection.
Namespace Transaction.ObligationElement
Partial Public Class Collection

    Inherits NS_Material.ObligationElement.Collection


    ''' <summary>
    ''' Returns the base item typed as this namespace's Obj, relying on the stored entries being of
    ''' that type.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            Return Me.NSBaseItem(index)
        End Get
    End Property

    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "TransactionObligationElement"
        End Get
    End Property

    ''' <summary>
    ''' Builds a comma-separated list: "TransactionObligationElement, TransactionObligationIsotope".
    ''' </summary>
    Public Overrides ReadOnly Property TableNames() As String
        Get
            Dim pTableNames As New System.Text.StringBuilder
            pTableNames.Append("TransactionObligationElement")
            pTableNames.Append(", TransactionObligationIsotope")
            Return pTableNames.ToString
        End Get
    End Property

    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)

        MyBase.Add(New Obj(row))

    End Sub

    Public Overrides Sub AddDefault()

        MyBase.AddDefault()

    End Sub
    Public Overrides Sub AddNullEntry()
        ' The null entry is an empty object of the transaction element type.
        MyBase.Add(New Obj())
    End Sub

    Protected Overrides Sub InitPropertyMappings()
        MyBase.InitPropertyMappings()
        With Me.PropertyMappings
        End With
    End Sub


End Class

Partial Public Class Obj

    Inherits NS_Material.ObligationElement.Obj

#Region "Class Level Declarations"


    Public Sub New(ByVal row As System.Data.DataRow)
        MyBase.New(row)

    End Sub

    Public Sub New()
        MyBase.New()

    End Sub


#End Region 'Class Level Declarations

    Public Overrides ReadOnly Property ObligationIsotopes As NS_Material.ObligationIsotope.Collection
        Get
            ' The first access stores a transaction isotope collection in the base field and
            ' returns the base property's result; later reads return the stored collection.
            If mvarObligationIsotopes Is Nothing Then
                mvarObligationIsotopes = New NS_Transaction.Transaction.ObligationIsotope.Collection
                Return MyBase.ObligationIsotopes
            End If
            Return mvarObligationIsotopes
        End Get
    End Property
    Public ReadOnly Property TransactionObligationIsotopes As NS_Transaction.Transaction.ObligationIsotope.Collection
        Get
            ' Narrows implicitly to the transaction collection type, so it depends on the stored
            ' collection being that type.
            Return Me.ObligationIsotopes
        End Get
    End Property
End Class


End Namespace
