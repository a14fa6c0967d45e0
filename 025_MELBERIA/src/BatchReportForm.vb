' Lets the user pick filter criteria for a batch report run and hands them to a
' BatchReport.Collection, whose ProduceReports does the work. On load, each lookup collection is
' refreshed, static data is filtered down to one field, and the result fills a combo box. The run
' button checks the copies, run number and batch number first, then builds a new collection from
' the combo texts and other inputs. While ProduceReports runs, that collection's events move the
' progress bar, update the status label and show a count summary. The error collection passed to
' the constructor is shared with each run, shown in a dialog if anything was logged, and then
' cleared.
Imports LSBase
Imports TelmeNo.Errors
Imports NS_Utility.Utility
Imports NS_BusinessLogic.BusinessLogic
Imports NS_Presentation.Presentation
Imports RalraLor
Imports MELBERIA.BatchReport

Partial Public Class BatchReportForm

    Inherits NS_TemplateForm

    ''' <summary>
    ''' Stores the caller's error collection and application path through the properties below, so
    ''' each run's collection can be given the same instances.
    ''' </summary>
    Public Sub New(ByVal Errors As TelmeNo.Errors.Collection, ByVal AppPath As String)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Errors = Errors
        Me.AppPath = AppPath
    End Sub

    Public Event BatchReportCounter(ByVal rptCnt As Integer, ByVal errRptCnt As Integer, ByVal noDataRptCnt As Integer)
    Public Event SetProgressBar(ByVal pValue As Integer, ByVal pType As String)
    ' Variables used for the search parameters
    Dim IsReceiverRISDataPopulated As Boolean
    Dim IsReportRISDataPopulated As Boolean
    Dim mvarAppPath As String
    Dim mvarErrors As TelmeNo.Errors.Collection
    Dim mvarReceiverRISData As ReportRIS.Collection
    Dim mvarReportRISData As ReportRIS.Collection
    Dim mvarStaticData As StaticData.Collection
    ''' <summary>
    ''' Declared WithEvents so the handlers at the bottom receive its events. It is replaced on
    ''' every run, and the handlers then follow the newest collection.
    ''' </summary>
    Dim WithEvents BatchReports As BatchReport.Collection

    '=============================================================================================
    ' Properties
    '=============================================================================================
    Public Property AppPath() As String
        Get
            AppPath = mvarAppPath
        End Get
        Set(ByVal pValue As String)
            mvarAppPath = pValue
        End Set
    End Property

    Public Property Errors() As TelmeNo.Errors.Collection
        Get
            Errors = mvarErrors
        End Get
        Set(ByVal pValue As TelmeNo.Errors.Collection)
            mvarErrors = pValue
        End Set
    End Property

    '=============================================================================================
    ' Methods
    '=============================================================================================
    Private Sub BatchReportForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' These lookup collections are local and are only used to fill the combo boxes. Each one
        ' is refreshed before it is bound.
        Dim BeginReportData As New ReportID.Collection
        Dim EndReportData As New ReportID.Collection
        Dim ReportFrequencyData As New StaticData.Collection
        Dim ReportLevelData As New StaticData.Collection
        Dim ReceiverRISData As New RIS.Collection
        Dim ReportDestinationData As New StaticData.Collection
        Dim ResponsibleRISData As New RIS.Collection
        lblProcessMsg.Text = ""
        txtBatchNumber.Text = ""
        txtCopies.Text = "1"
        txtRunNumber.Text = "0"
        chkboxSaveBlankReport.Checked = False

        ' Setting the minimum and maximum to the same size fixes the form at 617 by 445, so it
        ' cannot be resized.
        Me.MinimumSize = New System.Drawing.Size(617, 445)
        Me.MaximumSize = New System.Drawing.Size(617, 445)

        With BeginReportData
            .Refresh()
        End With
        With EndReportData
            .Refresh()
        End With

        ' Refresh loads the static data, and the FieldName filter keeps only the rows for one
        ' lookup list. Level and destination below use the same pattern with other field names.
        With ReportFrequencyData
            .Refresh()
            .Filter("FieldName:REPORT FREQUENCY")
        End With

        With ReportLevelData
            .Refresh()
            .Filter("FieldName:REPORT LEVEL")
        End With

        With ReceiverRISData
            .Refresh()
        End With

        With ReportDestinationData
            .Refresh()
            .Filter("FieldName:REPORT DESTINATION")
        End With

        With ResponsibleRISData
            .Refresh()
        End With

        ' AddNullEntry adds an empty choice, so this criterion can be left unselected. Its Text is
        ' later copied into the matching Search property.
        With cboBeginReport
            .AddNullEntry = True
            .InitializeCombo(APPLICATIONNAME, BeginReportData, "ReportID")
        End With
        With cboEndReport
            .AddNullEntry = True
            .InitializeCombo(APPLICATIONNAME, EndReportData, "ReportID")
        End With
        With cboLevel
            .AddNullEntry = True
            .InitializeCombo(APPLICATIONNAME, ReportLevelData, "IDCode")
        End With
        With cboFrequency
            .AddNullEntry = True
            .InitializeCombo(APPLICATIONNAME, ReportFrequencyData, "IDCode")
        End With
        With cboResponsibleRIS
            .AddNullEntry = True
            .InitializeCombo(APPLICATIONNAME, ResponsibleRISData, "RIS")
        End With
        With cboReceiverRIS
            .AddNullEntry = True
            .InitializeCombo(APPLICATIONNAME, ReceiverRISData, "RIS")
        End With
        ' Destination gets no empty choice and starts as PRINT, so its Text is not blank when a
        ' run begins unless the user changes it.
        With cboDestination
            .AddNullEntry = False
            .InitializeCombo(APPLICATIONNAME, ReportDestinationData, "Description")
            .Text = "PRINT"
        End With

        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, "Batch Run Reports")
    End Sub

    Private Sub btnExit_Click(sender As System.Object, e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnRunReports_Click(sender As System.Object, e As System.EventArgs) Handles btnRunReports.Click
        ' The Search log entry is paired with SearchReturn at the end. The early exits on invalid
        ' input return without writing SearchReturn.
        LogAction(LogActionType.Search, "")
        Me.Cursor = Cursors.WaitCursor
        ' The wait cursor is already set, so every rejection branch puts the default cursor back
        ' before returning.
        If Not IsNumeric(txtCopies.Text) Then
            MessageBox.Show("Invalid value for Number of Copies. Please re-enter the value.", "Invalid Value", MessageBoxButtons.OK)
            txtCopies.Focus()
            Me.Cursor = Cursors.Default
        Else
            If txtRunNumber.Text <> "" Then
                ' A blank run number is allowed and becomes 0 later. OrElse stops CDbl from
                ' running on non-numeric text. The rounded value must fit an Integer, so
                ' "2147483648" is rejected while "3.4" passes and later becomes 3.
                If Not IsNumeric(txtRunNumber.Text) OrElse Math.Round(CDbl(txtRunNumber.Text)) < Integer.MinValue OrElse Math.Round(CDbl(txtRunNumber.Text)) > Integer.MaxValue Then
                    MessageBox.Show("Invalid value for the Run Number. Please re-enter the value.", "Invalid Value", MessageBoxButtons.OK)
                    txtRunNumber.Focus()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If
            ' Length is measured after trimming, so surrounding spaces do not count. The trimmed
            ' value is what is sent.
            If txtBatchNumber.Text.Trim.Length > 5 Then
                MessageBox.Show("Batch number can have no more than 5 characters", "Invalid Value", MessageBoxButtons.OK)
                txtBatchNumber.Focus()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            ' Refresh paints the message straight away, before ProduceReports is called on this
            ' thread.
            lblProcessMsg.Text = "Processing Report(s)...Please Wait"
            lblProcessMsg.Refresh()
            ' Both buttons stay disabled during the run, so the form cannot be closed and a second
            ' run cannot start. They are enabled again after ProduceReports returns.
            btnExit.Enabled = False
            btnRunReports.Enabled = False
            ' The bar starts at 0 and grows by 1 per step. Its Maximum comes from a MAXIMUM event
            ' sent by the collection.
            With pBarRpt
                .Value = 0
                .Step = 1
                .Visible = True
            End With

            BatchReports = New BatchReport.Collection
            With BatchReports
                .Errors = Errors
                .SearchLevel = cboLevel.Text
                .SearchResponsibleRIS = cboResponsibleRIS.Text
                .SearchFrequency = cboFrequency.Text
                .SearchReceiverRIS = cboReceiverRIS.Text
                .SearchDestination = cboDestination.Text
                .SearchBeginReportID = cboBeginReport.Text
                .SearchEndReportID = cboEndReport.Text
                .AppPath = AppPath
                .BeginDate = cboBeginDate.DateSelected
                .EndDate = cboEndDate.DateSelected
                ' A trimmed blank becomes 0, and anything else goes through CInt. For example, " 7
                ' " becomes 7, and "2.5" becomes 2 because CInt rounds halves to even.
                .RunNumber = CInt(IIf(txtRunNumber.Text.Trim = "", 0, txtRunNumber.Text.Trim))
                .SaveBlankReport = chkboxSaveBlankReport.Checked
                .BatchNumber = txtBatchNumber.Text.Trim
                .ProduceReports()
            End With

            pBarRpt.Visible = False
            lblProcessMsg.Text = ""
            btnExit.Enabled = True
            btnRunReports.Enabled = True

            ' BatchReports.Errors is the same collection assigned from Errors above. It is
            ' cleared after the dialog so the next run starts with no errors.
            If BatchReports.Errors.Count > 0 Then 'Show errors
                Dim ErrorFrm As New TelmeNo.ErrorForm
                With ErrorFrm
                    .Errors = Errors
                    .ShowDialog()
                    ' A form shown with ShowDialog is not disposed when it closes, so it is
                    ' disposed here by hand.
                    .Dispose()
                End With
                Errors.Clear()
            End If
            Me.Cursor = Cursors.Default
            LogAction(LogActionType.SearchReturn, "")
        End If
    End Sub

    ''' <summary>
    ''' Builds one summary message. If all three counts are 0, only the "no reports" line is shown.
    ''' Otherwise the saved count always appears, and the blank and error lines are added only when
    ''' they are nonzero. For example, counts 3, 2 and 1 (saved, errors, blank) give "* 3 report(s)
    ''' saved", then the blank line for 1, then the error line for 2.
    ''' </summary>
    Private Sub BatchReports_BatchReportCounter(rptCnt As Integer, errRptCnt As Integer, noDataRptCnt As Integer) Handles BatchReports.BatchReportCounter
        Dim messageText As String = ""
        If rptCnt = 0 AndAlso errRptCnt = 0 AndAlso noDataRptCnt = 0 Then
            messageText = "There were no reports to process at this time"
        Else
            messageText = "* " & rptCnt.ToString & " report(s) saved"
        End If
        If noDataRptCnt > 0 Then
            messageText &= vbCrLf & "* " & noDataRptCnt.ToString & " blank report(s) not saved"
        End If
        If errRptCnt > 0 Then
            messageText &= vbCrLf & "* " & errRptCnt.ToString & " report(s) generated an error"
        End If
        MsgBox(messageText)
    End Sub

    ''' <summary>
    ''' pType is compared in upper case, so its case does not matter, and unknown types are ignored.
    ''' pValue is used only for MAXIMUM, and pMessage only for PROGRESS. PerformStep does not take
    ''' the bar past its Maximum.
    ''' </summary>
    Private Sub BatchReports_SetProgressBar(pValue As Integer, pType As String, pMessage As String) Handles BatchReports.SetProgressBar
        Select Case UCase(pType)
            Case "MAXIMUM"
                pBarRpt.Maximum = pValue
            Case "PERFORMSTEP"
                pBarRpt.PerformStep()
            Case "PROGRESS"
                lblProcessMsg.Text = pMessage
                lblProcessMsg.Refresh()
        End Select
    End Sub

End Class
