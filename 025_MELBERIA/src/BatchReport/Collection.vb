Option Strict Off
Option Explicit On
Imports RalraLor
Imports RalraLor.ReportID
Imports CyviLio
Imports CyviLio.CyviLio
Imports LSInterface.StockTakeInterface
Imports LSPresentation.Base
Imports RalraLor.StaticData
Imports System.Reflection
Imports LSInterface.ReportRequest
Imports ObvoTix.Base
Imports LSPresentation
Imports RalraLor.ReportLog
Imports RalraLor.ReportAutoRun



Namespace BatchReport
Public Class Collection

    ' variables for Report frequency, Report level, Responsible RIS, and Receiver RIS selection
    Public Event BatchReportCounter(ByVal rptCnt As Integer, ByVal errRptCnt As Integer, ByVal noDataRptCnt As Integer)
    Public Event SetProgressBar(ByVal pValue As Integer, ByVal pType As String, ByVal pMessage As String)

    Public Property SearchFrequency() As String
        Get
            SearchFrequency = mvarSearchFrequency
        End Get
        Set(ByVal Value As String)
            mvarSearchFrequency = Value
        End Set
    End Property

    Public Property SearchLevel() As String
        Get
            SearchLevel = mvarSearchLevel
        End Get
        Set(ByVal Value As String)
            mvarSearchLevel = Value
        End Set
    End Property

    Public Property SearchReceiverRIS() As String
        Get
            SearchReceiverRIS = mvarSearchReceiverRIS
        End Get
        Set(ByVal Value As String)
            mvarSearchReceiverRIS = Value
        End Set
    End Property

    Public Property SearchResponsibleRIS() As String
        Get
            SearchResponsibleRIS = mvarSearchResponsibleRIS
        End Get
        Set(ByVal Value As String)
            mvarSearchResponsibleRIS = Value
        End Set
    End Property

    ' variables for Report Destination, beginning Report ID, and ending Report ID selection 

    Public Property SearchDestination() As String
        Get
            SearchDestination = mvarSearchDestination
        End Get
        Set(ByVal Value As String)
            ' Value must not be Nothing because Trim is called on it. Destination is stored
            ' trimmed and upper-cased.
            mvarSearchDestination = Value.Trim.ToUpper
        End Set
    End Property

    Public Property SearchBeginReportID() As String
        Get
            SearchBeginReportID = mvarSearchBeginReportID
        End Get
        Set(ByVal Value As String)
            ' The bound is stored trimmed and upper-cased before it is used in the ReportID range
            ' filter.
            mvarSearchBeginReportID = Value.Trim.ToUpper
        End Set
    End Property

    Public Property SearchEndReportID() As String
        Get
            SearchEndReportID = mvarSearchEndReportID
        End Get
        Set(ByVal Value As String)
            mvarSearchEndReportID = Value.Trim.ToUpper
        End Set
    End Property

    Public Property Errors() As TelmeNo.Errors.Collection
        Get
            ' The error collection is created on first read. AllReportIDs, ReportIDs and the
            ' auto-run and static data collections share it.
            If mvarErrors Is Nothing Then
                mvarErrors = New TelmeNo.Errors.Collection
            End If
            Errors = mvarErrors
        End Get
        Set(ByVal Value As TelmeNo.Errors.Collection)
            mvarErrors = Value
        End Set
    End Property

    Public Property AppPath() As String
        Get
            AppPath = mvarAppPath
        End Get
        Set(ByVal Value As String)

            mvarAppPath = Value
        End Set
    End Property

    Public Property AllReportIDs() As ReportID.Collection
        Get
            ' The collection is created and refreshed on first read only. Later reads return the
            ' same instance.
            If mvarAllReportIDs Is Nothing Then
                mvarAllReportIDs = New ReportID.Collection
                With mvarAllReportIDs
                    .Errors = Errors
                    .Refresh()
                End With
            End If

            AllReportIDs = mvarAllReportIDs
        End Get
        Set(ByVal Value As ReportID.Collection)
            mvarAllReportIDs = Value
        End Set
    End Property

    Public Property BatchNumber() As String
        Get
            BatchNumber = mvarBatchNumber
        End Get
        Set(ByVal Value As String)
            mvarBatchNumber = Value
        End Set
    End Property

    Public Property BeginDate() As DateTime
        Get
            BeginDate = mvarBeginDate
        End Get
        Set(ByVal Value As DateTime)
            mvarBeginDate = Value
        End Set
    End Property

    Public Property EndDate() As DateTime
        Get
            EndDate = mvarEndDate
        End Get
        Set(ByVal Value As DateTime)
            mvarEndDate = Value
        End Set
    End Property

    Public Property RunNumber() As Integer
        Get
            RunNumber = mvarRunNumber
        End Get
        Set(ByVal Value As Integer)
            mvarRunNumber = Value
        End Set
    End Property

    Public Property ReportAutoRunIDs() As ReportAutoRun.Collection
        Get
            ' Every read rebuilds the collection from the current Filter. A value assigned through
            ' the setter is replaced on the next read.
            PopulateAdditionalRecordsets("ReportAutoRun")
            ReportAutoRunIDs = mvarReportAutoRunIDs
        End Get
        Set(ByVal Value As ReportAutoRun.Collection)
            mvarReportAutoRunIDs = Value
        End Set
    End Property
    '' returns Report Destination Code from Report Destination Description that is selected in the interface
    Public ReadOnly Property ReportDestinationCode() As String
        Get
            PopulateAdditionalRecordsets("StaticData")
            mvarReportDestination.Filter("Description:" + mvarSearchDestination)
            ' Only the first row of the filtered destinations is used. The description is expected
            ' to identify a single code.
            ReportDestinationCode = mvarReportDestination(0).IDCode
        End Get
    End Property

    '' returns Report Destination Description from Report Destination Code
    Public ReadOnly Property ReportDestinationDescription() As String
        Get
            PopulateAdditionalRecordsets("StaticData")
            DestinationCode = ReportDestinationCode
            mvarReportDestination.Filter("IDCode:" + DestinationCode)
            ReportDestinationDescription = mvarReportDestination(0).Description
        End Get
    End Property

    Public Property ReportIDs() As ReportID.Collection
        Get
            ' ProduceReports re-queries this collection with a new PreFilter for each auto-run
            ' entry.
            If mvarReportIDs Is Nothing Then
                mvarReportIDs = New ReportID.Collection
                With mvarReportIDs
                    .Errors = Errors
                    .Refresh()
                End With
            End If

            ReportIDs = mvarReportIDs
        End Get
        Set(ByVal Value As ReportID.Collection)
            mvarReportIDs = Value
        End Set
    End Property
    Public Property ReportLogs() As ReportLog.Collection
        Get
            If mvarReportLogs Is Nothing Then
                mvarReportLogs = New ReportLog.Collection
                With mvarReportLogs
                    ' Both dates are tomorrow, computed when the collection is first read. The
                    ' collection is not refreshed afterwards.
                    .FindData("ReportLog", "", "", "", "", "", "", "", "", Today.AddDays(+1), Today.AddDays(+1), "", "")
                    .Refresh()
                End With
            End If

            ReportLogs = mvarReportLogs
        End Get
        Set(ByVal Value As ReportLog.Collection)
            mvarReportLogs = Value
        End Set
    End Property

    '' added to save a blank report
    Public Property SaveBlankReport() As Boolean
        Get
            SaveBlankReport = mvarSaveBlankReport
        End Get
        Set(ByVal Value As Boolean)
            mvarSaveBlankReport = Value
        End Set
    End Property

    Private Sub PopulateAdditionalRecordsets(ByVal CollectionName As String)
        Select Case UCase(Trim((CollectionName)))
            Case "REPORTAUTORUN"
                mvarReportAutoRunIDs = New ReportAutoRun.Collection
                With mvarReportAutoRunIDs
                    .Errors = Errors
                    .PreFilter = Filter
                    .Refresh()
                End With
            Case "STATICDATA"
                ' Destination static data is loaded once per instance and then reused. The
                ' ReportAutoRun branch instead rebuilds its collection on every call.
                If IsStaticDataPopulated = True Then
                Else
                    mvarReportDestination = New StaticData.Collection
                    With mvarReportDestination
                        .Errors = Errors
                        .PreFilter = "FieldName = 'REPORT DESTINATION'"
                        .Refresh()
                    End With
                    IsStaticDataPopulated = True
                End If
        End Select
    End Sub

    '' helper function for getRptIDFilter function which aids in the production of reports
    Private Function BuildRptFilter(ByVal p_filter As String) As String
        'Build a filter so that we don't have to_
        'load all report ID's into memory.

        'first time through the filter is empty, so just add on the p_filter
        If Filter = "" Then
            ' Clauses are joined with AND, so every non-empty criterion narrows the result.
            BuildRptFilter = p_filter
        Else
            BuildRptFilter = Filter & " AND " & p_filter
        End If 
    End Function

    '' SRS 4.20.1:
    ''       Ok to leave this in the BLL as it is part of the Host system
    ''       as BatchReports are run outside of a user session in which the
    ''       business rules should not apply.  For example, a Material ID in PHY
    ''       inventory is owned by MBP01 but only KMP14 can submit PHY data for it. 
    ''       Thus, originating that Material Transactions belong to KMP14. Anyhow, 
    ''       This business rule should be enforced at the interface for normal
    ''       users, but not necessarily for the back end task generated reports.
    Private Function ExecuteReport(ByVal parentObj As ReportAutoRun.Obj) As String
        Const pREPORT_NAME As String = "GenerateBatchReport"
        Dim returnMessage As String = ""
        Try
            Dim req As New LSInterface.ReportRequest(pREPORT_NAME)
            With req
                .Parameters.Add("ReportAutoRunID", parentObj.ReportAutoRunID)
                ' The receiver RIS search value is passed as is, even when empty, alongside the
                ' batch dates and numbers.
                .Parameters.Add("SearchReceiverRIS", SearchReceiverRIS)
                .Parameters.Add("BeginDate", BeginDate)
                .Parameters.Add("EndDate", EndDate)
                .Parameters.Add("RunNumber", RunNumber)
                .Parameters.Add("BatchNumber", BatchNumber)
                ' The boolean is sent as "Y" or "N" rather than as a Boolean.
                .Parameters.Add("SaveBlankReport", IIf(SaveBlankReport, "Y", "N"))
                ' returnMessage is an output parameter of up to 4000 characters. Its value is read
                ' back from the request after GetReport returns.
                .Parameters.Add("returnMessage", returnMessage, ParameterDirection.Output, 4000)
            End With
            mdiMain.Presentation.GetReport(req)
            returnMessage = req.Parameters("returnMessage").Value
        Catch exc As CyviLio.Obj
            ' LS exceptions are rethrown with this method added to their routing. Any other
            ' exception is wrapped in a new LS exception carrying Err.Description.
            exc.AddRouting(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name)
            Throw exc
        Catch ex As Exception
            'Creating a new error object with a method specific message and the reported errors received as message.
            Dim exc As New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name, "ERROR: Problem attempting to execute the report.", Err.Description)
            Throw exc
        End Try

        Return returnMessage

    End Function

    'builds the filter for a report ID collection
    Private Sub getRptIDFilter()
        Dim sFilter As String

        ' Clear the filter of any previous Reports
        Filter = ""

        If SearchFrequency <> "" Then
            sFilter = "Frequency = '" & Replace(SearchFrequency, "'", "''") & "'"
            Filter = BuildRptFilter(sFilter)
        End If

        If SearchLevel <> "" Then
            sFilter = "ReportLevel = '" & Replace(SearchLevel, "'", "''") & "'"
            Filter = BuildRptFilter(sFilter)
        End If

        If SearchResponsibleRIS <> "" Then
            sFilter = "ResponsibleRIS = '" & Replace(SearchResponsibleRIS, "'", "''") & "'"
            Filter = BuildRptFilter(sFilter)
        End If

        If SearchReceiverRIS <> "" Then
            sFilter = "ReceiverRIS = '" & Replace(SearchReceiverRIS, "'", "''") & "'"
            Filter = BuildRptFilter(sFilter)
        End If

        If SearchBeginReportID <> "" Then
            ' ReportID bounds compare as strings, so the range is lexical. For example, 'R10'
            ' sorts before 'R9'.
            sFilter = "ReportID >= '" & Replace(SearchBeginReportID, "'", "''") & "'"
            Filter = BuildRptFilter(sFilter)
        End If

        If SearchEndReportID <> "" Then
            sFilter = "ReportID <= '" & Replace(SearchEndReportID, "'", "''") & "'"
            Filter = BuildRptFilter(sFilter)
        End If

        'if the user specified the report destination then find all reports with that
        'destination type
        If SearchDestination <> "" Then
            ' SearchDestination holds a description. ReportDestinationCode turns it into the code
            ' stored on the report rows.
            sFilter = "DestinationCode = '" & Replace(ReportDestinationCode, "'", "''") & "'"
            Filter = BuildRptFilter(sFilter)
        End If

        'Only load batch reports.
        If Filter = "" Then
            ' BatchRun = 'T' is always appended. Even with no search criteria, only batch reports
            ' are selected.
            Filter = "BatchRun = 'T'"
        Else
            Filter = Filter & " AND BatchRun = 'T'"
        End If

    End Sub

    '' produces the report for the requested DataEntry
    Public Sub ProduceReports()
        Dim rptID As ReportAutoRun.Obj
        Dim rptIDObj As ReportID.Obj
        Dim reportDescription As String
        Dim rptCnt As Integer = 0
        Dim errRptCnt As Integer = 0
        Dim noDataRptCnt As Integer = 0
        Dim sFilter As String
        Dim returnMessage As String

        getRptIDFilter()

        ' Each read of ReportAutoRunIDs re-queries with the current Filter. Both this count and
        ' the loop below run a fresh query, so getRptIDFilter must already have set Filter.
        RaiseEvent SetProgressBar(ReportAutoRunIDs.Count, "Maximum", "")

        For Each rptID In ReportAutoRunIDs
            ' Single quotes are doubled so a report ID cannot break out of the quoted literal.
            ' TrimEnd drops trailing padding so the equality test can match. Rows with an empty
            ' ProcedureName or StyleSheetName are excluded, so such reports never run and are not
            ' counted.
            sFilter = "ReportID = '" & Replace(rptID.ReportID.TrimEnd, "'", "''") & "'" & " AND " & "ProcedureName <> ''" & " AND " & "StyleSheetName <> ''"

            With ReportIDs
                .PreFilter = sFilter
                .Refresh()
            End With

            For Each rptIDObj In ReportIDs ' ideally should have only one row return

                ' The RIS part uses ResponsibleRis and falls back to ReceiverRIS when it is blank.
                ' For example, ReportID "R1", level "L2", blank responsible, receiver "ABC",
                ' frequency "M" gives "R1-L2-ABC-M".
                reportDescription = rptID.ReportID.Trim & "-" & rptID.ReportLevel.Trim & "-" & IIf(rptID.ResponsibleRis.Trim = "", rptID.ReceiverRIS.Trim, rptID.ResponsibleRis.Trim) & "-" & rptID.Frequency.Trim
                RaiseEvent SetProgressBar(0, "Progress", "Processing " & reportDescription)

                returnMessage = ExecuteReport(rptID)
                If returnMessage.StartsWith("ERROR:") Then
                    ' errRptCnt is passed before it is incremented, so the first error is added
                    ' with 0, the second with 1.
                    Errors.Add(rptIDObj.ProcedureName, reportDescription & ": " & returnMessage, errRptCnt)
                    errRptCnt = errRptCnt + 1
                ElseIf returnMessage.StartsWith("No Data") AndAlso Not SaveBlankReport = True Then
                    noDataRptCnt = noDataRptCnt + 1
                Else
                    ' report succesfully run
                    rptCnt = rptCnt + 1
                End If
                ' Only the first matching ReportID row is run. Any further rows for the same
                ' auto-run entry are ignored, so each entry yields at most one report and one
                ' count.
                Exit For
            Next
            ' This steps once per auto-run entry, even when no ReportID row matched. The bar
            ' therefore reaches the maximum set from the same entry count.
            RaiseEvent SetProgressBar(0, "PerformStep", "")
        Next

        RaiseEvent BatchReportCounter(rptCnt, errRptCnt, noDataRptCnt)

    End Sub


    Private mvarAllReportIDs As RalraLor.ReportID.Collection
    Private mvarAppPath As String
    Private mvarBatchNumber As String
    Private mvarBeginDate As Date
    Private mvarEndDate As Date
    Private mvarErrors As TelmeNo.Errors.Collection
    Private mvarReportAutoRunIDs As RalraLor.ReportAutoRun.Collection
    Private mvarReportDestination As RalraLor.StaticData.Collection
    Private mvarReportIDs As RalraLor.ReportID.Collection
    Private mvarReportLogs As ReportLog.Collection
    Private mvarRunNumber As Integer
    Private mvarSaveBlankReport As Boolean
    Private mvarSearchBeginReportID As String = ""
    Private mvarSearchDestination As String = ""
    Private mvarSearchEndReportID As String = ""

    '' variables for Report frequency, Report level, Responsible RIS, and Receiver RIS
    Private mvarSearchFrequency As String = ""
    Private mvarSearchLevel As String = ""
    Private mvarSearchReceiverRIS As String = ""
    Private mvarSearchResponsibleRIS As String = ""
    '' various variables which have one definition
    Private DestinationCode As String
    ''Variables that hold a filter value that we can push to the SPROCS so they can add a 
    '' WHERE clause from the select table to get us only the reports to process.
    Private Filter As String
    Private IsStaticDataPopulated As Boolean


End Class
End Namespace
