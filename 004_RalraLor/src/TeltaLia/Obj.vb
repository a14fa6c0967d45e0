' Shared base for the table row objects, adding audit-record columns and a second way of reading
' data values. When the parent collection's AUDIT_FLAG is set, GetValue serves any field outside
' the audit columns from name and value arrays. GetColValues builds those arrays by parsing the
' KeyFields and Image text. Otherwise GetValue defers to the base object. The arrays are sized
' from the parent's PropertyMappings count and are built on a read while either is Nothing.
' ExtrapolateRow fills the audit columns from a DataRow with upper-case column names.
#Region " PossessionLimitAuditObj.vb Option Strict On option "

Option Strict On
Option Explicit On 

#End Region

Namespace TeltaLia

    Public MustInherit Class Obj
        Inherits NS_Base.NSBase.NSBaseObject

#Region "Audit columns Declaration"
        ''' <summary>
        ''' Parsed field names and values, matched by index; both stay Nothing until GetColValues
        ''' runs or the properties are set.
        ''' </summary>
        Dim mvarExColumnNames() As String
        Dim mvarExColumnValues() As String
#End Region

#Region "Columns Definition Obj"
        Public Property AuditID() As Integer
            Get
                AuditID = System.Convert.ToInt32(GetValue("AuditID"))
            End Get
            Set(ByVal Value As Integer)
                MyBase.SetValue("AuditID", Value)
            End Set
        End Property

        Public Property TableName() As String
            Get
                TableName = System.Convert.ToString(GetValue("TableName"))
            End Get
            Set(ByVal Value As String)
                MyBase.SetValue("TableName", Value.Trim)
            End Set
        End Property

        Public Property KeyFields() As String
            Get
                KeyFields = System.Convert.ToString(GetValue("KeyFields"))
            End Get
            Set(ByVal Value As String)
                MyBase.SetValue("KeyFields", Value.Trim)
            End Set
        End Property

        Public Property Image() As String
            Get
                Image = System.Convert.ToString(GetValue("Image"))
            End Get
            Set(ByVal Value As String)
                MyBase.SetValue("Image", Value.Trim)
            End Set
        End Property

        Public Property ChangedByUserID() As String
            Get
                ChangedByUserID = System.Convert.ToString(GetValue("ChangedByUserID"))
            End Get
            Set(ByVal Value As String)
                MyBase.SetValue("ChangedByUserID", Value.Trim)
            End Set
        End Property

        Public Property SystemDate() As Date
            Get
                SystemDate = System.Convert.ToDateTime(GetValue("SystemDate"))
            End Get
            Set(ByVal Value As Date)
                MyBase.SetValue("SystemDate", Value)
            End Set
        End Property


        ''' <summary>
        ''' Formats SystemDate with DateTime.ToString, so the text follows the current culture.
        ''' </summary>
        Public ReadOnly Property SystemDateTime() As String
            Get
                SystemDateTime = SystemDate.ToString()
            End Get
        End Property

        Public Property ModType() As String
            Get
                ModType = System.Convert.ToString(GetValue("ModType"))
            End Get
            Set(ByVal Value As String)
                MyBase.SetValue("ModType", Value.Trim)
            End Set
        End Property

        Public Property ExColumnNames() As String ()
            Get
                Return mvarExColumnNames
            End Get
            Set(ByVal Value As String ())
                mvarExColumnNames = Value
            End Set
        End Property

        Public Property ExColumnValues() As String ()
            Get
                Return mvarExColumnValues
            End Get
            Set(ByVal Value As String ())
                mvarExColumnValues = Value
            End Set
        End Property

        ''' <summary>
        ''' GetValue and GetColValues reach AUDIT_FLAG and PropertyMappings through this cast, so an
        ''' Obj with no parent gets NullReferenceException there.
        ''' </summary>
        Friend ReadOnly Property MyParent() As Collection
            Get
                MyParent = CType(MyBase.Parent, Collection)
            End Get
        End Property

        Public ReadOnly Property ModTypeList() As ObvoTix.ValueItem.Collection
            Get
                Return CType(Parent, Collection).ModTypes
            End Get
        End Property

#End Region

#Region "Sub New Obj"
        Public Sub New(ByVal row As System.Data.DataRow)
            MyBase.New(row)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region "AuditCols Obj"
        ''' <summary>
        ''' True only for the seven audit column names; GetValue uses it to send those names to the
        ''' base object even in audit mode.
        ''' </summary>
        Public Function AuditCols(ByVal dataFieldName As String) As Boolean
            If dataFieldName <> "AuditID" AndAlso _
            dataFieldName <> "TableName" AndAlso _
            dataFieldName <> "KeyFields" AndAlso _
             dataFieldName <> "Image" AndAlso _
            dataFieldName <> "ChangedByUserID" AndAlso _
            dataFieldName <> "SystemDate" AndAlso dataFieldName <> "ModType" Then
                Return False
            Else
                Return True
            End If
        End Function

#End Region

#Region "Get Value from Audit Columns Obj"

        ''' <summary>
        ''' Each pair is read only when a ';' precedes it. Key text ';RIS=ABC;License=X' yields
        ''' RIS=ABC, then License=X: each pass cuts to the next ';', takes the name up to '=', cuts
        ''' to '=' and takes the value up to the next ';' or the end. Image pairs are marked ';a'
        ''' and ';b', so ';aStatus=A;b' yields Status=A.
        ''' </summary>
        Public Sub GetColValues()
            Dim Counter As Integer
            Dim PCount As Integer
            Dim tempfield As String
            Dim tempvalue As String
            Dim ColumnNames() As String
            Dim ColumnValues() As String
            Dim ImageValue As String
            Dim FieldValue As String

            Counter = 0 : PCount = 0
            ' The arrays get PCount + 1 slots; more parsed pairs than that raise
            ' IndexOutOfRangeException, and unused slots stay Nothing.
            PCount = MyParent.PropertyMappings.Count
            ReDim ColumnNames(PCount)
            ReDim ColumnValues(PCount)

            ImageValue = Image
            FieldValue = KeyFields
            Do Until FieldValue.IndexOf(";") = -1
                FieldValue = FieldValue.Substring(FieldValue.IndexOf(";"))
                tempfield = FieldValue.Substring(FieldValue.IndexOf(";") + 1, FieldValue.IndexOf("=") - 1)
                FieldValue = FieldValue.Substring(FieldValue.IndexOf("="))
                tempvalue = FieldValue.Substring(FieldValue.IndexOf("=") + 1, CInt(IIf(FieldValue.IndexOf(";") = -1, FieldValue.Length - 1, FieldValue.IndexOf(";") - 1)))

                ColumnNames(Counter) = tempfield
                ColumnValues(Counter) = tempvalue
                Counter += 1
            Loop

            Do Until ImageValue.IndexOf(";a") = -1
                ImageValue = ImageValue.Substring(ImageValue.IndexOf(";a"))
                tempfield = ImageValue.Substring(ImageValue.IndexOf(";a") + 2, ImageValue.IndexOf("=") - 2)
                ImageValue = ImageValue.Substring(ImageValue.IndexOf("="))
                tempvalue = ImageValue.Substring(ImageValue.IndexOf("=") + 1, CInt(IIf(ImageValue.IndexOf(";b") = -1, ImageValue.Length - 1, ImageValue.IndexOf(";b") - 1)))
                ' A name already taken from KeyFields is skipped, so its key value wins over the
                ' image value.
                If Array.IndexOf(ColumnNames, tempfield) <> -1 Then
                Else
                    ColumnNames(Counter) = tempfield
                    ColumnValues(Counter) = tempvalue
                    Counter += 1
                End If
            Loop

            ' New arrays of the same size receive copies, so the local arrays are not shared with
            ' the properties.
            ReDim Me.ExColumnNames(PCount)
            ReDim Me.ExColumnValues(PCount)
            Array.Copy(ColumnNames, Me.ExColumnNames, ColumnNames.Length)
            Array.Copy(ColumnValues, Me.ExColumnValues, ColumnValues.Length)
        End Sub

        Public Overrides Function GetValue(ByVal fieldName As String) As Object
            If MyParent.AUDIT_FLAG AndAlso Not AuditCols(fieldName) Then
                ' Parsing happens once; later changes to KeyFields or Image are not seen until
                ' ExColumnNames or ExColumnValues is set to Nothing.
                If ExColumnNames Is Nothing OrElse ExColumnValues Is Nothing Then GetColValues()
                Try
                    ' A name missing from the parsed text gives index -1. The resulting exception
                    ' is rethrown wrapped in CyviLio, naming this method.
                    GetValue = ExColumnValues(Array.IndexOf(ExColumnNames, fieldName))
                Catch lsEx As CyviLio.CyviLio.Obj
                    ' A CyviLio Obj already raised gets this method's routing added and is
                    ' rethrown as is.
                    lsEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, _
                    System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, _
                    System.Reflection.MethodBase.GetCurrentMethod().Name)
                    Throw lsEx
                Catch ex As Exception
                    ' Err.Description supplies the underlying message for the new CyviLio Obj.
                    Dim lsEx As New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, _
                            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, _
                            System.Reflection.MethodBase.GetCurrentMethod().Name, "An Error has occured in GetValue", Err.Description)
                    Throw lsEx
                End Try
            Else
                ' Audit columns, and every field while AUDIT_FLAG is off, come from the base
                ' object.
                GetValue = MyBase.GetValue(fieldName)
            End If
        End Function
#End Region

        ''' <summary>
        ''' AUDITID is optional and falls back to -1; CHANGEDBYUSERID, SYSTEMDATE and MODTYPE must
        ''' exist and hold non-null values, or the item lookup, CStr or CDate throws. Values pass
        ''' through the property setters, so the user ID and mod type are trimmed.
        ''' </summary>
        Public Overridable Sub ExtrapolateRow(ByVal dRow As DataRow, ByVal upperBound As Integer)
            With dRow
                If .Table.Columns.Contains("AUDITID") Then
                    AuditID = CInt(dRow.Item("AUDITID"))
                Else
                    AuditID = -1
                End If
                ChangedByUserID = CStr(dRow.Item("CHANGEDBYUSERID"))
                SystemDate = CDate(dRow.Item("SYSTEMDATE"))
                ModType = CStr(dRow.Item("MODTYPE"))
            End With
        End Sub
    End Class

End Namespace
