' Manages rows of the ReportLog table as ReportLog.Obj. AddDefault numbers a new row from MaxID.
' LoadReportLog appends one complete log entry for a generated report, recording the current user,
' filling ADC details only when the caller marks it checked, and leaving the QC, logged and pulled
' tracking unset. FindData builds a BatchReportingSelectionCriteria from its arguments and
' replaces the collection's data with the business service's result.
Imports NS_Interface.BatchReportingSelectionCriteria
Imports RalraLor.TeltaLia

Namespace ReportLog
Public NotInheritable Class Collection
	Inherits TeltaLia.Collection

	Public Sub New()
	End Sub
	
	Public Sub New(ByVal p_auditFlag as Boolean)
		MyBase.New(p_auditFlag)
	End Sub
	
	
Default ReadOnly Property Item(ByVal index As Int32) As Obj
	Get
		Return DirectCast(BaseItem(index),Obj)
	End Get
End Property

Public Overrides ReadOnly Property TableName As String
	Get
		Return "ReportLog"
	End Get
End Property

Protected Overrides Sub Add(ByVal row as system.data.datarow)
	MyBase.Add(New Obj(row))
End Sub


Public Overrides Sub AddDefault()
	MyBase.AddDefault()
	With Item(Count-1)
		' The new last row takes its ReportLogID from the base collection's MaxID.
		.ReportLogID = MaxID
	End With
End Sub

Public Overrides Sub AddNullEntry()
	MyBase.AddNullEntry()
	MyBase.Add(New Obj)
End Sub

Protected Overrides Sub InitPropertyMappings()
	MyBase.InitPropertyMappings()
	With  PropertyMappings

		' Property names map to columns of the same name. LoadReportLog sets these same fields, so
		' a new column has to be added both here and there.
		.Add("ReportLogID", "ReportLogID")
		.Add("ReportID", "ReportID")
		.Add("ReportName", "ReportName")
		.Add("Frequency", "Frequency")
		.Add("Destination", "Destination")
		.Add("FileName", "FileName")
		.Add("RunDate", "RunDate")
		.Add("Classification", "Classification")
		.Add("ContactKey", "ContactKey")
		.Add("ReceiverRIS", "ReceiverRIS")
		.Add("ResponsibleRIS", "ResponsibleRIS")
		.Add("GeneratedByUserID", "GeneratedByUserID")
		.Add("ADCChecked", "ADCChecked")
		.Add("ADCByUserID", "ADCByUserID")
		.Add("ADCChangeDate","ADCChangeDate")
		.Add("QCChecked", "QCChecked")
		.Add("QCByUserID","QCByUserID")
		.Add("QCChangeDate","QCChangeDate")
		.Add("LoggedChecked", "LoggedChecked")
		.Add("LoggedByUserID", "LoggedByUserID")
		.Add("LoggedDate","LoggedDate")
		.Add("PulledChecked", "PulledChecked")
		.Add("PulledByUserID", "PulledByUserID")
		.Add("PulledDate","PulledDate")
		.Add("ReportBatchNumber", "ReportBatchNumber")

	End With
End Sub


Protected Overloads Function Lookup(ByVal whereClause As String) As Obj
	Return DirectCast(GenericLookup(whereClause), Obj)
End Function

Public Function TranslateFilter(ByVal filterCriteria As String) As String
	' Translates the filter against ReportLogID.
	Return MyBase.TranslateFilter(filterCriteria, "ReportLogID")
End Function


#Region " AddReportLog"
	'-------------------------------------------------------------------------------
'DESCRIPTION:
'--------------
'This routine adds log entries for the ReportLog table
'
'PARAMETERS: ReportID, ReportName, Frequency, Destination FileName, RunDate
'          Classification, Contact, ReceiverRIS, ResponsibleRIS, ADCChecked. All
'          same as Datatable fieldnames.
'-------------------------------------------------------------------------------

    Public Sub LoadReportLog(ByVal lReportID As String, ByVal lReportName As String, ByVal lFrequency As String, ByVal lDestination As String, ByVal lFileName As String, _
                             ByVal lRunDate As Date, ByVal lClassification As Integer, ByVal lContactKey As Integer, ByVal lReceiverRIS As String, _
                             ByVal lResponsibleRIS As String, ByVal lADCChecked As Boolean)

        ' Records the user who is logged in at the time of the call as the generator.
        Dim lGeneratedByUserID As String = GalnoNix.Utility.USERNAME
        ' The Date locals start as Nothing, which is Date.MinValue, so unset dates are stored as
        ' that value.
        Dim lADCByUserID As String = "", lADCChangeDate As Date
        Dim lQCChecked As Boolean = False, lQCByUserID As String = "", lQCChangeDate As Date
        Dim lLoggedChecked As Boolean = False, lLoggedByUserID As String = "", lLoggedDate As Date
        Dim lPulledChecked As Boolean = False, lPulledByUserID As String = "", lPulledDate As Date
        Dim lReportBatchNumber As String = ""
        ' The ID is read from TeltaLia.Collection.MaxID before the row is added.
        Dim lReportLogID As Integer = TeltaLia.Collection.MaxID

        ' In a single-line If both statements after Then are conditional. An entry with ADC
        ' checked gets the current time and "Auto"; otherwise the user stays "" and the date stays
        ' Date.MinValue.
        If lADCChecked = True Then lADCChangeDate = DateTime.Now : lADCByUserID = "Auto"

        ' Calling MyBase.AddDefault skips this class's AddDefault override, so the ID is assigned
        ' explicitly below instead.
        MyBase.AddDefault()
        ' Item(Count - 1) is the row just appended.
        With Item(Count - 1)
            .ReportLogID = lReportLogID
            .ReportID = lReportID
            .ReportName = lReportName
            .Frequency = lFrequency
            .Destination = lDestination
            .FileName = lFileName
            .RunDate = lRunDate
            .Classification = lClassification
            .ContactKey = lContactKey
            .ReceiverRIS = lReceiverRIS
            .ResponsibleRIS = lResponsibleRIS
            .GeneratedByUserID = lGeneratedByUserID
            .ADCChecked = lADCChecked
            .ADCByUserID = lADCByUserID
            .ADCChangeDate = lADCChangeDate
            ' A new log entry always starts with QC, logged and pulled unchecked, with empty
            ' users, default dates and an empty batch number.
            .QCChecked = lQCChecked
            .QCByUserID = lQCByUserID
            .QCChangeDate = lQCChangeDate
            .LoggedChecked = lLoggedChecked
            .LoggedByUserID = lLoggedByUserID
            .LoggedDate = lLoggedDate
            .PulledChecked = lPulledChecked
            .PulledByUserID = lPulledByUserID
            .PulledDate = lPulledDate
            .ReportBatchNumber = lReportBatchNumber
        End With

    End Sub
#End Region

#Region " FindData "
    ''' <summary>
    ''' The TableName argument shadows the collection's TableName property, so the criteria receive
    ''' the caller's value, not "ReportLog".
    ''' </summary>
    Public Function FindData(ByVal TableName As String, ByVal BeginReportID As String, ByVal EndReportID As String, ByVal ReportBatchNumber As String, _
        ByVal ReceiverRIS As String, ByVal ResponsibleRIS As String, ByVal Frequency As String, ByVal ReportName As String, ByVal FileName As String, _
        ByVal BeginRunDate As DateTime, ByVal EndRunDate As DateTime, ByVal ADCChecked As String, ByVal QCChecked As String) As Boolean
        Dim lBatchReportingSelectionCriteria As New NS_Interface.BatchReportingSelectionCriteria(TableName, BeginReportID, EndReportID, ReportBatchNumber, ReceiverRIS, ResponsibleRIS, Frequency, ReportName, FileName, BeginRunDate, EndRunDate, ADCChecked, QCChecked)

        '    Fetch properties into the BOB objects.

        MyBase.AssignDataSet(MyBusinessService.FindBatchReporting(lBatchReportingSelectionCriteria))

        ' Always returns True. Any exception from the service is not caught here and reaches the
        ' caller.
        Return True
    End Function
#End Region

End Class
End Namespace
