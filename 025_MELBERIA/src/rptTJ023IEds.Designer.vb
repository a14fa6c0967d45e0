Partial Public Class rptTJ023IEds
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MAINREPORTDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event MAINREPORTRowChanged As MAINREPORTRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event MAINREPORTRowDeleting As MAINREPORTRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event MAINREPORTRowDeleted As MAINREPORTRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddMAINREPORTRow(ByVal row As MAINREPORTRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddMAINREPORTRow( _
                    ByVal TableName As String,  _
                    ByVal NoData As String,  _
                    ByVal VersionID As String,  _
                    ByVal MaterialID As String,  _
                    ByVal ShipperRIS As String,  _
                    ByVal ReceiverRIS As String,  _
                    ByVal TransferNumber As String,  _
                    ByVal CorrectionNumber As String,  _
                    ByVal ProcessCode As String,  _
                    ByVal ActionCode As String,  _
                    ByVal LCT As String,  _
                    ByVal ForAccount As String,  _
                    ByVal TOAccount As String,  _
                    ByVal TransferAuthority As String,  _
                    ByVal TransferAuthorityTO As String,  _
                    ByVal ActivityDate As String,  _
                    ByVal ProcessPeriod As String,  _
                    ByVal CaptureDate As String,  _
                    ByVal MaterialType As String,  _
                    ByVal ElementWeight As String,  _
                    ByVal IsotopeWeight As String,  _
                    ByVal IsotopeWeightPercent As String,  _
                    ByVal OwnerCode As String,  _
                    ByVal NumberOfItems As String,  _
                    ByVal Project As String,  _
                    ByVal CompCode As String,  _
                    ByVal CCN As String,  _
                    ByVal UseCode As String,  _
                    ByVal KeyMeasurementPoint As String,  _
                    ByVal MI As String,  _
                    ByVal VT As String,  _
                    ByVal BatchNumber As String,  _
                    ByVal LineNumber As String,  _
                    ByVal GeneratedData As String,  _
                    ByVal CountryOfObligation As String,  _
                    ByVal Internal_ID As String) As MAINREPORTRow
            Dim rowMAINREPORTRow As MAINREPORTRow = CType(Me.NewRow,MAINREPORTRow)
            Dim columnValuesArray() As Object = New Object() {TableName, NoData, VersionID, MaterialID, ShipperRIS, ReceiverRIS, TransferNumber, CorrectionNumber, ProcessCode, ActionCode, LCT, ForAccount, TOAccount, TransferAuthority, TransferAuthorityTO, ActivityDate, ProcessPeriod, CaptureDate, MaterialType, ElementWeight, IsotopeWeight, IsotopeWeightPercent, OwnerCode, NumberOfItems, Project, CompCode, CCN, UseCode, KeyMeasurementPoint, MI, VT, BatchNumber, LineNumber, GeneratedData, CountryOfObligation, Internal_ID}
            rowMAINREPORTRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowMAINREPORTRow)
            Return rowMAINREPORTRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As MAINREPORTDataTable = CType(MyBase.Clone,MAINREPORTDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New MAINREPORTDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnTableName = MyBase.Columns("TableName")
            Me.columnNoData = MyBase.Columns("NoData")
            Me.columnVersionID = MyBase.Columns("VersionID")
            Me.columnMaterialID = MyBase.Columns("MaterialID")
            Me.columnShipperRIS = MyBase.Columns("ShipperRIS")
            Me.columnReceiverRIS = MyBase.Columns("ReceiverRIS")
            Me.columnTransferNumber = MyBase.Columns("TransferNumber")
            Me.columnCorrectionNumber = MyBase.Columns("CorrectionNumber")
            Me.columnProcessCode = MyBase.Columns("ProcessCode")
            Me.columnActionCode = MyBase.Columns("ActionCode")
            Me.columnLCT = MyBase.Columns("LCT")
            Me.columnForAccount = MyBase.Columns("ForAccount")
            Me.columnTOAccount = MyBase.Columns("TOAccount")
            Me.columnTransferAuthority = MyBase.Columns("TransferAuthority")
            Me.columnTransferAuthorityTO = MyBase.Columns("TransferAuthorityTO")
            Me.columnActivityDate = MyBase.Columns("ActivityDate")
            Me.columnProcessPeriod = MyBase.Columns("ProcessPeriod")
            Me.columnCaptureDate = MyBase.Columns("CaptureDate")
            Me.columnMaterialType = MyBase.Columns("MaterialType")
            Me.columnElementWeight = MyBase.Columns("ElementWeight")
            Me.columnIsotopeWeight = MyBase.Columns("IsotopeWeight")
            Me.columnIsotopeWeightPercent = MyBase.Columns("IsotopeWeightPercent")
            Me.columnOwnerCode = MyBase.Columns("OwnerCode")
            Me.columnNumberOfItems = MyBase.Columns("NumberOfItems")
            Me.columnProject = MyBase.Columns("Project")
            Me.columnCompCode = MyBase.Columns("CompCode")
            Me.columnCCN = MyBase.Columns("CCN")
            Me.columnUseCode = MyBase.Columns("UseCode")
            Me.columnKeyMeasurementPoint = MyBase.Columns("KeyMeasurementPoint")
            Me.columnMI = MyBase.Columns("MI")
            Me.columnVT = MyBase.Columns("VT")
            Me.columnBatchNumber = MyBase.Columns("BatchNumber")
            Me.columnLineNumber = MyBase.Columns("LineNumber")
            Me.columnGeneratedData = MyBase.Columns("GeneratedData")
            Me.columnCountryOfObligation = MyBase.Columns("CountryOfObligation")
            Me.columnInternal_ID = MyBase.Columns("Internal_ID")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnTableName = New Global.System.Data.DataColumn("TableName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTableName)
            Me.columnNoData = New Global.System.Data.DataColumn("NoData", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNoData)
            Me.columnVersionID = New Global.System.Data.DataColumn("VersionID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVersionID)
            Me.columnMaterialID = New Global.System.Data.DataColumn("MaterialID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaterialID)
            Me.columnShipperRIS = New Global.System.Data.DataColumn("ShipperRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShipperRIS)
            Me.columnReceiverRIS = New Global.System.Data.DataColumn("ReceiverRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReceiverRIS)
            Me.columnTransferNumber = New Global.System.Data.DataColumn("TransferNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransferNumber)
            Me.columnCorrectionNumber = New Global.System.Data.DataColumn("CorrectionNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCorrectionNumber)
            Me.columnProcessCode = New Global.System.Data.DataColumn("ProcessCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProcessCode)
            Me.columnActionCode = New Global.System.Data.DataColumn("ActionCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActionCode)
            Me.columnLCT = New Global.System.Data.DataColumn("LCT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLCT)
            Me.columnForAccount = New Global.System.Data.DataColumn("ForAccount", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnForAccount)
            Me.columnTOAccount = New Global.System.Data.DataColumn("TOAccount", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOAccount)
            Me.columnTransferAuthority = New Global.System.Data.DataColumn("TransferAuthority", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransferAuthority)
            Me.columnTransferAuthorityTO = New Global.System.Data.DataColumn("TransferAuthorityTO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransferAuthorityTO)
            Me.columnActivityDate = New Global.System.Data.DataColumn("ActivityDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActivityDate)
            Me.columnProcessPeriod = New Global.System.Data.DataColumn("ProcessPeriod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProcessPeriod)
            Me.columnCaptureDate = New Global.System.Data.DataColumn("CaptureDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCaptureDate)
            Me.columnMaterialType = New Global.System.Data.DataColumn("MaterialType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaterialType)
            Me.columnElementWeight = New Global.System.Data.DataColumn("ElementWeight", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElementWeight)
            Me.columnIsotopeWeight = New Global.System.Data.DataColumn("IsotopeWeight", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsotopeWeight)
            Me.columnIsotopeWeightPercent = New Global.System.Data.DataColumn("IsotopeWeightPercent", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsotopeWeightPercent)
            Me.columnOwnerCode = New Global.System.Data.DataColumn("OwnerCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOwnerCode)
            Me.columnNumberOfItems = New Global.System.Data.DataColumn("NumberOfItems", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumberOfItems)
            Me.columnProject = New Global.System.Data.DataColumn("Project", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProject)
            Me.columnCompCode = New Global.System.Data.DataColumn("CompCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCompCode)
            Me.columnCCN = New Global.System.Data.DataColumn("CCN", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCN)
            Me.columnUseCode = New Global.System.Data.DataColumn("UseCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUseCode)
            Me.columnKeyMeasurementPoint = New Global.System.Data.DataColumn("KeyMeasurementPoint", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKeyMeasurementPoint)
            Me.columnMI = New Global.System.Data.DataColumn("MI", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMI)
            Me.columnVT = New Global.System.Data.DataColumn("VT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVT)
            Me.columnBatchNumber = New Global.System.Data.DataColumn("BatchNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBatchNumber)
            Me.columnLineNumber = New Global.System.Data.DataColumn("LineNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLineNumber)
            Me.columnGeneratedData = New Global.System.Data.DataColumn("GeneratedData", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeneratedData)
            Me.columnCountryOfObligation = New Global.System.Data.DataColumn("CountryOfObligation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCountryOfObligation)
            Me.columnInternal_ID = New Global.System.Data.DataColumn("Internal_ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInternal_ID)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewMAINREPORTRow() As MAINREPORTRow
            Return CType(Me.NewRow,MAINREPORTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New MAINREPORTRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(MAINREPORTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.MAINREPORTRowChangedEvent) Is Nothing) Then
                RaiseEvent MAINREPORTRowChanged(Me, New MAINREPORTRowChangeEvent(CType(e.Row,MAINREPORTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.MAINREPORTRowChangingEvent) Is Nothing) Then
                RaiseEvent MAINREPORTRowChanging(Me, New MAINREPORTRowChangeEvent(CType(e.Row,MAINREPORTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.MAINREPORTRowDeletedEvent) Is Nothing) Then
                RaiseEvent MAINREPORTRowDeleted(Me, New MAINREPORTRowChangeEvent(CType(e.Row,MAINREPORTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.MAINREPORTRowDeletingEvent) Is Nothing) Then
                RaiseEvent MAINREPORTRowDeleting(Me, New MAINREPORTRowChangeEvent(CType(e.Row,MAINREPORTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveMAINREPORTRow(ByVal row As MAINREPORTRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As rptTJ023IEds = New rptTJ023IEds()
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
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class ParametersRow
        Inherits Global.System.Data.DataRow
        
        Private tableParameters As ParametersDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableParameters = CType(Me.Table,ParametersDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TableName() As String
            Get
                Try 
                    Return CType(Me(Me.tableParameters.TableNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TableName' in table 'Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableParameters.TableNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ParameterName() As String
            Get
                Try 
                    Return CType(Me(Me.tableParameters.ParameterNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ParameterName' in table 'Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableParameters.ParameterNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ParameterValue() As String
            Get
                Try 
                    Return CType(Me(Me.tableParameters.ParameterValueColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ParameterValue' in table 'Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableParameters.ParameterValueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsTableNameNull() As Boolean
            Return Me.IsNull(Me.tableParameters.TableNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetTableNameNull()
            Me(Me.tableParameters.TableNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsParameterNameNull() As Boolean
            Return Me.IsNull(Me.tableParameters.ParameterNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetParameterNameNull()
            Me(Me.tableParameters.ParameterNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsParameterValueNull() As Boolean
            Return Me.IsNull(Me.tableParameters.ParameterValueColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetParameterValueNull()
            Me(Me.tableParameters.ParameterValueColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class REPORTDATARow
        Inherits Global.System.Data.DataRow
        
        Private tableREPORTDATA As REPORTDATADataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableREPORTDATA = CType(Me.Table,REPORTDATADataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TableName() As String
            Get
                Try 
                    Return CType(Me(Me.tableREPORTDATA.TableNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TableName' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREPORTDATA.TableNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ReportID() As String
            Get
                Try 
                    Return CType(Me(Me.tableREPORTDATA.ReportIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportID' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableREPORTDATA.ReportIDColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
