Partial Public Class rptTJ003Cds
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MAINREPORTDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnTableName As Global.System.Data.DataColumn
        
        Private columnSeriesID As Global.System.Data.DataColumn
        
        Private columnVersionID As Global.System.Data.DataColumn
        
        Private columnProcessID As Global.System.Data.DataColumn
        
        Private columnReportedByRIS As Global.System.Data.DataColumn
        
        Private columnRcvShpOrder As Global.System.Data.DataColumn
        
        Private columnForeignRISOrder As Global.System.Data.DataColumn
        
        Private columnRIS As Global.System.Data.DataColumn
        
        Private columnWorkDate As Global.System.Data.DataColumn
        
        Private columnShipperRIS As Global.System.Data.DataColumn
        
        Private columnReceiverRIS As Global.System.Data.DataColumn
        
        Private columnTransferNumber As Global.System.Data.DataColumn
        
        Private columnProcessCode As Global.System.Data.DataColumn
        
        Private columnActionCode As Global.System.Data.DataColumn
        
        Private columnTransactionType As Global.System.Data.DataColumn
        
        Private columnNumberOfLines As Global.System.Data.DataColumn
        
        Private columnLineNumber As Global.System.Data.DataColumn
        
        Private columnTICode As Global.System.Data.DataColumn
        
        Private columnForAccount As Global.System.Data.DataColumn
        
        Private columnToAccount As Global.System.Data.DataColumn
        
        Private columnTransferAuthority As Global.System.Data.DataColumn
        
        Private columnTransferAuthorityTo As Global.System.Data.DataColumn
        
        Private columnSpecialIAEACode As Global.System.Data.DataColumn
        
        Private columnActivityDate As Global.System.Data.DataColumn
        
        Private columnCorrectionNumber As Global.System.Data.DataColumn
        
        Private columnProcessPeriod As Global.System.Data.DataColumn
        
        Private columnProject As Global.System.Data.DataColumn
        
        Private columnCompCode As Global.System.Data.DataColumn
        
        Private columnToProject As Global.System.Data.DataColumn
        
        Private columnToCompCode As Global.System.Data.DataColumn
        
        Private columnMaterialType As Global.System.Data.DataColumn
        
        Private columnOwnerCode As Global.System.Data.DataColumn
        
        Private columnElementWeight As Global.System.Data.DataColumn
        
        Private columnElementLOE As Global.System.Data.DataColumn
        
        Private columnIsotopeWeightPercent As Global.System.Data.DataColumn
        
        Private columnIsotopeWeight As Global.System.Data.DataColumn
        
        Private columnIsotopeLOE As Global.System.Data.DataColumn
        
        Private columnUseCode As Global.System.Data.DataColumn
        
        Private columnBatchNumber As Global.System.Data.DataColumn
        
        Private columnNumberOfItems As Global.System.Data.DataColumn
        
        Private columnxcccn As Global.System.Data.DataColumn
        
        Private columnKeyMeasurementPoint As Global.System.Data.DataColumn
        
        Private columnOtherKeyMeasurementPoint As Global.System.Data.DataColumn
        
        Private columnMeasurementMethod As Global.System.Data.DataColumn
        
        Private columnMeasurementBasis As Global.System.Data.DataColumn
        
        Private columnBackReferenceLineNumber As Global.System.Data.DataColumn
        
        Private columnLicenseNumber As Global.System.Data.DataColumn
        
        Private columnPortOfEntry As Global.System.Data.DataColumn
        
        Private columnGrossWeight As Global.System.Data.DataColumn
        
        Private columnTotalVolume As Global.System.Data.DataColumn
        
        Private columnEntryReference As Global.System.Data.DataColumn
        
        Private columnConciseNoteMemo As Global.System.Data.DataColumn
        
        Private columnObligationMaterialType As Global.System.Data.DataColumn
        
        Private columnObligationElementWeight As Global.System.Data.DataColumn
        
        Private columnObligationIsotopeWeight As Global.System.Data.DataColumn
        
        Private columnCountryOfObligation As Global.System.Data.DataColumn
        
        Private columnClassifyByRIS As Global.System.Data.DataColumn
        
        Private columnAssociatedFieldOfficeRIS As Global.System.Data.DataColumn
        
        Private columnAssociatedFieldOfficeName As Global.System.Data.DataColumn
        
        Private columnShortDescription As Global.System.Data.DataColumn
        
        Private columnDescription As Global.System.Data.DataColumn
        
        Private columnErrorID As Global.System.Data.DataColumn
        
        Private columnConciseNotesLineNumber As Global.System.Data.DataColumn
        
        Private columnObligationLineNumber As Global.System.Data.DataColumn
        
        Private columnErrorLineNumber As Global.System.Data.DataColumn
        
        Private columnGeneratedDetailLines As Global.System.Data.DataColumn
        
        Private columnNoData As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MeasurementMethodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeasurementMethod
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MeasurementBasisColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeasurementBasis
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property BackReferenceLineNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBackReferenceLineNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property LicenseNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLicenseNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property PortOfEntryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPortOfEntry
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property GrossWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGrossWeight
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TotalVolumeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalVolume
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property EntryReferenceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntryReference
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ConciseNoteMemoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConciseNoteMemo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ObligationMaterialTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnObligationMaterialType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ObligationElementWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnObligationElementWeight
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ObligationIsotopeWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnObligationIsotopeWeight
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CountryOfObligationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCountryOfObligation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ClassifyByRISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnClassifyByRIS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property AssociatedFieldOfficeRISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAssociatedFieldOfficeRIS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property AssociatedFieldOfficeNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAssociatedFieldOfficeName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ShortDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortDescription
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescription
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ErrorIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnErrorID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ConciseNotesLineNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConciseNotesLineNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ObligationLineNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnObligationLineNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ErrorLineNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnErrorLineNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property GeneratedDetailLinesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGeneratedDetailLines
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NoDataColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNoData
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
                    ByVal SeriesID As String,  _
                    ByVal VersionID As String,  _
                    ByVal ProcessID As String,  _
                    ByVal ReportedByRIS As String,  _
                    ByVal RcvShpOrder As String,  _
                    ByVal ForeignRISOrder As String,  _
                    ByVal RIS As String,  _
                    ByVal WorkDate As String,  _
                    ByVal ShipperRIS As String,  _
                    ByVal ReceiverRIS As String,  _
                    ByVal TransferNumber As String,  _
                    ByVal ProcessCode As String,  _
                    ByVal ActionCode As String,  _
                    ByVal TransactionType As String,  _
                    ByVal NumberOfLines As String,  _
                    ByVal LineNumber As String,  _
                    ByVal TICode As String,  _
                    ByVal ForAccount As String,  _
                    ByVal ToAccount As String,  _
                    ByVal TransferAuthority As String,  _
                    ByVal TransferAuthorityTo As String,  _
                    ByVal SpecialIAEACode As String,  _
                    ByVal ActivityDate As String,  _
                    ByVal CorrectionNumber As String,  _
                    ByVal ProcessPeriod As String,  _
                    ByVal Project As String,  _
                    ByVal CompCode As String,  _
                    ByVal ToProject As String,  _
                    ByVal ToCompCode As String,  _
                    ByVal MaterialType As String,  _
                    ByVal OwnerCode As String,  _
                    ByVal ElementWeight As String,  _
                    ByVal ElementLOE As String,  _
                    ByVal IsotopeWeightPercent As String,  _
                    ByVal IsotopeWeight As String,  _
                    ByVal IsotopeLOE As String,  _
                    ByVal UseCode As String,  _
                    ByVal BatchNumber As String,  _
                    ByVal NumberOfItems As String,  _
                    ByVal xcccn As String,  _
                    ByVal KeyMeasurementPoint As String,  _
                    ByVal OtherKeyMeasurementPoint As String,  _
                    ByVal MeasurementMethod As String,  _
                    ByVal MeasurementBasis As String,  _
                    ByVal BackReferenceLineNumber As String,  _
                    ByVal LicenseNumber As String,  _
                    ByVal PortOfEntry As String,  _
                    ByVal GrossWeight As String,  _
                    ByVal TotalVolume As String,  _
                    ByVal EntryReference As String,  _
                    ByVal ConciseNoteMemo As String,  _
                    ByVal ObligationMaterialType As String,  _
                    ByVal ObligationElementWeight As String,  _
                    ByVal ObligationIsotopeWeight As String,  _
                    ByVal CountryOfObligation As String,  _
                    ByVal ClassifyByRIS As String,  _
                    ByVal AssociatedFieldOfficeRIS As String,  _
                    ByVal AssociatedFieldOfficeName As String,  _
                    ByVal ShortDescription As String,  _
                    ByVal Description As String,  _
                    ByVal ErrorID As String,  _
                    ByVal ConciseNotesLineNumber As String,  _
                    ByVal ObligationLineNumber As String,  _
                    ByVal ErrorLineNumber As String,  _
                    ByVal GeneratedDetailLines As String,  _
                    ByVal NoData As String) As MAINREPORTRow
            Dim rowMAINREPORTRow As MAINREPORTRow = CType(Me.NewRow,MAINREPORTRow)
            Dim columnValuesArray() As Object = New Object() {TableName, SeriesID, VersionID, ProcessID, ReportedByRIS, RcvShpOrder, ForeignRISOrder, RIS, WorkDate, ShipperRIS, ReceiverRIS, TransferNumber, ProcessCode, ActionCode, TransactionType, NumberOfLines, LineNumber, TICode, ForAccount, ToAccount, TransferAuthority, TransferAuthorityTo, SpecialIAEACode, ActivityDate, CorrectionNumber, ProcessPeriod, Project, CompCode, ToProject, ToCompCode, MaterialType, OwnerCode, ElementWeight, ElementLOE, IsotopeWeightPercent, IsotopeWeight, IsotopeLOE, UseCode, BatchNumber, NumberOfItems, xcccn, KeyMeasurementPoint, OtherKeyMeasurementPoint, MeasurementMethod, MeasurementBasis, BackReferenceLineNumber, LicenseNumber, PortOfEntry, GrossWeight, TotalVolume, EntryReference, ConciseNoteMemo, ObligationMaterialType, ObligationElementWeight, ObligationIsotopeWeight, CountryOfObligation, ClassifyByRIS, AssociatedFieldOfficeRIS, AssociatedFieldOfficeName, ShortDescription, Description, ErrorID, ConciseNotesLineNumber, ObligationLineNumber, ErrorLineNumber, GeneratedDetailLines, NoData}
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
            Me.columnProcessID = MyBase.Columns("ProcessID")
            Me.columnReportedByRIS = MyBase.Columns("ReportedByRIS")
            Me.columnRcvShpOrder = MyBase.Columns("RcvShpOrder")
            Me.columnForeignRISOrder = MyBase.Columns("ForeignRISOrder")
            Me.columnRIS = MyBase.Columns("RIS")
            Me.columnWorkDate = MyBase.Columns("WorkDate")
            Me.columnShipperRIS = MyBase.Columns("ShipperRIS")
            Me.columnReceiverRIS = MyBase.Columns("ReceiverRIS")
            Me.columnTransferNumber = MyBase.Columns("TransferNumber")
            Me.columnProcessCode = MyBase.Columns("ProcessCode")
            Me.columnActionCode = MyBase.Columns("ActionCode")
            Me.columnTransactionType = MyBase.Columns("TransactionType")
            Me.columnNumberOfLines = MyBase.Columns("NumberOfLines")
            Me.columnLineNumber = MyBase.Columns("LineNumber")
            Me.columnTICode = MyBase.Columns("TICode")
            Me.columnForAccount = MyBase.Columns("ForAccount")
            Me.columnToAccount = MyBase.Columns("ToAccount")
            Me.columnTransferAuthority = MyBase.Columns("TransferAuthority")
            Me.columnTransferAuthorityTo = MyBase.Columns("TransferAuthorityTo")
            Me.columnSpecialIAEACode = MyBase.Columns("SpecialIAEACode")
            Me.columnActivityDate = MyBase.Columns("ActivityDate")
            Me.columnCorrectionNumber = MyBase.Columns("CorrectionNumber")
            Me.columnProcessPeriod = MyBase.Columns("ProcessPeriod")
            Me.columnProject = MyBase.Columns("Project")
            Me.columnCompCode = MyBase.Columns("CompCode")
            Me.columnToProject = MyBase.Columns("ToProject")
            Me.columnToCompCode = MyBase.Columns("ToCompCode")
            Me.columnMaterialType = MyBase.Columns("MaterialType")
            Me.columnOwnerCode = MyBase.Columns("OwnerCode")
            Me.columnElementWeight = MyBase.Columns("ElementWeight")
            Me.columnElementLOE = MyBase.Columns("ElementLOE")
            Me.columnIsotopeWeightPercent = MyBase.Columns("IsotopeWeightPercent")
            Me.columnIsotopeWeight = MyBase.Columns("IsotopeWeight")
            Me.columnIsotopeLOE = MyBase.Columns("IsotopeLOE")
            Me.columnUseCode = MyBase.Columns("UseCode")
            Me.columnBatchNumber = MyBase.Columns("BatchNumber")
            Me.columnNumberOfItems = MyBase.Columns("NumberOfItems")
            Me.columnxcccn = MyBase.Columns("xcccn")
            Me.columnKeyMeasurementPoint = MyBase.Columns("KeyMeasurementPoint")
            Me.columnOtherKeyMeasurementPoint = MyBase.Columns("OtherKeyMeasurementPoint")
            Me.columnMeasurementMethod = MyBase.Columns("MeasurementMethod")
            Me.columnMeasurementBasis = MyBase.Columns("MeasurementBasis")
            Me.columnBackReferenceLineNumber = MyBase.Columns("BackReferenceLineNumber")
            Me.columnLicenseNumber = MyBase.Columns("LicenseNumber")
            Me.columnPortOfEntry = MyBase.Columns("PortOfEntry")
            Me.columnGrossWeight = MyBase.Columns("GrossWeight")
            Me.columnTotalVolume = MyBase.Columns("TotalVolume")
            Me.columnEntryReference = MyBase.Columns("EntryReference")
            Me.columnConciseNoteMemo = MyBase.Columns("ConciseNoteMemo")
            Me.columnObligationMaterialType = MyBase.Columns("ObligationMaterialType")
            Me.columnObligationElementWeight = MyBase.Columns("ObligationElementWeight")
            Me.columnObligationIsotopeWeight = MyBase.Columns("ObligationIsotopeWeight")
            Me.columnCountryOfObligation = MyBase.Columns("CountryOfObligation")
            Me.columnClassifyByRIS = MyBase.Columns("ClassifyByRIS")
            Me.columnAssociatedFieldOfficeRIS = MyBase.Columns("AssociatedFieldOfficeRIS")
            Me.columnAssociatedFieldOfficeName = MyBase.Columns("AssociatedFieldOfficeName")
            Me.columnShortDescription = MyBase.Columns("ShortDescription")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnErrorID = MyBase.Columns("ErrorID")
            Me.columnConciseNotesLineNumber = MyBase.Columns("ConciseNotesLineNumber")
            Me.columnObligationLineNumber = MyBase.Columns("ObligationLineNumber")
            Me.columnErrorLineNumber = MyBase.Columns("ErrorLineNumber")
            Me.columnGeneratedDetailLines = MyBase.Columns("GeneratedDetailLines")
            Me.columnNoData = MyBase.Columns("NoData")
        End Sub
        
    End Class
    
End Class
