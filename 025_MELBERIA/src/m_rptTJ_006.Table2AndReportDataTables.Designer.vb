Option Strict Off
Option Explicit On

Partial Public Class m_rptTJ_006
    Inherits Global.System.Data.DataSet
    
    Partial Public Class Table2DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As Table2Row
            Get
                Return CType(Me.Rows(index),Table2Row)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddTable2Row(ByVal row As Table2Row)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddTable2Row( _
                    ByVal RIS As String,  _
                    ByVal ShipperRIS As String,  _
                    ByVal ReceiverRIS As String,  _
                    ByVal TransferNumber As String,  _
                    ByVal ActionCode As String,  _
                    ByVal workDate As String,  _
                    ByVal ShortDescription As String,  _
                    ByVal Description As String,  _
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
                    ByVal FieldPlace29 As String) As Table2Row
            Dim rowTable2Row As Table2Row = CType(Me.NewRow,Table2Row)
            Dim columnValuesArray() As Object = New Object() {RIS, ShipperRIS, ReceiverRIS, TransferNumber, ActionCode, workDate, ShortDescription, Description, FieldCode, FieldNumber, FieldNumberCount, FieldPlace0, FieldPlace1, FieldPlace2, FieldPlace3, FieldPlace4, FieldPlace5, FieldPlace6, FieldPlace7, FieldPlace8, FieldPlace9, FieldPlace10, FieldPlace11, FieldPlace12, FieldPlace13, FieldPlace14, FieldPlace15, FieldPlace16, FieldPlace17, FieldPlace18, FieldPlace19, FieldPlace20, FieldPlace21, FieldPlace22, FieldPlace23, FieldPlace24, FieldPlace25, FieldPlace26, FieldPlace27, FieldPlace28, FieldPlace29}
            rowTable2Row.ItemArray = columnValuesArray
            Me.Rows.Add(rowTable2Row)
            Return rowTable2Row
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As Table2DataTable = CType(MyBase.Clone,Table2DataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New Table2DataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnRIS = MyBase.Columns("RIS")
            Me.columnShipperRIS = MyBase.Columns("ShipperRIS")
            Me.columnReceiverRIS = MyBase.Columns("ReceiverRIS")
            Me.columnTransferNumber = MyBase.Columns("TransferNumber")
            Me.columnActionCode = MyBase.Columns("ActionCode")
            Me.columnworkDate = MyBase.Columns("workDate")
            Me.columnShortDescription = MyBase.Columns("ShortDescription")
            Me.columnDescription = MyBase.Columns("Description")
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnRIS = New Global.System.Data.DataColumn("RIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRIS)
            Me.columnShipperRIS = New Global.System.Data.DataColumn("ShipperRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShipperRIS)
            Me.columnReceiverRIS = New Global.System.Data.DataColumn("ReceiverRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReceiverRIS)
            Me.columnTransferNumber = New Global.System.Data.DataColumn("TransferNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransferNumber)
            Me.columnActionCode = New Global.System.Data.DataColumn("ActionCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActionCode)
            Me.columnworkDate = New Global.System.Data.DataColumn("workDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnworkDate)
            Me.columnShortDescription = New Global.System.Data.DataColumn("ShortDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShortDescription)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnFieldCode = New Global.System.Data.DataColumn("FieldCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldCode)
            Me.columnFieldNumber = New Global.System.Data.DataColumn("FieldNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldNumber)
            Me.columnFieldNumberCount = New Global.System.Data.DataColumn("FieldNumberCount", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldNumberCount)
            Me.columnFieldPlace0 = New Global.System.Data.DataColumn("FieldPlace0", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace0)
            Me.columnFieldPlace1 = New Global.System.Data.DataColumn("FieldPlace1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace1)
            Me.columnFieldPlace2 = New Global.System.Data.DataColumn("FieldPlace2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace2)
            Me.columnFieldPlace3 = New Global.System.Data.DataColumn("FieldPlace3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace3)
            Me.columnFieldPlace4 = New Global.System.Data.DataColumn("FieldPlace4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace4)
            Me.columnFieldPlace5 = New Global.System.Data.DataColumn("FieldPlace5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace5)
            Me.columnFieldPlace6 = New Global.System.Data.DataColumn("FieldPlace6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace6)
            Me.columnFieldPlace7 = New Global.System.Data.DataColumn("FieldPlace7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace7)
            Me.columnFieldPlace8 = New Global.System.Data.DataColumn("FieldPlace8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace8)
            Me.columnFieldPlace9 = New Global.System.Data.DataColumn("FieldPlace9", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace9)
            Me.columnFieldPlace10 = New Global.System.Data.DataColumn("FieldPlace10", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace10)
            Me.columnFieldPlace11 = New Global.System.Data.DataColumn("FieldPlace11", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace11)
            Me.columnFieldPlace12 = New Global.System.Data.DataColumn("FieldPlace12", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace12)
            Me.columnFieldPlace13 = New Global.System.Data.DataColumn("FieldPlace13", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace13)
            Me.columnFieldPlace14 = New Global.System.Data.DataColumn("FieldPlace14", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace14)
            Me.columnFieldPlace15 = New Global.System.Data.DataColumn("FieldPlace15", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace15)
            Me.columnFieldPlace16 = New Global.System.Data.DataColumn("FieldPlace16", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace16)
            Me.columnFieldPlace17 = New Global.System.Data.DataColumn("FieldPlace17", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace17)
            Me.columnFieldPlace18 = New Global.System.Data.DataColumn("FieldPlace18", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace18)
            Me.columnFieldPlace19 = New Global.System.Data.DataColumn("FieldPlace19", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace19)
            Me.columnFieldPlace20 = New Global.System.Data.DataColumn("FieldPlace20", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace20)
            Me.columnFieldPlace21 = New Global.System.Data.DataColumn("FieldPlace21", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace21)
            Me.columnFieldPlace22 = New Global.System.Data.DataColumn("FieldPlace22", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace22)
            Me.columnFieldPlace23 = New Global.System.Data.DataColumn("FieldPlace23", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace23)
            Me.columnFieldPlace24 = New Global.System.Data.DataColumn("FieldPlace24", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace24)
            Me.columnFieldPlace25 = New Global.System.Data.DataColumn("FieldPlace25", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace25)
            Me.columnFieldPlace26 = New Global.System.Data.DataColumn("FieldPlace26", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace26)
            Me.columnFieldPlace27 = New Global.System.Data.DataColumn("FieldPlace27", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace27)
            Me.columnFieldPlace28 = New Global.System.Data.DataColumn("FieldPlace28", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace28)
            Me.columnFieldPlace29 = New Global.System.Data.DataColumn("FieldPlace29", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldPlace29)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewTable2Row() As Table2Row
            Return CType(Me.NewRow,Table2Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New Table2Row(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(Table2Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.Table2RowChangedEvent) Is Nothing) Then
                RaiseEvent Table2RowChanged(Me, New Table2RowChangeEvent(CType(e.Row,Table2Row), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.Table2RowChangingEvent) Is Nothing) Then
                RaiseEvent Table2RowChanging(Me, New Table2RowChangeEvent(CType(e.Row,Table2Row), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.Table2RowDeletedEvent) Is Nothing) Then
                RaiseEvent Table2RowDeleted(Me, New Table2RowChangeEvent(CType(e.Row,Table2Row), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.Table2RowDeletingEvent) Is Nothing) Then
                RaiseEvent Table2RowDeleting(Me, New Table2RowChangeEvent(CType(e.Row,Table2Row), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveTable2Row(ByVal row As Table2Row)
            Me.Rows.Remove(row)
        End Sub
        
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
            attribute2.FixedValue = "Table2DataTable"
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
    Partial Public Class ReportDataDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnTableName As Global.System.Data.DataColumn
        
        Private columnReportID As Global.System.Data.DataColumn
        
        Private columnReportParams As Global.System.Data.DataColumn
        
        Private columnReportFileName As Global.System.Data.DataColumn
        
        Private columnReportTitle1 As Global.System.Data.DataColumn
        
        Private columnReportTitle2 As Global.System.Data.DataColumn
        
        Private columnReportTitle3 As Global.System.Data.DataColumn
        
        Private columnReportTitle4 As Global.System.Data.DataColumn
        
        Private columnPageTitle1 As Global.System.Data.DataColumn
        
        Private columnPageTitle2 As Global.System.Data.DataColumn
        
        Private columnPageTitle3 As Global.System.Data.DataColumn
        
        Private columnPageTitle4 As Global.System.Data.DataColumn
        
        Private columnReportCat As Global.System.Data.DataColumn
        
        Private columnReportClassification As Global.System.Data.DataColumn
        
        Private columnClassificationLevel As Global.System.Data.DataColumn
        
        Private columnRunDate As Global.System.Data.DataColumn
        
        Private columnReportDate As Global.System.Data.DataColumn
        
        Private columnTransactionProcessPeriod As Global.System.Data.DataColumn
        
        Private columnOperatorName As Global.System.Data.DataColumn
        
        Private columnOperatorContractLine As Global.System.Data.DataColumn
        
        Private columnClassificationGuidanceLine As Global.System.Data.DataColumn
        
        Private columnADCName As Global.System.Data.DataColumn
        
        Private columnADCJobTitle As Global.System.Data.DataColumn
        
        Private columnADCDate As Global.System.Data.DataColumn
        
        Private columnPreliminaryRows As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "ReportData"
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
        
    End Class
    
End Class
