' Transaction-side obligation materials tied to a header version. The collection filters by the
' parent header's VersionID, stamps that VersionID onto default rows, shares the reference lookup
' of the header's own parent, and creates transaction material objects from rows. Each material
' exposes SeriesID and VersionID columns and hands out its elements as a transaction element
' collection. A material is editable only while its header has no generated detail lines.
' ParentHeader must be set before AddDefault, and before ParentCriteria can filter by version.
Namespace Transaction.ObligationMaterial
Partial Public Class Collection

    Inherits NS_Material.ObligationMaterial.Collection


    ''' <summary>
    ''' With a header VersionID of 12, this gives the mapped VersionID field name followed by " =
    ''' 12". With no header it falls back to the base criteria.
    ''' </summary>
    Public Overrides ReadOnly Property ParentCriteria() As String
        Get
            If Me.ParentHeader Is Nothing Then Return MyBase.ParentCriteria
            With Me.ParentHeader
                Return DataFieldName("VersionID") & " = " & .VersionID
            End With
        End Get
    End Property


    ''' <summary>
    ''' Stores the header in the inherited ParentObject, which ParentCriteria, ReferenceLookup and
    ''' AddDefault read back.
    ''' </summary>
    Friend Overloads Property ParentHeader() As Header.Obj
        Get
            Return Me.ParentObject
        End Get
        Set(ByVal Value As Header.Obj)
            Me.ParentObject = Value
        End Set
    End Property

    Public Overrides ReadOnly Property ReferenceLookup() As RalraLor.ReferenceLookup
        Get
            ' Return the composite reference lookup in the primary parent to prevent duplicate entries in such lookup.
            If Me.ParentHeader IsNot Nothing AndAlso Me.ParentHeader.MyParent IsNot Nothing Then
                With Me.ParentHeader.MyParent
                    Return .ReferenceLookup
                End With
            Else
                ' Without that parent, a new lookup is built on every read and reports into this
                ' collection's error list.
                Dim myReferenceLookup As New RalraLor.ReferenceLookup
                With myReferenceLookup
                    .Errors = Me.Errors
                End With
                Return myReferenceLookup
            End If
        End Get
    End Property


    Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            Return Me.NSBaseItem(index)
        End Get
    End Property

    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "TransactionObligationMaterial"
        End Get
    End Property
    Public Overrides ReadOnly Property TableNames() As String
        Get
            Dim pTableNames As New System.Text.StringBuilder
            pTableNames.Append("TransactionObligationMaterial")
            pTableNames.Append(", TransactionObligationElement")
            pTableNames.Append(", TransactionObligationIsotope")
            Return pTableNames.ToString
        End Get
    End Property


    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
        MyBase.Add(New Obj(row))

    End Sub

    Public Overrides Sub AddDefault()
        MyBase.AddDefault()
        ' The base call appends the new entry last, so Count - 1 addresses it. ParentHeader must
        ' be set here or the VersionID read fails.
        With Item(Me.Count - 1)
            .VersionID = ParentHeader.VersionID
        End With
    End Sub


    Protected Overrides Sub InitPropertyMappings()
        MyBase.InitPropertyMappings()
        With Me.PropertyMappings
            ' Adds the two transaction-only columns on top of the base mappings, which are set up
            ' first.
            .Add("SeriesID", "SeriesID")
            .Add("VersionID", "VersionID")
        End With
    End Sub

End Class


Partial Public Class Obj

    Inherits NS_Material.ObligationMaterial.Obj

#Region "Class Level Declarations"


    Public Sub New(ByVal row As System.Data.DataRow)
        MyBase.New(row)

    End Sub

    Public Sub New()
        MyBase.New()

    End Sub


#End Region 'Class Level Declarations

#Region "Public Properties"

    'fields from the Table.

    Public Property SeriesID() As Integer
        Get
            Return Convert.ToInt32(GetValue("SeriesID"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("SeriesID", Value)
        End Set
    End Property
    Public Property VersionID() As Integer
        Get
            Return Convert.ToInt32(GetValue("VersionID"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("VersionID", Value)
        End Set
    End Property
#End Region 'Public Properties

#Region "Public Methods"
    Public Overrides ReadOnly Property ObligationElements As NS_Material.ObligationElement.Collection
        Get
            If mvarObligationElements Is Nothing Then
                ' Uses the same first-access pattern as the isotopes. It stores a transaction
                ' element collection in the base field and returns the base property's result,
                ' then returns the stored one afterwards.
                mvarObligationElements = New NS_Transaction.Transaction.ObligationElement.Collection
                Return MyBase.ObligationElements
            End If
            Return mvarObligationElements
        End Get
    End Property

    Public ReadOnly Property TransactionObligationElements As NS_Transaction.Transaction.ObligationElement.Collection
        Get
            Return Me.ObligationElements
        End Get
    End Property

    Public Overrides ReadOnly Property Editable() As Boolean
        Get
            ' Once the header has generated detail lines, the material is locked; otherwise it
            ' follows the header's own Editable. The cast only succeeds if the parent's parent
            ' object is a transaction header.
            If CType(MyParent.ParentObject, NS_Transaction.Transaction.Header.Obj).GeneratedDetailLines = "" Then
                Return MyParent.ParentObject.Editable
            Else
                Return False
            End If
        End Get
    End Property

#End Region 'Public Methods


End Class

End Namespace
