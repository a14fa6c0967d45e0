' Manages inventory report dates and loads their data through a shared business service. FindData
' replaces the collection's data set with the service result, and each report date then lazily
' builds its material collections from that same data. AddDefault seeds a new open period.
' Validate sends the data to the service and merges the returned errors back. Status messages from
' the service are relayed through a shared event.
Imports NS_Base.NSBase
Imports NS_Interface
Imports System.Math
Imports CyviLio.Exceptions
Imports GalnoNix.Utility


Namespace ReportDate
Public Class Collection
    Inherits NSBaseCollection

#Region " Events "

    Public Event CurrentInventoryReportDate(ByVal message As String)

    Public Shared Event StatusMessage(ByVal message As String)

    ''' <summary>
    ''' Re-raises service status messages through the shared event, so subscribers hear messages
    ''' relayed for any instance.
    ''' </summary>
    Private Shared Sub HandleStatusMessage(ByVal message As String)

        RaiseEvent StatusMessage(message)

    End Sub


    Public Sub AddStatusMessageHandler(ByVal methodToCall As INSBusinessLogic.StatusMessage)

        ' Registers the relay with the business service under the key "I".
        Me.MyBusinessService.AddStatusMessageHandler("I", AddressOf HandleStatusMessage)

    End Sub

#End Region

#Region " Class Level Variables "

    ''' <summary>
    ''' Shared by all instances of this collection.
    ''' </summary>
    Private Shared WithEvents mvarBusinessService As INSBusinessLogic

    Private mvarProcessData As NS_Utility.ProcessData
    Private mvarReferenceLookup As RalraLor.ReferenceLookup

#End Region

#Region " Private Properties "


#End Region

#Region " Public Properties "
    Default Shadows ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            Return CType(BaseItem(index), Obj)
        End Get
    End Property

    Public ReadOnly Property ReferenceLookup() As RalraLor.ReferenceLookup
        Get
            ' A new lookup is built on every call and reports into this collection's Errors.
            ' Report-date RIS lists and material lookups both reach it.
            Dim refLookup As New RalraLor.ReferenceLookup
            With refLookup
                .Errors = Errors
            End With
            Return refLookup
        End Get
    End Property

#End Region

#Region " Public Methods "

    Public Overrides ReadOnly Property TableName() As String

        Get
            Return "InventoryReportDate"
        End Get

    End Property

    Public Overrides ReadOnly Property TableNames() As String

        Get
            ' Report dates together with their materials.
            Return "InventoryReportDate,InventoryMaterial"
        End Get

    End Property

    Protected Overrides Sub Add(ByVal row As DataRow)

        MyBase.Add(New Obj(row))

    End Sub


    Public Overrides Sub AddDefault()

        MyBase.AddDefault()

        With Me.Item(MyBase.Count - 1)
            ' The new period's ID is taken from BaseCollection.MaxID.
            .InventoryPeriodID = ObvoTix.Base.BaseCollection.MaxID

            ' The setter trims its input, so this stores an empty string.
            .GeneratedData = " "
            .InventoryDate = Today
            ' Setting RIS also pushes the value to the last process of every material, which loads
            ' the materials from the collection's data.
            .RIS = ""
        End With

    End Sub

    Public Overrides Sub AddNullEntry()

        ' Appends an empty Obj after the base null entry.
        MyBase.AddNullEntry()
        Call MyBase.Add(New Obj())

    End Sub

    Private Function GetErrorID(ByVal errMsg As String) As Integer
        'the errorid is found as char 1,2,3 
        Return Convert.ToInt32(errMsg.Substring(1, 3))
    End Function


    Protected Overrides Sub InitPropertyMappings()

        MyBase.InitPropertyMappings()

        With PropertyMappings
            .Add("InventoryPeriodID", "InventoryPeriodID")
            .Add("RIS", "RIS")
            .Add("GeneratedData", "GeneratedData")
            .Add("InventoryDate", "InventoryDate")
            .Add("DateClosed", "DateClosed")
        End With

    End Sub

    Protected Function Lookup(ByVal whereClause As String) As Obj
        Return GenericLookup(whereClause)
    End Function


    Public Function TranslateFilter(ByVal filterCriteria As String) As String

        ' Translates the filter with InventoryPeriodID as the key.
        Return MyBase.TranslateFilter(filterCriteria, "InventoryPeriodID")

    End Function


    Public Function FindData(ByVal runNumber As Integer, ByVal workDate As Date) As Boolean

        Dim inventoryCriteria As New InventorySelectionCriteria(runNumber, workDate)
        ' Replaces the current data with the service result; True is returned whatever the service
        ' returns.
        AssignDataSet(MyBusinessService.FindInventory(inventoryCriteria))

        Return True

    End Function

    Public Function FindData(ByVal TableName As String, ByVal DateLastUpdated As Date, ByVal ServerName As String, ByVal DatabaseName As String, ByVal InventoryPeriodID As Integer, ByVal ProcessID As Integer, ByVal MaterialID As Integer, ByVal ElementID As Integer, _
        ByVal IsotopeID As Integer, ByVal Ris As String, ByVal StartDate As Date, ByVal EndDate As Date, ByVal RunNumber As Integer, ByVal GeneratedData As String, ByVal ExcludeClosedInventoryData As String, ByVal MaterialType As String, _
        ByVal GenericMaterialType As String, ByVal SequenceNumberFrom As Integer, ByVal SequenceNumberTo As Integer, ByVal ProcessPeriod As Integer, ByVal UserName As String, ByVal ReturnNoRows As String) As Boolean

        Dim inventoryCriteria As New InventorySelectionCriteria(TableName, DateLastUpdated, ServerName, DatabaseName, InventoryPeriodID, ProcessID, MaterialID, ElementID, IsotopeID, _
                                                                Ris, StartDate, EndDate, RunNumber, GeneratedData, ExcludeClosedInventoryData, MaterialType, GenericMaterialType, SequenceNumberFrom, SequenceNumberTo, _
                                                                ProcessPeriod, UserName, ReturnNoRows)


        AssignDataSet(MyBusinessService.FindInventory(inventoryCriteria))

        Return True

    End Function

    Public Overrides Sub Refresh()
        ' Uses the base overload with False.
        Me.Refresh(False)
    End Sub

    Public Overloads Overrides Sub Validate(Optional ByVal RunNumber As Integer = Nothing, Optional ByVal WorkDate As Date = Nothing)

        ' Validates the collection's own data set.
        Validate(MyBase.Data, RunNumber, WorkDate)

    End Sub

    Public Overrides Sub Validate(ByRef tempData As DataSet, Optional ByVal RunNumber As Integer = Nothing, Optional ByVal WorkDate As Date = Nothing)

        ' Runs only when edits are enabled or validation was requested.
        If ProcessData.RunEdits Or ProcessData.ValidateButton Then
            If Not tempData Is Nothing Then
                Try
                    BusinessService.Validate(tempData, RunNumber, WorkDate)

                Catch e As Net.Sockets.SocketException
                    ' A socket failure is logged as a connection failure. Whatever errors tempData
                    ' then carries are still merged below.
                    WriteConnectionFailure("Validate")

                End Try

                MergeErrors(tempData)

            End If
        End If

    End Sub

#End Region

End Class
End Namespace
