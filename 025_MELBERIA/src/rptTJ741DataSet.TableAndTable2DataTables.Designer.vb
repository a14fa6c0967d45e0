Option Strict Off
Option Explicit On

Partial Public Class rptTJ741DataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class TableDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnSeriesID = New Global.System.Data.DataColumn("SeriesID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSeriesID)
            Me.columnShipperRIS = New Global.System.Data.DataColumn("ShipperRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShipperRIS)
            Me.columnReceiverRIS = New Global.System.Data.DataColumn("ReceiverRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReceiverRIS)
            Me.columnTransferNumber = New Global.System.Data.DataColumn("TransferNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransferNumber)
            Me.columnVersionIDShip = New Global.System.Data.DataColumn("VersionIDShip", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVersionIDShip)
            Me.columnVersionIDRec = New Global.System.Data.DataColumn("VersionIDRec", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVersionIDRec)
            Me._columnSHIPPERRIS = New Global.System.Data.DataColumn("SHIPPERRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me._columnSHIPPERRIS.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "m_SHIPPERRIS")
            Me._columnSHIPPERRIS.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "m_SHIPPERRISColumn")
            Me._columnSHIPPERRIS.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "_columnSHIPPERRIS")
            Me._columnSHIPPERRIS.ExtendedProperties.Add("Generator_UserColumnName", "SHIPPERRIS")
            MyBase.Columns.Add(Me._columnSHIPPERRIS)
            Me._columnRECEIVERRIS = New Global.System.Data.DataColumn("RECEIVERRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me._columnRECEIVERRIS.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "m_RECEIVERRIS")
            Me._columnRECEIVERRIS.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "m_RECEIVERRISColumn")
            Me._columnRECEIVERRIS.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "_columnRECEIVERRIS")
            Me._columnRECEIVERRIS.ExtendedProperties.Add("Generator_UserColumnName", "RECEIVERRIS")
            MyBase.Columns.Add(Me._columnRECEIVERRIS)
            Me._columnTRANSFERNUMBER = New Global.System.Data.DataColumn("TRANSFERNUMBER", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me._columnTRANSFERNUMBER.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "m_TRANSFERNUMBER")
            Me._columnTRANSFERNUMBER.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "m_TRANSFERNUMBERColumn")
            Me._columnTRANSFERNUMBER.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "_columnTRANSFERNUMBER")
            Me._columnTRANSFERNUMBER.ExtendedProperties.Add("Generator_UserColumnName", "TRANSFERNUMBER")
            MyBase.Columns.Add(Me._columnTRANSFERNUMBER)
            Me.columnACTIONCODE_SHIP = New Global.System.Data.DataColumn("ACTIONCODE_SHIP", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnACTIONCODE_SHIP)
            Me.columnACTIONCODE_REC = New Global.System.Data.DataColumn("ACTIONCODE_REC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnACTIONCODE_REC)
            Me.columnMaxPages = New Global.System.Data.DataColumn("MaxPages", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaxPages)
            Me.columnSHIPPERNAME = New Global.System.Data.DataColumn("SHIPPERNAME", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSHIPPERNAME)
            Me.columnRECEIVERNAME = New Global.System.Data.DataColumn("RECEIVERNAME", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRECEIVERNAME)
            Me.columnNUMBEROFLINES = New Global.System.Data.DataColumn("NUMBEROFLINES", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNUMBEROFLINES)
            Me.columnCORRECTIONNUMBER = New Global.System.Data.DataColumn("CORRECTIONNUMBER", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCORRECTIONNUMBER)
            Me.columnNATUREOFTRANSACTION = New Global.System.Data.DataColumn("NATUREOFTRANSACTION", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNATUREOFTRANSACTION)
            Me.columnSHIPPEDTONAME = New Global.System.Data.DataColumn("SHIPPEDTONAME", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSHIPPEDTONAME)
            Me.columnTRANSFERAUTHORITY = New Global.System.Data.DataColumn("TRANSFERAUTHORITY", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTRANSFERAUTHORITY)
            Me.columnUKFLAG = New Global.System.Data.DataColumn("UKFLAG", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUKFLAG)
            Me.columnCONCISENOTEFLAG = New Global.System.Data.DataColumn("CONCISENOTEFLAG", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCONCISENOTEFLAG)
            Me.columnEXPORTIMPORTLICENSE = New Global.System.Data.DataColumn("EXPORTIMPORTLICENSE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEXPORTIMPORTLICENSE)
            Me.columnTOTALGROSSWEIGHT = New Global.System.Data.DataColumn("TOTALGROSSWEIGHT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOTALGROSSWEIGHT)
            Me.columnTOTALVOLUME = New Global.System.Data.DataColumn("TOTALVOLUME", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOTALVOLUME)
            Me.columnACTIONDATE_SHIP = New Global.System.Data.DataColumn("ACTIONDATE_SHIP", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnACTIONDATE_SHIP)
            Me.columnACTIONDATE_REC = New Global.System.Data.DataColumn("ACTIONDATE_REC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnACTIONDATE_REC)
            Me.columnSHIPPEDTORIS = New Global.System.Data.DataColumn("SHIPPEDTORIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSHIPPEDTORIS)
            Me.ExtendedProperties.Add("Generator_RowClassName", "TableRow")
            Me.ExtendedProperties.Add("Generator_RowEvArgName", "TableRowChangeEvent")
            Me.ExtendedProperties.Add("Generator_RowEvHandlerName", "TableRowChangeEventHandler")
            Me.ExtendedProperties.Add("Generator_TableClassName", "TableDataTable")
            Me.ExtendedProperties.Add("Generator_TablePropName", "Table")
            Me.ExtendedProperties.Add("Generator_TableVarName", "tableTable")
            Me.ExtendedProperties.Add("Generator_UserTableName", "Table")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewTableRow() As TableRow
            Return CType(Me.NewRow,TableRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TableRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TableRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent TableRowChanged(Me, New TableRowChangeEvent(CType(e.Row,TableRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent TableRowChanging(Me, New TableRowChangeEvent(CType(e.Row,TableRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent TableRowDeleted(Me, New TableRowChangeEvent(CType(e.Row,TableRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent TableRowDeleting(Me, New TableRowChangeEvent(CType(e.Row,TableRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveTableRow(ByVal row As TableRow)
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
            attribute2.FixedValue = "TableDataTable"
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
    Partial Public Class Table2DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnVersionID As Global.System.Data.DataColumn
        
        Private columnLINENUMBER As Global.System.Data.DataColumn
        
        Private columnDETAILTYPE As Global.System.Data.DataColumn
        
        Private columnTYPEINVENTORYCHANGE As Global.System.Data.DataColumn
        
        Private columnNRCCODE As Global.System.Data.DataColumn
        
        Private columnOWNER As Global.System.Data.DataColumn
        
        Private columnPROJECT As Global.System.Data.DataColumn
        
        Private columnCCN As Global.System.Data.DataColumn
        
        Private columnELEMENTWEIGHT As Global.System.Data.DataColumn
        
        Private columnELEMENTLOE As Global.System.Data.DataColumn
        
        Private columnISOTOPEWEIGHTPERCENT As Global.System.Data.DataColumn
        
        Private columnISOTOPEWEIGHT As Global.System.Data.DataColumn
        
        Private columnISOTOPELOE As Global.System.Data.DataColumn
        
        Private columnSUMMARYMATERIALTYPE As Global.System.Data.DataColumn
        
        Private columnCOEILINENUMBER As Global.System.Data.DataColumn
        
        Private columnBATCHNUMBER As Global.System.Data.DataColumn
        
        Private columnNOOFITEMS As Global.System.Data.DataColumn
        
        Private columnPRODUCTIONCODE As Global.System.Data.DataColumn
        
        Private columnKEYMEASUREPOINT As Global.System.Data.DataColumn
        
        Private columnMEASUREBASIS As Global.System.Data.DataColumn
        
        Private columnOTHERMEASUREPOINT As Global.System.Data.DataColumn
        
        Private columnMEASUREMETHOD As Global.System.Data.DataColumn
        
        Private columnGROSSWEIGHT As Global.System.Data.DataColumn
        
        Private columnNETWEIGHT As Global.System.Data.DataColumn
        
        Private columnELEMENTTYPEID As Global.System.Data.DataColumn
        
        Private columnBACKREFERENCECHANGEDIGIT As Global.System.Data.DataColumn
        
        Private columnBACKREFERENCELINENUMBER As Global.System.Data.DataColumn
        
        Private columnNMMSSPRECISION As Global.System.Data.DataColumn
        
        Private columnIAEACompCode As Global.System.Data.DataColumn
        
        Private columnFacilityCompCode As Global.System.Data.DataColumn
        
        Private columnCompCodeType As Global.System.Data.DataColumn
        
        Private columnInternal_ID As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Table2"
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
        Public ReadOnly Property DETAILTYPEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDETAILTYPE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TYPEINVENTORYCHANGEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTYPEINVENTORYCHANGE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NRCCODEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNRCCODE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property OWNERColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOWNER
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property PROJECTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPROJECT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CCNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCCN
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ELEMENTWEIGHTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnELEMENTWEIGHT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ELEMENTLOEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnELEMENTLOE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ISOTOPEWEIGHTPERCENTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnISOTOPEWEIGHTPERCENT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ISOTOPEWEIGHTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnISOTOPEWEIGHT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ISOTOPELOEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnISOTOPELOE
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
        Public ReadOnly Property COEILINENUMBERColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCOEILINENUMBER
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property BATCHNUMBERColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBATCHNUMBER
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NOOFITEMSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNOOFITEMS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property PRODUCTIONCODEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPRODUCTIONCODE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property KEYMEASUREPOINTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKEYMEASUREPOINT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MEASUREBASISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMEASUREBASIS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property OTHERMEASUREPOINTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOTHERMEASUREPOINT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MEASUREMETHODColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMEASUREMETHOD
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property GROSSWEIGHTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGROSSWEIGHT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NETWEIGHTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNETWEIGHT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ELEMENTTYPEIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnELEMENTTYPEID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property BACKREFERENCECHANGEDIGITColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBACKREFERENCECHANGEDIGIT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property BACKREFERENCELINENUMBERColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBACKREFERENCELINENUMBER
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NMMSSPRECISIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNMMSSPRECISION
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property IAEACompCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIAEACompCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property FacilityCompCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFacilityCompCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CompCodeTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompCodeType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Internal_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInternal_ID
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
        Default Public ReadOnly Property Item(ByVal index As Integer) As Table2Row
            Get
                Return CType(Me.Rows(index),Table2Row)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event Table2RowChanging As Table2RowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event Table2RowChanged As Table2RowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event Table2RowDeleting As Table2RowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event Table2RowDeleted As Table2RowChangeEventHandler
        
    End Class
    
End Class
