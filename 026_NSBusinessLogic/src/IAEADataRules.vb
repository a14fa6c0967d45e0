' Checks a text file of IAEA tag records against per-tag rules and against stored report records,
' and collects every failure into an error table that is saved as a temporary table.
' OpenIAEATagFile drives the work: it builds the tag work table, parses each file line into the
' class's fields and appends them as a row, builds the error table, then runs IAEATagEdits.
' IAEATagEdits walks the rows sorted by report and line, copies each row back into the same
' fields, reloads stored records when a new report starts, and calls the rule methods allowed for
' the report type. The private fields are shared state: parsing writes them, the rules read them,
' and LogTagError builds each error row from them plus the error number and message the rule has
' just set.
Imports System.Data.SqlClient
Imports CyviLio
Imports NS_DataLogic
Imports LSInterface
Imports NS_Utility
Imports NS_Interface
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports RalraLor


Public Class IAEADataRules
    Inherits NSBusinessLogic

    ''' <summary>
    ''' Stored records for the report being checked, replaced when a new reference number is
    ''' reached; read through the tables named by IAEAHeaderTable and IAEAMaterialTable.
    ''' </summary>
    Private IAEADS As DataSet
    ''' <summary>
    ''' One criteria object shared by FindIAEARecords and FindSpecificIAEARecords, so each of them
    ''' resets every criterion before querying, or values from the other query would carry over.
    ''' </summary>
    Private IAEADataSelectCriteria As New IAEASelectionCriteria
    ''' <summary>
    ''' Opened in OpenIAEATagFile and closed in its Finally block, after every line has been read or
    ''' parsing has failed.
    ''' </summary>
    Private IAEAReader As StreamReader
    Private TblErrors As DataTable
    ''' <summary>
    ''' Work table with one row per parsed file line; filled by LoadTblTagData and then walked in
    ''' sorted order by IAEATagEdits.
    ''' </summary>
    Private TblTagData As DataTable
    ''' <summary>
    ''' Report type passed to OpenIAEATagFile; it picks the table names and decides which tag rules
    ''' run.
    ''' </summary>
    Private MyReportType As String
    Private BL As New NSBusinessLogic
    Private IAEARIS As String
    ''' <summary>
    ''' Names of the header and material tables inside IAEADS, chosen by whether the report type
    ''' contains 207.
    ''' </summary>
    Private IAEAHeaderTable As String
    Private IAEAMaterialTable As String

#Region "IAEA Tag File Variables"
    ''' <summary>
    ''' These fields form the current record: LoadTagDataValues fills them from a file line,
    ''' LoadTagVariabelsFromRow refills them from a sorted row, and the rule methods and LogTagError
    ''' read them.
    ''' </summary>
    Private ReferenceNumber As String
    Private EntryNumber As String
    Private ReportDate As String
    Private Encoder As String
    Private ReportType As String
    Private StartReportPeriod As String
    Private EndReportPeriod As String
    Private IAEACountry As String
    Private EntryStatus As String
    ''' <summary>
    ''' Zero in either of these means the 309 tag carried no back reference for that part.
    ''' </summary>
    Private OriginalLineNumber As Integer
    Private OriginalReportNumber As Integer
    Private ReportingRIS As String
    ''' <summary>
    ''' Country for which ReportingRIS was last looked up, so GetReportingRIS runs only when the 307
    ''' country changes between lines.
    ''' </summary>
    Private PriorCountry As String
    Private TransferSeries As String
    Private ShipperRIS As String
    Private ReceiverRIS As String
    Private CorrectionNumber As String
    Private ActionCode As String
    Private IAEAActionCode As String
    Private IAEAShipperRIS As String
    Private IAEAShipperCountry As String
    Private IAEAReceiverRIS As String
    Private IAEAReceiverCountry As String
    Private LineNumber As Integer
    Private ConciseNote As String
    Private KeyMeasurementPoint As String
    Private UseCode As String
    Private ActivityDate As String
    Private IAEACompCode As String
    Private CompCode As String
    Private CompCodeDesc As String
    Private CompCodeDescCode As String
    Private BatchNumber As String
    Private MeasurementBasis As String
    Private NumberOfItems As String
    Private ElementWeight As Double
    Private ElementUnits As String
    Private IsotopeWeight As Double
    Private IsotopeUnits As String
    ''' <summary>
    ''' Position of this line within its report and the report's stated line count, both taken from
    ''' tag 002.
    ''' </summary>
    Private IAEALineNumber As Integer
    Private IAEATotalLines As Integer
#End Region

#Region "Variables for logging errors"
    ''' <summary>
    ''' Set by each rule method just before LogTagError, which copies them into the error row.
    ''' </summary>
    Private ErrorTagNumber As String
    Private ErrorNumber As String
    Private ErrorMessage As String
#End Region

#Region "Set Tag Data Table Schema"
    ''' <summary>
    ''' Column order here must match the positional array in LoadTagDataRow. The IAEA line number
    ''' and total-lines columns are strings, so sorting on them is textual.
    ''' </summary>
    Private Sub SetupTblTagData()

        TblTagData = New DataTable("TagData")

        TblTagData.Columns.Add("ReferenceNumber", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("IAEALineNumber", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("IAEATotalLines", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("IAEAStartReportDate", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("IAEAEndReportDate", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("IAEAEncoder", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("IAEAReportType", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("IAEAReportPeriod", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("IAEACountry", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("EntryStatus", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("OriginalLineNumber", System.Type.GetType("System.Int32"))
        TblTagData.Columns.Add("OriginalReportNumber", System.Type.GetType("System.Int32"))
        TblTagData.Columns.Add("ReportingRIS", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("TransferSeries", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("ShipperRIS", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("ReceiverRIS", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("CorrectionNumber", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("ActionCode", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("IAEAActionCode", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("LineNumber", System.Type.GetType("System.Int32"))
        TblTagData.Columns.Add("IAEAShipper", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("IAEAShipperCountry", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("IAEAReceiver", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("IAEAReceiverCountry", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("ConciseNote", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("KeyMeasurementPoint", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("UseCode", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("ActivityDate", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("IAEACompCode", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("CompCode", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("CompCodeDescription", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("CompCodeDescriptionCode", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("BatchNumber", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("MeasurementBasis", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("NumberOfItems", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("ElementWeight", System.Type.GetType("System.Double"))
        TblTagData.Columns.Add("ElementUnit", System.Type.GetType("System.String"))
        TblTagData.Columns.Add("IsotopeWeight", System.Type.GetType("System.Double"))
        TblTagData.Columns.Add("IsotopeUnit", System.Type.GetType("System.String"))

    End Sub
#End Region

#Region "Load Tag Data Table schema from IAEA Tag File"
    ''' <summary>
    ''' Reads every remaining line; a line that is only the ':/;#' marker once trailing spaces are
    ''' trimmed is skipped. Fields are not cleared between lines, so a tag missing from a line
    ''' leaves the value parsed from an earlier line in the new row.
    ''' </summary>
    Private Sub LoadTblTagData()
        Dim IAEALine As String = Nothing

        While IAEAReader.EndOfStream = False
            IAEALine = IAEAReader.ReadLine

            If Not IAEALine.TrimEnd.Equals(":/;#") Then
                LoadTagDataValues(IAEALine)
                LoadTagDataRow()
            End If
        End While

    End Sub

    ''' <summary>
    ''' Scans the line for colons; each colon ends a four-character tag number such as 001:, and the
    ''' matching case reads the value after it and moves i onto the closing '#', so the loop's Next
    ''' steps past that value. Tags not listed are not skipped, so their text is scanned character
    ''' by character. A colon within the first three characters makes the Substring call throw.
    ''' </summary>
    Private Sub LoadTagDataValues(ByVal IAEALine As String)

        Dim i As Integer = 0
        Dim TagNumber As String

        For i = 0 To IAEALine.Length - 1
            If IAEALine.Chars(i).Equals(":"c) Then
                TagNumber = IAEALine.Substring(i - 3, 4)
                Select Case TagNumber
                    Case "001:"
                        ' The reference number starts seven characters after the colon: with the
                        ' colon at index 3 the value is read from index 10 up to the next '#'.
                        i = i + 7
                        ReferenceNumber = IAEALine.Substring(i, IAEALine.IndexOf("#"c, i) - i)
                        i = IAEALine.IndexOf("#"c, i)
                    Case "002:"
                        ' The value has the form line/total, e.g. '002:3/12#' gives IAEALineNumber
                        ' 3 and IAEATotalLines 12; CInt throws if either part is not numeric.
                        i = i + 1
                        IAEALineNumber = CInt(IAEALine.Substring(i, IAEALine.IndexOf("/"c, i) - i))
                        i = IAEALine.IndexOf("/"c, i) + 1
                        IAEATotalLines = CInt(IAEALine.Substring(i, IAEALine.IndexOf("#"c, i) - i))
                        i = IAEALine.IndexOf("#"c, i)
                    Case "003:"
                        i = i + 1
                        ReportDate = IAEALine.Substring(i, IAEALine.IndexOf("#"c, i) - i)
                        i = IAEALine.IndexOf("#"c, i)
                    Case "006:"
                        i = i + 1
                        Encoder = IAEALine.Substring(i, IAEALine.IndexOf("#"c, i) - i)
                        i = IAEALine.IndexOf("#"c, i)
                    Case "010:"
                        i = i + 1
                        ReportType = IAEALine.Substring(i, IAEALine.IndexOf("#"c, i) - i)
                        i = IAEALine.IndexOf("#"c, i)
                    Case "015:"
                        ' Start and end of the report period are split at the first '/' after the
                        ' colon.
                        i = i + 1
                        StartReportPeriod = IAEALine.Substring(i, IAEALine.IndexOf("/"c, i) - i)
                        i = IAEALine.IndexOf("/"c, i) + 1
                        EndReportPeriod = IAEALine.Substring(i, IAEALine.IndexOf("#"c, i) - i)
                        i = IAEALine.IndexOf("#"c, i)
                    Case "307:"
                        i = i + 1
                        IAEACountry = IAEALine.Substring(i, IAEALine.IndexOf("#"c, i) - i)
                        ' VB compares Nothing equal to an empty string, so on the first line a
                        ' non-empty country forces a lookup while an empty one leaves ReportingRIS
                        ' unset.
                        If Not PriorCountry = IAEACountry Then
                            ReportingRIS = GetReportingRIS()
                            PriorCountry = IAEACountry
                        End If
                        i = IAEALine.IndexOf("#"c, i)
                    Case "309:"
                        i = i + 1
                        EntryStatus = IAEALine.Substring(i, 1)
                        i = IAEALine.IndexOf("/U ;", i) + 1
                        i = IAEALine.IndexOf(";"c, i) + 1
                        ' IIf evaluates both branches and returns Object, which is converted to
                        ' Integer on assignment, so a non-numeric, non-blank part throws.
                        OriginalReportNumber = IIf(String.IsNullOrEmpty(IAEALine.Substring(i, IAEALine.IndexOf("/"c, i) - i).Trim), 0, IAEALine.Substring(i, IAEALine.IndexOf("/"c, i) - i).Trim)
                        OriginalLineNumber = IIf(String.IsNullOrEmpty(IAEALine.Substring(IAEALine.IndexOf("/"c, i) + 1, IAEALine.IndexOf("#"c, i) - 1 - IAEALine.IndexOf("/"c, i)).Trim), 0, IAEALine.Substring(IAEALine.IndexOf("/"c, i) + 1, IAEALine.IndexOf("#"c, i) - 1 - IAEALine.IndexOf("/"c, i)).Trim)
                        i = IAEALine.IndexOf("#"c, i)
                    Case "310:"
                        i = i + 1
                        ' Fields here are space separated: shipper, receiver and transfer series,
                        ' where the loops skip any run of spaces after the first two.
                        ShipperRIS = IAEALine.Substring(i, IAEALine.IndexOf(" "c, i) - i)
                        i = IAEALine.IndexOf(" "c, i)
                        While IAEALine.Chars(i) = " "
                            i = i + 1
                        End While
                        ReceiverRIS = IAEALine.Substring(i, IAEALine.IndexOf(" "c, i) - i)
                        i = IAEALine.IndexOf(" "c, i)
                        While IAEALine.Chars(i) = " "
                            i = i + 1
                        End While
                        TransferSeries = IAEALine.Substring(i, IAEALine.IndexOf(" "c, i) - i)
                        i = IAEALine.IndexOf(" "c, i) + 1
                        ' Correction number, action code and IAEA action code each occupy one
                        ' column followed by one space, which is why i moves by 2; a blank column
                        ' trims to an empty string.
                        CorrectionNumber = IAEALine.Substring(i, 1).Trim
                        i = i + 2
                        ActionCode = IAEALine.Substring(i, IAEALine.IndexOf(" "c, i) - i).Trim
                        i = i + 2
                        IAEAActionCode = IAEALine.Substring(i, IAEALine.IndexOf(" "c, i) - i).Trim
                        i = i + 2
                        ' The line number runs from after the IAEA action code column up to the
                        ' '#'.
                        LineNumber = CInt(IAEALine.Substring(i, IAEALine.IndexOf("#"c, i) - i))
                        i = IAEALine.IndexOf("#"c, i)
                    Case "370:"
                        ' No i+1 here: the two characters before the next '/' are the country and
                        ' the text from that '/' to the '#' is the RIS, e.g. '370:XY/ABC#' gives
                        ' XY and ABC.
                        IAEAShipperCountry = IAEALine.Substring(IAEALine.IndexOf("/"c, i) - 2, 2)
                        i = IAEALine.IndexOf("/"c, i) + 1
                        IAEAShipperRIS = IAEALine.Substring(i, IAEALine.IndexOf("#"c, i) - i)
                        i = IAEALine.IndexOf("#"c, i)
                    Case "372:"
                        ' Same layout as tag 370, for the receiver.
                        IAEAReceiverCountry = IAEALine.Substring(IAEALine.IndexOf("/"c, i) - 2, 2)
                        i = IAEALine.IndexOf("/"c, i) + 1
                        IAEAReceiverRIS = IAEALine.Substring(i, IAEALine.IndexOf("#"c, i) - i)
                        i = IAEALine.IndexOf("#"c, i)
                    Case "390:"
                        i = i + 1
                        ConciseNote = IAEALine.Substring(i, IAEALine.IndexOf("#"c, i) - i).Trim
                        i = IAEALine.IndexOf("#"c, i)
                    Case "407:"
                        i = i + 1
                        KeyMeasurementPoint = IAEALine.Substring(i, IAEALine.IndexOf("#"c, i) - i).Trim
                        i = IAEALine.IndexOf("#"c, i)
                    Case "411:"
                        i = i + 1
                        UseCode = IAEALine.Substring(i, IAEALine.IndexOf("#"c, i) - i).Trim
                        i = IAEALine.IndexOf("#"c, i)
                    Case "412:"
                        i = i + 1
                        ActivityDate = IAEALine.Substring(i, IAEALine.IndexOf("#"c, i) - i).Trim
                        i = IAEALine.IndexOf("#"c, i)
                    Case "430:"
                        i = i + 1
                        IAEACompCode = IAEALine.Substring(i, IAEALine.IndexOf("#"c, i) - i).Trim
                        ' Slashes inside the code are removed, e.g. 'AB/C' becomes 'ABC'; tag 435
                        ' and the measurement basis of tag 469 are handled the same way.
                        IAEACompCode = IAEACompCode.Replace("/", "")
                        i = IAEALine.IndexOf("#"c, i)
                    Case "435:"
                        i = i + 1
                        CompCode = IAEALine.Substring(i, IAEALine.IndexOf("#"c, i) - i).Trim
                        CompCode = CompCode.Replace("/", "")
                        i = IAEALine.IndexOf("#"c, i)
                    Case "436:"
                        i = i + 1
                        ' A one-character code, one separator character, then the description up
                        ' to '#'; TagCompCodeDescRules needs the description only when this code
                        ' is N.
                        CompCodeDescCode = IAEALine.Substring(i, 1).Trim
                        i = i + 2
                        CompCodeDesc = IAEALine.Substring(i, IAEALine.IndexOf("#"c, i) - i).Trim
                        i = IAEALine.IndexOf("#"c, i)
                    Case "446:"
                        i = i + 1
                        BatchNumber = IAEALine.Substring(i, IAEALine.IndexOf("#"c, i) - i).Trim
                        i = IAEALine.IndexOf("#"c, i)
                    Case "469:"
                        i = i + 1
                        MeasurementBasis = IAEALine.Substring(i, IAEALine.IndexOf("#"c, i) - i).Trim
                        MeasurementBasis = MeasurementBasis.Replace("/", "").Trim
                        i = IAEALine.IndexOf("#"c, i)
                    Case "470:"
                        i = i + 1
                        NumberOfItems = IAEALine.Substring(i, IAEALine.IndexOf("#"c, i) - i).Trim
                        i = IAEALine.IndexOf("#"c, i)
                    Case "630:"
                        i = i + 1
                        ' The weight is the text up to the character just before '#', and that
                        ' last character is the unit: '630:12.5K#' gives 12.5 and K. The string
                        ' converts to Double on assignment, so a non-numeric weight throws.
                        ElementWeight = IAEALine.Substring(i, IAEALine.IndexOf("#"c, i) - i - 1).Trim

                        ElementUnits = IAEALine.Substring(IAEALine.IndexOf("#"c, i) - 1, 1)
                        i = IAEALine.IndexOf("#"c, i)
                    Case "670:"
                        i = i + 1
                        ' Same layout as tag 630, for the isotope weight.
                        IsotopeWeight = IAEALine.Substring(i, IAEALine.IndexOf("#"c, i) - i - 1).Trim

                        IsotopeUnits = IAEALine.Substring(IAEALine.IndexOf("#"c, i) - 1, 1)
                        i = IAEALine.IndexOf("#"c, i)
                End Select
            End If
        Next

    End Sub

    ''' <summary>
    ''' Values go in positionally, so their order must follow SetupTblTagData; StartReportPeriod
    ''' fills IAEAStartReportDate and ReportDate fills the IAEAReportPeriod column, and
    ''' LoadTagVariabelsFromRow maps them back the same way.
    ''' </summary>
    Private Sub LoadTagDataRow()

        TblTagData.Rows.Add(New Object() {ReferenceNumber, IAEALineNumber, IAEATotalLines, StartReportPeriod, EndReportPeriod,
            Encoder, ReportType, ReportDate, IAEACountry, EntryStatus, OriginalLineNumber, OriginalReportNumber, ReportingRIS, TransferSeries,
            ShipperRIS, ReceiverRIS, CorrectionNumber, ActionCode, IAEAActionCode, LineNumber, IAEAShipperRIS, IAEAShipperCountry,
            IAEAReceiverRIS, IAEAReceiverCountry, ConciseNote, KeyMeasurementPoint, UseCode, ActivityDate, IAEACompCode, CompCode,
            CompCodeDesc, CompCodeDescCode, BatchNumber, MeasurementBasis, NumberOfItems, ElementWeight, ElementUnits, IsotopeWeight, IsotopeUnits})

    End Sub

#End Region

#Region "Load Tag Record Variables From TblTagData"
    ''' <summary>
    ''' Restores the current-record fields from a sorted row so the rule methods see that row's
    ''' values; the string line-number columns convert back to Integer on assignment.
    ''' </summary>
    Private Sub LoadTagVariabelsFromRow(ByVal row As DataRow)

        ReferenceNumber = row("ReferenceNumber").ToString
        IAEALineNumber = row("IAEALineNumber")
        IAEATotalLines = row("IAEATotalLines")
        StartReportPeriod = row("IAEAStartReportDate").ToString
        EndReportPeriod = row("IAEAEndReportDate").ToString
        Encoder = row("IAEAEncoder").ToString
        ReportType = row("IAEAReportType").ToString
        ReportDate = row("IAEAReportPeriod").ToString
        IAEACountry = row("IAEACountry").ToString
        EntryStatus = row("EntryStatus").ToString
        OriginalLineNumber = row("OriginalLineNumber")
        OriginalReportNumber = row("OriginalReportNumber")
        ReportingRIS = row("ReportingRIS").ToString
        TransferSeries = row("TransferSeries").ToString
        ShipperRIS = row("ShipperRIS").ToString
        ReceiverRIS = row("ReceiverRIS").ToString
        CorrectionNumber = row("CorrectionNumber").ToString
        ActionCode = row("ActionCode").ToString
        IAEAActionCode = row("IAEAActionCode").ToString
        LineNumber = row("LineNumber")
        IAEAShipperRIS = row("IAEAShipper").ToString
        IAEAShipperCountry = row("IAEAShipperCountry").ToString
        IAEAReceiverRIS = row("IAEAReceiver").ToString
        IAEAReceiverCountry = row("IAEAReceiverCountry").ToString
        ConciseNote = row("ConciseNote").ToString
        KeyMeasurementPoint = row("KeyMeasurementPoint").ToString
        UseCode = row("UseCode").ToString
        ActivityDate = row("ActivityDate").ToString
        IAEACompCode = row("IAEACompCode").ToString
        CompCode = row("CompCode").ToString
        CompCodeDesc = row("CompCodeDescription").ToString
        CompCodeDescCode = row("CompCodeDescriptionCode").ToString
        BatchNumber = row("BatchNumber").ToString
        MeasurementBasis = row("MeasurementBasis").ToString
        NumberOfItems = row("NumberOfItems").ToString
        ElementWeight = row("ElementWeight")
        ElementUnits = row("ElementUnit").ToString
        IsotopeWeight = row("IsotopeWeight")
        IsotopeUnits = row("IsotopeUnit").ToString

    End Sub
#End Region

#Region "Set up Error DataTable"
    Private Sub SetupErrorDataTable()

        ' One row per failed rule, keyed by reporting RIS, report and line, with the tag, error
        ' number and message.
        TblErrors = New DataTable("Errors")
        TblErrors.Columns.Add("ReportingRIS", System.Type.GetType("System.String"))
        TblErrors.Columns.Add("ReportNumber", System.Type.GetType("System.String"))
        TblErrors.Columns.Add("LineNumber", System.Type.GetType("System.String"))
        TblErrors.Columns.Add("TagNumber", System.Type.GetType("System.String"))
        TblErrors.Columns.Add("ErrorNumber", System.Type.GetType("System.String"))
        TblErrors.Columns.Add("ErrorMessage", System.Type.GetType("System.String"))

    End Sub
#End Region

#Region "Log Tag Error"
    ''' <summary>
    ''' Uses the current record's reporting RIS, reference number and line number; callers must set
    ''' all three error fields first, or values left by the previous rule are logged.
    ''' </summary>
    Private Sub LogTagError()

        TblErrors.Rows.Add(New Object() {ReportingRIS, ReferenceNumber, IAEALineNumber, ErrorTagNumber, ErrorNumber, ErrorMessage})

    End Sub
#End Region

#Region "Find IAEA Records"
    ''' <summary>
    ''' Loads stored records for the current report: the reporting RIS plus a report-number range
    ''' whose two ends are both ReferenceNumber, with every other criterion reset to blank, zero or
    ''' Nothing.
    ''' </summary>
    Private Function FindIAEARecords() As DataSet

        IAEADataSelectCriteria.TableName = IAEAHeaderTable
        IAEADataSelectCriteria.ReportingRIS = ReportingRIS
        IAEADataSelectCriteria.ShipperRIS = ""
        IAEADataSelectCriteria.ReceiverRIS = ""
        IAEADataSelectCriteria.BeginActionDate = Nothing
        IAEADataSelectCriteria.EndActionDate = Nothing
        IAEADataSelectCriteria.BeginElementWeight = 0
        IAEADataSelectCriteria.EndElementWeight = 0
        IAEADataSelectCriteria.BeginIsotopeWeight = 0
        IAEADataSelectCriteria.EndIsotopeWeight = 0
        IAEADataSelectCriteria.BeginReportNumber = ReferenceNumber
        IAEADataSelectCriteria.EndReportNumber = ReferenceNumber
        IAEADataSelectCriteria.BeginProcessPeriod = 0
        IAEADataSelectCriteria.EndProcessPeriod = 0
        IAEADataSelectCriteria.ReportType = MyReportType
        IAEADataSelectCriteria.BatchNumber = ""

        Return FindIAEA(IAEADataSelectCriteria)

    End Function
#End Region

#Region "Find Other IAEA Records"
    ''' <summary>
    ''' Same query shape, but for the original report named in tag 309 and also filtered by shipper
    ''' and receiver RIS; used when a line refers back to a different report.
    ''' </summary>
    Private Function FindSpecificIAEARecords() As DataSet

        IAEADataSelectCriteria.TableName = IAEAHeaderTable
        IAEADataSelectCriteria.ReportingRIS = ReportingRIS
        IAEADataSelectCriteria.ShipperRIS = ShipperRIS
        IAEADataSelectCriteria.ReceiverRIS = ReceiverRIS
        IAEADataSelectCriteria.BeginActionDate = Nothing
        IAEADataSelectCriteria.EndActionDate = Nothing
        IAEADataSelectCriteria.BeginElementWeight = 0
        IAEADataSelectCriteria.EndElementWeight = 0
        IAEADataSelectCriteria.BeginIsotopeWeight = 0
        IAEADataSelectCriteria.EndIsotopeWeight = 0
        IAEADataSelectCriteria.BeginReportNumber = OriginalReportNumber
        IAEADataSelectCriteria.EndReportNumber = OriginalReportNumber
        IAEADataSelectCriteria.BeginProcessPeriod = 0
        IAEADataSelectCriteria.EndProcessPeriod = 0
        IAEADataSelectCriteria.ReportType = MyReportType
        IAEADataSelectCriteria.BatchNumber = ""

        Return FindIAEA(IAEADataSelectCriteria)

    End Function
#End Region

#Region "Get Reporting RIS"
    ''' <summary>
    ''' Returns the RIS of the first row whose IAEACountry equals the country; failing that, the
    ''' first row whose RIS equals the country without its first character; otherwise an empty
    ''' string.
    ''' </summary>
    Private Function GetReportingRIS() As String

        Dim RISRows As DataRow() = RISTable.Select("IAEACountry = '" + IAEACountry + "'")

        For Each RISRow As DataRow In RISRows
            Return RISRow.Item("RIS").ToString
        Next

        RISRows = RISTable.Select("RIS = '" + IAEACountry.Substring(1) + "'")

        For Each RISRow As DataRow In RISRows
            Return RISRow.Item("RIS").ToString
        Next

        Return ""

    End Function
#End Region

#Region "Tag 002 Edits"
    Private Sub TagEntryNumberRules()

        ' Runs once per report. Compares the number of file lines with this reference number
        ' against the total from tag 002 (00001) and against the stored material rows (00002);
        ' e.g. three lines with a stated total of 4 log 00001.
        ErrorTagNumber = "002"

        'Missing Entries
        Dim ReportRowCount As Integer = TblTagData.Select("ReferenceNumber = '" + ReferenceNumber + "'").Length
        If ReportRowCount <> IAEATotalLines Then
            ErrorNumber = "00001"
            ErrorMessage = "Total Entries Do Not Match Total Recorded Entries"
            LogTagError()
        End If

        If ReportRowCount <> IAEADS.Tables(IAEAMaterialTable).Rows.Count Then
            ErrorNumber = "00002"
            ErrorMessage = "Total Entries Do Not Match Total Recorde Entries In DB"
            LogTagError()
        End If

    End Sub
#End Region

#Region "Tag 309 Edits"
    Private Sub TagEntryStatusRules()

        ' The entry status must start with one of N, U, C, D, A, W or V, else 00001 is logged.
        ErrorTagNumber = "309"

        'Entry Status
        If Not "NUCDAWV".Contains(EntryStatus.Substring(0, 1)) Then
            ErrorNumber = "00001"
            ErrorMessage = "Invalid Entry Status"
            LogTagError()
        End If

        'Back Referencing Status of W, but no reference to original line number
        If Not "PIL-288,MBR-288".Contains(MyReportType) Then
            ' Outside PIL-288 and MBR-288, a W line with both original numbers set needs a V line
            ' of the same report in the file whose OriginalLineNumber points at this line's
            ' IAEALineNumber, or 00006 is logged. The report type test is a substring match on the
            ' list text.
            If EntryStatus.Equals("W") And OriginalLineNumber <> 0 And OriginalReportNumber <> 0 Then
                Dim BackrefFound As Boolean = False
                Dim WRow As DataRow() = TblTagData.Select("EntryStatus = 'V' and ReferenceNumber = '" + ReferenceNumber + "' And OriginalLineNumber = " + IAEALineNumber.ToString)

                For Each Row As DataRow In WRow
                    BackrefFound = True
                    Exit For
                Next
                If Not BackrefFound Then
                    ErrorNumber = "00006"
                    ErrorMessage = "Could Not Find Back Referenced Record"
                    LogTagError()
                End If
            End If
        End If


        'Back Referencing Status of V, but no reference to original line number
        If EntryStatus.Equals("V") And OriginalLineNumber = 0 And OriginalReportNumber = 0 Then
            ' A V line whose original report and line are both 0 logs 00006 here and also 00002 in
            ' the next check.
            ErrorNumber = "00006"
            ErrorMessage = "Could Not Find Back Referenced Record"
            LogTagError()
        End If

        'Not Back Referencing V or W entry without backreference number
        If "WV".Contains(EntryStatus) And OriginalLineNumber = 0 And OriginalReportNumber = 0 Then
            ' A W or V line whose original report and line are both 0 logs 00002.
            ErrorNumber = "00002"
            ErrorMessage = "No Back Reference Number"
            LogTagError()
        End If

        ' With both original numbers set, the referenced line must exist and carry a matching
        ' status: a W may point only at N or V, a V only at W. If no referenced row is found,
        ' 00005 is logged.
        If OriginalLineNumber <> 0 And OriginalReportNumber <> 0 Then

            Dim OtherIAEADS As DataSet

            Dim BackrefFound As Boolean = False

            ' A reference to another report is looked up in storage through
            ' FindSpecificIAEARecords; a reference to the same report uses the already loaded
            ' IAEADS. CInt drops leading zeros from the reference number before the comparison.
            If OriginalReportNumber <> CInt(ReferenceNumber) Then
                OtherIAEADS = FindSpecificIAEARecords()
                Dim BBRow As DataRow() = OtherIAEADS.Tables(IAEAMaterialTable).Select("IAEALineNumber = " + OriginalLineNumber.ToString + " And IAEAReportNumber = " + OriginalReportNumber.ToString)

                For Each Row As DataRow In BBRow
                    BackrefFound = True


                    ' The 'NV' test is a substring match, so an empty stored status also passes.
                    If EntryStatus.Equals("W") And Not "NV".Contains(Row("EntryStatus").ToString) Then
                        ErrorNumber = "00003"
                        ErrorMessage = "Referencing Wrong Type Of Line"
                        LogTagError()
                    End If

                    If EntryStatus.Equals("V") And Not Row("EntryStatus").ToString.Equals("W") Then
                        ErrorNumber = "00004"
                        ErrorMessage = "Referencing Wrong Type Of Line"
                        LogTagError()
                    End If

                Next
            Else
                Dim BBRow As DataRow() = IAEADS.Tables(IAEAMaterialTable).Select("IAEALineNumber = " + OriginalLineNumber.ToString + " And IAEAReportNumber = " + OriginalReportNumber.ToString)

                For Each Row As DataRow In BBRow
                    BackrefFound = True


                    If EntryStatus.Equals("W") And Not "NV".Contains(Row("EntryStatus").ToString) Then
                        ErrorNumber = "00003"
                        ErrorMessage = "Referencing Wrong Type Of Line"
                        LogTagError()
                    End If

                    If EntryStatus.Equals("V") And Not Row("EntryStatus").ToString.Equals("W") Then
                        ErrorNumber = "00004"
                        ErrorMessage = "Referencing Wrong Type Of Line"
                        LogTagError()
                    End If

                Next
            End If

            If Not BackrefFound Then
                ErrorNumber = "00005"
                ErrorMessage = "Unknown Line Number Or New Line"
                LogTagError()
            End If
        End If

    End Sub

#End Region

#Region "Tag 370 Shipper Rules"
    ''' <summary>
    ''' Shipper country and RIS come from tag 370; each one left blank logs its own error.
    ''' </summary>
    Private Sub TagIAEAShipperRules()

        ErrorTagNumber = "370"

        If String.IsNullOrEmpty(IAEAShipperCountry) Then
            ErrorNumber = "00001"
            ErrorMessage = "Country Code Blank"
            LogTagError()
        End If

        If String.IsNullOrEmpty(IAEAShipperRIS) Then
            ErrorNumber = "00002"
            ErrorMessage = "MBACode Blank"
            LogTagError()
        End If

    End Sub
#End Region

#Region "Tag 372 Receiver Rules"
    ''' <summary>
    ''' Receiver country and RIS come from tag 372; each one left blank logs its own error.
    ''' </summary>
    Private Sub TagIAEAReceiverRules()

        ErrorTagNumber = "372"

        If String.IsNullOrEmpty(IAEAReceiverCountry) Then
            ErrorNumber = "00001"
            ErrorMessage = "Country Code Blank"
            LogTagError()
        End If

        If String.IsNullOrEmpty(IAEAReceiverRIS) Then
            ErrorNumber = "00002"
            ErrorMessage = "MBACode Blank"
            LogTagError()
        End If

    End Sub
#End Region

#Region "Tag 407 Edits"
    ''' <summary>
    ''' This and the following tag rules each log 00001 under their own tag number when their single
    ''' field is empty.
    ''' </summary>
    Private Sub TagKeyMeasurementPointRules()
        ErrorTagNumber = "407"
        If String.IsNullOrEmpty(KeyMeasurementPoint) Then
            ErrorNumber = "00001"
            ErrorMessage = "Empty Key Measurement Point"
            LogTagError()
        End If
    End Sub
#End Region

#Region "Tag 411 Edits"
    Private Sub TagUseCodeRules()
        ErrorTagNumber = "411"
        If String.IsNullOrEmpty(UseCode) Then
            ErrorNumber = "00001"
            ErrorMessage = "Empty Type of Inventory Change Code"
            LogTagError()
        End If
    End Sub
#End Region

#Region "Tag 430 Edits"
    Private Sub TagIAEACompCodeRules()
        ErrorTagNumber = "430"
        If String.IsNullOrEmpty(IAEACompCode) Then
            ErrorNumber = "00001"
            ErrorMessage = "Empty Material Description Code"
            LogTagError()
        End If
    End Sub
#End Region

#Region "Tag 436 Edits"
    ''' <summary>
    ''' A description is required only when the description code is N; any other code passes.
    ''' </summary>
    Private Sub TagCompCodeDescRules()
        ErrorTagNumber = "436"
        If CompCodeDescCode.Equals("N") And String.IsNullOrEmpty(CompCodeDesc) Then
            ErrorNumber = "00001"
            ErrorMessage = " Comp Code Description Empty"
            LogTagError()
        End If
    End Sub
#End Region

#Region "Tag 446 Edits"
    Private Sub TagBatchNumberRules()
        ErrorTagNumber = "446"
        If String.IsNullOrEmpty(BatchNumber) Then
            ErrorNumber = "00001"
            ErrorMessage = "Batch Name Empty"
            LogTagError()
        End If
    End Sub
#End Region

#Region "Tag 469 Edits"
    Private Sub TagMeasurementBasisRules()
        ErrorTagNumber = "469"
        If String.IsNullOrEmpty(MeasurementBasis) Then
            ErrorNumber = "00001"
            ErrorMessage = "Measurement Basis Empty"
            LogTagError()
        End If
    End Sub
#End Region

#Region "Tag 470 Edits"
    Private Sub TagNumberOfItemsRules()
        ErrorTagNumber = "470"
        If String.IsNullOrEmpty(NumberOfItems) Then
            ErrorNumber = "00001"
            ErrorMessage = "Number Of Items Empty"
            LogTagError()
        End If
    End Sub
#End Region

#Region "Open And Verify IAEA Source File"
    ''' <summary>
    ''' Public entry point. Report types containing 207 use the 207 header and material tables, any
    ''' other uses the 288 tables. The tag table must be set up before loading, and the error table
    ''' must exist before the edits log to it.
    ''' </summary>
    Public Sub OpenIAEATagFile(ByVal FileName As String, ByVal IAEAReportType As String)

        Try
            MyReportType = IAEAReportType

            IAEAHeaderTable = IIf(IAEAReportType.Contains("207"), "IAEA207Header", "IAEA288Header")
            IAEAMaterialTable = IIf(IAEAReportType.Contains("207"), "IAEA207Material", "IAEA288Material")

            IAEAReader = FileSystem.OpenTextFileReader(FileName)

            'Set up Work Table To Hold IAEA File Data
            SetupTblTagData()

            'Load Work Table With Data From IAEA source File
            LoadTblTagData()

            'Set up Error DataTable
            SetupErrorDataTable()

            'Data Rules To Be IAEA Tag File
            IAEATagEdits()

        Catch ex As CyviLio.Obj
            ' Exceptions already of type CyviLio.Obj get this assembly, class and method added to
            ' their routing and are rethrown; any other exception is wrapped in a new one with the
            ' same location details.
            ex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Throw New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "An Error has occured in OpenIAEATagFile", Err.Description)
        Finally
            'clean up                            
            If IAEAReader IsNot Nothing Then
                IAEAReader.Close()
            End If
        End Try

        ' Reached only when the Try block did not throw, since both Catch blocks rethrow. The '#'
        ' prefix is SQL Server's marker for a local temporary table name, set before
        ' SaveDataTableToTemp stores the errors.
        TblErrors.TableName = "#" + TblErrors.TableName
        SaveDataTableToTemp(TblErrors, GalnoNix.Utility.USERNAME, "Errors")

    End Sub
#End Region

#Region "IAEA Tag File Edits"
    Private Sub IAEATagEdits()

        Dim SortedRows As DataRow()
        Dim PriorReference As String = Nothing

        SortedRows = TblTagData.Select(Nothing, "ReferenceNumber,IAEALineNumber")

        For Each row As DataRow In SortedRows

            ' From here the fields hold this row's values rather than those left over from
            ' parsing.
            LoadTagVariabelsFromRow(row)

            If IAEADS Is Nothing Then
                ' First row: stored records for its report are loaded and the entry count rules
                ' run.
                IAEADS = FindIAEARecords()
                TagEntryNumberRules()
            Else
                ' Stored data is reloaded, and the entry count rules run, only when the current
                ' reference number differs from the previous entry's and is not in the data set
                ' already loaded. So per-report checks run
                ' once per report. CInt drops leading zeros so the number matches the stored
                ' ReportNumber.
                If ReferenceNumber <> PriorReference AndAlso IAEADS.Tables(IAEAHeaderTable).Select("RIS = '" + ReportingRIS + "' And ReportNumber = " + CInt(ReferenceNumber).ToString).Length = 0 Then
                    IAEADS = FindIAEARecords()
                    TagEntryNumberRules()
                End If
            End If
            ' Remembered so the reload test compares against the previous row's report.
            PriorReference = ReferenceNumber

            ' Status and back-reference checks run for every line, whatever the report type.
            TagEntryStatusRules()

            ' The remaining checks depend on the report type: shipper and receiver are skipped for
            ' PIL-288 and MBR-288, key measurement point and IAEA comp code for MBR-288 and
            ' ICR-207, use code for PIL-288, and comp code description for PIL-288 and MBR-288.
            If Not "PIL-288,MBR-288".Contains(MyReportType) Then
                TagIAEAShipperRules()
                TagIAEAReceiverRules()
            End If

            If Not "MBR-288,ICR-207".Contains(MyReportType) Then
                TagKeyMeasurementPointRules()
            End If

            If Not "PIL-288".Contains(MyReportType) Then
                TagUseCodeRules()
            End If

            If Not "MBR-288,ICR-207".Contains(MyReportType) Then
                TagIAEACompCodeRules()
            End If

            If Not "PIL-288,MBR-288".Contains(MyReportType) Then
                TagCompCodeDescRules()
            End If

            ' MBR-288 skips the batch, measurement basis and item checks; ICR-207 skips only the
            ' measurement basis check.
            If Not "MBR-288".Contains(MyReportType) Then
                TagBatchNumberRules()
                If Not "ICR-207".Contains(MyReportType) Then
                    TagMeasurementBasisRules()
                End If
                TagNumberOfItemsRules()
            End If
        Next

    End Sub
#End Region

End Class
