' Provides a form for viewing, adding and deleting IAEA 2015 report-number records. The
' constructor stores the shared collection and error list, then calls InitGrid, which binds the
' grid and fills the filter drop-downs from a three-table report. The Load button, and every
' successful add or delete, calls LoadIAEAReportGrid. That routine reads the filter controls into
' form fields, refills the collection through FindDistinctData and rebinds the grid. Add and
' delete run only when LogAction returns True for the Start call, and each sends a
' stored-procedure command through mdiMain.Presentation.
Imports MELBERIA.Annex_Data
Imports MELBERIA.NS_IAEA.IAEA
Imports LSDataLogic.IOTrap
Imports GalnoNix
Imports LSInterface
Imports LSPresentation
Imports DrataNix
Imports System.Data.SqlClient
Imports MELBERIA.NS_DataLogic
Imports LSDataLogic.Base
Imports ObvoTix.Base
Imports MELBERIA.NS_Utility
Imports TelmeNo.Base

Imports MELBERIA.NS_BusinessLogic

Public Class DeleteIAEA2015DataForm

#Region " Properties "

    ''' <summary>
    ''' Shared by the grid, the reload routine and the delete check, which reads the second table of
    ''' its Data.
    ''' </summary>
    Private Property Collection() As NS_IAEA.IAEA.ReportNumber2015.Collection
        Get
            Return mvarCollection
        End Get
        Set(ByVal Value As NS_IAEA.IAEA.ReportNumber2015.Collection)
            mvarCollection = Value
        End Set
    End Property

    Private Property Errors() As TelmeNo.Errors.Collection
        Get
            Return mvarErrors
        End Get
        Set(ByVal Value As TelmeNo.Errors.Collection)
            mvarErrors = Value
        End Set
    End Property

    Private mvarCollection As NS_IAEA.IAEA.ReportNumber2015.Collection
    Private mvarErrors As TelmeNo.Errors.Collection

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Chains to the parameterless constructor first, so the controls used by InitGrid are set up
    ''' before it runs.
    ''' </summary>
    Public Sub New(ByVal Collection As NS_Base.NSBase.NSBaseCollection, ByVal Errors As TelmeNo.Errors.Collection)
        Me.New()
        Me.Collection = Collection
        Me.Errors = Errors

        Call InitGrid()

    End Sub

#End Region

#Region " private variables "

    Dim reportRequest As LSInterface.ReportRequest
    Private ds As DataSet
    Private Filter As New Text.StringBuilder(1330)
    ''' <summary>
    ''' These fields hold the filter values last read by LoadIAEAReportGrid and are passed to
    ''' FindDistinctData.
    ''' </summary>
    Dim StartDate As Date
    Dim EndDate As Date
    Dim RIS As String
    Dim ReportName As String
    Dim ReportNumber As Integer
    Dim FromPeriod As Integer
    Dim ToPeriod As Integer

#End Region

    ''' <summary>
    ''' Gives the collection and the grid the same error list, then fills the drop-downs from one
    ''' report: table 0 supplies RIS values, table 1 report names and table 2 periods. Only the
    ''' first column of each row is used.
    ''' </summary>
    Protected Sub InitGrid()

        Cursor = Cursors.WaitCursor

        With Collection
            .Errors = Me.Errors
        End With

        With grdIAEAReportNumber
            .MyCollection = Collection
            .Errors = Me.Errors
            .FormName = "IAEAReportNumber"
            .GridName = "IAEAReportNumber"
            .InitGrid(NS_Utility.Utility.APPLICATIONNAME)
        End With

        reportRequest = New LSInterface.ReportRequest("Get_DeleteIAEA2015ReportData")
        ds = mdiMain.Presentation.GetReport(reportRequest)

        ' The loop variables share names with the form fields but are DataRows that live only
        ' inside each loop.
        For Each RIS As DataRow In ds.Tables(0).Rows
            cbo_RIS.Items.Add(RIS(0).ToString)
        Next

        For Each ReportName As DataRow In ds.Tables(1).Rows
            cbo_ReportName.Items.Add(ReportName(0).ToString)
        Next

        ' The same period list feeds both ends of the range, so From and To always offer identical
        ' choices.
        For Each Period As DataRow In ds.Tables(2).Rows
            cbo_FromPeriod.Items.Add(Period(0).ToString)
            cbo_ToPeriod.Items.Add(Period(0).ToString)
        Next

        ' "0" passes the numeric check in LoadIAEAReportGrid, but the add button rejects it
        ' because it needs a non-zero report number.
        txt_ReportNumber.Text = "0"

        Cursor = Cursors.Default
    End Sub

#Region " Events "

#Region " Form Events "

    Private Sub btn_Load_Click(sender As System.Object, e As System.EventArgs) Handles btn_Load.Click
        ' Starts a fresh filter buffer before reloading with the current control values.
        Filter = New Text.StringBuilder(1330)
        LoadIAEAReportGrid()
    End Sub

    Private Sub btnAdd_Click(sender As System.Object, e As System.EventArgs) Handles btnAdd.Click
        ' The whole add runs only when the Start log call returns True. Delete uses the same
        ' action tag.
        If LogAction(NS_Utility.Utility.LogActionType.Start, "IAEA2015Delete207/288") Then

            Dim RIS As String = ""
            Dim ReportName As String = ""
            Dim ReportNumber As Integer = 0
            Dim NumberOfLines As Integer = 0
            Dim Notes As String = txtNotes.Text


            ' The command text is the procedure name followed by named placeholders. All user
            ' values travel as parameters rather than being joined into the text.
            Dim SQLCommand As New SqlClient.SqlCommand

            'need something to get a report name
            If cbo_ReportName.Text <> "" Then
                ReportName = cbo_ReportName.Text
            Else
                MsgBox("ERROR:" & vbCrLf & "You Must Select a Report Name")
                Exit Sub
            End If

            'need something to get a RIS
            If cbo_RIS.Text <> "" Then
                RIS = cbo_RIS.Text
            Else
                MsgBox("ERROR:" & vbCrLf & "You Must Select a Valid RIS")
                Exit Sub
            End If

            'need something to get a report number
            If IsNumeric(txt_ReportNumber.Text) AndAlso CInt(txt_ReportNumber.Text) <> 0 Then
                ReportNumber = CInt(txt_ReportNumber.Text)
            Else
                MsgBox("ERROR:" & vbCrLf & "You Must Enter a Valid Report Number")
                Exit Sub
            End If

            ' Unlike the report number, zero is accepted here.
            If IsNumeric(txtNumberOfLines.Text) Then
                NumberOfLines = CInt(txtNumberOfLines.Text)
            Else
                MsgBox("ERROR:" & vbCrLf & "You Must Enter a Valid Number of Lines")
                Exit Sub
            End If

            Dim RSIStartDate As Date
            Dim RSIEndDate As Date

            '----------------------------------
            'Verify start date selected is valid
            '----------------------------------
            If IsDate(cbo_StartDate.DateSelected) AndAlso _
                    Not cbo_StartDate.DateSelected.Equals(Date.MinValue) Then
                ' Date.MinValue is treated as no date picked, the same convention the reload
                ' routine uses.
                RSIStartDate = cbo_StartDate.DateSelected
            Else
                MsgBox("ERROR:" & vbCrLf & "You Must Enter a Valid Start Date")
                Exit Sub
            End If

            '----------------------------------
            'Verify end date selected is valid
            '----------------------------------
            If IsDate(cbo_EndDate.DateSelected) AndAlso _
                    Not cbo_EndDate.DateSelected.Equals(Date.MinValue) Then
                RSIEndDate = cbo_EndDate.DateSelected
            Else
                MsgBox("ERROR:" & vbCrLf & "You Must Enter a Valid End Date")
                Exit Sub
            End If

            '--------------------------------
            'Create sql command to add record
            '--------------------------------
            SQLCommand.CommandText = "Com_AddIAEA2015Data @ReportName, @RIS, @ReportNumber, @NumberOfLines, @Notes, @StartDate, @EndDate"
            SQLCommand.Parameters.AddWithValue("@ReportName", ReportName)
            SQLCommand.Parameters.AddWithValue("@RIS", RIS)
            SQLCommand.Parameters.AddWithValue("@ReportNumber", ReportNumber)
            SQLCommand.Parameters.AddWithValue("@NumberOfLines", NumberOfLines)
            SQLCommand.Parameters.AddWithValue("@Notes", Notes)
            SQLCommand.Parameters.AddWithValue("@StartDate", RSIStartDate)
            SQLCommand.Parameters.AddWithValue("@EndDate", RSIEndDate)
            ' The reload that follows uses the current filter controls, so the new row appears
            ' only if it matches them.
            mdiMain.Presentation.RunStoredProcedure(SQLCommand)
            MsgBox("Added")
            LoadIAEAReportGrid()

            LogAction(NS_Utility.Utility.LogActionType.Complete, "IAEA2015Delete207/288")
        Else
            Exit Sub
        End If
    End Sub

    Private Sub btn_Delete_Click(sender As System.Object, e As System.EventArgs) Handles btn_Delete.Click
        If LogAction(NS_Utility.Utility.LogActionType.Start, "IAEA2015Delete207/288") Then

            Dim iaeaReportNumberID As Integer = 0
            Dim ReportName As String = ""
            Dim RIS As String = ""
            Dim ReportNumber As Integer = 0
            Dim compReportNumber As Integer = 0
            Dim SQLCommand As New SqlClient.SqlCommand


            With grdIAEAReportNumber
                ' Exactly one selected row is required. Zero rows and several rows each show their
                ' own message.
                Select Case .SelectedItems.Count

                    Case 0
                        MsgBox("ERROR:" & vbCrLf & "You Must Select A Record To Delete")

                    Case 1
                        RIS = CType(.SelectedItems.GridItem(0), NS_IAEA.IAEA.ReportNumber2015.Obj).RIS
                        ReportName = CType(.SelectedItems.GridItem(0), NS_IAEA.IAEA.ReportNumber2015.Obj).ReportName
                        ReportNumber = CType(.SelectedItems.GridItem(0), NS_IAEA.IAEA.ReportNumber2015.Obj).ReportNumber
                        iaeaReportNumberID = CType(.SelectedItems.GridItem(0), NS_IAEA.IAEA.ReportNumber2015.Obj).IAEAReportNumberID

                        ' Picks the rows with the same RIS and report name, highest report number
                        ' first. The loop reads only the first row, so compReportNumber becomes
                        ' the latest number. For example, with numbers 3, 5 and 4 it becomes 5:
                        ' selecting 4 is refused and selecting 5 is deleted. If no row matches, it
                        ' stays 0.
                        Dim filterdata() As DataRow = Collection.Data.Tables(1).Select("RIS = '" & RIS & "' And ReportName = '" & ReportName & "'", "ReportNumber Desc")

                        For index As Integer = 0 To filterdata.Length - 1 Step 1
                            Dim sortedRow As DataRow = filterdata(index)
                            compReportNumber = sortedRow("ReportNumber")
                            Exit For
                        Next

                        If ReportNumber <> compReportNumber Then
                            MsgBox("Error:" & vbCrLf & "You May Only Delete The Latest ReportNumber For A RIS")
                            Exit Sub
                        Else
                            ' The row is deleted by its ID, with the report name passed alongside.
                            SQLCommand.CommandText = "Com_DeleteIAEA2015Data @IAEAReportNumberID, @ReportName"
                            SQLCommand.Parameters.AddWithValue("@IAEAReportNumberID", iaeaReportNumberID)
                            SQLCommand.Parameters.AddWithValue("@ReportName", ReportName)
                            mdiMain.Presentation.RunStoredProcedure(SQLCommand)
                            MsgBox("Deleted")
                            LoadIAEAReportGrid()
                        End If

                    Case Else
                        MsgBox("ERROR:" & vbCrLf & "You May Only Delete One Record At A Time")
                End Select
            End With

            ' Reached after the no-selection and multi-selection messages as well as after a
            ' delete.
            LogAction(NS_Utility.Utility.LogActionType.Complete, "IAEA2015Delete207/288")
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Blank filters are allowed and get defaults: report number and periods become 0, and missing
    ''' dates become fixed far-past and far-future bounds. For example, no dates with From "3" and
    ''' To blank gives the widest date range, FromPeriod 3 and ToPeriod 0.
    ''' </summary>
    Private Sub LoadIAEAReportGrid()
        ' Non-blank text must be numeric, so the CInt calls below cannot fail on letters.
        If txt_ReportNumber.Text.Length <> 0 AndAlso Not IsNumeric(txt_ReportNumber.Text) Then
            MsgBox("ERROR:" & vbCrLf & "You Must Enter a Valid Report Number")
            Exit Sub
        End If
        If (cbo_FromPeriod.Text.Length <> 0 AndAlso Not IsNumeric(cbo_FromPeriod.Text)) OrElse _
                (cbo_ToPeriod.Text.Length <> 0 AndAlso Not IsNumeric(cbo_ToPeriod.Text)) Then
            MsgBox("ERROR:" & vbCrLf & "You Must Enter a Valid Period")
            Exit Sub
        End If
        ' IIf evaluates both branches, but both are strings here, and the value was already
        ' checked as numeric.
        ReportNumber = CInt(IIf(txt_ReportNumber.Text.Length = 0, "0", txt_ReportNumber.Text))
        ReportName = cbo_ReportName.Text
        RIS = cbo_RIS.Text

        'get startdate
        If cbo_StartDate.DateSelected.Equals(Date.MinValue) Then
            StartDate = #1/1/1800#
        Else
            StartDate = cbo_StartDate.DateSelected
        End If

        'get enddate
        If cbo_EndDate.DateSelected.Equals(Date.MinValue) Then
            EndDate = #12/31/2199#
        Else
            EndDate = cbo_EndDate.DateSelected

        End If

        'get fromperiod
        If cbo_FromPeriod.Text.Length = 0 Then
            FromPeriod = 0
        Else
            FromPeriod = CInt(cbo_FromPeriod.Text)
        End If

        'get toperiod
        If cbo_ToPeriod.Text.Length = 0 Then
            ToPeriod = 0
        Else
            ToPeriod = CInt(cbo_ToPeriod.Text)
        End If

        'clear collection
        Collection.Clear()

        'find data
        With Collection
            ' The collection is cleared first so rows from the previous filter are not kept.
            ' Refresh and Rebind then push the new contents to the grid.
            .FindDistinctData("IAEAReportNumber", "Delete", ReportNumber, 0, ReportName, RIS, StartDate, EndDate, FromPeriod, ToPeriod)
            .Refresh(False)

        End With

        'attach grid
        grdIAEAReportNumber.Rebind()
    End Sub

    Private Sub DeleteIAEADataForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps the grid a fixed 31 pixels narrower than the form as the form is resized.
        grdIAEAReportNumber.Width = Me.Width - 31
    End Sub
    Private Sub grdIAEAReportNumber_Load(sender As System.Object, e As System.EventArgs) Handles grdIAEAReportNumber.Load

    End Sub

    Private Sub lbl_ReportName_Click(sender As System.Object, e As System.EventArgs) Handles lbl_ReportName.Click

    End Sub

    Private Sub DeleteIAEADataForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Help for this form opens the help index at the given keyword.
        HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, "IAEA Delete IAEA 207/288 Data Form")
    End Sub

#End Region
#End Region
End Class
