' The search criteria the NS data tier reads in its Find methods. Each one is serializable so it
' can cross to a remoted data tier. Text criteria start empty, which the data tier sends as NULL;
' the user name starts as the signed-in user.

Namespace Global.NS_Interface

    ''' <summary>
    ''' FindIAEA takes this type; IAEADataSelectionCriteria derives from it, so FindIAEA also
    ''' accepts an instance of the subclass.
    ''' </summary>
    <Serializable()> _
    Public Class IAEASelectionCriteria
        ''' <summary>
        ''' The first full constructor never sets ColumnName or ReportType, so they stay empty
        ''' there; only the report-number constructor fills them.
        ''' </summary>
        Public TableName As String = ""
        Public ColumnName As String = ""
        Public ShipperRIS As String = ""
        Public ReceiverRIS As String = ""
        Public ReportingRIS As String = ""
        Public ReportType As String = ""
        Public BatchNumber As String = ""
        ''' <summary>
        ''' Unset Date fields hold Date.MinValue and unset numeric fields hold 0, not the empty
        ''' value the strings start with.
        ''' </summary>
        Public BeginActionDate As Date
        Public EndActionDate As Date
        ''' <summary>
        ''' Weights are Double and report numbers and periods are Integer; every constructor stores
        ''' each Begin/End pair as given, with no check that Begin is not above End.
        ''' </summary>
        Public BeginElementWeight As Double
        Public EndElementWeight As Double
        Public BeginIsotopeWeight As Double
        Public EndIsotopeWeight As Double
        Public BeginReportNumber As Integer
        Public EndReportNumber As Integer
        Public BeginProcessPeriod As Integer
        Public EndProcessPeriod As Integer
        ''' <summary>
        ''' USERNAME is read when the object is constructed, so a serialized copy carries the user
        ''' of the side that built it and does not read it again where it is deserialized.
        ''' </summary>
        Public UserName As String = GalnoNix.Utility.USERNAME

        ''' <summary>
        ''' Leaves every field at its initializer (empty strings, zero numbers, Date.MinValue dates,
        ''' the signed-in user), for callers that then set fields directly.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' ReportingRIS is optional and defaults to empty, so a call with only the first fourteen
        ''' arguments leaves it unset; UserName is not a parameter and keeps the signed-in user.
        ''' </summary>
        Public Sub New(ByVal TableName As String, ByVal ShipperRIS As String, ByVal ReceiverRIS As String, ByVal BeginActionDate As Date, ByVal EndActionDate As Date, ByVal BatchNumber As String, _
                       ByVal BeginElementWeight As Double, ByVal EndElementWeight As Double, ByVal BeginIsotopeWeight As Double, ByVal EndIsotopeWeight As Double, _
                       ByVal BeginReportNumber As Integer, ByVal EndReportNumber As Integer, ByVal BeginProcessPeriod As Integer, ByVal EndProcessPeriod As Integer, _
                       Optional ByVal ReportingRIS As String = "")
            Me.TableName = TableName
            Me.ShipperRIS = ShipperRIS
            Me.ReceiverRIS = ReceiverRIS
            Me.BeginActionDate = BeginActionDate
            Me.EndActionDate = EndActionDate
            Me.BatchNumber = BatchNumber
            Me.BeginElementWeight = BeginElementWeight
            Me.EndElementWeight = EndElementWeight
            Me.BeginIsotopeWeight = BeginIsotopeWeight
            Me.EndIsotopeWeight = EndIsotopeWeight
            Me.BeginReportNumber = BeginReportNumber
            Me.EndReportNumber = EndReportNumber
            Me.BeginProcessPeriod = BeginProcessPeriod
            Me.EndProcessPeriod = EndProcessPeriod
            Me.ReportingRIS = ReportingRIS
        End Sub

        ''' <summary>
        ''' The report-number lookup. With ColumnName "Delete" the data tier reads the period range
        ''' FromPeriod to ToPeriod; otherwise it reads the one ProcessPeriod.
        ''' </summary>
        Public Sub New(ByVal TableName As String, ByVal ColumnName As String, ByVal ReportNumber As Integer, ByVal ProcessPeriod As Integer, ByVal ReportType As String, _
                       ByVal ReportingRIS As String, ByVal BeginActionDate As Date, ByVal EndActionDate As Date, ByVal FromPeriod As Integer, ByVal ToPeriod As Integer)
            Me.TableName = TableName
            Me.ColumnName = ColumnName
            ' ReportNumber becomes both ends of the report-number range, so the search covers that
            ' one number; ShipperRIS, ReceiverRIS, BatchNumber and the weight ranges keep their
            ' defaults.
            Me.BeginReportNumber = ReportNumber
            Me.EndReportNumber = ReportNumber
            Me.ReportType = ReportType
            Me.ReportingRIS = ReportingRIS
            Me.BeginActionDate = BeginActionDate
            Me.EndActionDate = EndActionDate
            ' Example: ColumnName "Delete" with ProcessPeriod 5, FromPeriod 3 and ToPeriod 7 gives
            ' the range 3 to 7 and ignores ProcessPeriod; any other ColumnName with the same
            ' numbers gives 5 to 5 and ignores FromPeriod and ToPeriod.
            If ColumnName = "Delete" Then
                Me.BeginProcessPeriod = FromPeriod
                Me.EndProcessPeriod = ToPeriod
            Else
                Me.BeginProcessPeriod = ProcessPeriod
                Me.EndProcessPeriod = ProcessPeriod
            End If
        End Sub
    End Class

    ''' <summary>
    ''' It declares no parameterless constructor, so it can only be built through the two forwarding
    ''' forms below; FindIAEAData requires this type.
    ''' </summary>
    <Serializable()> _
    Public Class IAEADataSelectionCriteria
        Inherits IAEASelectionCriteria

        ''' <summary>
        ''' Same arguments as the base's full form, except that ReportingRIS is required here rather
        ''' than optional.
        ''' </summary>
        Public Sub New(ByVal TableName As String, ByVal ShipperRIS As String, ByVal ReceiverRIS As String, ByVal BeginActionDate As Date, ByVal EndActionDate As Date, ByVal BatchNumber As String, _
                       ByVal BeginElementWeight As Double, ByVal EndElementWeight As Double, ByVal BeginIsotopeWeight As Double, ByVal EndIsotopeWeight As Double, _
                       ByVal BeginReportNumber As Integer, ByVal EndReportNumber As Integer, ByVal BeginProcessPeriod As Integer, ByVal EndProcessPeriod As Integer, _
                       ByVal ReportingRIS As String)
            MyBase.New(TableName, ShipperRIS, ReceiverRIS, BeginActionDate, EndActionDate, BatchNumber, BeginElementWeight, EndElementWeight, _
                       BeginIsotopeWeight, EndIsotopeWeight, BeginReportNumber, EndReportNumber, BeginProcessPeriod, EndProcessPeriod, ReportingRIS)
        End Sub

        Public Sub New(ByVal TableName As String, ByVal ColumnName As String, ByVal ReportNumber As Integer, ByVal ProcessPeriod As Integer, ByVal ReportType As String, _
                       ByVal ReportingRIS As String, ByVal BeginActionDate As Date, ByVal EndActionDate As Date, ByVal FromPeriod As Integer, ByVal ToPeriod As Integer)
            ' Forwards the arguments unchanged, so the "Delete" rule for the period range holds
            ' here too.
            MyBase.New(TableName, ColumnName, ReportNumber, ProcessPeriod, ReportType, ReportingRIS, BeginActionDate, EndActionDate, FromPeriod, ToPeriod)
        End Sub
    End Class

    ''' <summary>
    ''' Criteria of the inventory search. The (run number, work date) form asks for the edit-check
    ''' layout of the result.
    ''' </summary>
    <Serializable()> _
    Public Class InventorySelectionCriteria
        ''' <summary>
        ''' It declares no parameterless constructor, so instances come only from the edit-check
        ''' form or the full form below.
        ''' </summary>
        Public TableName As String = ""
        Public DateLastUpdated As Date
        Public ServerName As String = ""
        Public DatabaseName As String = ""
        Public InventoryPeriodID As Integer
        Public ProcessID As Integer
        Public MaterialID As Integer
        Public ElementID As Integer
        Public IsotopeID As Integer
        Public Ris As String = ""
        Public StartDate As Date
        Public EndDate As Date
        Public RunNumber As Integer
        ''' <summary>
        ''' Only the short constructor sets WorkDate; the full form leaves it at Date.MinValue.
        ''' </summary>
        Public WorkDate As Date
        Public GeneratedData As String = ""
        Public ExcludeClosedInventoryData As String = ""
        Public MaterialType As String = ""
        Public GenericMaterialType As String = ""
        ''' <summary>
        ''' The sequence bounds are Integers that stay 0 unless the full form sets them.
        ''' </summary>
        Public SequenceNumberFrom As Integer
        Public SequenceNumberTo As Integer
        ''' <summary>
        ''' ProcessPeriod is a single Integer here, not a Begin/End pair as in the IAEA criteria.
        ''' </summary>
        Public ProcessPeriod As Integer
        Public UserName As String = GalnoNix.Utility.USERNAME
        Public ReturnNoRows As String = ""
        ''' <summary>
        ''' Context is "EditCheck" only after the short constructor; the full form leaves it empty,
        ''' so its value tells the two forms apart.
        ''' </summary>
        Public Context As String = ""

        ''' <summary>
        ''' Sets just RunNumber, WorkDate and Context; every other criterion keeps its initializer,
        ''' including the signed-in UserName.
        ''' </summary>
        Public Sub New(ByVal RunNumber As Integer, ByVal WorkDate As Date)
            Me.RunNumber = RunNumber
            Me.WorkDate = WorkDate
            Me.Context = "EditCheck"
        End Sub

        ''' <summary>
        ''' Copies every field except WorkDate and Context. UserName comes from the argument and
        ''' replaces the signed-in default, so passing Nothing leaves it Nothing rather than empty.
        ''' </summary>
        Public Sub New(ByVal TableName As String, ByVal DateLastUpdated As Date, ByVal ServerName As String, ByVal DatabaseName As String, ByVal InventoryPeriodID As Integer, _
                       ByVal ProcessID As Integer, ByVal MaterialID As Integer, ByVal ElementID As Integer, ByVal IsotopeID As Integer, ByVal Ris As String, _
                       ByVal StartDate As Date, ByVal EndDate As Date, ByVal RunNumber As Integer, ByVal GeneratedData As String, ByVal ExcludeClosedInventoryData As String, _
                       ByVal MaterialType As String, ByVal GenericMaterialType As String, ByVal SequenceNumberFrom As Integer, ByVal SequenceNumberTo As Integer, _
                       ByVal ProcessPeriod As Integer, ByVal UserName As String, ByVal ReturnNoRows As String)
            Me.TableName = TableName
            Me.DateLastUpdated = DateLastUpdated
            Me.ServerName = ServerName
            Me.DatabaseName = DatabaseName
            Me.InventoryPeriodID = InventoryPeriodID
            Me.ProcessID = ProcessID
            Me.MaterialID = MaterialID
            Me.ElementID = ElementID
            Me.IsotopeID = IsotopeID
            Me.Ris = Ris
            Me.StartDate = StartDate
            Me.EndDate = EndDate
            Me.RunNumber = RunNumber
            Me.GeneratedData = GeneratedData
            Me.ExcludeClosedInventoryData = ExcludeClosedInventoryData
            Me.MaterialType = MaterialType
            Me.GenericMaterialType = GenericMaterialType
            Me.SequenceNumberFrom = SequenceNumberFrom
            Me.SequenceNumberTo = SequenceNumberTo
            Me.ProcessPeriod = ProcessPeriod
            Me.UserName = UserName
            Me.ReturnNoRows = ReturnNoRows
        End Sub
    End Class

    ''' <summary>
    ''' Criteria of the material balance search; the mirror of InventorySelectionCriteria.
    ''' </summary>
    <Serializable()> _
    Public Class MaterialBalanceSelectionCriteria
        Public TableName As String = ""
        Public DateLastUpdated As Date
        Public ServerName As String = ""
        Public DatabaseName As String = ""
        ''' <summary>
        ''' MaterialBalancePeriodID and ExcludeClosedMaterialBalanceData take the places of the
        ''' inventory period ID and exclude flag; the other fields line up with the inventory
        ''' criteria by name.
        ''' </summary>
        Public MaterialBalancePeriodID As Integer
        Public ProcessID As Integer
        Public MaterialID As Integer
        Public ElementID As Integer
        Public IsotopeID As Integer
        Public Ris As String = ""
        Public StartDate As Date
        Public EndDate As Date
        Public RunNumber As Integer
        Public WorkDate As Date
        Public GeneratedData As String = ""
        Public ExcludeClosedMaterialBalanceData As String = ""
        Public MaterialType As String = ""
        Public GenericMaterialType As String = ""
        Public SequenceNumberFrom As Integer
        Public SequenceNumberTo As Integer
        Public ProcessPeriod As Integer
        Public UserName As String = GalnoNix.Utility.USERNAME
        Public ReturnNoRows As String = ""
        Public Context As String = ""

        ''' <summary>
        ''' As in the inventory criteria, only this form sets WorkDate and the "EditCheck" Context.
        ''' </summary>
        Public Sub New(ByVal RunNumber As Integer, ByVal WorkDate As Date)
            Me.RunNumber = RunNumber
            Me.WorkDate = WorkDate
            Me.Context = "EditCheck"
        End Sub

        ''' <summary>
        ''' Leaves WorkDate and Context at their defaults and takes UserName from the caller,
        ''' Nothing included.
        ''' </summary>
        Public Sub New(ByVal TableName As String, ByVal DateLastUpdated As Date, ByVal ServerName As String, ByVal DatabaseName As String, ByVal MaterialBalancePeriodID As Integer, _
                       ByVal ProcessID As Integer, ByVal MaterialID As Integer, ByVal ElementID As Integer, ByVal IsotopeID As Integer, ByVal Ris As String, _
                       ByVal StartDate As Date, ByVal EndDate As Date, ByVal RunNumber As Integer, ByVal GeneratedData As String, ByVal ExcludeClosedMaterialBalanceData As String, _
                       ByVal MaterialType As String, ByVal GenericMaterialType As String, ByVal SequenceNumberFrom As Integer, ByVal SequenceNumberTo As Integer, _
                       ByVal ProcessPeriod As Integer, ByVal UserName As String, ByVal ReturnNoRows As String)
            Me.TableName = TableName
            Me.DateLastUpdated = DateLastUpdated
            Me.ServerName = ServerName
            Me.DatabaseName = DatabaseName
            Me.MaterialBalancePeriodID = MaterialBalancePeriodID
            Me.ProcessID = ProcessID
            Me.MaterialID = MaterialID
            Me.ElementID = ElementID
            Me.IsotopeID = IsotopeID
            Me.Ris = Ris
            Me.StartDate = StartDate
            Me.EndDate = EndDate
            Me.RunNumber = RunNumber
            Me.GeneratedData = GeneratedData
            Me.ExcludeClosedMaterialBalanceData = ExcludeClosedMaterialBalanceData
            Me.MaterialType = MaterialType
            Me.GenericMaterialType = GenericMaterialType
            Me.SequenceNumberFrom = SequenceNumberFrom
            Me.SequenceNumberTo = SequenceNumberTo
            Me.ProcessPeriod = ProcessPeriod
            Me.UserName = UserName
            Me.ReturnNoRows = ReturnNoRows
        End Sub
    End Class

    ''' <summary>
    ''' It declares no constructor, so VB supplies a public parameterless one and callers fill the
    ''' fields directly; because TransactionSelectionCriteria derives from it, FindAuditTransaction
    ''' also accepts a transaction criteria object.
    ''' </summary>
    <Serializable()> _
    Public Class AuditTransactionSelectionCriteria
        Public TableName As String = ""
        Public DateLastUpdated As Date
        Public ServerName As String = ""
        Public DatabaseName As String = ""
        Public ShipperRis As String = ""
        Public ReceiverRis As String = ""
        Public StartDate As Date
        Public EndDate As Date
        Public RunNumber As Integer
        Public GeneratedData As String = ""
        Public ExcludeHistoricalTransactionData As String = ""
        Public MaterialType As String = ""
        Public GenericMaterialType As String = ""
        Public TransferNumber As String = ""
        Public FiscalYear As Integer
        Public ProcessPeriod As Integer
        Public UserName As String = GalnoNix.Utility.USERNAME
        Public ReturnNoRows As String = ""
    End Class

    ''' <summary>
    ''' Criteria of the transaction search. The (run number, start date) form names the previous run
    ''' the edit checks read.
    ''' </summary>
    <Serializable()> _
    Public Class TransactionSelectionCriteria
        Inherits AuditTransactionSelectionCriteria

        ''' <summary>
        ''' BackReference exists only on the subclass, so the audit-transaction criteria carry no
        ''' back-reference.
        ''' </summary>
        Public BackReference As String = ""

        ''' <summary>
        ''' Sets only RunNumber and StartDate; EndDate stays Date.MinValue, FiscalYear and
        ''' ProcessPeriod stay 0, and every string stays empty.
        ''' </summary>
        Public Sub New(ByVal RunNumber As Integer, ByVal StartDate As Date)
            Me.RunNumber = RunNumber
            Me.StartDate = StartDate
        End Sub

        ''' <summary>
        ''' Declaring constructors here removes the parameterless one, although the base class still
        ''' has it, so this type cannot be built empty.
        ''' </summary>
        Public Sub New(ByVal TableName As String, ByVal DateLastUpdated As Date, ByVal ServerName As String, ByVal DatabaseName As String, ByVal ShipperRis As String, _
                       ByVal ReceiverRis As String, ByVal StartDate As Date, ByVal EndDate As Date, ByVal RunNumber As Integer, ByVal GeneratedData As String, _
                       ByVal ExcludeClosedTransactionData As String, ByVal MaterialType As String, ByVal GenericMaterialType As String, ByVal TransferNumber As String, _
                       ByVal FiscalYear As Integer, ByVal ProcessPeriod As Integer, ByVal UserName As String, ByVal ReturnNoRows As String, _
                       Optional ByVal BackReference As String = "")
            Me.TableName = TableName
            Me.DateLastUpdated = DateLastUpdated
            Me.ServerName = ServerName
            Me.DatabaseName = DatabaseName
            Me.ShipperRis = ShipperRis
            Me.ReceiverRis = ReceiverRis
            Me.StartDate = StartDate
            Me.EndDate = EndDate
            Me.RunNumber = RunNumber
            Me.GeneratedData = GeneratedData
            ' The ExcludeClosedTransactionData argument is stored in the inherited
            ' ExcludeHistoricalTransactionData field; there is no field with the argument's name.
            Me.ExcludeHistoricalTransactionData = ExcludeClosedTransactionData
            Me.MaterialType = MaterialType
            Me.GenericMaterialType = GenericMaterialType
            Me.TransferNumber = TransferNumber
            Me.FiscalYear = FiscalYear
            Me.ProcessPeriod = ProcessPeriod
            Me.UserName = UserName
            Me.ReturnNoRows = ReturnNoRows
            ' BackReference is optional and defaults to empty, so a call that omits it leaves the
            ' criterion unset.
            Me.BackReference = BackReference
        End Sub
    End Class

    ''' <summary>
    ''' It has no constructors, so it is built empty and filled field by field. Its six fields match
    ''' MaterialBalanceAuditSelectionCriteria, but the two are separate types and each fits only its
    ''' own Find method.
    ''' </summary>
    <Serializable()> _
    Public Class AuditInventorySelectionCriteria
        Public Ris As String = ""
        Public StartDate As Date
        Public EndDate As Date
        Public MaterialType As String = ""
        Public GenericMaterialType As String = ""
        Public UserName As String = GalnoNix.Utility.USERNAME
    End Class

    <Serializable()> _
    Public Class MaterialBalanceAuditSelectionCriteria
        ''' <summary>
        ''' Same fields and defaults as AuditInventorySelectionCriteria; only the type differs.
        ''' </summary>
        Public Ris As String = ""
        Public StartDate As Date
        Public EndDate As Date
        Public MaterialType As String = ""
        Public GenericMaterialType As String = ""
        Public UserName As String = GalnoNix.Utility.USERNAME
    End Class

    <Serializable()> _
    Public Class CommunicationsSelectionCriteria
        Public TableName As String = ""
        Public DateLastUpdated As Date
        Public ServerName As String = ""
        Public DatabaseName As String = ""
        ''' <summary>
        ''' The serial-number bounds are strings and start empty; the activity and capture ranges
        ''' are two separate Date pairs left at Date.MinValue until set.
        ''' </summary>
        Public SerialNumberFrom As String = ""
        Public SerialNumberTo As String = ""
        Public ActivityStartDate As Date
        Public ActivityEndDate As Date
        Public CaptureStartDate As Date
        Public CaptureEndDate As Date
        Public ReturnNoRows As String = ""
        ''' <summary>
        ''' The user field is spelled Username here, not UserName as in the other criteria, so code
        ''' that reads it by name must use this spelling.
        ''' </summary>
        Public Username As String = GalnoNix.Utility.USERNAME
    End Class

    <Serializable()> _
    Public Class AuditedDataSelectionCriteria
        Public TableName As String = ""
        Public StartDate As Date
        Public EndDate As Date
        Public UserName As String = GalnoNix.Utility.USERNAME

        ''' <summary>
        ''' This is the only constructor, so the type cannot be built empty; UserName is not a
        ''' parameter and keeps the signed-in user.
        ''' </summary>
        Public Sub New(ByVal TableName As String, ByVal StartDate As Date, ByVal EndDate As Date)
            Me.TableName = TableName
            Me.StartDate = StartDate
            Me.EndDate = EndDate
        End Sub
    End Class

    <Serializable()> _
    Public Class BatchReportingSelectionCriteria
        Public TableName As String = ""
        ''' <summary>
        ''' Report IDs are held as strings, so BeginReportID and EndReportID start empty rather than
        ''' 0.
        ''' </summary>
        Public BeginReportID As String = ""
        Public EndReportID As String = ""
        Public ReportBatchNumber As String = ""
        Public ReceiverRIS As String = ""
        Public ResponsibleRIS As String = ""
        Public Frequency As String = ""
        Public ReportName As String = ""
        Public FileName As String = ""
        Public BeginRunDate As Date
        Public EndRunDate As Date
        ''' <summary>
        ''' ADCChecked and QCChecked are strings, not Booleans, and start empty.
        ''' </summary>
        Public ADCChecked As String = ""
        Public QCChecked As String = ""
        Public UserName As String = GalnoNix.Utility.USERNAME

        ''' <summary>
        ''' The only constructor takes every field except UserName, which keeps the signed-in
        ''' default; there is no parameterless form.
        ''' </summary>
        Public Sub New(ByVal TableName As String, ByVal BeginReportID As String, ByVal EndReportID As String, ByVal ReportBatchNumber As String, ByVal ReceiverRIS As String, _
                       ByVal ResponsibleRIS As String, ByVal Frequency As String, ByVal ReportName As String, ByVal FileName As String, _
                       ByVal BeginRunDate As Date, ByVal EndRunDate As Date, ByVal ADCChecked As String, ByVal QCChecked As String)
            Me.TableName = TableName
            Me.BeginReportID = BeginReportID
            Me.EndReportID = EndReportID
            Me.ReportBatchNumber = ReportBatchNumber
            Me.ReceiverRIS = ReceiverRIS
            Me.ResponsibleRIS = ResponsibleRIS
            Me.Frequency = Frequency
            Me.ReportName = ReportName
            Me.FileName = FileName
            Me.BeginRunDate = BeginRunDate
            Me.EndRunDate = EndRunDate
            Me.ADCChecked = ADCChecked
            Me.QCChecked = QCChecked
        End Sub
    End Class

End Namespace
