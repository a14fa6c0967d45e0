Option Strict Off
Option Explicit On

Partial Public Class m_rptTJ_006
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MAINREPORTDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As m_rptTJ_006 = New m_rptTJ_006()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "MAINREPORTDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class Table1DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnRIS As Global.System.Data.DataColumn
        
        Private columnworkdate As Global.System.Data.DataColumn
        
        Private columnFieldCode As Global.System.Data.DataColumn
        
        Private columnFieldNumber As Global.System.Data.DataColumn
        
        Private columnFieldNumberCount As Global.System.Data.DataColumn
        
        Private columnFieldPlace0 As Global.System.Data.DataColumn
        
        Private columnFieldPlace1 As Global.System.Data.DataColumn
        
        Private columnFieldPlace2 As Global.System.Data.DataColumn
        
        Private columnFieldPlace3 As Global.System.Data.DataColumn
        
        Private columnFieldPlace4 As Global.System.Data.DataColumn
        
        Private columnFieldPlace5 As Global.System.Data.DataColumn
        
        Private columnFieldPlace6 As Global.System.Data.DataColumn
        
        Private columnFieldPlace7 As Global.System.Data.DataColumn
        
        Private columnFieldPlace8 As Global.System.Data.DataColumn
        
        Private columnFieldPlace9 As Global.System.Data.DataColumn
        
        Private columnFieldPlace10 As Global.System.Data.DataColumn
        
        Private columnFieldPlace11 As Global.System.Data.DataColumn
        
        Private columnFieldPlace12 As Global.System.Data.DataColumn
        
        Private columnFieldPlace13 As Global.System.Data.DataColumn
        
        Private columnFieldPlace14 As Global.System.Data.DataColumn
        
        Private columnFieldPlace15 As Global.System.Data.DataColumn
        
        Private columnFieldPlace16 As Global.System.Data.DataColumn
        
        Private columnFieldPlace17 As Global.System.Data.DataColumn
        
        Private columnFieldPlace18 As Global.System.Data.DataColumn
        
        Private columnFieldPlace19 As Global.System.Data.DataColumn
        
        Private columnFieldPlace20 As Global.System.Data.DataColumn
        
        Private columnFieldPlace21 As Global.System.Data.DataColumn
        
        Private columnFieldPlace22 As Global.System.Data.DataColumn
        
        Private columnFieldPlace23 As Global.System.Data.DataColumn
        
        Private columnFieldPlace24 As Global.System.Data.DataColumn
        
        Private columnFieldPlace25 As Global.System.Data.DataColumn
        
        Private columnFieldPlace26 As Global.System.Data.DataColumn
        
        Private columnFieldPlace27 As Global.System.Data.DataColumn
        
        Private columnFieldPlace28 As Global.System.Data.DataColumn
        
        Private columnFieldPlace29 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Table1"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRIS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property workdateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnworkdate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldNumberCountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldNumberCount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace0Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace0
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace9
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace10
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace11
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace12
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace13Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace13
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace14Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace14
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace15Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace15
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace16Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace16
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace17Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace17
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace18Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace18
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace19Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace19
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace20Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace20
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace21Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace21
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace22Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace22
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace23Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace23
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace24Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace24
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace25Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace25
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace26Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace26
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace27Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace27
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace28Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace28
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FieldPlace29Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldPlace29
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As Table1Row
            Get
                Return CType(Me.Rows(index),Table1Row)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event Table1RowChanging As Table1RowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event Table1RowChanged As Table1RowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event Table1RowDeleting As Table1RowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event Table1RowDeleted As Table1RowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddTable1Row(ByVal row As Table1Row)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddTable1Row( _
                    ByVal RIS As String,  _
                    ByVal workdate As String,  _
                    ByVal FieldCode As String,  _
                    ByVal FieldNumber As String,  _
                    ByVal FieldNumberCount As String,  _
                    ByVal FieldPlace0 As String,  _
                    ByVal FieldPlace1 As String,  _
                    ByVal FieldPlace2 As String,  _
                    ByVal FieldPlace3 As String,  _
                    ByVal FieldPlace4 As String,  _
                    ByVal FieldPlace5 As String,  _
                    ByVal FieldPlace6 As String,  _
                    ByVal FieldPlace7 As String,  _
                    ByVal FieldPlace8 As String,  _
                    ByVal FieldPlace9 As String,  _
                    ByVal FieldPlace10 As String,  _
                    ByVal FieldPlace11 As String,  _
                    ByVal FieldPlace12 As String,  _
                    ByVal FieldPlace13 As String,  _
                    ByVal FieldPlace14 As String,  _
                    ByVal FieldPlace15 As String,  _
                    ByVal FieldPlace16 As String,  _
                    ByVal FieldPlace17 As String,  _
                    ByVal FieldPlace18 As String,  _
                    ByVal FieldPlace19 As String,  _
                    ByVal FieldPlace20 As String,  _
                    ByVal FieldPlace21 As String,  _
                    ByVal FieldPlace22 As String,  _
                    ByVal FieldPlace23 As String,  _
                    ByVal FieldPlace24 As String,  _
                    ByVal FieldPlace25 As String,  _
                    ByVal FieldPlace26 As String,  _
                    ByVal FieldPlace27 As String,  _
                    ByVal FieldPlace28 As String,  _
                    ByVal FieldPlace29 As String) As Table1Row
            Dim rowTable1Row As Table1Row = CType(Me.NewRow,Table1Row)
            Dim columnValuesArray() As Object = New Object() {RIS, workdate, FieldCode, FieldNumber, FieldNumberCount, FieldPlace0, FieldPlace1, FieldPlace2, FieldPlace3, FieldPlace4, FieldPlace5, FieldPlace6, FieldPlace7, FieldPlace8, FieldPlace9, FieldPlace10, FieldPlace11, FieldPlace12, FieldPlace13, FieldPlace14, FieldPlace15, FieldPlace16, FieldPlace17, FieldPlace18, FieldPlace19, FieldPlace20, FieldPlace21, FieldPlace22, FieldPlace23, FieldPlace24, FieldPlace25, FieldPlace26, FieldPlace27, FieldPlace28, FieldPlace29}
            rowTable1Row.ItemArray = columnValuesArray
            Me.Rows.Add(rowTable1Row)
            Return rowTable1Row
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As Table1DataTable = CType(MyBase.Clone,Table1DataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New Table1DataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnRIS = MyBase.Columns("RIS")
            Me.columnworkdate = MyBase.Columns("workdate")
            Me.columnFieldCode = MyBase.Columns("FieldCode")
            Me.columnFieldNumber = MyBase.Columns("FieldNumber")
            Me.columnFieldNumberCount = MyBase.Columns("FieldNumberCount")
            Me.columnFieldPlace0 = MyBase.Columns("FieldPlace0")
            Me.columnFieldPlace1 = MyBase.Columns("FieldPlace1")
            Me.columnFieldPlace2 = MyBase.Columns("FieldPlace2")
            Me.columnFieldPlace3 = MyBase.Columns("FieldPlace3")
            Me.columnFieldPlace4 = MyBase.Columns("FieldPlace4")
            Me.columnFieldPlace5 = MyBase.Columns("FieldPlace5")
            Me.columnFieldPlace6 = MyBase.Columns("FieldPlace6")
            Me.columnFieldPlace7 = MyBase.Columns("FieldPlace7")
            Me.columnFieldPlace8 = MyBase.Columns("FieldPlace8")
            Me.columnFieldPlace9 = MyBase.Columns("FieldPlace9")
            Me.columnFieldPlace10 = MyBase.Columns("FieldPlace10")
            Me.columnFieldPlace11 = MyBase.Columns("FieldPlace11")
            Me.columnFieldPlace12 = MyBase.Columns("FieldPlace12")
            Me.columnFieldPlace13 = MyBase.Columns("FieldPlace13")
            Me.columnFieldPlace14 = MyBase.Columns("FieldPlace14")
            Me.columnFieldPlace15 = MyBase.Columns("FieldPlace15")
            Me.columnFieldPlace16 = MyBase.Columns("FieldPlace16")
            Me.columnFieldPlace17 = MyBase.Columns("FieldPlace17")
            Me.columnFieldPlace18 = MyBase.Columns("FieldPlace18")
            Me.columnFieldPlace19 = MyBase.Columns("FieldPlace19")
            Me.columnFieldPlace20 = MyBase.Columns("FieldPlace20")
            Me.columnFieldPlace21 = MyBase.Columns("FieldPlace21")
            Me.columnFieldPlace22 = MyBase.Columns("FieldPlace22")
            Me.columnFieldPlace23 = MyBase.Columns("FieldPlace23")
            Me.columnFieldPlace24 = MyBase.Columns("FieldPlace24")
            Me.columnFieldPlace25 = MyBase.Columns("FieldPlace25")
            Me.columnFieldPlace26 = MyBase.Columns("FieldPlace26")
            Me.columnFieldPlace27 = MyBase.Columns("FieldPlace27")
            Me.columnFieldPlace28 = MyBase.Columns("FieldPlace28")
            Me.columnFieldPlace29 = MyBase.Columns("FieldPlace29")
        End Sub
        
    End Class
    
End Class
