Imports ObvoTix.Base
Imports NS_Material.MaterialGeneral
Imports NS_Material.Object
Imports NS_Transaction.Transaction
Imports NS_Utility.NSUtility

Namespace Transaction.Material
    ''' <summary>
    ''' A material line on one transaction version. String setters trim and upper-case, so passing
    ''' Nothing throws NullReferenceException. String getters return "" for a null column.
    ''' </summary>
    Public Class Obj : Inherits NS_Material.Material.Obj
        ''' <summary>
        ''' A new lookup is created with every instance, whichever constructor is used, while the
        ''' list properties below read the lookup of the owning collection instead.
        ''' </summary>
        Private mvarLookup As New RalraLor.ReferenceLookup   'Reference object lookup file.
        Private mvarHeader As NS_Transaction.Transaction.Header.Obj
        Private mvarSeries As NS_Transaction.Transaction.TransferSeries.Obj 'Parent transfer series.
        Private mvarRIS As String
        Private mvarCompCode As String
        Private mvarIAEACompCode As String
        Private mvarFacilityCompCode As String
        ''' <summary>
        ''' Builds the line over an existing row, so the properties below read and write the values
        ''' already loaded in it.
        ''' </summary>
        Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        Sub New()
            MyBase.New()
        End Sub
        Public Property VersionID As Integer
            Get
                ' Convert.ToInt32 throws InvalidCastException on DBNull, so VersionID must be set
                ' before it is read.
                Return Convert.ToInt32(GetValue("VersionID"))
            End Get
            Set(ByVal value As Integer)
                ' The integer is stored as is. This column has no null form here, unlike
                ' LineNumber and TransactionType.
                SetValue("VersionID", value)
            End Set
        End Property
        Public Property LineNumber As NullableInt32
            Get
                ' A null line number stays null in both directions, unlike the weights below.
                If GetValue("LineNumber") Is DBNull.Value Then Return New NullableInt32(True)
                ' Convert.ToInt32 accepts any numeric column type and rounds half to even, so a
                ' stored decimal 2.5 reads as 2 and 3.5 reads as 4.
                Return New NullableInt32(Convert.ToInt32(GetValue("LineNumber")))
            End Get
            Set(ByVal Value As NullableInt32)
                ' A null value is written as DBNull rather than 0, so the next read returns the
                ' null form again.
                If Value.IsNull Then
                    SetValue("LineNumber", DBNull.Value)
                Else
                    SetValue("LineNumber", Value.Value)
                End If
            End Set
        End Property
        Public Property UseCode As String
            Get
                Return Convert.ToString(GetValue("UseCode"))
            End Get
            Set(ByVal Value As String)
                ' The use code is stored first because SetNRCCode reads it back from this row. At
                ' least one element holding one isotope must exist.
                SetValue("UseCode", Value.Trim.ToUpper)
                ' The recomputed code goes straight to the column, not through the NRCCode
                ' property, so it is stored exactly as SetNRCCode returns it. Setting UseCode
                ' overwrites any NRCCode assigned earlier, so an NRCCode that must differ has to
                ' be set after UseCode.
                SetValue("NRCCode", TransactionElements(0).TransactionIsotopes(0).SetNRCCode)
            End Set
        End Property
        Public Property BatchNumber As String
            Get
                Return Convert.ToString(GetValue("BatchNumber"))
            End Get
            Set(ByVal Value As String)
                ' Like every string setter here, " ab12 " is stored as "AB12".
                SetValue("BatchNumber", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property Xcprod_code As String
            Get
                Return Convert.ToString(GetValue("Xcprod_code"))
            End Get
            Set(ByVal Value As String)
                SetValue("Xcprod_code", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property Xcccn As String
            Get
                Return Convert.ToString(GetValue("Xcccn"))
            End Get
            Set(ByVal Value As String)
                SetValue("Xcccn", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property BackReferenceChangeDigit As String
            Get
                Return Convert.ToString(GetValue("BackReferenceChangeDigit"))
            End Get
            Set(ByVal Value As String)
                SetValue("BackReferenceChangeDigit", Value.Trim.ToUpper)
            End Set
        End Property
        ''' <summary>
        ''' This back reference is text, not a NullableInt32 like LineNumber, so leading zeros
        ''' survive: " 007" is stored as "007".
        ''' </summary>
        Public Property BackReferenceLineNumber As String
            Get
                Return Convert.ToString(GetValue("BackReferenceLineNumber"))
            End Get
            Set(ByVal Value As String)
                SetValue("BackReferenceLineNumber", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property Xcvtaoc As String
            Get
                Return Convert.ToString(GetValue("Xcvtaoc"))
            End Get
            Set(ByVal Value As String)
                SetValue("Xcvtaoc", Value.Trim.ToUpper)
            End Set
        End Property
        ''' <summary>
        ''' The setter accepts any text. Nothing here checks it against ToCompCodeList.
        ''' </summary>
        Public Property ToCompCode As String
            Get
                Return Convert.ToString(GetValue("ToCompCode"))
            End Get
            Set(ByVal Value As String)
                SetValue("ToCompCode", Value.Trim.ToUpper)
            End Set
        End Property
        ''' <summary>
        ''' As with ToCompCode, the value is not checked against ToProjectList.
        ''' </summary>
        Public Property ToProject As String
            Get
                Return Convert.ToString(GetValue("ToProject"))
            End Get
            Set(ByVal Value As String)
                SetValue("ToProject", Value.Trim.ToUpper)
            End Set
        End Property
        ''' <summary>
        ''' Nulls round-trip through DBNull the same way as LineNumber.
        ''' </summary>
        Public Property TransactionType As NullableInt32
            Get
                If GetValue("TransactionType") Is DBNull.Value Then Return New NullableInt32(True)
                Return New NullableInt32(Convert.ToInt32(GetValue("TransactionType")))
            End Get
            Set(ByVal Value As NullableInt32)
                If Value.IsNull Then
                    SetValue("TransactionType", DBNull.Value)
                Else
                    SetValue("TransactionType", Value.Value)
                End If
            End Set
        End Property
        Public Property ProjectType As String
            Get
                Return Convert.ToString(GetValue("ProjectType"))
            End Get
            Set(ByVal Value As String)
                SetValue("ProjectType", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property NRCCode As String
            Get
                Return Convert.ToString(GetValue("NRCCode"))
            End Get
            Set(ByVal Value As String)
                ' Every recompute is assigned through here, so the stored code is always trimmed
                ' and upper-case.
                SetValue("NRCCode", Value.Trim.ToUpper)
            End Set
        End Property
        ''' <summary>
        ''' This is the line's own column. Editable looks only at the header's value of the same
        ''' name, so setting this does not make the line read-only.
        ''' </summary>
        Public Property GeneratedDetailLines As String
            Get
                Return Convert.ToString(GetValue("GeneratedDetailLines"))
            End Get
            Set(ByVal Value As String)
                SetValue("GeneratedDetailLines", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property SplitTails As String
            Get
                Return Convert.ToString(GetValue("SplitTails"))
            End Get
            Set(ByVal Value As String)
                SetValue("SplitTails", Value.Trim.ToUpper)
            End Set
        End Property

        ''' <summary>
        ''' Comments are upper-cased too, so mixed-case text is not kept.
        ''' </summary>
        Public Property ChangeComment As String
            Get
                Return Convert.ToString(GetValue("ChangeComment"))
            End Get
            Set(ByVal Value As String)
                SetValue("ChangeComment", Value.Trim.ToUpper)
            End Set
        End Property
        Public Property GrossWeight As NullableDouble
            Get
                ' A null column reads as 0 and writing null stores 0, so the weight never comes
                ' back null.
                If GetValue("GrossWeight") Is DBNull.Value Then Return New NullableDouble(0)
                Return New NullableDouble(Convert.ToDouble(GetValue("GrossWeight")))
            End Get
            Set(ByVal Value As NullableDouble)
                ' Because null is written as 0, a cleared weight and a weighed zero look the same
                ' when read back.
                If Value.IsNull Then
                    SetValue("GrossWeight", 0)
                Else
                    SetValue("GrossWeight", Value.Value)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Null handling matches GrossWeight. Nothing here checks NetWeight against GrossWeight.
        ''' </summary>
        Public Property NetWeight As NullableDouble
            Get
                If GetValue("NetWeight") Is DBNull.Value Then Return New NullableDouble(0)
                Return New NullableDouble(Convert.ToDouble(GetValue("NetWeight")))
            End Get
            Set(ByVal Value As NullableDouble)
                If Value.IsNull Then
                    SetValue("NetWeight", 0)
                Else
                    SetValue("NetWeight", Value.Value)
                End If
            End Set
        End Property
        Public Overrides ReadOnly Property Elements As NS_Material.Element.Collection
            Get
                ' TransactionElements casts whatever this returns, so the field must hold the
                ' transaction element collection before the base getter runs.
                If mvarElements Is Nothing Then
                    mvarElements = New NS_Transaction.Transaction.Element.Collection
                    ' On this first call the base getter decides what is returned, after the field
                    ' has been filled.
                    Return MyBase.Elements
                Else
                    ' Later calls skip the base getter and return the stored collection directly.
                    Return mvarElements
                End If
            End Get
        End Property
        Public ReadOnly Property TransactionElements As NS_Transaction.Transaction.Element.Collection
            Get
                ' CType throws InvalidCastException if Elements ever returns a collection of
                ' another type.
                Return CType(Elements, NS_Transaction.Transaction.Element.Collection)
            End Get
        End Property
        Public Overrides ReadOnly Property Editable As Boolean
            Get
                ' A line becomes read-only once its header has generated detail lines. Until then
                ' it follows the header's own Editable.
                If CType(MyBase.MyParent.ParentObject, NS_Transaction.Transaction.Header.Obj).GeneratedDetailLines = "" Then Return MyBase.MyParent.ParentObject.Editable
                ' For example, a header whose GeneratedDetailLines is "Y" makes the line read-only
                ' even when the header itself is editable. The header comes from
                ' MyParent.ParentObject, not mvarHeader, and the cast throws if that parent is not
                ' a transaction header.
                Return False
            End Get
        End Property
        Public ReadOnly Property UseCodeList As RalraLor.StaticData.Collection
            Get
                ' All three lists come from the lookup chosen by the owning collection.
                Return MyBase.MyParent.ReferenceLookup.StaticDataList("USE CODES")
            End Get
        End Property
        ''' <summary>
        ''' Each read asks the owning collection's lookup again. No list is cached on the line.
        ''' </summary>
        Public ReadOnly Property ToProjectList As RalraLor.ProjectNumber.Collection
            Get
                Return MyBase.MyParent.ReferenceLookup.Projects
            End Get
        End Property
        ''' <summary>
        ''' Each read asks the lookup again, just as ToProjectList does.
        ''' </summary>
        Public ReadOnly Property ToCompCodeList As RalraLor.CompCode.Collection
            Get
                Return MyBase.MyParent.ReferenceLookup.CompCodes
            End Get
        End Property
        Public Property ElementLOE As NullableDouble
            Get
                ' This reads and writes the first element, so at least one element must exist.
                Return Me.Elements(0).ElementLOE
            End Get
            Set(ByVal Value As NullableDouble)
                ' Writes go to the same first element that UseCode reaches through
                ' TransactionElements, since both index the one collection held in mvarElements.
                Me.Elements(0).ElementLOE = Value
            End Set
        End Property
        ''' <summary>
        ''' The argument is ignored. The text is the value's own ToString.
        ''' </summary>
        Public Function ElementLOEFilter(x As String) As String
            ' Reading ElementLOE here needs the same first element, so an empty element collection
            ' fails here too.
            Return ElementLOE.ToString
        End Function
        Public Property IsotopeLOE As NullableDouble
            Get
                ' This reads and writes the first element's first isotope.
                Return Me.Elements(0).Isotopes(0).IsotopeLOE
            End Get
            Set(ByVal Value As NullableDouble)
                ' The write fails in the same way as the read when the first element has no
                ' isotopes.
                Me.Elements(0).Isotopes(0).IsotopeLOE = Value
            End Set
        End Property
        ''' <summary>
        ''' As with ElementLOEFilter, x is ignored, and the call needs the first element's first
        ''' isotope to exist.
        ''' </summary>
        Public Function IsotopeLOEFilter(x As String) As String
            Return IsotopeLOE.ToString
        End Function
    End Class
End Namespace
