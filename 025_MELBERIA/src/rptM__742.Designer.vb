Partial Public Class rptM__742
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REPORTDATADataTable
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
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event REPORTDATARowChanging As REPORTDATARowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event REPORTDATARowChanged As REPORTDATARowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event REPORTDATARowDeleting As REPORTDATARowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event REPORTDATARowDeleted As REPORTDATARowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddREPORTDATARow(ByVal row As REPORTDATARow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddREPORTDATARow(ByVal TableName As String, ByVal ReportID As String, ByVal ReportParams As String, ByVal ReportFileName As String, ByVal ReportTitle1 As String, ByVal ReportTitle2 As String, ByVal ReportTitle3 As String, ByVal ReportTitle4 As String, ByVal PageTitle1 As String, ByVal PageTitle2 As String, ByVal PageTitle3 As String, ByVal PageTitle4 As String, ByVal ReportCat As String, ByVal ReportClassification As String, ByVal ClassificationLevel As String, ByVal RunDate As String, ByVal ReportDate As String, ByVal TransactionProcessPeriod As String, ByVal OperatorName As String, ByVal OperatorContractLine As String, ByVal ClassificationGuidanceLine As String, ByVal ADCName As String, ByVal ADCJobTitle As String, ByVal ADCDate As String, ByVal PreliminaryRows As String) As REPORTDATARow
            Dim rowREPORTDATARow As REPORTDATARow = CType(Me.NewRow,REPORTDATARow)
            Dim columnValuesArray() As Object = New Object() {TableName, ReportID, ReportParams, ReportFileName, ReportTitle1, ReportTitle2, ReportTitle3, ReportTitle4, PageTitle1, PageTitle2, PageTitle3, PageTitle4, ReportCat, ReportClassification, ClassificationLevel, RunDate, ReportDate, TransactionProcessPeriod, OperatorName, OperatorContractLine, ClassificationGuidanceLine, ADCName, ADCJobTitle, ADCDate, PreliminaryRows}
            rowREPORTDATARow.ItemArray = columnValuesArray
            Me.Rows.Add(rowREPORTDATARow)
            Return rowREPORTDATARow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As REPORTDATADataTable = CType(MyBase.Clone,REPORTDATADataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New REPORTDATADataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnTableName = MyBase.Columns("TableName")
            Me.columnReportID = MyBase.Columns("ReportID")
            Me.columnReportParams = MyBase.Columns("ReportParams")
            Me.columnReportFileName = MyBase.Columns("ReportFileName")
            Me.columnReportTitle1 = MyBase.Columns("ReportTitle1")
            Me.columnReportTitle2 = MyBase.Columns("ReportTitle2")
            Me.columnReportTitle3 = MyBase.Columns("ReportTitle3")
            Me.columnReportTitle4 = MyBase.Columns("ReportTitle4")
            Me.columnPageTitle1 = MyBase.Columns("PageTitle1")
            Me.columnPageTitle2 = MyBase.Columns("PageTitle2")
            Me.columnPageTitle3 = MyBase.Columns("PageTitle3")
            Me.columnPageTitle4 = MyBase.Columns("PageTitle4")
            Me.columnReportCat = MyBase.Columns("ReportCat")
            Me.columnReportClassification = MyBase.Columns("ReportClassification")
            Me.columnClassificationLevel = MyBase.Columns("ClassificationLevel")
            Me.columnRunDate = MyBase.Columns("RunDate")
            Me.columnReportDate = MyBase.Columns("ReportDate")
            Me.columnTransactionProcessPeriod = MyBase.Columns("TransactionProcessPeriod")
            Me.columnOperatorName = MyBase.Columns("OperatorName")
            Me.columnOperatorContractLine = MyBase.Columns("OperatorContractLine")
            Me.columnClassificationGuidanceLine = MyBase.Columns("ClassificationGuidanceLine")
            Me.columnADCName = MyBase.Columns("ADCName")
            Me.columnADCJobTitle = MyBase.Columns("ADCJobTitle")
            Me.columnADCDate = MyBase.Columns("ADCDate")
            Me.columnPreliminaryRows = MyBase.Columns("PreliminaryRows")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnTableName = New Global.System.Data.DataColumn("TableName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTableName)
            Me.columnReportID = New Global.System.Data.DataColumn("ReportID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportID)
            Me.columnReportParams = New Global.System.Data.DataColumn("ReportParams", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportParams)
            Me.columnReportFileName = New Global.System.Data.DataColumn("ReportFileName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportFileName)
            Me.columnReportTitle1 = New Global.System.Data.DataColumn("ReportTitle1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportTitle1)
            Me.columnReportTitle2 = New Global.System.Data.DataColumn("ReportTitle2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportTitle2)
            Me.columnReportTitle3 = New Global.System.Data.DataColumn("ReportTitle3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportTitle3)
            Me.columnReportTitle4 = New Global.System.Data.DataColumn("ReportTitle4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportTitle4)
            Me.columnPageTitle1 = New Global.System.Data.DataColumn("PageTitle1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPageTitle1)
            Me.columnPageTitle2 = New Global.System.Data.DataColumn("PageTitle2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPageTitle2)
            Me.columnPageTitle3 = New Global.System.Data.DataColumn("PageTitle3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPageTitle3)
            Me.columnPageTitle4 = New Global.System.Data.DataColumn("PageTitle4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPageTitle4)
            Me.columnReportCat = New Global.System.Data.DataColumn("ReportCat", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportCat)
            Me.columnReportClassification = New Global.System.Data.DataColumn("ReportClassification", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportClassification)
            Me.columnClassificationLevel = New Global.System.Data.DataColumn("ClassificationLevel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClassificationLevel)
            Me.columnRunDate = New Global.System.Data.DataColumn("RunDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRunDate)
            Me.columnReportDate = New Global.System.Data.DataColumn("ReportDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportDate)
            Me.columnTransactionProcessPeriod = New Global.System.Data.DataColumn("TransactionProcessPeriod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransactionProcessPeriod)
            Me.columnOperatorName = New Global.System.Data.DataColumn("OperatorName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatorName)
            Me.columnOperatorContractLine = New Global.System.Data.DataColumn("OperatorContractLine", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatorContractLine)
            Me.columnClassificationGuidanceLine = New Global.System.Data.DataColumn("ClassificationGuidanceLine", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClassificationGuidanceLine)
            Me.columnADCName = New Global.System.Data.DataColumn("ADCName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnADCName)
            Me.columnADCJobTitle = New Global.System.Data.DataColumn("ADCJobTitle", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnADCJobTitle)
            Me.columnADCDate = New Global.System.Data.DataColumn("ADCDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnADCDate)
            Me.columnPreliminaryRows = New Global.System.Data.DataColumn("PreliminaryRows", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPreliminaryRows)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewREPORTDATARow() As REPORTDATARow
            Return CType(Me.NewRow,REPORTDATARow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New REPORTDATARow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(REPORTDATARow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.REPORTDATARowChangedEvent) Is Nothing) Then
                RaiseEvent REPORTDATARowChanged(Me, New REPORTDATARowChangeEvent(CType(e.Row,REPORTDATARow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.REPORTDATARowChangingEvent) Is Nothing) Then
                RaiseEvent REPORTDATARowChanging(Me, New REPORTDATARowChangeEvent(CType(e.Row,REPORTDATARow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.REPORTDATARowDeletedEvent) Is Nothing) Then
                RaiseEvent REPORTDATARowDeleted(Me, New REPORTDATARowChangeEvent(CType(e.Row,REPORTDATARow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.REPORTDATARowDeletingEvent) Is Nothing) Then
                RaiseEvent REPORTDATARowDeleting(Me, New REPORTDATARowChangeEvent(CType(e.Row,REPORTDATARow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveREPORTDATARow(ByVal row As REPORTDATARow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As rptM__742 = New rptM__742()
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
            attribute2.FixedValue = "REPORTDATADataTable"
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
    Partial Public Class MAINREPORTDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnTypeCode As Global.System.Data.DataColumn
        
        Private columnFirstCode As Global.System.Data.DataColumn
        
        Private columnRIS As Global.System.Data.DataColumn
        
        Private columnMaterialType As Global.System.Data.DataColumn
        
        Private columnStartDate As Global.System.Data.DataColumn
        
        Private columnEndDate As Global.System.Data.DataColumn
        
        Private columnMaterialBalanceCategory As Global.System.Data.DataColumn
        
        Private columnOtherRIS As Global.System.Data.DataColumn
        
        Private columnInventoryChangeType As Global.System.Data.DataColumn
        
        Private columnInternalLineNumber As Global.System.Data.DataColumn
        
        Private columnInternalTransfer As Global.System.Data.DataColumn
        
        Private columnES As Global.System.Data.DataColumn
        
        Private columnConciseNoteFlag As Global.System.Data.DataColumn
        
        Private columnProject As Global.System.Data.DataColumn
        
        Private columnOwnerCode As Global.System.Data.DataColumn
        
        Private columnElementWeight As Global.System.Data.DataColumn
        
        Private columnIsotopeWeight As Global.System.Data.DataColumn
        
        Private columnXAssociatedFieldOffice As Global.System.Data.DataColumn
        
        Private columnFieldOfficeName As Global.System.Data.DataColumn
        
        Private columnFieldOfficeClass As Global.System.Data.DataColumn
        
        Private columnElement_Astrick As Global.System.Data.DataColumn
        
        Private columnIsotope_Astrick As Global.System.Data.DataColumn
        
        Private columnProductionCode As Global.System.Data.DataColumn
        
        Private columnRIS_Name As Global.System.Data.DataColumn
        
        Private columnOther_RIS_Name As Global.System.Data.DataColumn
        
        Private columnOtherFieldOfficeClass As Global.System.Data.DataColumn
        
        Private columnFieldOfficeClass2 As Global.System.Data.DataColumn
        
        Private columnReceiptCode As Global.System.Data.DataColumn
        
        Private columnRemovalCode As Global.System.Data.DataColumn
        
        Private columnDetail As Global.System.Data.DataColumn
        
        Private columnApplicationCode As Global.System.Data.DataColumn
        
        Private columnXNMB_EL_WT As Global.System.Data.DataColumn
        
        Private columnXNMB_ISO_WT As Global.System.Data.DataColumn
        
        Private columnMaterialName As Global.System.Data.DataColumn
        
        Private columnClassificationName As Global.System.Data.DataColumn
        
        Private columnUnits As Global.System.Data.DataColumn
        
        Private columnElementDecimalPlace As Global.System.Data.DataColumn
        
        Private columnIsotopeDecimalPlace As Global.System.Data.DataColumn
        
        Private columnAverageAssay As Global.System.Data.DataColumn
        
        Private columnLine742 As Global.System.Data.DataColumn
        
        Private columnCategoryTitle As Global.System.Data.DataColumn
        
        Private columnClassifyByRIS As Global.System.Data.DataColumn
        
        Private columnMQSYtoDate As Global.System.Data.DataColumn
        
        Private columnDateRange As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "MAINREPORT"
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
        Public ReadOnly Property TypeCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTypeCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FirstCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFirstCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRIS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MaterialTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaterialType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property StartDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStartDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property EndDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEndDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MaterialBalanceCategoryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaterialBalanceCategory
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property OtherRISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherRIS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property InventoryChangeTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInventoryChangeType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property InternalLineNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInternalLineNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property InternalTransferColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInternalTransfer
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ESColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnES
            End Get
        End Property
        
    End Class
    
End Class
