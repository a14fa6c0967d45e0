''' <summary>
''' The context of one processing run that the entity rules consult: whether the data came from an
''' import, whether edit checks or the Add/Validate buttons are running, the run number and work
''' date of this run and of the one before, and the open process period.
''' </summary>
<Serializable()> _
Public Class ProcessData
    Public ImportedData As Boolean
    Public RunEdits As Boolean
    Public AddButton As Boolean
    Public ValidateButton As Boolean
    Public CurrentProcessPeriod As Integer
    Public RunNumber As Integer
    Public WorkDate As Date
    Public PreviousRunNumber As Integer
    Public PreviousWorkDate As Date

    ''' <summary>
    ''' Reads the last recorded run of runType and works out this run: the first run of a new day
    ''' is run 1 dated now, otherwise the run after the last one on its work date. The result goes
    ''' to every ByRef pair the caller hands in (its own fields, labels and these properties).
    ''' </summary>
    Public Sub GetRunNumberWorkDate(ByVal presentation As NS_Presentation.Base, ByVal runType As String, ByRef runNumber As Integer, ByRef workDate As Date, _
                                    ByRef runNumberText As String, ByRef workDateText As String, ByRef previousRunNumber As Integer, ByRef previousWorkDate As Date, _
                                    ByRef currentRunNumber As Integer, ByRef currentWorkDate As Date)
        Dim request As New LSInterface.ReportRequest("Get_ProcessRun")
        With request
            .ProcedureName = "Get_ProcessRun"
            .Parameters.Add("RunNumber", 0, ParameterDirection.Output)
            .Parameters.Add("WorkDate", Date.Now, ParameterDirection.Output)
            .Parameters.Add("NowDate", Date.Now, ParameterDirection.Output)
            .Parameters.Add("RunType", runType)
        End With
        presentation.GetReport(request)

        previousRunNumber = Convert.ToInt32(request.Parameters("RunNumber").Value)
        previousWorkDate = Convert.ToDateTime(request.Parameters("WorkDate").Value)
        If previousWorkDate < Convert.ToDateTime(request.Parameters("NowDate").Value) Then
            runNumber = 1
            workDate = Date.Now
        Else
            runNumber = previousRunNumber + 1
            workDate = previousWorkDate
        End If

        currentRunNumber = runNumber
        currentWorkDate = workDate
        runNumberText = runNumber.ToString
        workDateText = workDate.ToShortDateString
    End Sub

    ''' <summary>
    ''' Records the run just finished and moves everything on to the next run.
    ''' </summary>
    Public Sub SetRunNumberWorkDate(ByVal presentation As NS_Presentation.Base, ByVal runType As String, ByRef runNumber As Integer, ByRef workDate As Date, _
                                    ByRef runNumberText As String, ByRef workDateText As String, ByRef previousRunNumber As Integer, ByRef previousWorkDate As Date, _
                                    ByRef currentRunNumber As Integer, ByRef currentWorkDate As Date)
        Dim request As New LSInterface.ReportRequest("Com_ProcessRun")
        With request
            .ProcedureName = "Com_ProcessRun"
            .Parameters.Add("RunNumber", runNumber)
            .Parameters.Add("WorkDate", workDate)
            .Parameters.Add("RunType", runType)
        End With
        presentation.GetReport(request)

        GetRunNumberWorkDate(presentation, runType, runNumber, workDate, runNumberText, workDateText, previousRunNumber, previousWorkDate, currentRunNumber, currentWorkDate)
    End Sub
End Class
