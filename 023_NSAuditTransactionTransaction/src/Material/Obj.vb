' Represents one audit material record built from a data row. It exposes the stored columns as
' read-only properties and puts an audit-transaction element collection in place of the base one.
' Editability depends on the owning header: it is blocked whenever the header has generated detail
' lines, and otherwise follows the header's Editable. The lookup lists come from the parent
' collection's ReferenceLookup. ElementLOE and IsotopeLOE read and write through the first element
' and that element's first isotope, and each is marked with an Audit attribute naming its matching
' filter function.
Imports LSBase
Imports ObvoTix.Base
Imports LSInterface

Namespace Material
    Public Class Obj
        Inherits NS_Material.Material.Obj

        ''' <summary>
        ''' A ReferenceLookup is built for each instance, while the list properties below read from
        ''' the parent collection's ReferenceLookup instead.
        ''' </summary>
        Private mvarLookup As New RalraLor.ReferenceLookup

        Private mvarHeader As NS_Audit_Transaction.Transaction.Header.Obj
        Private mvarSeries As NS_Audit_Transaction.Transaction.TransferSeries.Obj

        Private mvarRIS As String

        Private mvarCompCode As String
        Private mvarIAEACompCode As String
        Private mvarFacilityCompCode As String

        Public Sub New(row As DataRow)
            MyBase.New(row)
        End Sub
        Public Sub New()
        End Sub

        Public ReadOnly Property AuditID() As Integer
            Get
                Return Convert.ToInt32(Me.GetValue("AuditID"))
            End Get
        End Property

        Public ReadOnly Property VersionID() As Integer
            Get
                Return Convert.ToInt32(Me.GetValue("VersionID"))
            End Get
        End Property

        Public ReadOnly Property LineNumber() As NullableInt32
            Get
                ' A DBNull line number yields NullableInt32 built with True, unlike the weights
                ' below, which are built from 0.
                If Me.GetValue("LineNumber") Is DBNull.Value Then Return New NullableInt32(True)
                Return New NullableInt32(Convert.ToInt32(Me.GetValue("LineNumber")))
            End Get
        End Property

        Public ReadOnly Property UseCode() As String
            Get
                ' Convert.ToString returns an empty string for DBNull, so these string columns
                ' never throw on a missing value. ChangedByUserID, which uses CStr, behaves
                ' differently.
                Return Convert.ToString(Me.GetValue("UseCode"))
            End Get
        End Property

        Public ReadOnly Property BatchNumber() As String
            Get
                Return Convert.ToString(Me.GetValue("BatchNumber"))
            End Get
        End Property

        Public ReadOnly Property Xcprod_code() As String
            Get
                Return Convert.ToString(Me.GetValue("Xcprod_code"))
            End Get
        End Property

        Public ReadOnly Property Xcccn() As String
            Get
                Return Convert.ToString(Me.GetValue("Xcccn"))
            End Get
        End Property

        Public ReadOnly Property BackReferenceChangeDigit() As String
            Get
                Return Convert.ToString(Me.GetValue("BackReferenceChangeDigit"))
            End Get
        End Property

        Public ReadOnly Property BackReferenceLineNumber() As String
            Get
                Return Convert.ToString(Me.GetValue("BackReferenceLineNumber"))
            End Get
        End Property

        Public ReadOnly Property Xcvtaoc() As String
            Get
                Return Convert.ToString(Me.GetValue("Xcvtaoc"))
            End Get
        End Property


        Public ReadOnly Property ToCompCode() As String
            Get
                Return Convert.ToString(Me.GetValue("ToCompCode"))
            End Get
        End Property

        Public ReadOnly Property ToProject() As String
            Get
                Return Convert.ToString(Me.GetValue("ToProject"))
            End Get
        End Property

        Public ReadOnly Property TransactionType() As NullableInt32
            Get
                ' The DBNull handling matches LineNumber.
                If Me.GetValue("TransactionType") Is DBNull.Value Then Return New NullableInt32(True)
                Return New NullableInt32(Convert.ToInt32(Me.GetValue("TransactionType")))
            End Get
        End Property

        Public ReadOnly Property ProjectType() As String
            Get
                Return Convert.ToString(Me.GetValue("ProjectType"))
            End Get
        End Property

        Public ReadOnly Property NRCCode() As String
            Get
                Return Convert.ToString(Me.GetValue("NRCCode"))
            End Get
        End Property

        Public ReadOnly Property GeneratedDetailLines() As String
            Get
                Return Convert.ToString(Me.GetValue("GeneratedDetailLines"))
            End Get
        End Property

        Public ReadOnly Property SplitTails() As String
            Get
                Return Convert.ToString(Me.GetValue("SplitTails"))
            End Get
        End Property

        Public ReadOnly Property ChangeComment() As String
            Get
                Return Convert.ToString(Me.GetValue("ChangeComment"))
            End Get
        End Property

        Public ReadOnly Property GrossWeight() As NullableDouble
            Get
                ' A DBNull weight yields NullableDouble built from 0, so callers cannot tell it
                ' apart from a stored 0 through this property.
                If Me.GetValue("GrossWeight") Is DBNull.Value Then Return New NullableDouble(0)
                Return New NullableDouble(Convert.ToDouble(Me.GetValue("GrossWeight")))
            End Get
        End Property

        Public ReadOnly Property NetWeight() As NullableDouble
            Get
                If Me.GetValue("NetWeight") Is DBNull.Value Then Return New NullableDouble(0)
                Return New NullableDouble(Convert.ToDouble(Me.GetValue("NetWeight")))
            End Get
        End Property

        Public ReadOnly Property ChangedByUserID() As String
            Get
                ' CStr throws on DBNull, unlike the Convert.ToString properties above.
                Return CStr(Me.GetValue("ChangedByUserID"))
            End Get
        End Property

        Public ReadOnly Property SystemDate() As DateTime
            Get
                ' CDate throws when SystemDate is DBNull.
                Return CDate(Me.GetValue("SystemDate"))
            End Get
        End Property

        Public ReadOnly Property ModType() As String
            Get
                Dim sRet As String = ""
                ' Example: "U" gives "UPDATE". Unknown codes give an empty string.
                Select Case Me.GetValue("ModType").ToString()
                    Case "A"
                        sRet = "ADD"
                    Case "U"
                        sRet = "UPDATE"
                    Case "D"
                        sRet = "DELETE"
                End Select
                Return sRet
            End Get
        End Property

        Public ReadOnly Property ParentID() As Integer
            Get
                Return Convert.ToInt32(Me.GetValue("ParentID"))
            End Get
        End Property

        Public Overloads Overrides ReadOnly Property Elements() As NS_Material.Element.Collection
            Get
                ' On the first read, the audit-type element collection is stored in mvarElements
                ' and the base getter is then used. Later reads return the field directly.
                If mvarElements Is Nothing Then
                    mvarElements = New NS_Audit_Transaction.Transaction.Element.Collection()

                    Return MyBase.Elements
                Else
                    Return Me.mvarElements
                End If
            End Get
        End Property

        Public ReadOnly Property TransactionElements() As NS_Audit_Transaction.Transaction.Element.Collection
            Get
                ' This cast succeeds only while Elements returns the collection created above.
                Return CType(Me.Elements, NS_Audit_Transaction.Transaction.Element.Collection)
            End Get
        End Property

        Public Overloads Overrides ReadOnly Property Editable() As Boolean
            Get
                ' The header's GeneratedDetailLines is checked, not this material's own column.
                ' Example: a header value of "Y" makes the material read-only whatever the
                ' header's Editable says, while an empty value defers to the header. CType throws
                ' if the parent collection's owner is not a header Obj.
                If Not CType(MyParent.ParentObject, NS_Audit_Transaction.Transaction.Header.Obj).GeneratedDetailLines = "" Then Return False

                Return MyParent.ParentObject.Editable
            End Get
        End Property

        Public ReadOnly Property UseCodeList() As RalraLor.StaticData.Collection
            Get
                ' "USE CODES" is the key passed to the shared static-data lookup.
                Return MyParent.ReferenceLookup.StaticDataList("USE CODES")
            End Get
        End Property

        Public ReadOnly Property ToProjectList() As RalraLor.ProjectNumber.Collection
            Get
                ' Projects and comp codes come from the same parent lookup, so every material in
                ' the collection sees the same lists.
                Return MyParent.ReferenceLookup.Projects
            End Get
        End Property


        Public ReadOnly Property ToCompCodeList() As RalraLor.CompCode.Collection
            Get
                Return MyParent.ReferenceLookup.CompCodes
            End Get
        End Property

        ''' <summary>
        ''' The Audit argument matches the name of the ElementLOEFilter function below.
        ''' </summary>
        <NotPersistent(),
        Audit("ElementLOEFilter")>
        Public Property ElementLOE() As ObvoTix.Base.NullableDouble
            Get
                ' Reads and writes go to the first element only, and any other elements are left
                ' untouched.
                Return Elements(0).ElementLOE
            End Get
            Set(ByVal Value As ObvoTix.Base.NullableDouble)
                Elements(0).ElementLOE = Value
            End Set
        End Property
        Public Function ElementLOEFilter(x As String) As String
            ' Returns the current ElementLOE as text, whatever x holds.
            Return ElementLOE.ToString
        End Function
        <NotPersistent(),
        Audit("IsotopeLOEFilter")>
        Public Property IsotopeLOE() As ObvoTix.Base.NullableDouble
            Get
                ' Only the first isotope of the first element is read or written.
                Return Me.Elements(0).Isotopes(0).IsotopeLOE
            End Get
            Set(ByVal Value As ObvoTix.Base.NullableDouble)
                Elements(0).Isotopes(0).IsotopeLOE = Value
            End Set
        End Property
        Public Function IsotopeLOEFilter(x As String) As String
            ' Returns the current IsotopeLOE as text, whatever x holds.
            Return IsotopeLOE.ToString
        End Function

    End Class
End Namespace
