Partial Public Class rptM__742
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MAINREPORTDataTable
        Inherits Global.System.Data.DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnTypeCode = New Global.System.Data.DataColumn("TypeCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTypeCode)
            Me.columnFirstCode = New Global.System.Data.DataColumn("FirstCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFirstCode)
            Me.columnRIS = New Global.System.Data.DataColumn("RIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRIS)
            Me.columnMaterialType = New Global.System.Data.DataColumn("MaterialType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaterialType)
            Me.columnStartDate = New Global.System.Data.DataColumn("StartDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStartDate)
            Me.columnEndDate = New Global.System.Data.DataColumn("EndDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEndDate)
            Me.columnMaterialBalanceCategory = New Global.System.Data.DataColumn("MaterialBalanceCategory", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaterialBalanceCategory)
            Me.columnOtherRIS = New Global.System.Data.DataColumn("OtherRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherRIS)
            Me.columnInventoryChangeType = New Global.System.Data.DataColumn("InventoryChangeType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInventoryChangeType)
            Me.columnInternalLineNumber = New Global.System.Data.DataColumn("InternalLineNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInternalLineNumber)
            Me.columnInternalTransfer = New Global.System.Data.DataColumn("InternalTransfer", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInternalTransfer)
            Me.columnES = New Global.System.Data.DataColumn("ES", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnES)
            Me.columnConciseNoteFlag = New Global.System.Data.DataColumn("ConciseNoteFlag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConciseNoteFlag)
            Me.columnProject = New Global.System.Data.DataColumn("Project", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProject)
            Me.columnOwnerCode = New Global.System.Data.DataColumn("OwnerCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOwnerCode)
            Me.columnElementWeight = New Global.System.Data.DataColumn("ElementWeight", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElementWeight)
            Me.columnIsotopeWeight = New Global.System.Data.DataColumn("IsotopeWeight", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsotopeWeight)
            Me.columnXAssociatedFieldOffice = New Global.System.Data.DataColumn("XAssociatedFieldOffice", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnXAssociatedFieldOffice)
            Me.columnFieldOfficeName = New Global.System.Data.DataColumn("FieldOfficeName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldOfficeName)
            Me.columnFieldOfficeClass = New Global.System.Data.DataColumn("FieldOfficeClass", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldOfficeClass)
            Me.columnElement_Astrick = New Global.System.Data.DataColumn("Element_Astrick", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElement_Astrick)
            Me.columnIsotope_Astrick = New Global.System.Data.DataColumn("Isotope_Astrick", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsotope_Astrick)
            Me.columnProductionCode = New Global.System.Data.DataColumn("ProductionCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProductionCode)
            Me.columnRIS_Name = New Global.System.Data.DataColumn("RIS_Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRIS_Name)
            Me.columnOther_RIS_Name = New Global.System.Data.DataColumn("Other_RIS_Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOther_RIS_Name)
            Me.columnOtherFieldOfficeClass = New Global.System.Data.DataColumn("OtherFieldOfficeClass", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherFieldOfficeClass)
            Me.columnFieldOfficeClass2 = New Global.System.Data.DataColumn("FieldOfficeClass2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldOfficeClass2)
            Me.columnReceiptCode = New Global.System.Data.DataColumn("ReceiptCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReceiptCode)
            Me.columnRemovalCode = New Global.System.Data.DataColumn("RemovalCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemovalCode)
            Me.columnDetail = New Global.System.Data.DataColumn("Detail", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDetail)
            Me.columnApplicationCode = New Global.System.Data.DataColumn("ApplicationCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnApplicationCode)
            Me.columnXNMB_EL_WT = New Global.System.Data.DataColumn("XNMB_EL_WT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnXNMB_EL_WT)
            Me.columnXNMB_ISO_WT = New Global.System.Data.DataColumn("XNMB_ISO_WT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnXNMB_ISO_WT)
            Me.columnMaterialName = New Global.System.Data.DataColumn("MaterialName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaterialName)
            Me.columnClassificationName = New Global.System.Data.DataColumn("ClassificationName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClassificationName)
            Me.columnUnits = New Global.System.Data.DataColumn("Units", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUnits)
            Me.columnElementDecimalPlace = New Global.System.Data.DataColumn("ElementDecimalPlace", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElementDecimalPlace)
            Me.columnIsotopeDecimalPlace = New Global.System.Data.DataColumn("IsotopeDecimalPlace", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsotopeDecimalPlace)
            Me.columnAverageAssay = New Global.System.Data.DataColumn("AverageAssay", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAverageAssay)
            Me.columnLine742 = New Global.System.Data.DataColumn("Line742", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLine742)
            Me.columnCategoryTitle = New Global.System.Data.DataColumn("CategoryTitle", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCategoryTitle)
            Me.columnClassifyByRIS = New Global.System.Data.DataColumn("ClassifyByRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClassifyByRIS)
            Me.columnMQSYtoDate = New Global.System.Data.DataColumn("MQSYtoDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMQSYtoDate)
            Me.columnDateRange = New Global.System.Data.DataColumn("DateRange", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateRange)
            Me.columnTypeCode.Caption = "SeriesID"
            Me.columnFirstCode.Caption = "VersionID"
            Me.columnRIS.Caption = "ProcessID"
            Me.columnMaterialType.Caption = "ReportedByRIS"
            Me.columnStartDate.Caption = "TICode"
            Me.columnEndDate.Caption = "ForAccount"
            Me.columnMaterialBalanceCategory.Caption = "ToAccount"
            Me.columnOtherRIS.Caption = "TransferAuthority"
            Me.columnInventoryChangeType.Caption = "TransferAuthorityTo"
            Me.columnInternalLineNumber.Caption = "CorrectionNumber"
            Me.columnInternalTransfer.Caption = "ProcessPeriod"
            Me.columnES.Caption = "MaterialType"
            Me.columnConciseNoteFlag.Caption = "ObligationMaterialType"
            Me.columnProject.Caption = "AssociatedFieldOfficeRIS"
            Me.columnOwnerCode.Caption = "ClassifyByRIS"
            Me.columnElementWeight.Caption = "AssociatedFieldOfficeName"
            Me.columnIsotopeWeight.Caption = "ErrorID"
            Me.columnXAssociatedFieldOffice.Caption = "ObligationLineNumber"
            Me.columnFieldOfficeName.Caption = "ErrorLineNumber"
            Me.columnFieldOfficeClass.Caption = "GeneratedDetailLines"
            Me.columnElement_Astrick.Caption = "LicenseNumber"
            Me.columnIsotope_Astrick.Caption = "PortOfEntry"
            Me.columnProductionCode.Caption = "Project"
            Me.columnRIS_Name.Caption = "CompCode"
            Me.columnOther_RIS_Name.Caption = "ElementWeight"
            Me.columnOtherFieldOfficeClass.Caption = "IsotopeWeight"
            Me.columnFieldOfficeClass2.Caption = "IsotopeWeightPercent"
            Me.columnReceiptCode.Caption = "GrossWeight"
            Me.columnRemovalCode.Caption = "TotalVolume"
            Me.columnDetail.Caption = "IsotopeLOE"
            Me.columnApplicationCode.Caption = "ElementLOE"
            Me.columnXNMB_EL_WT.Caption = "UseCode"
            Me.columnXNMB_ISO_WT.Caption = "BatchNumber"
            Me.columnMaterialName.Caption = "NumberOfItems"
            Me.columnClassificationName.Caption = "xcccn"
            Me.columnUnits.Caption = "KeyMeasurementPoint"
            Me.columnElementDecimalPlace.Caption = "OtherKeyMeasurementPoint"
            Me.columnIsotopeDecimalPlace.Caption = "MeasurementMethod"
            Me.columnAverageAssay.Caption = "MeasurementBasis"
            Me.columnLine742.Caption = "BackReferenceLineNumber"
            Me.columnCategoryTitle.Caption = "EntryReference"
            Me.columnMQSYtoDate.Caption = "FacilityCompCode"
            Me.columnDateRange.Caption = "IAEACompCode"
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
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As rptM__742 = New rptM__742
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "MAINREPORTDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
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
    Public Class PreliminaryDataRow
        Inherits Global.System.Data.DataRow
        
        Private tablePreliminaryData As PreliminaryDataDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablePreliminaryData = CType(Me.Table,PreliminaryDataDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TableName() As String
            Get
                Try 
                    Return CType(Me(Me.tablePreliminaryData.TableNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TableName' in table 'PreliminaryData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePreliminaryData.TableNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property PreliminaryRows() As String
            Get
                Try 
                    Return CType(Me(Me.tablePreliminaryData.PreliminaryRowsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PreliminaryRows' in table 'PreliminaryData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePreliminaryData.PreliminaryRowsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsTableNameNull() As Boolean
            Return Me.IsNull(Me.tablePreliminaryData.TableNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetTableNameNull()
            Me(Me.tablePreliminaryData.TableNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsPreliminaryRowsNull() As Boolean
            Return Me.IsNull(Me.tablePreliminaryData.PreliminaryRowsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetPreliminaryRowsNull()
            Me(Me.tablePreliminaryData.PreliminaryRowsColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class GeneratedDataRow
        Inherits Global.System.Data.DataRow
        
        Private tableGeneratedData As GeneratedDataDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGeneratedData = CType(Me.Table,GeneratedDataDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TableName() As String
            Get
                Try 
                    Return CType(Me(Me.tableGeneratedData.TableNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TableName' in table 'GeneratedData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGeneratedData.TableNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GeneratedRows() As String
            Get
                Try 
                    Return CType(Me(Me.tableGeneratedData.GeneratedRowsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GeneratedRows' in table 'GeneratedData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGeneratedData.GeneratedRowsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsTableNameNull() As Boolean
            Return Me.IsNull(Me.tableGeneratedData.TableNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetTableNameNull()
            Me(Me.tableGeneratedData.TableNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsGeneratedRowsNull() As Boolean
            Return Me.IsNull(Me.tableGeneratedData.GeneratedRowsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetGeneratedRowsNull()
            Me(Me.tableGeneratedData.GeneratedRowsColumn) = Global.System.Convert.DBNull
        End Sub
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
        
    End Class
    
End Class
