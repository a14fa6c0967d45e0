Option Strict Off
Option Explicit On

Partial Public Class rptTJ045Cds
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MAINREPORTDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnTableName = MyBase.Columns("TableName")
            Me.columnNoData = MyBase.Columns("NoData")
            Me.columnRIS = MyBase.Columns("RIS")
            Me.columnOtherRIS = MyBase.Columns("OtherRIS")
            Me.columnTransferNumber = MyBase.Columns("TransferNumber")
            Me.columnCorrectionNumber = MyBase.Columns("CorrectionNumber")
            Me.columnActionCode = MyBase.Columns("ActionCode")
            Me.columnUseCode = MyBase.Columns("UseCode")
            Me.columnMaterialType = MyBase.Columns("MaterialType")
            Me.columnElementWeight = MyBase.Columns("ElementWeight")
            Me.columnIsotopeWeight = MyBase.Columns("IsotopeWeight")
            Me.columnCostEx = MyBase.Columns("CostEx")
            Me.columnCostTotal = MyBase.Columns("CostTotal")
            Me.columnSubCostEx = MyBase.Columns("SubCostEx")
            Me.columnSubCostTotal = MyBase.Columns("SubCostTotal")
            Me.columnRecTotalCostEx = MyBase.Columns("RecTotalCostEx")
            Me.columnRecTotalCostTotal = MyBase.Columns("RecTotalCostTotal")
            Me.columnRemTotalCostEx = MyBase.Columns("RemTotalCostEx")
            Me.columnRemTotalCostTotal = MyBase.Columns("RemTotalCostTotal")
            Me.columnRecRem = MyBase.Columns("RecRem")
            Me.columnSeriesID = MyBase.Columns("SeriesID")
            Me.columnVersionID = MyBase.Columns("VersionID")
            Me.columnMaterialID = MyBase.Columns("MaterialID")
            Me.columnTICode = MyBase.Columns("TICode")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnProcessCode = MyBase.Columns("ProcessCode")
            Me.columnGeneratedData = MyBase.Columns("GeneratedData")
            Me.columnPairKey = MyBase.Columns("PairKey")
            Me.columnLineNumber = MyBase.Columns("LineNumber")
            Me.columnName = MyBase.Columns("Name")
            Me.columnMaterial = MyBase.Columns("Material")
            Me.columnUnits = MyBase.Columns("Units")
            Me.columnActivityDate = MyBase.Columns("ActivityDate")
            Me.columnCostDate = MyBase.Columns("CostDate")
            Me.columnIsotopeWeightPercent = MyBase.Columns("IsotopeWeightPercent")
            Me.columnGenericMaterialType = MyBase.Columns("GenericMaterialType")
            Me.columnTails = MyBase.Columns("Tails")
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
            Me.columnTransferIsotope = MyBase.Columns("TransferIsotope")
            Me.columnSubElementContract = MyBase.Columns("SubElementContract")
            Me.columnSubIsotopeContract = MyBase.Columns("SubIsotopeContract")
            Me.columnSubElementPrivate = MyBase.Columns("SubElementPrivate")
            Me.columnSubIsotopePrivate = MyBase.Columns("SubIsotopePrivate")
            Me.columnSubElementLease = MyBase.Columns("SubElementLease")
            Me.columnSubIsotopeLease = MyBase.Columns("SubIsotopeLease")
            Me.columnRecTotalElementContract = MyBase.Columns("RecTotalElementContract")
            Me.columnRecTotalIsotopeContract = MyBase.Columns("RecTotalIsotopeContract")
            Me.columnRecTotalElementPrivate = MyBase.Columns("RecTotalElementPrivate")
            Me.columnRecTotalIsotopePrivate = MyBase.Columns("RecTotalIsotopePrivate")
            Me.columnRecTotalElementLease = MyBase.Columns("RecTotalElementLease")
            Me.columnRecTotalIsotopeLease = MyBase.Columns("RecTotalIsotopeLease")
            Me.columnRemTotalElementContract = MyBase.Columns("RemTotalElementContract")
            Me.columnRemTotalIsotopeContract = MyBase.Columns("RemTotalIsotopeContract")
            Me.columnRemTotalElementPrivate = MyBase.Columns("RemTotalElementPrivate")
            Me.columnRemTotalIsotopePrivate = MyBase.Columns("RemTotalIsotopePrivate")
            Me.columnRemTotalElementLease = MyBase.Columns("RemTotalElementLease")
            Me.columnRemTotalIsotopeLease = MyBase.Columns("RemTotalIsotopeLease")
            Me.columnClassifyByRIS = MyBase.Columns("ClassifyByRIS")
            Me.columnContractFlag = MyBase.Columns("ContractFlag")
            Me.columnPrivateFlag = MyBase.Columns("PrivateFlag")
            Me.columnLeaseFlag = MyBase.Columns("LeaseFlag")
            Me.columnLineCount = MyBase.Columns("LineCount")
            Me.columnCostEx1 = MyBase.Columns("CostEx1")
            Me.columnCostTotal1 = MyBase.Columns("CostTotal1")
            Me.columnBalanceSheet = MyBase.Columns("BalanceSheet")
            Me.columnScrapCode = MyBase.Columns("ScrapCode")
            Me.columnElementDecimalPlace = MyBase.Columns("ElementDecimalPlace")
            Me.columnIsotopeDecimalPlace = MyBase.Columns("IsotopeDecimalPlace")
            Me.columnInternal_ID = MyBase.Columns("Internal_ID")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnTableName = New Global.System.Data.DataColumn("TableName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTableName)
            Me.columnNoData = New Global.System.Data.DataColumn("NoData", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNoData)
            Me.columnRIS = New Global.System.Data.DataColumn("RIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRIS)
            Me.columnOtherRIS = New Global.System.Data.DataColumn("OtherRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherRIS)
            Me.columnTransferNumber = New Global.System.Data.DataColumn("TransferNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransferNumber)
            Me.columnCorrectionNumber = New Global.System.Data.DataColumn("CorrectionNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCorrectionNumber)
            Me.columnActionCode = New Global.System.Data.DataColumn("ActionCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActionCode)
            Me.columnUseCode = New Global.System.Data.DataColumn("UseCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUseCode)
            Me.columnMaterialType = New Global.System.Data.DataColumn("MaterialType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaterialType)
            Me.columnElementWeight = New Global.System.Data.DataColumn("ElementWeight", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElementWeight)
            Me.columnIsotopeWeight = New Global.System.Data.DataColumn("IsotopeWeight", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsotopeWeight)
            Me.columnCostEx = New Global.System.Data.DataColumn("CostEx", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCostEx)
            Me.columnCostTotal = New Global.System.Data.DataColumn("CostTotal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCostTotal)
            Me.columnSubCostEx = New Global.System.Data.DataColumn("SubCostEx", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubCostEx)
            Me.columnSubCostTotal = New Global.System.Data.DataColumn("SubCostTotal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubCostTotal)
            Me.columnRecTotalCostEx = New Global.System.Data.DataColumn("RecTotalCostEx", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecTotalCostEx)
            Me.columnRecTotalCostTotal = New Global.System.Data.DataColumn("RecTotalCostTotal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecTotalCostTotal)
            Me.columnRemTotalCostEx = New Global.System.Data.DataColumn("RemTotalCostEx", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemTotalCostEx)
            Me.columnRemTotalCostTotal = New Global.System.Data.DataColumn("RemTotalCostTotal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemTotalCostTotal)
            Me.columnRecRem = New Global.System.Data.DataColumn("RecRem", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecRem)
            Me.columnSeriesID = New Global.System.Data.DataColumn("SeriesID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSeriesID)
            Me.columnVersionID = New Global.System.Data.DataColumn("VersionID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVersionID)
            Me.columnMaterialID = New Global.System.Data.DataColumn("MaterialID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaterialID)
            Me.columnTICode = New Global.System.Data.DataColumn("TICode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTICode)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnProcessCode = New Global.System.Data.DataColumn("ProcessCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProcessCode)
            Me.columnGeneratedData = New Global.System.Data.DataColumn("GeneratedData", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeneratedData)
            Me.columnPairKey = New Global.System.Data.DataColumn("PairKey", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPairKey)
            Me.columnLineNumber = New Global.System.Data.DataColumn("LineNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLineNumber)
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnMaterial = New Global.System.Data.DataColumn("Material", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaterial)
            Me.columnUnits = New Global.System.Data.DataColumn("Units", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUnits)
            Me.columnActivityDate = New Global.System.Data.DataColumn("ActivityDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActivityDate)
            Me.columnCostDate = New Global.System.Data.DataColumn("CostDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCostDate)
            Me.columnIsotopeWeightPercent = New Global.System.Data.DataColumn("IsotopeWeightPercent", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsotopeWeightPercent)
            Me.columnGenericMaterialType = New Global.System.Data.DataColumn("GenericMaterialType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGenericMaterialType)
            Me.columnTails = New Global.System.Data.DataColumn("Tails", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTails)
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
            Me.columnRecTotalElementContract = New Global.System.Data.DataColumn("RecTotalElementContract", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecTotalElementContract)
            Me.columnRecTotalIsotopeContract = New Global.System.Data.DataColumn("RecTotalIsotopeContract", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecTotalIsotopeContract)
            Me.columnRecTotalElementPrivate = New Global.System.Data.DataColumn("RecTotalElementPrivate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecTotalElementPrivate)
            Me.columnRecTotalIsotopePrivate = New Global.System.Data.DataColumn("RecTotalIsotopePrivate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecTotalIsotopePrivate)
            Me.columnRecTotalElementLease = New Global.System.Data.DataColumn("RecTotalElementLease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecTotalElementLease)
            Me.columnRecTotalIsotopeLease = New Global.System.Data.DataColumn("RecTotalIsotopeLease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecTotalIsotopeLease)
            Me.columnRemTotalElementContract = New Global.System.Data.DataColumn("RemTotalElementContract", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemTotalElementContract)
            Me.columnRemTotalIsotopeContract = New Global.System.Data.DataColumn("RemTotalIsotopeContract", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemTotalIsotopeContract)
            Me.columnRemTotalElementPrivate = New Global.System.Data.DataColumn("RemTotalElementPrivate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemTotalElementPrivate)
            Me.columnRemTotalIsotopePrivate = New Global.System.Data.DataColumn("RemTotalIsotopePrivate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemTotalIsotopePrivate)
            Me.columnRemTotalElementLease = New Global.System.Data.DataColumn("RemTotalElementLease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemTotalElementLease)
            Me.columnRemTotalIsotopeLease = New Global.System.Data.DataColumn("RemTotalIsotopeLease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemTotalIsotopeLease)
            Me.columnClassifyByRIS = New Global.System.Data.DataColumn("ClassifyByRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClassifyByRIS)
            Me.columnContractFlag = New Global.System.Data.DataColumn("ContractFlag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContractFlag)
            Me.columnPrivateFlag = New Global.System.Data.DataColumn("PrivateFlag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrivateFlag)
            Me.columnLeaseFlag = New Global.System.Data.DataColumn("LeaseFlag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLeaseFlag)
            Me.columnLineCount = New Global.System.Data.DataColumn("LineCount", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLineCount)
            Me.columnCostEx1 = New Global.System.Data.DataColumn("CostEx1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCostEx1)
            Me.columnCostTotal1 = New Global.System.Data.DataColumn("CostTotal1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCostTotal1)
            Me.columnBalanceSheet = New Global.System.Data.DataColumn("BalanceSheet", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBalanceSheet)
            Me.columnScrapCode = New Global.System.Data.DataColumn("ScrapCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnScrapCode)
            Me.columnElementDecimalPlace = New Global.System.Data.DataColumn("ElementDecimalPlace", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElementDecimalPlace)
            Me.columnIsotopeDecimalPlace = New Global.System.Data.DataColumn("IsotopeDecimalPlace", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsotopeDecimalPlace)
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
            Dim ds As rptTJ045Cds = New rptTJ045Cds()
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
        
        Private columnElementContract As Global.System.Data.DataColumn
        
        Private columnIsotopeContract As Global.System.Data.DataColumn
        
        Private columnElementPrivate As Global.System.Data.DataColumn
        
        Private columnIsotopePrivate As Global.System.Data.DataColumn
        
        Private columnElementLease As Global.System.Data.DataColumn
        
        Private columnIsotopeLease As Global.System.Data.DataColumn
        
        Private columnrecrem As Global.System.Data.DataColumn
        
        Private columnotherris As Global.System.Data.DataColumn
        
        Private columnmaterialtype As Global.System.Data.DataColumn
        
        Private columnType As Global.System.Data.DataColumn
        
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
        Public ReadOnly Property ElementContractColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnElementContract
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property IsotopeContractColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsotopeContract
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ElementPrivateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnElementPrivate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property IsotopePrivateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsotopePrivate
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
        
    End Class
    
End Class
