' Top-level collection of material-balance report periods. It loads a dataset from the business
' service, wraps the rows as ReportDate.Obj and validates data through the same service. Child
' material, process and SAMS collections bind to its Data, Errors and ProcessData, and its
' ReferenceLookup serves the material collections beneath it. FindData fills Data for the children
' to read, and Validate acts only when the process data requests edits.
Imports NS_Base.NSBase
Imports RalraLor

Namespace ReportDate

    Partial Public Class Collection
        Inherits NSBaseCollection
        Public Event CurrentMaterialBalanceReportDate(ByVal message As String)
        Private Shared mvarBusinessService As NS_Interface.INSBusinessLogic
        Private mvarProcessData As NS_Utility.ProcessData
        Private mvarReferenceLookup As RalraLor.ReferenceLookup

        Default Public ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Return DirectCast(BaseItem(index), Obj)
            End Get
        End Property

        Public ReadOnly Property ReferenceLookup() As RalraLor.ReferenceLookup
            Get
                ' A new lookup is built on every access, sharing this collection's Errors, so
                ' state held on one returned instance is not seen by the next.
                Dim result As New RalraLor.ReferenceLookup()
                With result
                    .Errors = Me.Errors
                End With
                Return result
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "MaterialBalanceReportDate"
            End Get
        End Property

        Public Overrides ReadOnly Property TableNames() As String
            Get
                ' The material table is listed with the report-date table so the dataset carries
                ' the rows that child collections bind to.
                Return "MaterialBalanceReportDate,MaterialBalanceMaterial"
            End Get
        End Property

        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New Obj(row))
        End Sub

        Public Overrides Sub AddDefault()
            MyBase.AddDefault()
            ' The base call appends the new row last. Setting RIS through Obj.RIS also records the
            ' blank as OriginalRIS and passes it to the materials' last processes. The
            ' single-space GeneratedData is trimmed to an empty string by its setter.
            With Me.Item(Me.Count - 1)
                .MaterialBalancePeriodID = MaxID
                .RIS = ""
                .StartDate = Now
                .EndDate = Now
                .GeneratedData = " "
            End With
        End Sub

        Public Overrides Sub AddNullEntry()
            MyBase.AddNullEntry()
            MyBase.Add(New Obj)
        End Sub

        Private Function GetErrorID(ByVal errMsg As String) As Integer
            ' Reads the three characters after the first as a number, so "E042 message" gives 42.
            ' A shorter or non-numeric message throws.
            Return Convert.ToInt32(errMsg.Substring(1, 3))
        End Function

        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With Me.PropertyMappings
                .Add("MaterialBalancePeriodID", "MaterialBalancePeriodID")
                .Add("RIS", "RIS")
                .Add("GeneratedData", "GeneratedData")
                .Add("StartDate", "StartDate")
                .Add("EndDate", "EndDate")
                .Add("DateClosed", "DateClosed")
            End With
        End Sub

        Protected Function Lookup(ByVal whereClause As String) As Obj
            Return DirectCast(GenericLookup(whereClause), Obj)
        End Function

        Public Function TranslateFilter(ByVal filterCriteria As String) As String
            Return MyBase.TranslateFilter(filterCriteria, "MaterialBalancePeriodID")
        End Function

        ''' <summary>
        ''' Both overloads wrap their arguments in selection criteria and replace Data with what
        ''' FindMaterialBalance returns. They report True regardless of how many rows came back.
        ''' </summary>
        Public Function FindData(ByVal runNumber As Integer, ByVal workDate As Date) As Boolean
            Dim sc = New NS_Interface.MaterialBalanceSelectionCriteria(runNumber, workDate)
            AssignDataSet(MyBusinessService.FindMaterialBalance(sc))
            Return True
        End Function


        Public Function FindData(ByVal TableName As String, ByVal DateLastUpdated As Date, ByVal ServerName As String, ByVal DatabaseName As String, ByVal MaterialBalancePeriodID As Integer, ByVal ProcessID As Integer, ByVal MaterialID As Integer, ByVal ElementID As Integer, ByVal IsotopeID As Integer, ByVal Ris As String, ByVal StartDate As Date, ByVal EndDate As Date, ByVal RunNumber As Integer, ByVal GeneratedData As String, ByVal ExcludeClosedMaterialBalanceData As String, ByVal MaterialType As String, ByVal GenericMaterialType As String, ByVal SequenceNumberFrom As Integer, ByVal SequenceNumberTo As Integer, ByVal ProcessPeriod As Integer, ByVal UserName As String, ByVal ReturnNoRows As String) As Boolean
            ' Arguments are passed to the criteria constructor in the same order they were
            ' received.
            Dim sc = New NS_Interface.MaterialBalanceSelectionCriteria(TableName, DateLastUpdated, ServerName, DatabaseName, MaterialBalancePeriodID, ProcessID, MaterialID, ElementID, IsotopeID, Ris, StartDate, EndDate, RunNumber, GeneratedData, ExcludeClosedMaterialBalanceData, MaterialType, GenericMaterialType, SequenceNumberFrom, SequenceNumberTo, ProcessPeriod, UserName, ReturnNoRows)
            AssignDataSet(MyBusinessService.FindMaterialBalance(sc))
            Return True
        End Function

        Public Overrides Sub Refresh()
            Refresh(False)
        End Sub

        ''' <summary>
        ''' When not given, WorkDate defaults to Date's zero value, which is midnight on 1 January
        ''' of year 1.
        ''' </summary>
        Public Overrides Sub Validate(Optional ByVal RunNumber As Integer = 0, Optional ByVal WorkDate As Date = #12:00:00 AM#)
            Validate(Data, RunNumber, WorkDate)
        End Sub

        Public Overrides Sub Validate(ByRef tempData As DataSet, Optional ByVal RunNumber As Integer = 0, Optional ByVal WorkDate As Date = #12:00:00 AM#)
            ' Validation runs only when the process data asks for edits or the validate button was
            ' used. A null dataset is skipped.
            If ProcessData.RunEdits Or ProcessData.ValidateButton Then
                If Not tempData Is Nothing Then
                    Try
                        Me.BusinessService.Validate(tempData, RunNumber, WorkDate)
                    Catch e As System.Net.Sockets.SocketException
                        WriteConnectionFailure("Validate")
                    End Try
                    MergeErrors(tempData)
                End If
            End If
        End Sub

    End Class
End Namespace
