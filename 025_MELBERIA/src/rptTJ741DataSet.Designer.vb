Partial Public Class rptTJ741DataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MAINREPORTDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property XFERCOMMENTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnXFERCOMMENT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TOTALGROSSWEIGHTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTOTALGROSSWEIGHT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TOTALVOLUMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTOTALVOLUME
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NUMBEROFLINESColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNUMBEROFLINES
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CONCISENOTEFLAGColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCONCISENOTEFLAG
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CHANGECOMMENTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCHANGECOMMENT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SHIPPERNAMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSHIPPERNAME
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RECEIVERLICENSENOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRECEIVERLICENSENO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RECEIVERNAMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRECEIVERNAME
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RECEIVERLICENSENO1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnRECEIVERLICENSENO1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SHIPPEDTONAMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSHIPPEDTONAME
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
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SHIPPEDFORNAMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSHIPPEDFORNAME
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
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(False)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As MAINREPORTRow
            Get
                Return CType(Me.Rows(index),MAINREPORTRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event MAINREPORTRowChanging As MAINREPORTRowChangeEventHandler
        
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
                    ByVal SeriesID As String,  _
                    ByVal NoData As String,  _
                    ByVal VersionID As String,  _
                    ByVal ReportingSide As String,  _
                    ByVal SHIPPERRIS As String,  _
                    ByVal RECEIVERRIS As String,  _
                    ByVal TRANSFERNUMBER As String,  _
                    ByVal ACTIONCODE As String,  _
                    ByVal CORRECTIONNUMBER As String,  _
                    ByVal PairKey As String,  _
                    ByVal ActivityDate As String,  _
                    ByVal ClassifyByRIS As String,  _
                    ByVal ACTIONDATE As String,  _
                    ByVal CORRECTIONDATE As String,  _
                    ByVal MEASUREMENTDATE As String,  _
                    ByVal NATUREOFTRANSACTION As String,  _
                    ByVal TRANSFERAUTHORITY As String,  _
                    ByVal EXPORTIMPORTLICENSE As String,  _
                    ByVal UKFLAG As String,  _
                    ByVal SHIPPEDTORIS As String,  _
                    ByVal SHIPPEDFORRIS As String,  _
                    ByVal USPORTEXITENTRY As String,  _
                    ByVal MATERIALDESCRIPTION As String,  _
                    ByVal XFERCOMMENT As String,  _
                    ByVal TOTALGROSSWEIGHT As String,  _
                    ByVal TOTALVOLUME As String,  _
                    ByVal NUMBEROFLINES As String,  _
                    ByVal CONCISENOTEFLAG As String,  _
                    ByVal CHANGECOMMENT As String,  _
                    ByVal SHIPPERNAME As String,  _
                    ByVal RECEIVERLICENSENO As String,  _
                    ByVal RECEIVERNAME As String,  _
                    ByVal RECEIVERLICENSENO1 As String,  _
                    ByVal SHIPPEDTONAME As String,  _
                    ByVal Internal_ID As String,  _
                    ByVal SHIPPEDFORNAME As String,  _
                    ByVal InventoryChangeType As String) As MAINREPORTRow
            Dim rowMAINREPORTRow As MAINREPORTRow = CType(Me.NewRow,MAINREPORTRow)
            Dim columnValuesArray() As Object = New Object() {SeriesID, NoData, VersionID, ReportingSide, SHIPPERRIS, RECEIVERRIS, TRANSFERNUMBER, ACTIONCODE, CORRECTIONNUMBER, PairKey, ActivityDate, ClassifyByRIS, ACTIONDATE, CORRECTIONDATE, MEASUREMENTDATE, NATUREOFTRANSACTION, TRANSFERAUTHORITY, EXPORTIMPORTLICENSE, UKFLAG, SHIPPEDTORIS, SHIPPEDFORRIS, USPORTEXITENTRY, MATERIALDESCRIPTION, XFERCOMMENT, TOTALGROSSWEIGHT, TOTALVOLUME, NUMBEROFLINES, CONCISENOTEFLAG, CHANGECOMMENT, SHIPPERNAME, RECEIVERLICENSENO, RECEIVERNAME, RECEIVERLICENSENO1, SHIPPEDTONAME, Internal_ID, SHIPPEDFORNAME, InventoryChangeType}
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
            Me.columnSeriesID = MyBase.Columns("SeriesID")
            Me.columnNoData = MyBase.Columns("NoData")
            Me.columnVersionID = MyBase.Columns("VersionID")
            Me.columnReportingSide = MyBase.Columns("ReportingSide")
            Me.columnSHIPPERRIS = MyBase.Columns("SHIPPERRIS")
            Me.columnRECEIVERRIS = MyBase.Columns("RECEIVERRIS")
            Me.columnTRANSFERNUMBER = MyBase.Columns("TRANSFERNUMBER")
            Me.columnACTIONCODE = MyBase.Columns("ACTIONCODE")
            Me.columnCORRECTIONNUMBER = MyBase.Columns("CORRECTIONNUMBER")
            Me.columnPairKey = MyBase.Columns("PairKey")
            Me.columnActivityDate = MyBase.Columns("ActivityDate")
            Me.columnClassifyByRIS = MyBase.Columns("ClassifyByRIS")
            Me.columnACTIONDATE = MyBase.Columns("ACTIONDATE")
            Me.columnCORRECTIONDATE = MyBase.Columns("CORRECTIONDATE")
            Me.columnMEASUREMENTDATE = MyBase.Columns("MEASUREMENTDATE")
            Me.columnNATUREOFTRANSACTION = MyBase.Columns("NATUREOFTRANSACTION")
            Me.columnTRANSFERAUTHORITY = MyBase.Columns("TRANSFERAUTHORITY")
            Me.columnEXPORTIMPORTLICENSE = MyBase.Columns("EXPORTIMPORTLICENSE")
            Me.columnUKFLAG = MyBase.Columns("UKFLAG")
            Me.columnSHIPPEDTORIS = MyBase.Columns("SHIPPEDTORIS")
            Me.columnSHIPPEDFORRIS = MyBase.Columns("SHIPPEDFORRIS")
            Me.columnUSPORTEXITENTRY = MyBase.Columns("USPORTEXITENTRY")
            Me.columnMATERIALDESCRIPTION = MyBase.Columns("MATERIALDESCRIPTION")
            Me.columnXFERCOMMENT = MyBase.Columns("XFERCOMMENT")
            Me.columnTOTALGROSSWEIGHT = MyBase.Columns("TOTALGROSSWEIGHT")
            Me.columnTOTALVOLUME = MyBase.Columns("TOTALVOLUME")
            Me.columnNUMBEROFLINES = MyBase.Columns("NUMBEROFLINES")
            Me.columnCONCISENOTEFLAG = MyBase.Columns("CONCISENOTEFLAG")
            Me.columnCHANGECOMMENT = MyBase.Columns("CHANGECOMMENT")
            Me.columnSHIPPERNAME = MyBase.Columns("SHIPPERNAME")
            Me.columnRECEIVERLICENSENO = MyBase.Columns("RECEIVERLICENSENO")
            Me.columnRECEIVERNAME = MyBase.Columns("RECEIVERNAME")
            Me.columnRECEIVERLICENSENO1 = MyBase.Columns("RECEIVERLICENSENO1")
            Me.columnSHIPPEDTONAME = MyBase.Columns("SHIPPEDTONAME")
            Me.columnInternal_ID = MyBase.Columns("Internal_ID")
            Me.columnSHIPPEDFORNAME = MyBase.Columns("SHIPPEDFORNAME")
            Me.columnInventoryChangeType = MyBase.Columns("InventoryChangeType")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnSeriesID = New Global.System.Data.DataColumn("SeriesID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSeriesID)
            Me.columnNoData = New Global.System.Data.DataColumn("NoData", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNoData)
            Me.columnVersionID = New Global.System.Data.DataColumn("VersionID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVersionID)
            Me.columnReportingSide = New Global.System.Data.DataColumn("ReportingSide", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportingSide)
            Me.columnSHIPPERRIS = New Global.System.Data.DataColumn("SHIPPERRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSHIPPERRIS)
            Me.columnRECEIVERRIS = New Global.System.Data.DataColumn("RECEIVERRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRECEIVERRIS)
            Me.columnTRANSFERNUMBER = New Global.System.Data.DataColumn("TRANSFERNUMBER", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTRANSFERNUMBER)
            Me.columnACTIONCODE = New Global.System.Data.DataColumn("ACTIONCODE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnACTIONCODE)
            Me.columnCORRECTIONNUMBER = New Global.System.Data.DataColumn("CORRECTIONNUMBER", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCORRECTIONNUMBER)
            Me.columnPairKey = New Global.System.Data.DataColumn("PairKey", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPairKey)
            Me.columnActivityDate = New Global.System.Data.DataColumn("ActivityDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActivityDate)
            Me.columnClassifyByRIS = New Global.System.Data.DataColumn("ClassifyByRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClassifyByRIS)
            Me.columnACTIONDATE = New Global.System.Data.DataColumn("ACTIONDATE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnACTIONDATE)
            Me.columnCORRECTIONDATE = New Global.System.Data.DataColumn("CORRECTIONDATE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCORRECTIONDATE)
            Me.columnMEASUREMENTDATE = New Global.System.Data.DataColumn("MEASUREMENTDATE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMEASUREMENTDATE)
            Me.columnNATUREOFTRANSACTION = New Global.System.Data.DataColumn("NATUREOFTRANSACTION", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNATUREOFTRANSACTION)
            Me.columnTRANSFERAUTHORITY = New Global.System.Data.DataColumn("TRANSFERAUTHORITY", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTRANSFERAUTHORITY)
            Me.columnEXPORTIMPORTLICENSE = New Global.System.Data.DataColumn("EXPORTIMPORTLICENSE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEXPORTIMPORTLICENSE)
            Me.columnUKFLAG = New Global.System.Data.DataColumn("UKFLAG", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUKFLAG)
            Me.columnSHIPPEDTORIS = New Global.System.Data.DataColumn("SHIPPEDTORIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSHIPPEDTORIS)
            Me.columnSHIPPEDFORRIS = New Global.System.Data.DataColumn("SHIPPEDFORRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSHIPPEDFORRIS)
            Me.columnUSPORTEXITENTRY = New Global.System.Data.DataColumn("USPORTEXITENTRY", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUSPORTEXITENTRY)
            Me.columnMATERIALDESCRIPTION = New Global.System.Data.DataColumn("MATERIALDESCRIPTION", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMATERIALDESCRIPTION)
            Me.columnXFERCOMMENT = New Global.System.Data.DataColumn("XFERCOMMENT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnXFERCOMMENT)
            Me.columnTOTALGROSSWEIGHT = New Global.System.Data.DataColumn("TOTALGROSSWEIGHT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOTALGROSSWEIGHT)
            Me.columnTOTALVOLUME = New Global.System.Data.DataColumn("TOTALVOLUME", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOTALVOLUME)
            Me.columnNUMBEROFLINES = New Global.System.Data.DataColumn("NUMBEROFLINES", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNUMBEROFLINES)
            Me.columnCONCISENOTEFLAG = New Global.System.Data.DataColumn("CONCISENOTEFLAG", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCONCISENOTEFLAG)
            Me.columnCHANGECOMMENT = New Global.System.Data.DataColumn("CHANGECOMMENT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCHANGECOMMENT)
            Me.columnSHIPPERNAME = New Global.System.Data.DataColumn("SHIPPERNAME", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSHIPPERNAME)
            Me.columnRECEIVERLICENSENO = New Global.System.Data.DataColumn("RECEIVERLICENSENO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRECEIVERLICENSENO)
            Me.columnRECEIVERNAME = New Global.System.Data.DataColumn("RECEIVERNAME", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRECEIVERNAME)
            Me.columnRECEIVERLICENSENO1 = New Global.System.Data.DataColumn("RECEIVERLICENSENO1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRECEIVERLICENSENO1)
            Me.columnSHIPPEDTONAME = New Global.System.Data.DataColumn("SHIPPEDTONAME", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSHIPPEDTONAME)
            Me.columnInternal_ID = New Global.System.Data.DataColumn("Internal_ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInternal_ID)
            Me.columnSHIPPEDFORNAME = New Global.System.Data.DataColumn("SHIPPEDFORNAME", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSHIPPEDFORNAME)
            Me.columnInventoryChangeType = New Global.System.Data.DataColumn("InventoryChangeType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInventoryChangeType)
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
            RaiseEvent MAINREPORTRowChanged(Me, New MAINREPORTRowChangeEvent(CType(e.Row,MAINREPORTRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent MAINREPORTRowChanging(Me, New MAINREPORTRowChangeEvent(CType(e.Row,MAINREPORTRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent MAINREPORTRowDeleted(Me, New MAINREPORTRowChangeEvent(CType(e.Row,MAINREPORTRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent MAINREPORTRowDeleting(Me, New MAINREPORTRowChangeEvent(CType(e.Row,MAINREPORTRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveMAINREPORTRow(ByVal row As MAINREPORTRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
