Option Strict Off
Option Explicit On

Partial Public Class rptTJ__045
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MAINREPORTDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Default Property Item(ByVal index As Integer) As MAINREPORTRow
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
                    ByVal SeriesID As String,  _
                    ByVal VersionID As String,  _
                    ByVal RecRem As String,  _
                    ByVal MaterialID As String,  _
                    ByVal TICode As String,  _
                    ByVal Description As String,  _
                    ByVal ProcessCode As String,  _
                    ByVal UseCode As String,  _
                    ByVal ActionCode As String,  _
                    ByVal CorrectionNumber As String,  _
                    ByVal GeneratedData As String,  _
                    ByVal PairKey As String,  _
                    ByVal ReportedByRI As String,  _
                    ByVal LineNumbe As String,  _
                    ByVal Name As String,  _
                    ByVal RIS As String,  _
                    ByVal OtherRIS As String,  _
                    ByVal MaterialType As String,  _
                    ByVal Material As String,  _
                    ByVal TransferNumber As String,  _
                    ByVal BatchNumber As String,  _
                    ByVal Units As String,  _
                    ByVal SpecialIAEACode As String,  _
                    ByVal ActivityDate As String,  _
                    ByVal ElementWeight As String,  _
                    ByVal IsotopeWeight As String,  _
                    ByVal ForAccount As String,  _
                    ByVal ToAccount As String,  _
                    ByVal Project As String,  _
                    ByVal CompCode As String,  _
                    ByVal ShipperRIS As String,  _
                    ByVal ReceiverRIS As String,  _
                    ByVal OwnerCode As String,  _
                    ByVal XReceiptCode As String,  _
                    ByVal XRemovalCode As String,  _
                    ByVal MBRLine As String,  _
                    ByVal Line742 As String,  _
                    ByVal Title As String,  _
                    ByVal TransferElement As String,  _
                    ByVal TransferIsotope As String,  _
                    ByVal SubElementContract As String,  _
                    ByVal SubIsotopeContract As String,  _
                    ByVal SubElementPrivate As String,  _
                    ByVal SubIsotopePrivate As String,  _
                    ByVal SubElementLease As String,  _
                    ByVal SubIsotopeLease As String,  _
                    ByVal RecTotalElementPrivate As String,  _
                    ByVal RecTotalIsotopePrivate As String,  _
                    ByVal ClassifyByRIS As String,  _
                    ByVal FacilityCompCode As String,  _
                    ByVal IAEACompCode As String,  _
                    ByVal ContractFlag As String,  _
                    ByVal PrivateFlag As String,  _
                    ByVal LeaseFlag As String,  _
                    ByVal LineCount As String,  _
                    ByVal ElementDecimalPlace As String,  _
                    ByVal IsotopeDecimalPlace As String,  _
                    ByVal NoData As String,  _
                    ByVal RemTotalElementPrivate As String,  _
                    ByVal RemTotalIsotopePrivate As String,  _
                    ByVal RecTotalElementContract As String,  _
                    ByVal RecTotalIsotopeContract As String,  _
                    ByVal RemTotalIsotopeContract As String,  _
                    ByVal RemTotalElementContract As String,  _
                    ByVal RecTotalElementLease As String,  _
                    ByVal RecTotalIsotopeLease As String,  _
                    ByVal RemTotalElementLease As String,  _
                    ByVal RemTotalIsotopeLease As String) As MAINREPORTRow
            Dim rowMAINREPORTRow As MAINREPORTRow = CType(Me.NewRow,MAINREPORTRow)
            Dim columnValuesArray() As Object = New Object() {TableName, SeriesID, VersionID, RecRem, MaterialID, TICode, Description, ProcessCode, UseCode, ActionCode, CorrectionNumber, GeneratedData, PairKey, ReportedByRI, LineNumbe, Name, RIS, OtherRIS, MaterialType, Material, TransferNumber, BatchNumber, Units, SpecialIAEACode, ActivityDate, ElementWeight, IsotopeWeight, ForAccount, ToAccount, Project, CompCode, ShipperRIS, ReceiverRIS, OwnerCode, XReceiptCode, XRemovalCode, MBRLine, Line742, Title, TransferElement, TransferIsotope, SubElementContract, SubIsotopeContract, SubElementPrivate, SubIsotopePrivate, SubElementLease, SubIsotopeLease, RecTotalElementPrivate, RecTotalIsotopePrivate, ClassifyByRIS, FacilityCompCode, IAEACompCode, ContractFlag, PrivateFlag, LeaseFlag, LineCount, ElementDecimalPlace, IsotopeDecimalPlace, NoData, RemTotalElementPrivate, RemTotalIsotopePrivate, RecTotalElementContract, RecTotalIsotopeContract, RemTotalIsotopeContract, RemTotalElementContract, RecTotalElementLease, RecTotalIsotopeLease, RemTotalElementLease, RemTotalIsotopeLease}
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
            Me.columnSeriesID = MyBase.Columns("SeriesID")
            Me.columnVersionID = MyBase.Columns("VersionID")
            Me.columnRecRem = MyBase.Columns("RecRem")
            Me.columnMaterialID = MyBase.Columns("MaterialID")
            Me.columnTICode = MyBase.Columns("TICode")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnProcessCode = MyBase.Columns("ProcessCode")
            Me.columnUseCode = MyBase.Columns("UseCode")
            Me.columnActionCode = MyBase.Columns("ActionCode")
            Me.columnCorrectionNumber = MyBase.Columns("CorrectionNumber")
            Me.columnGeneratedData = MyBase.Columns("GeneratedData")
            Me.columnPairKey = MyBase.Columns("PairKey")
            Me.columnReportedByRI = MyBase.Columns("ReportedByRI")
            Me.columnLineNumbe = MyBase.Columns("LineNumbe")
            Me.columnName = MyBase.Columns("Name")
            Me.columnRIS = MyBase.Columns("RIS")
            Me.columnOtherRIS = MyBase.Columns("OtherRIS")
            Me.columnMaterialType = MyBase.Columns("MaterialType")
            Me.columnMaterial = MyBase.Columns("Material")
            Me.columnTransferNumber = MyBase.Columns("TransferNumber")
            Me.columnBatchNumber = MyBase.Columns("BatchNumber")
            Me.columnUnits = MyBase.Columns("Units")
            Me.columnSpecialIAEACode = MyBase.Columns("SpecialIAEACode")
            Me.columnActivityDate = MyBase.Columns("ActivityDate")
            Me.columnElementWeight = MyBase.Columns("ElementWeight")
            Me.columnIsotopeWeight = MyBase.Columns("IsotopeWeight")
            Me.columnForAccount = MyBase.Columns("ForAccount")
            Me.columnToAccount = MyBase.Columns("ToAccount")
            Me.columnProject = MyBase.Columns("Project")
            Me.columnCompCode = MyBase.Columns("CompCode")
            Me.columnShipperRIS = MyBase.Columns("ShipperRIS")
            Me.columnReceiverRIS = MyBase.Columns("ReceiverRIS")
            Me.columnOwnerCode = MyBase.Columns("OwnerCode")
            Me.columnXReceiptCode = MyBase.Columns("XReceiptCode")
            Me.columnXRemovalCode = MyBase.Columns("XRemovalCode")
            Me.columnMBRLine = MyBase.Columns("MBRLine")
            Me.columnLine742 = MyBase.Columns("Line742")
            Me.columnTitle = MyBase.Columns("Title")
            Me.columnTransferElement = MyBase.Columns("TransferElement")
            Me.columnTransferIsotope = MyBase.Columns("TransferIsotope")
            Me.columnSubElementContract = MyBase.Columns("SubElementContract")
            Me.columnSubIsotopeContract = MyBase.Columns("SubIsotopeContract")
            Me.columnSubElementPrivate = MyBase.Columns("SubElementPrivate")
            Me.columnSubIsotopePrivate = MyBase.Columns("SubIsotopePrivate")
            Me.columnSubElementLease = MyBase.Columns("SubElementLease")
            Me.columnSubIsotopeLease = MyBase.Columns("SubIsotopeLease")
            Me.columnRecTotalElementPrivate = MyBase.Columns("RecTotalElementPrivate")
            Me.columnRecTotalIsotopePrivate = MyBase.Columns("RecTotalIsotopePrivate")
            Me.columnClassifyByRIS = MyBase.Columns("ClassifyByRIS")
            Me.columnFacilityCompCode = MyBase.Columns("FacilityCompCode")
            Me.columnIAEACompCode = MyBase.Columns("IAEACompCode")
            Me.columnContractFlag = MyBase.Columns("ContractFlag")
            Me.columnPrivateFlag = MyBase.Columns("PrivateFlag")
            Me.columnLeaseFlag = MyBase.Columns("LeaseFlag")
            Me.columnLineCount = MyBase.Columns("LineCount")
            Me.columnElementDecimalPlace = MyBase.Columns("ElementDecimalPlace")
            Me.columnIsotopeDecimalPlace = MyBase.Columns("IsotopeDecimalPlace")
            Me.columnNoData = MyBase.Columns("NoData")
            Me.columnRemTotalElementPrivate = MyBase.Columns("RemTotalElementPrivate")
            Me.columnRemTotalIsotopePrivate = MyBase.Columns("RemTotalIsotopePrivate")
            Me.columnRecTotalElementContract = MyBase.Columns("RecTotalElementContract")
            Me.columnRecTotalIsotopeContract = MyBase.Columns("RecTotalIsotopeContract")
            Me.columnRemTotalIsotopeContract = MyBase.Columns("RemTotalIsotopeContract")
            Me.columnRemTotalElementContract = MyBase.Columns("RemTotalElementContract")
            Me.columnRecTotalElementLease = MyBase.Columns("RecTotalElementLease")
            Me.columnRecTotalIsotopeLease = MyBase.Columns("RecTotalIsotopeLease")
            Me.columnRemTotalElementLease = MyBase.Columns("RemTotalElementLease")
            Me.columnRemTotalIsotopeLease = MyBase.Columns("RemTotalIsotopeLease")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnTableName = New Global.System.Data.DataColumn("TableName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTableName)
            Me.columnSeriesID = New Global.System.Data.DataColumn("SeriesID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSeriesID)
            Me.columnVersionID = New Global.System.Data.DataColumn("VersionID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVersionID)
            Me.columnRecRem = New Global.System.Data.DataColumn("RecRem", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecRem)
            Me.columnMaterialID = New Global.System.Data.DataColumn("MaterialID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaterialID)
            Me.columnTICode = New Global.System.Data.DataColumn("TICode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTICode)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnProcessCode = New Global.System.Data.DataColumn("ProcessCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProcessCode)
            Me.columnUseCode = New Global.System.Data.DataColumn("UseCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUseCode)
            Me.columnActionCode = New Global.System.Data.DataColumn("ActionCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActionCode)
            Me.columnCorrectionNumber = New Global.System.Data.DataColumn("CorrectionNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCorrectionNumber)
            Me.columnGeneratedData = New Global.System.Data.DataColumn("GeneratedData", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeneratedData)
            Me.columnPairKey = New Global.System.Data.DataColumn("PairKey", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPairKey)
            Me.columnReportedByRI = New Global.System.Data.DataColumn("ReportedByRI", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportedByRI)
            Me.columnLineNumbe = New Global.System.Data.DataColumn("LineNumbe", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLineNumbe)
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnRIS = New Global.System.Data.DataColumn("RIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRIS)
            Me.columnOtherRIS = New Global.System.Data.DataColumn("OtherRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherRIS)
            Me.columnMaterialType = New Global.System.Data.DataColumn("MaterialType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaterialType)
            Me.columnMaterial = New Global.System.Data.DataColumn("Material", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaterial)
            Me.columnTransferNumber = New Global.System.Data.DataColumn("TransferNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransferNumber)
            Me.columnBatchNumber = New Global.System.Data.DataColumn("BatchNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBatchNumber)
            Me.columnUnits = New Global.System.Data.DataColumn("Units", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUnits)
            Me.columnSpecialIAEACode = New Global.System.Data.DataColumn("SpecialIAEACode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSpecialIAEACode)
            Me.columnActivityDate = New Global.System.Data.DataColumn("ActivityDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActivityDate)
            Me.columnElementWeight = New Global.System.Data.DataColumn("ElementWeight", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElementWeight)
            Me.columnIsotopeWeight = New Global.System.Data.DataColumn("IsotopeWeight", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsotopeWeight)
            Me.columnForAccount = New Global.System.Data.DataColumn("ForAccount", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnForAccount)
            Me.columnToAccount = New Global.System.Data.DataColumn("ToAccount", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnToAccount)
            Me.columnProject = New Global.System.Data.DataColumn("Project", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProject)
            Me.columnCompCode = New Global.System.Data.DataColumn("CompCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCompCode)
            Me.columnShipperRIS = New Global.System.Data.DataColumn("ShipperRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShipperRIS)
            Me.columnReceiverRIS = New Global.System.Data.DataColumn("ReceiverRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReceiverRIS)
            Me.columnOwnerCode = New Global.System.Data.DataColumn("OwnerCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOwnerCode)
            Me.columnXReceiptCode = New Global.System.Data.DataColumn("XReceiptCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnXReceiptCode)
            Me.columnXRemovalCode = New Global.System.Data.DataColumn("XRemovalCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnXRemovalCode)
            Me.columnMBRLine = New Global.System.Data.DataColumn("MBRLine", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMBRLine)
            Me.columnLine742 = New Global.System.Data.DataColumn("Line742", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLine742)
            Me.columnTitle = New Global.System.Data.DataColumn("Title", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTitle)
            Me.columnTransferElement = New Global.System.Data.DataColumn("TransferElement", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransferElement)
            Me.columnTransferIsotope = New Global.System.Data.DataColumn("TransferIsotope", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransferIsotope)
            Me.columnSubElementContract = New Global.System.Data.DataColumn("SubElementContract", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubElementContract)
            Me.columnSubIsotopeContract = New Global.System.Data.DataColumn("SubIsotopeContract", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubIsotopeContract)
            Me.columnSubElementPrivate = New Global.System.Data.DataColumn("SubElementPrivate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubElementPrivate)
            Me.columnSubIsotopePrivate = New Global.System.Data.DataColumn("SubIsotopePrivate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubIsotopePrivate)
            Me.columnSubElementLease = New Global.System.Data.DataColumn("SubElementLease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubElementLease)
            Me.columnSubIsotopeLease = New Global.System.Data.DataColumn("SubIsotopeLease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubIsotopeLease)
            Me.columnRecTotalElementPrivate = New Global.System.Data.DataColumn("RecTotalElementPrivate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecTotalElementPrivate)
            Me.columnRecTotalIsotopePrivate = New Global.System.Data.DataColumn("RecTotalIsotopePrivate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecTotalIsotopePrivate)
            Me.columnClassifyByRIS = New Global.System.Data.DataColumn("ClassifyByRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClassifyByRIS)
            Me.columnFacilityCompCode = New Global.System.Data.DataColumn("FacilityCompCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFacilityCompCode)
            Me.columnIAEACompCode = New Global.System.Data.DataColumn("IAEACompCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIAEACompCode)
            Me.columnContractFlag = New Global.System.Data.DataColumn("ContractFlag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContractFlag)
            Me.columnPrivateFlag = New Global.System.Data.DataColumn("PrivateFlag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrivateFlag)
            Me.columnLeaseFlag = New Global.System.Data.DataColumn("LeaseFlag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLeaseFlag)
            Me.columnLineCount = New Global.System.Data.DataColumn("LineCount", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLineCount)
            Me.columnElementDecimalPlace = New Global.System.Data.DataColumn("ElementDecimalPlace", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElementDecimalPlace)
            Me.columnIsotopeDecimalPlace = New Global.System.Data.DataColumn("IsotopeDecimalPlace", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsotopeDecimalPlace)
            Me.columnNoData = New Global.System.Data.DataColumn("NoData", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNoData)
            Me.columnRemTotalElementPrivate = New Global.System.Data.DataColumn("RemTotalElementPrivate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemTotalElementPrivate)
            Me.columnRemTotalIsotopePrivate = New Global.System.Data.DataColumn("RemTotalIsotopePrivate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemTotalIsotopePrivate)
            Me.columnRecTotalElementContract = New Global.System.Data.DataColumn("RecTotalElementContract", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecTotalElementContract)
            Me.columnRecTotalIsotopeContract = New Global.System.Data.DataColumn("RecTotalIsotopeContract", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecTotalIsotopeContract)
            Me.columnRemTotalIsotopeContract = New Global.System.Data.DataColumn("RemTotalIsotopeContract", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemTotalIsotopeContract)
            Me.columnRemTotalElementContract = New Global.System.Data.DataColumn("RemTotalElementContract", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemTotalElementContract)
            Me.columnRecTotalElementLease = New Global.System.Data.DataColumn("RecTotalElementLease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecTotalElementLease)
            Me.columnRecTotalIsotopeLease = New Global.System.Data.DataColumn("RecTotalIsotopeLease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecTotalIsotopeLease)
            Me.columnRemTotalElementLease = New Global.System.Data.DataColumn("RemTotalElementLease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemTotalElementLease)
            Me.columnRemTotalIsotopeLease = New Global.System.Data.DataColumn("RemTotalIsotopeLease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemTotalIsotopeLease)
            Me.columnRecRem.Caption = "ProcessID"
            Me.columnMaterialID.Caption = "ReportedByRIS"
            Me.columnDescription.Caption = "ForAccount"
            Me.columnProcessCode.Caption = "ToAccount"
            Me.columnUseCode.Caption = "TransferAuthority"
            Me.columnActionCode.Caption = "TransferAuthorityTo"
            Me.columnGeneratedData.Caption = "ProcessPeriod"
            Me.columnPairKey.Caption = "MaterialType"
            Me.columnReportedByRI.Caption = "ObligationMaterialType"
            Me.columnLineNumbe.Caption = "AssociatedFieldOfficeRIS"
            Me.columnName.Caption = "ClassifyByRIS"
            Me.columnRIS.Caption = "AssociatedFieldOfficeName"
            Me.columnOtherRIS.Caption = "ErrorID"
            Me.columnMaterialType.Caption = "ObligationLineNumber"
            Me.columnMaterial.Caption = "ErrorLineNumber"
            Me.columnTransferNumber.Caption = "GeneratedDetailLines"
            Me.columnBatchNumber.Caption = "LicenseNumber"
            Me.columnUnits.Caption = "PortOfEntry"
            Me.columnSpecialIAEACode.Caption = "Project"
            Me.columnActivityDate.Caption = "CompCode"
            Me.columnForAccount.Caption = "IsotopeWeightPercent"
            Me.columnToAccount.Caption = "GrossWeight"
            Me.columnProject.Caption = "TotalVolume"
            Me.columnCompCode.Caption = "IsotopeLOE"
            Me.columnShipperRIS.Caption = "ElementLOE"
            Me.columnReceiverRIS.Caption = "UseCode"
            Me.columnOwnerCode.Caption = "BatchNumber"
            Me.columnXReceiptCode.Caption = "NumberOfItems"
            Me.columnXRemovalCode.Caption = "xcccn"
            Me.columnMBRLine.Caption = "KeyMeasurementPoint"
            Me.columnLine742.Caption = "OtherKeyMeasurementPoint"
            Me.columnTitle.Caption = "MeasurementMethod"
            Me.columnTransferElement.Caption = "MeasurementBasis"
            Me.columnTransferIsotope.Caption = "BackReferenceLineNumber"
            Me.columnSubElementContract.Caption = "EntryReference"
            Me.columnSubIsotopeContract.Caption = "ConciseNoteMemo"
            Me.columnSubElementPrivate.Caption = "ConciseNotesLineNumber"
            Me.columnSubIsotopePrivate.Caption = "Countryofobligation"
            Me.columnSubElementLease.Caption = "ObligationElementWeight"
            Me.columnSubIsotopeLease.Caption = "ObligationIsotopeWeight"
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewMAINREPORTRow() As MAINREPORTRow
            Return CType(Me.NewRow,MAINREPORTRow)
        End Function
        
    End Class
    
End Class
