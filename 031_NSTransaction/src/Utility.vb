' Runs the transfer series compatibility pass, then advances the process run counter through two
' stored procedures. RunCompatability builds a fresh collection, loads and validates it, and saves
' it. It then calls SetRunNumberWorkDate, which records the run and calls GetRunNumberWorkDate.
' That method reads the stored run back and writes the next run number and work date into the
' collection's process data.
Imports NS_Presentation
Imports LSInterface

Public Class Utility

    Public Event UpdateLabelInfo(lblName As String, lblValue As String)

    Private Shared Sub GetRunNumberWorkDate(ByRef MyCollection As Transaction.TransferSeries.Collection, ByRef MyPresentation As Base, ByVal RunNumber As Integer)

        Dim NowDate As Date
        Dim WorkDate As Date = Date.Now
        ' The run number, work date and current date come back as output parameters; RunType "T"
        ' is passed as input.
        Dim ProcessRunRequest As New LSInterface.ReportRequest("Get_ProcessRun")
        With ProcessRunRequest
            .ProcedureName = "Get_ProcessRun"
            .Parameters.Add("RunNumber", RunNumber, ParameterDirection.Output)
            .Parameters.Add("WorkDate", WorkDate, ParameterDirection.Output)
            .Parameters.Add("NowDate", NowDate, ParameterDirection.Output)
            .Parameters.Add("RunType", "T")
        End With
        MyPresentation.GetReport(ProcessRunRequest)
        RunNumber = Convert.ToInt32(ProcessRunRequest.Parameters("RunNumber").Value)
        WorkDate = Convert.ToDateTime(ProcessRunRequest.Parameters("WorkDate").Value)
        NowDate = Convert.ToDateTime(ProcessRunRequest.Parameters("NowDate").Value)
        Try
            'Reset the run number and use today as the workdate if WorkDate is less than now
            If WorkDate < NowDate Then
                RunNumber = 1
                WorkDate = Date.Now
            Else
                RunNumber += 1
            End If
            With MyCollection
                ' Only these assignments reach the caller, because RunNumber is passed by value
                ' and the caller's variable stays unchanged.
                .ProcessData.RunNumber = RunNumber
                .ProcessData.WorkDate = WorkDate
            End With
        Catch ex As Exception
            RunNumber = 1
            WorkDate = Date.Now
        End Try
    End Sub

    Public Shared Sub RunCompatability(ByRef MyCollection As Transaction.TransferSeries.Collection, ByRef Errors As TelmeNo.Errors.Collection, ByVal CurrentProcessPeriod As Integer, ByVal RunNumber As Integer, ByVal WorkDate As Date, ByRef MyPresentation As Base)
        ' Replaces the caller's reference with a new collection, since the parameter is ByRef.
        MyCollection = New Transaction.TransferSeries.Collection
        With MyCollection
            .Errors = Errors
            .ProcessData.ImportedData = False
            .ProcessData.RunNumber = RunNumber
            .ProcessData.WorkDate = WorkDate
            ' Loads with blank filters and the current process period. Refresh and validation must
            ' follow the load because they work on .Data.
            .FindData("", Date.Now, "", "", "", "", Date.Now, Date.Now, 0, "", "", "", "", "", 0, CurrentProcessPeriod, "username", "N")
            .Refresh(False)
            .ValidateCompatability(.Data, CurrentProcessPeriod, RunNumber, WorkDate, False)
            .ProcessData.RunEdits = True
            ' ImportedData is true only while the data set is being saved, and is reset straight
            ' afterwards.
            MyCollection.ProcessData.ImportedData = True
            MyPresentation.SaveDataSet(.Data)
            MyCollection.ProcessData.ImportedData = False
            SetRunNumberWorkDate(MyCollection, MyPresentation, RunNumber)
        End With
    End Sub

    Private Shared Sub SetRunNumberWorkDate(ByRef MyCollection As Transaction.TransferSeries.Collection, ByRef MyPresentation As Base, ByVal RunNumber As Integer)
        Dim ProcessRunRequest As New LSInterface.ReportRequest("Com_ProcessRun")
        With ProcessRunRequest
            .ProcedureName = "Com_ProcessRun"
            ' Records the run under the caller's run number with the current date, then reads it
            ' back to set the next values.
            .Parameters.Add("RunNumber", RunNumber)
            .Parameters.Add("WorkDate", Date.Now)
            .Parameters.Add("RunType", "T")
        End With
        MyPresentation.GetReport(ProcessRunRequest)
        GetRunNumberWorkDate(MyCollection, MyPresentation, RunNumber)
    End Sub
End Class
