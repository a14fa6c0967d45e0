' Closes a transaction processing period from a Windows form. On load it calls stored procedures
' through report requests to read the open process period, the current run number and the work
' date, and keeps them in fields. Close then logs the start, runs the compatibility step, calls
' the closing procedure, generates data and logs the end. Closing reuses the values read at load,
' so the Load handler must have run first.
Imports NS_Base.NSBase
Imports NS_Transaction
Imports LSBase
Imports TelmeNo.Errors
Imports LSInterface
Public Class TransactionCloseForm
    'Data from Collection
    Private mvarCollection As ObvoTix.Base.BaseCollection
    Private mvarErrors As TelmeNo.Errors.Collection

    'Variables declared local
    Private CurrentProcessPeriod As Integer
    Private reportRequest As ReportRequest
    Private RunNumber As Integer
    Private WorkDate As Date

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub New(ByRef Collection As NSBaseCollection, ByRef Errors As TelmeNo.Errors.Collection)
        Me.New()
        ' CType raises InvalidCastException when the passed collection is not a TransferSeries
        ' collection.
        Me.Collection = CType(Collection, Transaction.TransferSeries.Collection)
        Me.Errors = Errors
    End Sub

    Protected Property Collection() As Transaction.TransferSeries.Collection
        Get
            Return CType(mvarCollection, Transaction.TransferSeries.Collection)
        End Get
        Set(value As Transaction.TransferSeries.Collection)
            mvarCollection = value
        End Set
    End Property

    Protected Property Errors() As TelmeNo.Errors.Collection
        Get
            Return mvarErrors
        End Get
        Set(value As TelmeNo.Errors.Collection)
            mvarErrors = value
        End Set
    End Property

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' The wait cursor stays on through the whole close, including DataGen, until it is reset
        ' after RunTransactionClose returns.
        Cursor = Cursors.WaitCursor

        'Dim cache work date
        Dim CacheDate As Date = Now
        RunTransactionClose()

        Cursor = Cursors.Default

    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub TransactionCloseForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.MinimumSize = New Drawing.Size(436, 255)
        'Get Current process period
        reportRequest = New ReportRequest("Get_OpenProcessPeriod")
        With reportRequest
            .ProcedureName = "Get_OpenProcessPeriod"
            ' The field is still zero here and only gives the parameter its starting value; the
            ' period returned by the procedure is read back from the parameter once GetReport has
            ' run.
            .Parameters.Add("ProcessPeriod", CurrentProcessPeriod, ParameterDirection.Output)
            .Parameters.Add("RunType", "T")
        End With
        MyMain.Presentation.GetReport(reportRequest)

        Me.CurrentProcessPeriod = Convert.ToInt32(reportRequest.Parameters("ProcessPeriod").Value)
        Me.lblProcessPeriodtxt.Text = Me.CurrentProcessPeriod.ToString

        'Get run information
        reportRequest = New ReportRequest("Get_ProcessRun")
        With reportRequest
            .ProcedureName = "Get_ProcessRun"
            ' Run number and work date come back the same way as the period, through output
            ' parameters read after the call.
            .Parameters.Add("RunNumber", RunNumber, ParameterDirection.Output)
            .Parameters.Add("WorkDate", WorkDate, ParameterDirection.Output)
            .Parameters.Add("RunType", "T")
        End With
        MyMain.Presentation.GetReport(reportRequest)

        Me.RunNumber = Convert.ToInt32(reportRequest.Parameters("RunNumber").Value)
        Me.WorkDate = Convert.ToDateTime(reportRequest.Parameters("WorkDate").Value)

        lbTransactionHeaderRecords.Visible = False
        Me.HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpKeyword(Me, "Transaction Close Form")

    End Sub

    ''' <summary>
    ''' Run Transactionc Close
    ''' </summary>
    Private Sub RunTransactionClose()
        ' Nothing runs and no message appears unless logging the start of the process returns
        ' True.
        If LogAction(NS_Utility.Utility.LogActionType.BeginProcess, "TransactionClose") = True Then
            ' The closed period is taken from the clock, not from the open period: year times 100
            ' plus month, so month 7 gives a value ending in 07.
            Dim ProcessPeriodClosed As Integer = (Now.Year * 100) + Now.Month
            'Close the process
            NS_Transaction.Utility.RunCompatability(Collection, Errors, Me.CurrentProcessPeriod, Me.RunNumber, Me.WorkDate, MyMain.Presentation)
            reportRequest = New ReportRequest("Com_TransactionClosing")
            With reportRequest
                .ProcedureName = "Com_TransactionClosing"
                .Parameters.Add("ProcessPeriod", CurrentProcessPeriod, ParameterDirection.Input)
                .Parameters.Add("ProcessPeriodClosed", ProcessPeriodClosed, ParameterDirection.Input)
            End With
            ' The closing procedure is called only after the compatibility step has returned.
            MyMain.Presentation.GetReport(reportRequest)
            DataGen()
            ' The end of the process is logged only after closing and data generation have both
            ' returned.
            LogAction(NS_Utility.Utility.LogActionType.EndProcess, "TransactionClose")
            MessageBox.Show("Closing Completed", "Transaction Closing")
        End If

    End Sub

    ''' <summary>
    ''' Runs the data generation procedure for the open process period with table updating set to Y;
    ''' the cursor is reset by the click handler, not here.
    ''' </summary>
    Private Sub DataGen()

        Cursor = Cursors.WaitCursor
        'Run Data_Gen
        Dim request As ReportRequest
        request = New ReportRequest("Com_Datagen")


        With request
            .ProcedureName = "Com_Datagen"
            .Parameters.Add("RIS", "")
            .Parameters.Add("ProcessPeriod", CurrentProcessPeriod)
            .Parameters.Add("Updatetables", "Y")
        End With
        MyMain.Presentation.GetReport(request)

    End Sub


End Class
