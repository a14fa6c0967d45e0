Option Strict Off
Option Explicit On

Partial Public Class rptTJ008Bds
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MAINREPORTDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnTableName As Global.System.Data.DataColumn
        
        Private columnNoData As Global.System.Data.DataColumn
        
        Private columnRT As Global.System.Data.DataColumn
        
        Private columnFieldOfficeRIS As Global.System.Data.DataColumn
        
        Private columnRIS As Global.System.Data.DataColumn
        
        Private columnMaterialType As Global.System.Data.DataColumn
        
        Private columnShipperRIS As Global.System.Data.DataColumn
        
        Private columnReceiverRIS As Global.System.Data.DataColumn
        
        Private columnTransferNumber As Global.System.Data.DataColumn
        
        Private columnCorrectionNumber As Global.System.Data.DataColumn
        
        Private columnTransactionType As Global.System.Data.DataColumn
        
        Private columnActionCode As Global.System.Data.DataColumn
        
        Private columnLineNumber As Global.System.Data.DataColumn
        
        Private columnProcessPeriod As Global.System.Data.DataColumn
        
        Private columnActivityDate As Global.System.Data.DataColumn
        
        Private columnNumberOfLines As Global.System.Data.DataColumn
        
        Private columnGeneratedData As Global.System.Data.DataColumn
        
        Private columnPairKey As Global.System.Data.DataColumn
        
        Private columnErrorCode As Global.System.Data.DataColumn
        
        Private columnRISName As Global.System.Data.DataColumn
        
        Private columnClassifyByRis As Global.System.Data.DataColumn
        
        Private columnSeriesID As Global.System.Data.DataColumn
        
        Private columnVersionID As Global.System.Data.DataColumn
        
        Private columnCompCode As Global.System.Data.DataColumn
        
        Private columnElementWeight As Global.System.Data.DataColumn
        
        Private columnElementLimit As Global.System.Data.DataColumn
        
        Private columnIsotopeWeight As Global.System.Data.DataColumn
        
        Private columnIsotopeLimit As Global.System.Data.DataColumn
        
        Private columnIsotopeWeightPercent As Global.System.Data.DataColumn
        
        Private columnElement_Difference As Global.System.Data.DataColumn
        
        Private columnIsotope_Difference As Global.System.Data.DataColumn
        
        Private columnError_Difference As Global.System.Data.DataColumn
        
        Private columnUseCode As Global.System.Data.DataColumn
        
        Private columncFlag As Global.System.Data.DataColumn
        
        Private columncOrder As Global.System.Data.DataColumn
        
        Private columnnFS As Global.System.Data.DataColumn
        
        Private columnRecordType As Global.System.Data.DataColumn
        
        Private columnMaterialType_Name As Global.System.Data.DataColumn
        
        Private columnxNTR_EL_DP As Global.System.Data.DataColumn
        
        Private columnxNTR_ISO_DP As Global.System.Data.DataColumn
        
        Private columnElementUnits As Global.System.Data.DataColumn
        
        Private columnIsotopeUnits As Global.System.Data.DataColumn
        
        Private columnnRIS_Class As Global.System.Data.DataColumn
        
        Private columnDateOfRemoval As Global.System.Data.DataColumn
        
        Private columnDateOfReceipt As Global.System.Data.DataColumn
        
        Private columnDisplayShipperRIS As Global.System.Data.DataColumn
        
        Private columnDisplayReceiverRIS As Global.System.Data.DataColumn
        
        Private columnDisplayTransferNumber As Global.System.Data.DataColumn
        
        Private columnStartDate As Global.System.Data.DataColumn
        
        Private columnEndDate As Global.System.Data.DataColumn
        
        Private columnOpenTransaction As Global.System.Data.DataColumn
        
        Private columnUniqueID As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DisplayReceiverRISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDisplayReceiverRIS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DisplayTransferNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDisplayTransferNumber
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
        Public ReadOnly Property OpenTransactionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOpenTransaction
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property UniqueIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUniqueID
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
                    ByVal TableName As String,  _
                    ByVal NoData As String,  _
                    ByVal RT As String,  _
                    ByVal FieldOfficeRIS As String,  _
                    ByVal RIS As String,  _
                    ByVal MaterialType As String,  _
                    ByVal ShipperRIS As String,  _
                    ByVal ReceiverRIS As String,  _
                    ByVal TransferNumber As String,  _
                    ByVal CorrectionNumber As String,  _
                    ByVal TransactionType As String,  _
                    ByVal ActionCode As String,  _
                    ByVal LineNumber As String,  _
                    ByVal ProcessPeriod As String,  _
                    ByVal ActivityDate As String,  _
                    ByVal NumberOfLines As String,  _
                    ByVal GeneratedData As String,  _
                    ByVal PairKey As String,  _
                    ByVal ErrorCode As String,  _
                    ByVal RISName As String,  _
                    ByVal ClassifyByRis As String,  _
                    ByVal SeriesID As String,  _
                    ByVal VersionID As String,  _
                    ByVal CompCode As String,  _
                    ByVal ElementWeight As String,  _
                    ByVal ElementLimit As String,  _
                    ByVal IsotopeWeight As String,  _
                    ByVal IsotopeLimit As String,  _
                    ByVal IsotopeWeightPercent As String,  _
                    ByVal Element_Difference As String,  _
                    ByVal Isotope_Difference As String,  _
                    ByVal Error_Difference As String,  _
                    ByVal UseCode As String,  _
                    ByVal cFlag As String,  _
                    ByVal cOrder As String,  _
                    ByVal nFS As String,  _
                    ByVal RecordType As String,  _
                    ByVal MaterialType_Name As String,  _
                    ByVal xNTR_EL_DP As String,  _
                    ByVal xNTR_ISO_DP As String,  _
                    ByVal ElementUnits As String,  _
                    ByVal IsotopeUnits As String,  _
                    ByVal nRIS_Class As String,  _
                    ByVal DateOfRemoval As String,  _
                    ByVal DateOfReceipt As String,  _
                    ByVal DisplayShipperRIS As String,  _
                    ByVal DisplayReceiverRIS As String,  _
                    ByVal DisplayTransferNumber As String,  _
                    ByVal StartDate As String,  _
                    ByVal EndDate As String,  _
                    ByVal OpenTransaction As String,  _
                    ByVal UniqueID As String) As MAINREPORTRow
            Dim rowMAINREPORTRow As MAINREPORTRow = CType(Me.NewRow,MAINREPORTRow)
            Dim columnValuesArray() As Object = New Object() {TableName, NoData, RT, FieldOfficeRIS, RIS, MaterialType, ShipperRIS, ReceiverRIS, TransferNumber, CorrectionNumber, TransactionType, ActionCode, LineNumber, ProcessPeriod, ActivityDate, NumberOfLines, GeneratedData, PairKey, ErrorCode, RISName, ClassifyByRis, SeriesID, VersionID, CompCode, ElementWeight, ElementLimit, IsotopeWeight, IsotopeLimit, IsotopeWeightPercent, Element_Difference, Isotope_Difference, Error_Difference, UseCode, cFlag, cOrder, nFS, RecordType, MaterialType_Name, xNTR_EL_DP, xNTR_ISO_DP, ElementUnits, IsotopeUnits, nRIS_Class, DateOfRemoval, DateOfReceipt, DisplayShipperRIS, DisplayReceiverRIS, DisplayTransferNumber, StartDate, EndDate, OpenTransaction, UniqueID}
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
            Me.columnRT = MyBase.Columns("RT")
            Me.columnFieldOfficeRIS = MyBase.Columns("FieldOfficeRIS")
            Me.columnRIS = MyBase.Columns("RIS")
            Me.columnMaterialType = MyBase.Columns("MaterialType")
            Me.columnShipperRIS = MyBase.Columns("ShipperRIS")
            Me.columnReceiverRIS = MyBase.Columns("ReceiverRIS")
            Me.columnTransferNumber = MyBase.Columns("TransferNumber")
            Me.columnCorrectionNumber = MyBase.Columns("CorrectionNumber")
            Me.columnTransactionType = MyBase.Columns("TransactionType")
            Me.columnActionCode = MyBase.Columns("ActionCode")
            Me.columnLineNumber = MyBase.Columns("LineNumber")
            Me.columnProcessPeriod = MyBase.Columns("ProcessPeriod")
            Me.columnActivityDate = MyBase.Columns("ActivityDate")
            Me.columnNumberOfLines = MyBase.Columns("NumberOfLines")
            Me.columnGeneratedData = MyBase.Columns("GeneratedData")
            Me.columnPairKey = MyBase.Columns("PairKey")
            Me.columnErrorCode = MyBase.Columns("ErrorCode")
            Me.columnRISName = MyBase.Columns("RISName")
            Me.columnClassifyByRis = MyBase.Columns("ClassifyByRis")
            Me.columnSeriesID = MyBase.Columns("SeriesID")
            Me.columnVersionID = MyBase.Columns("VersionID")
            Me.columnCompCode = MyBase.Columns("CompCode")
            Me.columnElementWeight = MyBase.Columns("ElementWeight")
            Me.columnElementLimit = MyBase.Columns("ElementLimit")
            Me.columnIsotopeWeight = MyBase.Columns("IsotopeWeight")
            Me.columnIsotopeLimit = MyBase.Columns("IsotopeLimit")
            Me.columnIsotopeWeightPercent = MyBase.Columns("IsotopeWeightPercent")
            Me.columnElement_Difference = MyBase.Columns("Element_Difference")
            Me.columnIsotope_Difference = MyBase.Columns("Isotope_Difference")
            Me.columnError_Difference = MyBase.Columns("Error_Difference")
            Me.columnUseCode = MyBase.Columns("UseCode")
            Me.columncFlag = MyBase.Columns("cFlag")
            Me.columncOrder = MyBase.Columns("cOrder")
            Me.columnnFS = MyBase.Columns("nFS")
            Me.columnRecordType = MyBase.Columns("RecordType")
            Me.columnMaterialType_Name = MyBase.Columns("MaterialType_Name")
            Me.columnxNTR_EL_DP = MyBase.Columns("xNTR_EL_DP")
            Me.columnxNTR_ISO_DP = MyBase.Columns("xNTR_ISO_DP")
            Me.columnElementUnits = MyBase.Columns("ElementUnits")
            Me.columnIsotopeUnits = MyBase.Columns("IsotopeUnits")
            Me.columnnRIS_Class = MyBase.Columns("nRIS_Class")
            Me.columnDateOfRemoval = MyBase.Columns("DateOfRemoval")
            Me.columnDateOfReceipt = MyBase.Columns("DateOfReceipt")
            Me.columnDisplayShipperRIS = MyBase.Columns("DisplayShipperRIS")
            Me.columnDisplayReceiverRIS = MyBase.Columns("DisplayReceiverRIS")
            Me.columnDisplayTransferNumber = MyBase.Columns("DisplayTransferNumber")
            Me.columnStartDate = MyBase.Columns("StartDate")
            Me.columnEndDate = MyBase.Columns("EndDate")
            Me.columnOpenTransaction = MyBase.Columns("OpenTransaction")
            Me.columnUniqueID = MyBase.Columns("UniqueID")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnTableName = New Global.System.Data.DataColumn("TableName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTableName)
            Me.columnNoData = New Global.System.Data.DataColumn("NoData", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNoData)
            Me.columnRT = New Global.System.Data.DataColumn("RT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRT)
            Me.columnFieldOfficeRIS = New Global.System.Data.DataColumn("FieldOfficeRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldOfficeRIS)
            Me.columnRIS = New Global.System.Data.DataColumn("RIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRIS)
            Me.columnMaterialType = New Global.System.Data.DataColumn("MaterialType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaterialType)
            Me.columnShipperRIS = New Global.System.Data.DataColumn("ShipperRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShipperRIS)
            Me.columnReceiverRIS = New Global.System.Data.DataColumn("ReceiverRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReceiverRIS)
            Me.columnTransferNumber = New Global.System.Data.DataColumn("TransferNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransferNumber)
            Me.columnCorrectionNumber = New Global.System.Data.DataColumn("CorrectionNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCorrectionNumber)
            Me.columnTransactionType = New Global.System.Data.DataColumn("TransactionType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransactionType)
            Me.columnActionCode = New Global.System.Data.DataColumn("ActionCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActionCode)
            Me.columnLineNumber = New Global.System.Data.DataColumn("LineNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLineNumber)
            Me.columnProcessPeriod = New Global.System.Data.DataColumn("ProcessPeriod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProcessPeriod)
            Me.columnActivityDate = New Global.System.Data.DataColumn("ActivityDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActivityDate)
            Me.columnNumberOfLines = New Global.System.Data.DataColumn("NumberOfLines", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumberOfLines)
            Me.columnGeneratedData = New Global.System.Data.DataColumn("GeneratedData", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeneratedData)
            Me.columnPairKey = New Global.System.Data.DataColumn("PairKey", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPairKey)
            Me.columnErrorCode = New Global.System.Data.DataColumn("ErrorCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErrorCode)
            Me.columnRISName = New Global.System.Data.DataColumn("RISName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRISName)
            Me.columnClassifyByRis = New Global.System.Data.DataColumn("ClassifyByRis", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClassifyByRis)
            Me.columnSeriesID = New Global.System.Data.DataColumn("SeriesID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSeriesID)
            Me.columnVersionID = New Global.System.Data.DataColumn("VersionID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVersionID)
            Me.columnCompCode = New Global.System.Data.DataColumn("CompCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCompCode)
            Me.columnElementWeight = New Global.System.Data.DataColumn("ElementWeight", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElementWeight)
            Me.columnElementLimit = New Global.System.Data.DataColumn("ElementLimit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElementLimit)
            Me.columnIsotopeWeight = New Global.System.Data.DataColumn("IsotopeWeight", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsotopeWeight)
            Me.columnIsotopeLimit = New Global.System.Data.DataColumn("IsotopeLimit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsotopeLimit)
            Me.columnIsotopeWeightPercent = New Global.System.Data.DataColumn("IsotopeWeightPercent", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsotopeWeightPercent)
            Me.columnElement_Difference = New Global.System.Data.DataColumn("Element_Difference", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElement_Difference)
            Me.columnIsotope_Difference = New Global.System.Data.DataColumn("Isotope_Difference", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsotope_Difference)
            Me.columnError_Difference = New Global.System.Data.DataColumn("Error_Difference", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnError_Difference)
            Me.columnUseCode = New Global.System.Data.DataColumn("UseCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUseCode)
            Me.columncFlag = New Global.System.Data.DataColumn("cFlag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncFlag)
            Me.columncOrder = New Global.System.Data.DataColumn("cOrder", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncOrder)
            Me.columnnFS = New Global.System.Data.DataColumn("nFS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnnFS)
            Me.columnRecordType = New Global.System.Data.DataColumn("RecordType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecordType)
            Me.columnMaterialType_Name = New Global.System.Data.DataColumn("MaterialType_Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaterialType_Name)
            Me.columnxNTR_EL_DP = New Global.System.Data.DataColumn("xNTR_EL_DP", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnxNTR_EL_DP)
            Me.columnxNTR_ISO_DP = New Global.System.Data.DataColumn("xNTR_ISO_DP", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnxNTR_ISO_DP)
            Me.columnElementUnits = New Global.System.Data.DataColumn("ElementUnits", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElementUnits)
            Me.columnIsotopeUnits = New Global.System.Data.DataColumn("IsotopeUnits", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsotopeUnits)
            Me.columnnRIS_Class = New Global.System.Data.DataColumn("nRIS_Class", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnnRIS_Class)
            Me.columnDateOfRemoval = New Global.System.Data.DataColumn("DateOfRemoval", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateOfRemoval)
            Me.columnDateOfReceipt = New Global.System.Data.DataColumn("DateOfReceipt", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateOfReceipt)
            Me.columnDisplayShipperRIS = New Global.System.Data.DataColumn("DisplayShipperRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDisplayShipperRIS)
            Me.columnDisplayReceiverRIS = New Global.System.Data.DataColumn("DisplayReceiverRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDisplayReceiverRIS)
            Me.columnDisplayTransferNumber = New Global.System.Data.DataColumn("DisplayTransferNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDisplayTransferNumber)
            Me.columnStartDate = New Global.System.Data.DataColumn("StartDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStartDate)
            Me.columnEndDate = New Global.System.Data.DataColumn("EndDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEndDate)
            Me.columnOpenTransaction = New Global.System.Data.DataColumn("OpenTransaction", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOpenTransaction)
            Me.columnUniqueID = New Global.System.Data.DataColumn("UniqueID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUniqueID)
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
        
    End Class
    
End Class
