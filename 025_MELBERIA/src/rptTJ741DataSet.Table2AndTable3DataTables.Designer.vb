Partial Public Class rptTJ741DataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class Table2DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddTable2Row(ByVal row As Table2Row)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddTable2Row( _
                    ByVal VersionID As String,  _
                    ByVal LINENUMBER As String,  _
                    ByVal DETAILTYPE As String,  _
                    ByVal TYPEINVENTORYCHANGE As String,  _
                    ByVal NRCCODE As String,  _
                    ByVal OWNER As String,  _
                    ByVal PROJECT As String,  _
                    ByVal CCN As String,  _
                    ByVal ELEMENTWEIGHT As String,  _
                    ByVal ELEMENTLOE As String,  _
                    ByVal ISOTOPEWEIGHTPERCENT As String,  _
                    ByVal ISOTOPEWEIGHT As String,  _
                    ByVal ISOTOPELOE As String,  _
                    ByVal SUMMARYMATERIALTYPE As String,  _
                    ByVal COEILINENUMBER As String,  _
                    ByVal BATCHNUMBER As String,  _
                    ByVal NOOFITEMS As String,  _
                    ByVal PRODUCTIONCODE As String,  _
                    ByVal KEYMEASUREPOINT As String,  _
                    ByVal MEASUREBASIS As String,  _
                    ByVal OTHERMEASUREPOINT As String,  _
                    ByVal MEASUREMETHOD As String,  _
                    ByVal GROSSWEIGHT As String,  _
                    ByVal NETWEIGHT As String,  _
                    ByVal ELEMENTTYPEID As String,  _
                    ByVal BACKREFERENCECHANGEDIGIT As String,  _
                    ByVal BACKREFERENCELINENUMBER As String,  _
                    ByVal NMMSSPRECISION As String,  _
                    ByVal IAEACompCode As String,  _
                    ByVal FacilityCompCode As String,  _
                    ByVal CompCodeType As String,  _
                    ByVal Internal_ID As String) As Table2Row
            Dim rowTable2Row As Table2Row = CType(Me.NewRow,Table2Row)
            Dim columnValuesArray() As Object = New Object() {VersionID, LINENUMBER, DETAILTYPE, TYPEINVENTORYCHANGE, NRCCODE, OWNER, PROJECT, CCN, ELEMENTWEIGHT, ELEMENTLOE, ISOTOPEWEIGHTPERCENT, ISOTOPEWEIGHT, ISOTOPELOE, SUMMARYMATERIALTYPE, COEILINENUMBER, BATCHNUMBER, NOOFITEMS, PRODUCTIONCODE, KEYMEASUREPOINT, MEASUREBASIS, OTHERMEASUREPOINT, MEASUREMETHOD, GROSSWEIGHT, NETWEIGHT, ELEMENTTYPEID, BACKREFERENCECHANGEDIGIT, BACKREFERENCELINENUMBER, NMMSSPRECISION, IAEACompCode, FacilityCompCode, CompCodeType, Internal_ID}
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
            Me.columnVersionID = MyBase.Columns("VersionID")
            Me.columnLINENUMBER = MyBase.Columns("LINENUMBER")
            Me.columnDETAILTYPE = MyBase.Columns("DETAILTYPE")
            Me.columnTYPEINVENTORYCHANGE = MyBase.Columns("TYPEINVENTORYCHANGE")
            Me.columnNRCCODE = MyBase.Columns("NRCCODE")
            Me.columnOWNER = MyBase.Columns("OWNER")
            Me.columnPROJECT = MyBase.Columns("PROJECT")
            Me.columnCCN = MyBase.Columns("CCN")
            Me.columnELEMENTWEIGHT = MyBase.Columns("ELEMENTWEIGHT")
            Me.columnELEMENTLOE = MyBase.Columns("ELEMENTLOE")
            Me.columnISOTOPEWEIGHTPERCENT = MyBase.Columns("ISOTOPEWEIGHTPERCENT")
            Me.columnISOTOPEWEIGHT = MyBase.Columns("ISOTOPEWEIGHT")
            Me.columnISOTOPELOE = MyBase.Columns("ISOTOPELOE")
            Me.columnSUMMARYMATERIALTYPE = MyBase.Columns("SUMMARYMATERIALTYPE")
            Me.columnCOEILINENUMBER = MyBase.Columns("COEILINENUMBER")
            Me.columnBATCHNUMBER = MyBase.Columns("BATCHNUMBER")
            Me.columnNOOFITEMS = MyBase.Columns("NOOFITEMS")
            Me.columnPRODUCTIONCODE = MyBase.Columns("PRODUCTIONCODE")
            Me.columnKEYMEASUREPOINT = MyBase.Columns("KEYMEASUREPOINT")
            Me.columnMEASUREBASIS = MyBase.Columns("MEASUREBASIS")
            Me.columnOTHERMEASUREPOINT = MyBase.Columns("OTHERMEASUREPOINT")
            Me.columnMEASUREMETHOD = MyBase.Columns("MEASUREMETHOD")
            Me.columnGROSSWEIGHT = MyBase.Columns("GROSSWEIGHT")
            Me.columnNETWEIGHT = MyBase.Columns("NETWEIGHT")
            Me.columnELEMENTTYPEID = MyBase.Columns("ELEMENTTYPEID")
            Me.columnBACKREFERENCECHANGEDIGIT = MyBase.Columns("BACKREFERENCECHANGEDIGIT")
            Me.columnBACKREFERENCELINENUMBER = MyBase.Columns("BACKREFERENCELINENUMBER")
            Me.columnNMMSSPRECISION = MyBase.Columns("NMMSSPRECISION")
            Me.columnIAEACompCode = MyBase.Columns("IAEACompCode")
            Me.columnFacilityCompCode = MyBase.Columns("FacilityCompCode")
            Me.columnCompCodeType = MyBase.Columns("CompCodeType")
            Me.columnInternal_ID = MyBase.Columns("Internal_ID")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnVersionID = New Global.System.Data.DataColumn("VersionID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVersionID)
            Me.columnLINENUMBER = New Global.System.Data.DataColumn("LINENUMBER", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLINENUMBER)
            Me.columnDETAILTYPE = New Global.System.Data.DataColumn("DETAILTYPE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDETAILTYPE)
            Me.columnTYPEINVENTORYCHANGE = New Global.System.Data.DataColumn("TYPEINVENTORYCHANGE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTYPEINVENTORYCHANGE)
            Me.columnNRCCODE = New Global.System.Data.DataColumn("NRCCODE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNRCCODE)
            Me.columnOWNER = New Global.System.Data.DataColumn("OWNER", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOWNER)
            Me.columnPROJECT = New Global.System.Data.DataColumn("PROJECT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPROJECT)
            Me.columnCCN = New Global.System.Data.DataColumn("CCN", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCN)
            Me.columnELEMENTWEIGHT = New Global.System.Data.DataColumn("ELEMENTWEIGHT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnELEMENTWEIGHT)
            Me.columnELEMENTLOE = New Global.System.Data.DataColumn("ELEMENTLOE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnELEMENTLOE)
            Me.columnISOTOPEWEIGHTPERCENT = New Global.System.Data.DataColumn("ISOTOPEWEIGHTPERCENT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnISOTOPEWEIGHTPERCENT)
            Me.columnISOTOPEWEIGHT = New Global.System.Data.DataColumn("ISOTOPEWEIGHT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnISOTOPEWEIGHT)
            Me.columnISOTOPELOE = New Global.System.Data.DataColumn("ISOTOPELOE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnISOTOPELOE)
            Me.columnSUMMARYMATERIALTYPE = New Global.System.Data.DataColumn("SUMMARYMATERIALTYPE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSUMMARYMATERIALTYPE)
            Me.columnCOEILINENUMBER = New Global.System.Data.DataColumn("COEILINENUMBER", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOEILINENUMBER)
            Me.columnBATCHNUMBER = New Global.System.Data.DataColumn("BATCHNUMBER", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBATCHNUMBER)
            Me.columnNOOFITEMS = New Global.System.Data.DataColumn("NOOFITEMS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNOOFITEMS)
            Me.columnPRODUCTIONCODE = New Global.System.Data.DataColumn("PRODUCTIONCODE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPRODUCTIONCODE)
            Me.columnKEYMEASUREPOINT = New Global.System.Data.DataColumn("KEYMEASUREPOINT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKEYMEASUREPOINT)
            Me.columnMEASUREBASIS = New Global.System.Data.DataColumn("MEASUREBASIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMEASUREBASIS)
            Me.columnOTHERMEASUREPOINT = New Global.System.Data.DataColumn("OTHERMEASUREPOINT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOTHERMEASUREPOINT)
            Me.columnMEASUREMETHOD = New Global.System.Data.DataColumn("MEASUREMETHOD", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMEASUREMETHOD)
            Me.columnGROSSWEIGHT = New Global.System.Data.DataColumn("GROSSWEIGHT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGROSSWEIGHT)
            Me.columnNETWEIGHT = New Global.System.Data.DataColumn("NETWEIGHT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNETWEIGHT)
            Me.columnELEMENTTYPEID = New Global.System.Data.DataColumn("ELEMENTTYPEID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnELEMENTTYPEID)
            Me.columnBACKREFERENCECHANGEDIGIT = New Global.System.Data.DataColumn("BACKREFERENCECHANGEDIGIT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBACKREFERENCECHANGEDIGIT)
            Me.columnBACKREFERENCELINENUMBER = New Global.System.Data.DataColumn("BACKREFERENCELINENUMBER", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBACKREFERENCELINENUMBER)
            Me.columnNMMSSPRECISION = New Global.System.Data.DataColumn("NMMSSPRECISION", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNMMSSPRECISION)
            Me.columnIAEACompCode = New Global.System.Data.DataColumn("IAEACompCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIAEACompCode)
            Me.columnFacilityCompCode = New Global.System.Data.DataColumn("FacilityCompCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFacilityCompCode)
            Me.columnCompCodeType = New Global.System.Data.DataColumn("CompCodeType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCompCodeType)
            Me.columnInternal_ID = New Global.System.Data.DataColumn("Internal_ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInternal_ID)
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
            Dim ds As rptTJ741DataSet = New rptTJ741DataSet()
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
    Partial Public Class Table3DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnVersionID As Global.System.Data.DataColumn
        
        Private columnLINENUMBER As Global.System.Data.DataColumn
        
        Private columnCOUNTRYCODE As Global.System.Data.DataColumn
        
        Private columnSUMMARYMATERIALTYPE As Global.System.Data.DataColumn
        
        Private columnELEMENTWEIGHT As Global.System.Data.DataColumn
        
        Private columnISOTOPEWEIGHT As Global.System.Data.DataColumn
        
        Private columnNMMSSPRECISION As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Table3"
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
        Public ReadOnly Property VersionIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVersionID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property LINENUMBERColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLINENUMBER
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property COUNTRYCODEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOUNTRYCODE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SUMMARYMATERIALTYPEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSUMMARYMATERIALTYPE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ELEMENTWEIGHTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnELEMENTWEIGHT
            End Get
        End Property
        
    End Class
    
End Class
