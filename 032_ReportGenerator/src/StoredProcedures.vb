Imports System
Imports System.Data
Imports Microsoft.SqlServer.Server
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.IO
Imports System.Xml
Imports System.Text

''' <summary>
''' Produces report files from SQL Server CLR stored procedures. All data and settings are read over
''' the caller's context connection, and files are written under a folder taken from
''' GlobalParameters. ReportGenerator splits a semicolon-separated command, looks up the stylesheet
''' and output type, picks an unused file name, runs the named procedure, logs the run through
''' Com_ReportLog and writes XML, text or spreadsheet-XML output into a Destination\yyyyMMdd
''' subfolder. SimulatedReportGenerator writes caller-supplied XML the same way, without running a
''' procedure or logging. UpdateReportADC later rewrites the ADC elements of reports already
''' written. Written files are left read-only, so UpdateReportADC and CopyFile reset attributes to
''' Normal before overwriting. Most failures are sent through the SqlPipe and returned through the
''' ByRef message string.
''' </summary>
Public Class StoredProcedures

#Region "********** Stored Procedures **********"
    ''' <summary>
    ''' The caller must create and fill #reportLogUpdate in the same session before calling. Only
    ''' rows whose ADCChecked or ADCByUserID differ from ReportLog are processed. On success
    ''' returnMessage is not assigned and keeps whatever the caller passed. At the first failure the
    ''' procedure exits, and files already saved in earlier iterations keep their changes.
    ''' </summary>
    <SqlProcedure()> _
    Public Shared Sub UpdateReportADC(ByVal UserID As String, ByVal ADCName As String, ByVal ADCJobTitle As String, ByVal ADCDate As Date, ByRef returnMessage As String)

        'Only change the ADC Name on the xml file when the 
        'date/time stamp INFERENCE flag in that xml file been marked: first the USER selects, 
        'the Date/Time stamp INFERENCE flag in a specific xml, second validates the Date/Time stamp, 
        'then the ADC Name can be changed in that xml (by another user).
        'SQLServer When UserID is passed in, then it's possible for a Super User (or User at facility) 
        'to change what another user has validated (already) on the xml file under consideration. 

        Dim pipe As SqlPipe = SqlContext.Pipe
        Dim cmd As SqlCommand
        Dim da As SqlDataAdapter
        Dim ds As DataSet
        Dim dirOutputPath As String

        ' Destination is appended to this folder with no separator added, so the stored
        ' GeneratedReportPath value must end in a backslash for the rebuilt paths to match those
        ' used by WriteReportToFile.
        dirOutputPath = DetermineOutputLocation()

        ds = New DataSet()
        ' Both sides of each comparison must be non-null for a row to be returned, because <>
        ' against NULL is not true in SQL. For example, a temp row with ADCChecked 'T' against a
        ' logged 'F' is returned, while a temp row identical to its ReportLog row is skipped.
        cmd = New SqlCommand("Select x.* from ReportLog rl join #reportLogUpdate x on x.ReportLogID = rl.ReportLogID where x.ADCChecked <> rl.ADCChecked or x.ADCByUserID <> rl.ADCByUserID ")
        da = New SqlDataAdapter(cmd)
        ' The context connection runs in the calling session, which is what lets this query see
        ' the caller's #reportLogUpdate temporary table.
        cmd.Connection = New SqlConnection("context connection=true;")
        Try
            da.Fill(ds)  ' get the ReportLog entries that have changed
        Catch ex As Exception
            pipe.Send(ex.Message)
            returnMessage = "ERROR: " & ex.Message
            Exit Sub
        End Try

        ' A single SELECT fills one table, so Tables(0) holds every changed row.
        For Each reportLogRow As DataRow In ds.Tables(0).Rows
            Dim xmlDocument As New XmlDocument
            Dim xmlANode As XmlNode = Nothing
            Dim xmlJNode As XmlNode = Nothing
            Dim xmlDNode As XmlNode = Nothing
            Dim xmlFileName As String
            ' RunDate supplies the dated subfolder the report was written to. Month and day are
            ' zero-padded below, so month 3 and day 5 become 0305 after the four-digit year,
            ' matching DetermineSubFolderLocation.
            Dim rundate As Date = Convert.ToDateTime(reportLogRow("RunDate"))

            ' get sub folder.  On the same computer so the physical path should be the same.
            xmlFileName = dirOutputPath & Convert.ToString(reportLogRow("Destination")) & "\" & _
                rundate.Year.ToString() & _
                CStr(IIf(rundate.Month.ToString().Length < 2, "0" & rundate.Month.ToString(), rundate.Month.ToString())) & _
                CStr(IIf(rundate.Day.ToString().Length < 2, "0" & rundate.Day.ToString(), rundate.Day.ToString())) & _
                "\" & Convert.ToString(reportLogRow("FileName"))

            ' A report whose file is no longer on disk is skipped without any message.
            If File.Exists(xmlFileName) Then
                ' Reports are saved read-only, and both Save and the later attribute change need
                ' the flag cleared first. If a later step exits early, the file remains with
                ' Normal attributes.
                File.SetAttributes(xmlFileName, FileAttributes.Normal)

                Try
                    ' With no resolver, external DTDs or entities referenced by the file are not
                    ' fetched during Load.
                    xmlDocument.XmlResolver = Nothing
                    xmlDocument.Load(xmlFileName)
                Catch ex As Exception
                    pipe.Send(ex.Message)
                    returnMessage = "ERROR: " & ex.Message
                    Exit Sub
                End Try

                ' Any value other than T, including an empty or null column, takes the clearing
                ' branch.
                If Convert.ToString(reportLogRow("ADCChecked")) = "T" Then  ' User is going to be the first to make the ADCName available to change
                    Try
                        ' The path matches the layout written by WriteDataSetToXMLWithXSL: the
                        ' outer DataSet wrapper, then the DataSet's default NewDataSet element,
                        ' then the row element whose TableName child is REPORTDATA. If a node is
                        ' missing, SelectSingleNode returns Nothing and the assignment throws,
                        ' which the Catch reports.
                        xmlANode = xmlDocument.SelectSingleNode("/DataSet/NewDataSet/*[TableName = 'REPORTDATA']/ADCName")
                        xmlANode.InnerText = ADCName
                        xmlJNode = xmlDocument.SelectSingleNode("/DataSet/NewDataSet/*[TableName = 'REPORTDATA']/ADCJobTitle")
                        xmlJNode.InnerText = ADCJobTitle
                        xmlDNode = xmlDocument.SelectSingleNode("/DataSet/NewDataSet/*[TableName = 'REPORTDATA']/ADCDate")
                        ' ToShortDateString formats using the culture of the SQL Server process,
                        ' so the stored text depends on server settings.
                        xmlDNode.InnerXml = ADCDate.ToShortDateString()
                    Catch ex As Exception
                        pipe.Send(ex.Message)
                        returnMessage = "ERROR: " & ex.Message
                        Exit Sub
                    End Try
                Else
                    ' Clear the ADCName information.
                    Try
                        xmlANode = xmlDocument.SelectSingleNode("/DataSet/NewDataSet/*[TableName = 'REPORTDATA']/ADCName")
                        ' The elements are emptied rather than removed, so a later update still
                        ' finds them with the same paths.
                        xmlANode.InnerXml = ""
                        xmlJNode = xmlDocument.SelectSingleNode("/DataSet/NewDataSet/*[TableName = 'REPORTDATA']/ADCJobTitle")
                        xmlJNode.InnerXml = ""
                        xmlDNode = xmlDocument.SelectSingleNode("/DataSet/NewDataSet/*[TableName = 'REPORTDATA']/ADCDate")
                        xmlDNode.InnerXml = ""
                    Catch ex As Exception
                        pipe.Send(ex.Message)
                        returnMessage = "ERROR: " & ex.Message
                        Exit Sub
                    End Try
                End If

                ' The file is saved in place and then marked read-only again, restoring the state
                ' WriteReportToFile leaves.
                xmlDocument.Save(xmlFileName)
                File.SetAttributes(xmlFileName, FileAttributes.ReadOnly)
            End If

        Next reportLogRow

    End Sub

    <SqlProcedure()> _
    Public Shared Sub ReportGenerator(ByVal commandToExecute As String, _
                                      ByVal ReceiverID As Int32, ByVal ReceiverRIS As String, _
                                      ByVal reportDestination As String, ByVal BatchNumber As String, _
                                      ByVal SaveBlankReport As String, ByRef returnMessage As String)
        Dim pipe As SqlPipe = SqlContext.Pipe

        Dim ds As New DataSet

        ' Quotes are stripped before splitting, and this copy serves the lookups and the log.
        ' BuildSQLStatement and GetReportFileName split the raw command themselves. Splitting on
        ' semicolons also breaks a quoted value that contains one.
        Dim scrubbedCommandPieces() As String = commandToExecute.Replace("'", "").Split(";")

        Dim dirOutputLocation As String = DetermineOutputLocation()
        ' An empty name is returned when the lookup query fails.
        Dim xslName As String = DetermineStyleSheetName(scrubbedCommandPieces(1))
        ' This call must come before GetReportFileName, which receives OutputType ByRef and may
        ' change XML to TEXT or EXCEL based on the stylesheet name or destination.
        Dim OutputType As String = DetermineOutputType(scrubbedCommandPieces)
        ' GetReportFileName sets this ByRef. The name's date and the folder WriteReportToFile
        ' writes into therefore come from the same instant, even around midnight.
        Dim todaysDate As Date
        ' The generated name is also handed to BuildSQLStatement, which can pass it to the
        ' procedure in place of an .xml piece.
        Dim fileName As String = GetReportFileName(commandToExecute, todaysDate, reportDestination, dirOutputLocation, xslName, OutputType)

        Dim cmd As New SqlCommand()
        ' BuildSQLStatement adds the @P parameters directly into this command's collection while
        ' returning the text, so it must receive cmd.Parameters.
        cmd.CommandText = BuildSQLStatement(commandToExecute, fileName, cmd.Parameters)
        Dim da As New SqlDataAdapter(cmd)
        cmd.Connection = New SqlConnection("context connection=true;")

        Try
            ' Populate Dataset from XML Consumer
            da.Fill(ds)
        Catch ex As Exception
            pipe.Send(ex.Message)
            returnMessage = "ERROR: " & ex.Message
            Exit Sub
        End Try

        ' ReportHasData reads only the first row of each table; see that function for which marker
        ' rows are ignored.
        Dim hasData As Boolean = ReportHasData(ds)
        ' The comparison is case-sensitive, so only Y forces a blank report to be saved.
        If SaveBlankReport = "Y" OrElse hasData Then 'if data exists or forced to save a blank report
            ' The log call runs before the file is written because, for XML output, it copies ADC
            ' values from the log result into the REPORTDATA row of ds. If it fails, its
            ' returnMessage is later replaced by WriteReportToFile's result.
            UpdateReportLog(ds, scrubbedCommandPieces, fileName, ReceiverID, ReceiverRIS, reportDestination, BatchNumber, OutputType, returnMessage)

            'Call WriteReportToFile
            pipe.Send(WriteReportToFile(commandToExecute, ds, reportDestination, fileName, todaysDate, dirOutputLocation, xslName, OutputType, returnMessage))
        End If

        ' The blank-report notice is set only if no earlier step has put a message in
        ' returnMessage.
        If Not hasData AndAlso SaveBlankReport <> "Y" AndAlso returnMessage = "" Then
            returnMessage = "No Data-Report selection criteria produced a Blank Report."
        End If
    End Sub

    ''' <summary>
    ''' No procedure is run and nothing is logged. The supplied XML is written under a name built
    ''' from the report ID alone. Exceptions from the writer are not caught here, so they reach the
    ''' SQL caller and p_returnMessage stays unset.
    ''' </summary>
    <SqlProcedure()> _
    Public Shared Sub SimulatedReportGenerator(ByVal p_ReportID As String, ByVal p_XmlDoc As SqlXml, ByVal p_ReportDestination As String, ByRef p_returnMessage As String)

        Dim pipe As SqlPipe = SqlContext.Pipe

        Dim dirOutputLocation As String = DetermineOutputLocation()
        Dim xslName As String = DetermineStyleSheetName(p_ReportID)
        Dim todaysDate As Date
        ' GetSimulatedReportFileName may produce a .txt name, but the writer replaces the
        ' extension and always saves .xml.
        Dim fileName As String = GetSimulatedReportFileName(p_ReportID, todaysDate, p_ReportDestination, dirOutputLocation, xslName)

        'Call WriteReportToFile
        pipe.Send(WriteSimulatedReportToFile(p_XmlDoc, p_ReportDestination, fileName, todaysDate, dirOutputLocation, xslName, p_returnMessage))

    End Sub

#End Region

#Region "********** Private Methods **********"
    Private Shared Sub UpdateReportLog(ByRef Xmlds As DataSet, ByVal scrubbedCommandPieces As String(), ByVal FileName As String, ByVal ReceiverID As Int32, ByVal ReceiverRIS As String, ByVal ReportDestination As String, ByVal BatchNumber As String, ByRef OutputType As String, ByRef returnMessage As String)
        Dim ADCName As String = ""
        Dim da As SqlDataAdapter
        Dim ds As DataSet
        Dim cmd As SqlCommand
        Dim pipe As SqlPipe
        Dim retrieveADCName As Boolean = False
        Dim xmlRow As DataRow = Nothing

        ' Get the ADCName from the dataset.
        For Each dt As DataTable In Xmlds.Tables
            ' After the loops xmlRow still holds the last row examined, which is the REPORTDATA
            ' row when one was found.
            For Each xmlRow In dt.Rows
                ' Only the first row of each table is inspected: the inner loop exits on it either
                ' way. Column 0 carries the table marker.
                If Convert.ToString(xmlRow(0)) = "REPORTDATA" Then
                    ADCName = Convert.ToString(xmlRow("ClassificationLevel"))
                    ' the very first row with a table name of REPORTDATA has the classification levels that apply to all data in the report.
                    retrieveADCName = True
                    Exit For
                Else
                    Exit For
                End If
            Next
            If retrieveADCName = True Then
                Exit For
            End If
        Next

        ' Pieces 1 to 4 are trimmed and logged alongside the file name, destination, receiver,
        ' classification value and batch. The result set is read back below for ADC values.
        cmd = New SqlCommand("exec Com_ReportLog @Piece1, @Piece2, @Piece3, @Piece4, @FileName, @Destination, @ReceiverID, @ReceiverRIS, @ADCName, @BatchNumber ")
        da = New SqlDataAdapter(cmd)
        pipe = SqlContext.Pipe
        ds = New DataSet()
        cmd.Connection = New SqlConnection("context connection=true;")
        cmd.CommandType = CommandType.Text
        cmd.Parameters.AddWithValue("@Piece1", Trim(scrubbedCommandPieces(1)))
        cmd.Parameters.AddWithValue("@Piece2", Trim(scrubbedCommandPieces(2)))
        cmd.Parameters.AddWithValue("@Piece3", Trim(scrubbedCommandPieces(3)))
        cmd.Parameters.AddWithValue("@Piece4", Trim(scrubbedCommandPieces(4)))
        ' Nothing strings become empty strings because a parameter whose value is Nothing counts
        ' as not supplied and makes the exec fail.
        cmd.Parameters.AddWithValue("@FileName", If(FileName, ""))
        cmd.Parameters.AddWithValue("@Destination", If(ReportDestination, ""))
        cmd.Parameters.AddWithValue("@ReceiverID", ReceiverID)
        cmd.Parameters.AddWithValue("@ReceiverRIS", If(ReceiverRIS, ""))
        cmd.Parameters.AddWithValue("@ADCName", If(ADCName, ""))
        cmd.Parameters.AddWithValue("@BatchNumber", If(BatchNumber, ""))
        Try
            da.Fill(ds)  ' execute report log file.
        Catch ex As Exception
            pipe.Send(ex.Message)
            returnMessage = "ERROR: " & ex.Message
            Exit Sub
        End Try

        ' get the xmlRow that has the REPORTDATA table name.  This row contains the ADCName.
        ' Microfilm reads this table and changes the ADC information on the original image on
        ' microfilm.
        If OutputType = "XML" AndAlso Not (xmlRow Is Nothing) Then
            Dim ADCChecked As String
            ' When several result rows have ADCChecked T, each one overwrites the previous values,
            ' and the last one wins.
            For Each dr As DataRow In ds.Tables(0).Rows
                ADCChecked = dr("ADCChecked").ToString()
                If ADCChecked = "T" Then
                    If Not dr("ADCName") Is Nothing Then
                        xmlRow("ADCName") = dr("ADCName").ToString()
                    End If
                    If Not dr("ADCJobTitle") Is Nothing Then
                        xmlRow("ADCJobTitle") = dr("ADCJobTitle").ToString()
                    End If
                    If Not dr("ADCDate") Is Nothing Then
                        xmlRow("ADCDate") = dr("ADCDate").ToString()
                    End If
                End If
            Next
            ' Commits the edits so the row carries them as its current and original values when
            ' the DataSet is written out.
            xmlRow.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Returns False when every table's first row starts with a marker name. REPORTDATA is compared
    ''' case-sensitively, and the other names are compared in upper case, including any name
    ''' beginning with APPENDIX. Empty tables are skipped. For example, tables whose first rows
    ''' begin PARAMETERS and REPORTDATA give False. A third table whose first row begins with Smith,
    ''' or with a null that converts to an empty string, gives True.
    ''' </summary>
    Private Shared Function ReportHasData(ByRef Xmlds As DataSet) As Boolean
        Dim hasData As Boolean = False
        Dim xmlRow As DataRow = Nothing
        For Each dt As DataTable In Xmlds.Tables
            For Each xmlRow In dt.Rows
                If Convert.ToString(xmlRow(0)) = "REPORTDATA" _
                OrElse Convert.ToString(xmlRow(0)).ToUpper = "PARAMETERS" _
                OrElse Convert.ToString(xmlRow(0)).ToUpper = "PRELIMDATA" _
                OrElse Convert.ToString(xmlRow(0)).ToUpper = "GENERATEDDATA" _
                OrElse Convert.ToString(xmlRow(0)).ToUpper = "PRELIMINARYDATA" _
                OrElse Convert.ToString(xmlRow(0)).ToUpper = "MATERIALTYPE" _
                OrElse Convert.ToString(xmlRow(0)).ToUpper = "REPORT AC-3" _
                OrElse Convert.ToString(xmlRow(0)).ToUpper = "INDEX" _
                OrElse Convert.ToString(xmlRow(0)).ToUpper = "DATABASE" _
                OrElse Convert.ToString(xmlRow(0)).ToUpper.StartsWith("APPENDIX") Then
                    Exit For
                Else
                    hasData = True
                    Exit For
                End If
            Next
            If hasData = True Then Exit For
        Next

        Return hasData
    End Function

    ''' <summary>
    ''' Exceptions are caught here, so the caller always gets a string: the full path on success, or
    ''' a fixed error text. The same value goes into returnMessage and is sent through the pipe by
    ''' ReportGenerator.
    ''' </summary>
    Private Shared Function WriteReportToFile(ByVal commandToExecute As String, _
                                              ByRef ds As DataSet, ByVal reportDestination As String, _
                                              ByVal reportFileName As String, ByVal todaysDate As Date, _
                                              ByVal outputFilePath As String, ByVal styleSheetName As String, _
                                              ByRef OutputType As String, ByRef returnMessage As String) As String

        Dim pipe As SqlPipe = SqlContext.Pipe
        Dim sTarget As String
        Dim sTargetDir As String
        Dim subFolder As String

        If Not ds Is Nothing Then
            Try
                ' These two fixed files are copied next to every XML report written with a
                ' stylesheet line, along with the report's own stylesheet.
                Dim stylesheetFileName As String() = New String() {"ReportTemplate.xsl", "smsx.cab"}

                'adding a "0" if the date months or days are less than 10
                subFolder = todaysDate.Year.ToString().Trim & _
                            CStr(IIf(todaysDate.Month.ToString().Length < 2, "0" & todaysDate.Month.ToString(), todaysDate.Month.ToString())) & _
                            CStr(IIf(todaysDate.Day.ToString().Length < 2, "0" & todaysDate.Day.ToString(), todaysDate.Day.ToString()))

                ' The subfolder has the same yyyyMMdd form as DetermineSubFolderLocation, so the
                ' file lands where GetReportFileName checked for clashes.
                sTargetDir = outputFilePath & reportDestination & "\" & subFolder & "\"
                ' GetFullPath resolves segments such as dot-dot, so a destination like ..\other
                ' resolves beyond the output folder and raises an exception. The Catch below turns
                ' that into the error result.
                If Not Path.GetFullPath(sTargetDir).StartsWith(Path.GetFullPath(outputFilePath)) Then Throw New IOException("The report destination " & reportDestination & " is outside the report folder.")

                ' Create absolute path to the file...make sure file will be stored in a new folder..
                If System.IO.Directory.Exists(sTargetDir) = False Then
                    System.IO.Directory.CreateDirectory(sTargetDir)
                End If

                ' Create the XML/TEXT/EXCEL file
                sTarget = sTargetDir & reportFileName
                ' The first true case wins, so TEXT and EXCEL are tested before the destination. A
                ' destination of exactly OUTPUT has already been switched to TEXT or EXCEL by
                ' GetReportFileName, so the third case is reached only for other casings such as
                ' output.
                Select Case True
                    Case OutputType = "TEXT"
                        WriteDataSetToTextFile(sTarget, ds)
                    Case OutputType = "EXCEL"
                        WriteDataSetToExcelFile(sTarget, ds)
                    Case reportDestination.ToUpper() = "OUTPUT"
                        WriteDataSetToXML(sTarget, styleSheetName, ds)
                    Case Else
                        ' The stylesheet processing instruction names the stylesheet relatively,
                        ' which is why the stylesheet files are copied into the same dated folder.
                        WriteDataSetToXMLWithXSL(sTarget, styleSheetName, ds)

                        'Copy the Stylesheet to the directory
                        Dim sStylesheetLocation As String = DetermineStylesheetLocation()
                        ' CopyFile overwrites copies left in the folder by earlier reports the
                        ' same day.
                        For i As Integer = 0 To stylesheetFileName.Length - 1
                            CopyFile(sStylesheetLocation & stylesheetFileName(i), sTargetDir & stylesheetFileName(i))
                        Next
                        If styleSheetName <> "" Then CopyFile(sStylesheetLocation & styleSheetName, sTargetDir & styleSheetName)
                End Select

                ' Marked read-only so later changes go through UpdateReportADC, which clears the
                ' flag first.
                File.SetAttributes(sTarget, FileAttributes.ReadOnly)

                returnMessage = sTarget
                Return sTarget

            Catch exc As Exception
                ' The detailed message goes only to the pipe, while the caller receives a generic
                ' text. A partly written file may remain unflagged.
                pipe.Send("Error: WriteReportToFile : " & exc.Message)
                returnMessage = "ERROR: An error occured and no file was generated."
                Return "An error occured and no file was generated."
            End Try
        Else
            returnMessage = "ERROR: An error occured and no file was generated."
            Return "An error occured and no file was generated."
        End If
    End Function

    ''' <summary>
    ''' Same folder logic as WriteReportToFile, but with no exception handling. Path, loading and
    ''' copy failures propagate to the caller.
    ''' </summary>
    Private Shared Function WriteSimulatedReportToFile(ByVal p_XMLDoc As SqlXml, ByVal reportDestination As String, ByVal reportFileName As String, ByVal todaysDate As Date, ByVal outputFilePath As String, ByVal styleSheetName As String, ByRef returnMessage As String) As String

        ' Create file using the memory stream containing the results.
        If Not p_XMLDoc Is Nothing Then
            Dim sTarget As String
            Dim sTargetDir As String
            Dim subFolder As String
            Dim stylesheetFileName As String() = New String() {"ReportTemplate.xsl", "smsx.cab"}

            'adding a "0" if the date months or days are less than 10
            subFolder = todaysDate.Year.ToString().Trim & _
                        CStr(IIf(todaysDate.Month.ToString().Length < 2, "0" & todaysDate.Month.ToString(), todaysDate.Month.ToString())) & _
                        CStr(IIf(todaysDate.Day.ToString().Length < 2, "0" & todaysDate.Day.ToString(), todaysDate.Day.ToString()))

            sTargetDir = outputFilePath & reportDestination & "\" & subFolder & "\"
            If Not Path.GetFullPath(sTargetDir).StartsWith(Path.GetFullPath(outputFilePath)) Then Throw New IOException("The report destination " & reportDestination & " is outside the report folder.")

            ' Create absolute path to the file...make sure file will be stored in a new folder.
            If System.IO.Directory.Exists(sTargetDir) = False Then
                System.IO.Directory.CreateDirectory(sTargetDir)
            End If

            ' Create the XML file.
            sTarget = sTargetDir & reportFileName.Substring(0, reportFileName.LastIndexOf(".")) & ".xml"
            XMLWriteSerializeWithXSL(sTarget, styleSheetName, p_XMLDoc)

            'Copy the Stylesheet to the directory
            Dim sStylesheetLocation As String = DetermineStylesheetLocation()

            For i As Integer = 0 To stylesheetFileName.Length - 1
                CopyFile(sStylesheetLocation & stylesheetFileName(i), sTargetDir & stylesheetFileName(i))
            Next
            ' An empty stylesheet name, returned when its lookup failed, copies only the two fixed
            ' files.
            If styleSheetName <> "" Then CopyFile(sStylesheetLocation & styleSheetName, sTargetDir & styleSheetName)

            File.SetAttributes(sTarget, FileAttributes.ReadOnly)

            returnMessage = sTarget
            Return sTarget
        Else
            returnMessage = "ERROR: An error occured and no file was generated."
            Return "An error occured and no file was generated."

        End If


    End Function
#End Region

#Region "********** File and Directory Utility Methods **********"


    ''' <summary>
    ''' Replaces XMLFile with copyXMLFile, deletes the copy and marks the result read-only. Failures
    ''' are reported through the pipe and returnMessage rather than thrown, and can leave either
    ''' file in place.
    ''' </summary>
    Private Shared Sub RestoreFile(ByVal XMLFile As String, ByVal copyXMLFile As String, ByRef returnMessage As String)

        Dim pipe As SqlPipe = SqlContext.Pipe

        Try
            If File.Exists(XMLFile) Then
                File.Delete(XMLFile)
            End If
            CopyFile(copyXMLFile, XMLFile)
            File.Delete(copyXMLFile)

            File.SetAttributes(XMLFile, FileAttributes.ReadOnly)

        Catch exc As Exception
            pipe.Send(exc.Message)
            returnMessage = "ERROR: " & exc.Message
        End Try

    End Sub

    ''' <summary>
    ''' File.Copy with overwrite fails on a read-only destination, and report folders hold read-only
    ''' files, so the flag is cleared first.
    ''' </summary>
    Private Shared Sub CopyFile(ByVal sourcefileName As String, ByVal destinationfileName As String)
        If File.Exists(destinationfileName) Then
            File.SetAttributes(destinationfileName, FileAttributes.Normal)
        End If
        System.IO.File.Copy(sourcefileName, destinationfileName, True)
    End Sub

#End Region

#Region "********** Methods to get information before calling methods to save report file **********"

    ''' <summary>
    ''' Output type resolution: an explicit TEXT or EXCEL is kept. Otherwise a stylesheet named TEXT
    ''' gives .txt, a destination of exactly OUTPUT or a stylesheet named EXCEL gives .xls, and
    ''' anything else gives .xml. The change is written back through the ByRef OutputType. The name
    ''' has the form piece1-piece2-piece3-piece4-yyyyMMdd-NNNN plus the extension.
    ''' </summary>
    Private Shared Function GetReportFileName(ByVal commandToExecute As String, ByRef todaysDate As Date, ByVal destination As String, ByVal outputPath As String, ByVal xslName As String, ByRef OutputType As String) As String
        Dim reportFileName As String
        Dim scrubbedCommandPieces As String() = commandToExecute.Split(";")
        Dim ReportVersionID As String = ""
        Dim outputFileExtension As String

        Select Case OutputType.ToUpper()
            Case "TEXT"
                outputFileExtension = ".txt"
            Case "EXCEL"
                outputFileExtension = ".xls"
            Case Else
                If xslName.ToUpper.Trim = "TEXT" Then
                    outputFileExtension = ".txt"
                    OutputType = "TEXT"
                Else
                    If destination = "OUTPUT" OrElse xslName.ToUpper.Trim = "EXCEL" Then
                        outputFileExtension = ".xls"
                        OutputType = "EXCEL"
                    Else
                        outputFileExtension = ".xml"
                    End If
                End If
        End Select

        ' At least two pieces pass this test, but pieces 2 to 4 are indexed too, so the command
        ' needs five or more pieces.
        If scrubbedCommandPieces.Length - 1 > 0 Then
            Do
                ' Server local time. It is re-read on each pass so the date part and the checked
                ' folder stay consistent.
                todaysDate = Now()
                ' Each pass calls Com_ReportCount again, and the loop ends only once that count
                ' yields a name not already present in Destination\yyyyMMdd. With count 7, for
                ' example, the name ends -0007 before the extension.
                reportFileName = scrubbedCommandPieces(1).Trim().Replace("'", "") & "-" & scrubbedCommandPieces(2).Trim().Replace("'", "") & "-" & scrubbedCommandPieces(3).Trim().Replace("'", "") & "-" & scrubbedCommandPieces(4).Trim().Replace("'", "") & "-" & DetermineFileNameAttach(scrubbedCommandPieces(1).Trim().Replace("'", ""), todaysDate, ReportVersionID) & outputFileExtension
            Loop While (File.Exists(outputPath & destination & "\" & DetermineSubFolderLocation(todaysDate) & "\" & reportFileName))
        Else
            reportFileName = ""
        End If

        Return reportFileName
    End Function

    Private Shared Function GetSimulatedReportFileName(ByVal p_ReportID As String, ByRef todaysDate As Date, ByVal destination As String, ByVal outputPath As String, ByVal xslName As String) As String
        Dim reportFileName As String
        Dim ReportVersionID As String = ""
        Dim outputFileExtension As String

        ' No explicit output type applies here, only the stylesheet name: TEXT gives .txt,
        ' anything else .xml.
        If xslName.ToUpper.Trim = "TEXT" Then
            outputFileExtension = ".txt"
        Else
            outputFileExtension = ".xml"
        End If

        ' A blank report ID gives an empty name without querying the report count.
        If p_ReportID.Trim().Length > 0 Then
            Do
                todaysDate = Now()
                reportFileName = p_ReportID.Trim() & "-" & DetermineFileNameAttach(p_ReportID.Trim(), todaysDate, ReportVersionID) & outputFileExtension
            Loop While (File.Exists(outputPath & destination & "\" & DetermineSubFolderLocation(todaysDate) & "\" & reportFileName))
        Else
            reportFileName = ""
        End If

        Return reportFileName
    End Function

#End Region

#Region "********** Method to Build SQL Statement from parameter list **********"

    Private Shared Function BuildSQLStatement(ByVal commandToExecute As String, ByVal fileName As String, ByVal parameters As SqlParameterCollection) As String

        Dim scrubbedCommandPieces As String() = commandToExecute.Split(";")
        ' Quotes are removed and any ] is doubled inside the brackets, so Rpt]X becomes [Rpt]]X].
        Dim SQL As New System.Text.StringBuilder("exec [" & scrubbedCommandPieces(0).Replace("'", "").Trim().Replace("]", "]]") & "] ")
        Dim i As Int32
        Dim piece As String

        ' Each piece goes as parameter @P1, @P2...: a quoted piece ('O''Neil') as its text
        ' (O'Neil), any other (12) as written.
        For i = 1 To scrubbedCommandPieces.Length - 1
            piece = scrubbedCommandPieces(i).Trim()
            ' A sixth piece (index 5) mentioning .xml is replaced by the generated file name, so
            ' the procedure receives the name the report is saved under.
            If i = 5 AndAlso piece.Contains(".xml") Then
                parameters.AddWithValue("@P" & i, fileName)
            ElseIf piece.Length > 1 AndAlso piece.StartsWith("'") AndAlso piece.EndsWith("'") Then
                parameters.AddWithValue("@P" & i, piece.Substring(1, piece.Length - 2).Replace("''", "'"))
            Else
                parameters.AddWithValue("@P" & i, piece)
            End If
            SQL.Append("@P" & i & ", ")
        Next

        ' Drops the trailing comma and space, so two pieces after the name give exec [Rpt] @P1,
        ' @P2.
        SQL.Remove(SQL.Length - 2, 2)

        Return SQL.ToString()
    End Function

#End Region

#Region "********** Generate Data from stored Procedure - Output Configuration Methods **********"

    ''' <summary>
    ''' Writes the first column of each row of the table named Table, the default name Fill gives
    ''' the first result set, one line per row.
    ''' </summary>
    Private Shared Sub WriteDataSetToTextFile(ByVal fileName As String, ByRef ds As DataSet)
        Dim xmlFileStream As FileStream = New FileStream(fileName, FileMode.Create)
        Dim xmlStreamWriter As StreamWriter = New StreamWriter(xmlFileStream)

        For Each textRow As DataRow In ds.Tables("Table").Rows
            xmlStreamWriter.WriteLine(textRow(0))
        Next

        xmlStreamWriter.Close()
    End Sub
    ''' <summary>
    ''' Writes the first table as spreadsheet XML: a styles block, one Worksheet per block of rows,
    ''' a bold header row, then one row per data row. Every cell is typed String, and the style
    ''' carries the number or date format. On any error an Exception line is appended, the exception
    ''' is rethrown and the Finally closes the file.
    ''' </summary>
    Private Shared Sub WriteDataSetToExcelFile(ByVal fileName As String, ByRef ds As DataSet)
        Dim xmlFileStream As FileStream
        Dim xmlStreamWriter As StreamWriter

        xmlFileStream = New FileStream(fileName, FileMode.Create)
        xmlStreamWriter = New StreamWriter(xmlFileStream)

        Try

            Dim strBuilder As New System.Text.StringBuilder(1330)

            ' Chr(60), Chr(34), Chr(63) and Chr(62) are the characters <, ", ? and >, so this line
            ' is the XML declaration.
            strBuilder.Append(Chr(60) + "?xml version=" + Chr(34) + "1.0" + Chr(34) + Chr(63) + Chr(62) + vbCrLf)
            strBuilder.Append(" " + Chr(60) + "ss:Workbook xmlns:ss=" + Chr(34) + "urn:schemas-microsoft-com:office:spreadsheet" + Chr(34) + Chr(62))
            strBuilder.Append("  <ss:Styles>" + vbCrLf)
            strBuilder.Append("   <ss:Style ss:ID=" + Chr(34) + "Default" + Chr(34) + " ss:Name=" + Chr(34) + "Normal" + Chr(34) + Chr(62) + vbCrLf)
            strBuilder.Append("    <ss:Font ss:Size=" + Chr(34) + "10" + Chr(34) + " ss:FontName=" + Chr(34) + "TimesNewRoman" + Chr(34) + " ss:Bold=" + Chr(34) + "0" + Chr(34) + "/>" + vbCrLf)
            strBuilder.Append("   </ss:Style>" + vbCrLf)
            strBuilder.Append("   <ss:Style ss:ID=" + Chr(34) + "BoldColumn" + Chr(34) + Chr(62) + vbCrLf)
            strBuilder.Append("    <ss:Font ss:Size=" + Chr(34) + "10" + Chr(34) + " ss:FontName=" + Chr(34) + "TimesNewRoman" + Chr(34) + " ss:Bold=" + Chr(34) + "1" + Chr(34) + "/>" + vbCrLf)
            strBuilder.Append("   </ss:Style>" + vbCrLf)
            strBuilder.Append("   <ss:Style ss:ID=" + Chr(34) + "StringLiteral" + Chr(34) + Chr(62) + vbCrLf)
            strBuilder.Append("    <ss:Font ss:Size=" + Chr(34) + "10" + Chr(34) + " ss:FontName=" + Chr(34) + "TimesNewRoman" + Chr(34) + " ss:Bold=" + Chr(34) + "0" + Chr(34) + "/>" + vbCrLf)
            strBuilder.Append("    <ss:NumberFormat ss:Format=" + Chr(34) + "@" + Chr(34) + "/>" + vbCrLf)
            strBuilder.Append("   </ss:Style>" + vbCrLf)
            strBuilder.Append("   <ss:Style ss:ID=" + Chr(34) + "Decimal" + Chr(34) + Chr(62) + vbCrLf)
            strBuilder.Append("    <ss:Font ss:Size=" + Chr(34) + "10" + Chr(34) + " ss:FontName=" + Chr(34) + "TimesNewRoman" + Chr(34) + " ss:Bold=" + Chr(34) + "0" + Chr(34) + "/>" + vbCrLf)
            strBuilder.Append("    <ss:NumberFormat ss:Format=" + Chr(34) + "0.0000" + Chr(34) + "/>" + vbCrLf)
            strBuilder.Append("   </ss:Style>" + vbCrLf)
            strBuilder.Append("   <ss:Style ss:ID=" + Chr(34) + "Integer" + Chr(34) + Chr(62) + vbCrLf)
            strBuilder.Append("    <ss:Font ss:Size=" + Chr(34) + "10" + Chr(34) + " ss:FontName=" + Chr(34) + "TimesNewRoman" + Chr(34) + " ss:Bold=" + Chr(34) + "0" + Chr(34) + "/>" + vbCrLf)
            strBuilder.Append("    <ss:NumberFormat ss:Format=" + Chr(34) + "0" + Chr(34) + "/>" + vbCrLf)
            strBuilder.Append("   </ss:Style>" + vbCrLf)
            strBuilder.Append("   <ss:Style ss:ID=" + Chr(34) + "DateLiteral" + Chr(34) + Chr(62) + vbCrLf)
            strBuilder.Append("    <ss:Font ss:Size=" + Chr(34) + "10" + Chr(34) + " ss:FontName=" + Chr(34) + "TimesNewRoman" + Chr(34) + " ss:Bold=" + Chr(34) + "0" + Chr(34) + "/>" + vbCrLf)
            strBuilder.Append("    <ss:NumberFormat ss:Format=" + Chr(34) + "mm/dd/yyyy;@" + Chr(34) + "/>" + vbCrLf)
            strBuilder.Append("   </ss:Style>" + vbCrLf)
            strBuilder.Append("  </ss:Styles>" + vbCrLf)

            ' The closing workbook tag is written after the last worksheet.
            Dim strBuilder2 As New System.Text.StringBuilder(1330)
            strBuilder2.Append(" </ss:Workbook>")

            Dim rowcount As Integer = 0
            Dim sheetcount As Integer = 1

            'Write the first sheet tag to the excel file.
            xmlStreamWriter.WriteLine(strBuilder.ToString())
            xmlStreamWriter.WriteLine("  <ss:Worksheet ss:Name=" & Chr(34) & "Sheet" & sheetcount & Chr(34) + Chr(62))
            xmlStreamWriter.WriteLine("   <ss:Table>")

            'Write the column headers to the excel file.
            For Each column As DataColumn In ds.Tables(0).Columns
                ' Width is seven units per character of the column name plus five, with a floor of
                ' 75. A 12-character name gives 89, while an 8-character name gives 61, which
                ' rises to 75.
                If ((column.ColumnName.Length * 7) + 5) >= 75 Then
                    xmlStreamWriter.WriteLine("<ss:Column ss:AutoFitWidth=" & Chr(34) & "0" & Chr(34) & " ss:Width=" & Chr(34) & ((column.ColumnName.Length * 7) + 5).ToString() & Chr(34) & "/>")
                Else
                    xmlStreamWriter.WriteLine("<ss:Column ss:AutoFitWidth=" & Chr(34) & "0" & Chr(34) & " ss:Width=" & Chr(34) & "75" & Chr(34) & "/>")
                End If
            Next

            xmlStreamWriter.WriteLine("    <ss:Row>")

            ' Column names go into the header row without escaping, so they are written as they
            ' come from the result set.
            For Each column As DataColumn In ds.Tables(0).Columns
                xmlStreamWriter.WriteLine("     <ss:Cell ss:StyleID=" + Chr(34) + "BoldColumn" + Chr(34) + Chr(62))
                xmlStreamWriter.WriteLine("      <ss:Data ss:Type=" + Chr(34) + "String" + Chr(34) + Chr(62))
                xmlStreamWriter.WriteLine("       " + column.ColumnName)
                xmlStreamWriter.WriteLine("      </ss:Data>")
                xmlStreamWriter.WriteLine("     </ss:Cell>")
            Next

            xmlStreamWriter.WriteLine("    </ss:Row>")

            For Each row As DataRow In ds.Tables(0).Rows

                ' The count is raised before the test. Sheet1 therefore holds the header plus
                ' 63999 data rows, and each later sheet holds up to 64000 rows without a header.
                rowcount = rowcount + 1 ' if greater than 64000 rows access issues arise so new sheets have to be created.
                If rowcount = 64000 Then
                    'Set the rowcount to 0
                    'Increment the sheet number
                    'write the closing table and worksheet tag to the excel file.
                    'Create a new sheet.
                    rowcount = 0
                    sheetcount = sheetcount + 1
                    xmlStreamWriter.WriteLine("   </ss:Table>")
                    xmlStreamWriter.WriteLine("  </ss:Worksheet>")
                    xmlStreamWriter.WriteLine("  <ss:Worksheet ss:Name=" & Chr(34) & "Sheet" & sheetcount & Chr(34) + Chr(62))
                    xmlStreamWriter.WriteLine("   <ss:Table>")

                End If

                xmlStreamWriter.WriteLine("    <ss:Row>")

                For Each column As DataColumn In ds.Tables(0).Columns

                    ' The runtime type of the value decides the cell style. A null cell is DBNull,
                    ' and any type without a case, for example a byte array, ends the file with an
                    ' exception.
                    Dim ColumnDataType As Type = row(column).GetType
                    Select Case ColumnDataType.ToString.ToUpper
                        Case "System.String".ToUpper
                            Dim stringContents As String

                            stringContents = row(column).ToString
                            stringContents = stringContents.Trim()
                            ' Ampersands are escaped first so the & inside the later &gt; and &lt;
                            ' entities is not escaped again.
                            stringContents = stringContents.Replace("&", "&amp;")
                            stringContents = stringContents.Replace(">", "&gt;")
                            stringContents = stringContents.Replace("<", "&lt;")

                            xmlStreamWriter.WriteLine("     <ss:Cell ss:StyleID=" + Chr(34) + "StringLiteral" + Chr(34) + Chr(62))
                            xmlStreamWriter.WriteLine("      <ss:Data ss:Type=" + Chr(34) + "String" + Chr(34) + Chr(62))
                            xmlStreamWriter.WriteLine("       " + stringContents)
                            xmlStreamWriter.WriteLine("      </ss:Data>")
                            xmlStreamWriter.WriteLine("     </ss:Cell>")

                        Case "System.DateTime".ToUpper
                            Dim thisDate As DateTime

                            thisDate = DirectCast(row(column), DateTime)
                            Dim stringContents As String = ""
                            ' Builds yyyy-MM-ddTHH:mm:ss.000 with zero padding, so 9:05:03 becomes
                            ' 09:05:03. Fractions of a second are dropped.
                            stringContents = thisDate.Year.ToString() & "-" & If(thisDate.Month >= 10, thisDate.Month.ToString(), "0" & thisDate.Month.ToString()) & "-" & If(thisDate.Day >= 10, thisDate.Day.ToString(), "0" & thisDate.Day.ToString()) & "T" & If(thisDate.Hour >= 10, thisDate.Hour.ToString(), "0" & thisDate.Hour.ToString()) & ":" & If(thisDate.Minute >= 10, thisDate.Minute.ToString(), "0" & thisDate.Minute.ToString()) & ":" & If(thisDate.Second >= 10, thisDate.Second.ToString(), "0" & thisDate.Second.ToString()) & ".000"

                            xmlStreamWriter.WriteLine("     <ss:Cell ss:StyleID=" + Chr(34) + "DateLiteral" + Chr(34) + Chr(62))
                            xmlStreamWriter.WriteLine("      <ss:Data ss:Type=" + Chr(34) + "String" + Chr(34) + Chr(62))
                            xmlStreamWriter.WriteLine("       " + stringContents)
                            xmlStreamWriter.WriteLine("      </ss:Data>")
                            xmlStreamWriter.WriteLine("     </ss:Cell>")

                        Case "System.Boolean".ToUpper
                            xmlStreamWriter.WriteLine("     <ss:Cell ss:StyleID=" + Chr(34) + "StringLiteral" + Chr(34) + Chr(62))
                            xmlStreamWriter.WriteLine("      <ss:Data ss:Type=" + Chr(34) + "String" + Chr(34) + Chr(62))
                            xmlStreamWriter.WriteLine("       " + row(column).ToString())
                            xmlStreamWriter.Write("          </ss:Data>")
                            xmlStreamWriter.WriteLine("     </ss:Cell>")

                        Case "System.Int16".ToUpper, "System.Int32".ToUpper, "System.Int64".ToUpper, "System.Byte".ToUpper
                            xmlStreamWriter.WriteLine("     <ss:Cell ss:StyleID=" + Chr(34) + "Integer" + Chr(34) + Chr(62))
                            xmlStreamWriter.WriteLine("      <ss:Data ss:Type=" + Chr(34) + "String" + Chr(34) + Chr(62))
                            xmlStreamWriter.WriteLine("       " + row(column).ToString())
                            xmlStreamWriter.WriteLine("      </ss:Data>")
                            xmlStreamWriter.WriteLine("     </ss:Cell>")

                        Case "System.Decimal".ToUpper, "System.Double".ToUpper
                            xmlStreamWriter.WriteLine("     <ss:Cell ss:StyleID=" + Chr(34) + "Decimal" + Chr(34) + Chr(62))
                            xmlStreamWriter.WriteLine("      <ss:Data ss:Type=" + Chr(34) + "String" + Chr(34) + Chr(62))
                            xmlStreamWriter.WriteLine("       " + row(column).ToString())
                            xmlStreamWriter.WriteLine("      </ss:Data>")
                            xmlStreamWriter.WriteLine("     </ss:Cell>")
                        Case "System.DBNull".ToUpper
                            xmlStreamWriter.WriteLine("     <ss:Cell ss:StyleID=" + Chr(34) + "StringLiteral" + Chr(34) + Chr(62))
                            xmlStreamWriter.WriteLine("      <ss:Data ss:Type=" + Chr(34) + "String" + Chr(34) + Chr(62))
                            xmlStreamWriter.WriteLine("")
                            xmlStreamWriter.WriteLine("      </ss:Data>")
                            xmlStreamWriter.WriteLine("     </ss:Cell>")

                        Case Else
                            Throw New Exception(ColumnDataType.ToString() + " not handled.")
                    End Select
                Next
                xmlStreamWriter.WriteLine("    </ss:Row>")
            Next

            xmlStreamWriter.WriteLine("   </ss:Table>")
            xmlStreamWriter.WriteLine(" </ss:Worksheet>")
            xmlStreamWriter.WriteLine(strBuilder2.ToString())
        Catch exc As Exception
            xmlStreamWriter.WriteLine("Exception: " + exc.Message)
            Throw
        Finally
            xmlStreamWriter.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes a stylesheet processing instruction, an outer DataSet element, then the DataSet with
    ''' its inline schema. The resulting /DataSet/NewDataSet/... layout is what UpdateReportADC's
    ''' XPath expects. A Nothing DataSet writes nothing.
    ''' </summary>
    Private Shared Sub WriteDataSetToXMLWithXSL(ByVal XMLFileName As String, ByVal XSLFileName As String, ByRef ds As DataSet)
        Dim pipe As SqlPipe
        Dim xmlStreamWriter As StreamWriter

        If Not ds Is Nothing Then
            xmlStreamWriter = New StreamWriter(XMLFileName)
            With xmlStreamWriter
                Try
                    .WriteLine("<?xml-stylesheet type='text/xsl' href='" & XSLFileName & "'?>")
                    .WriteLine("<DataSet>")

                    ds.WriteXml(xmlStreamWriter, XmlWriteMode.WriteSchema)

                    .WriteLine("</DataSet>")
                    .Close()
                Catch ex As Exception
                    pipe = SqlContext.Pipe
                    pipe.Send(ex.Message)
                    Throw
                End Try
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same layout as WriteDataSetToXMLWithXSL but without the stylesheet line, for the output
    ''' destination case.
    ''' </summary>
    Private Shared Sub WriteDataSetToXML(ByVal XMLFileName As String, ByVal XSLFileName As String, ByRef ds As DataSet)
        Dim pipe As SqlPipe
        Dim xmlStreamWriter As StreamWriter

        If Not ds Is Nothing Then
            xmlStreamWriter = New StreamWriter(XMLFileName)
            With xmlStreamWriter
                Try

                    .WriteLine("<DataSet>")

                    ds.WriteXml(xmlStreamWriter, XmlWriteMode.WriteSchema)

                    .WriteLine("</DataSet>")
                    .Close()
                Catch ex As Exception
                    pipe = SqlContext.Pipe
                    pipe.Send(ex.Message)
                    Throw
                End Try
            End With
        End If
    End Sub

    Private Shared Sub XMLWriteSerializeWithXSL(ByVal XMLFileName As String, ByVal XSLFileName As String, ByRef xmlToWrite As SqlXml)
        Dim xmlStreamWriter As StreamWriter
        Dim xmlStreamReader As XmlReader
        Dim xml As XmlDocument

        'Set XmlReader and Streamwriter
        xmlStreamReader = xmlToWrite.CreateReader()

        ' Creating the writer truncates any existing file of that name before the XML is loaded.
        xmlStreamWriter = New StreamWriter(XMLFileName)


        'Load SqlXML into XmlDocument
        xml = New XmlDocument()
        ' The whole SqlXml value is loaded into memory so its OuterXml can be written after the
        ' processing instruction.
        xml.Load(xmlStreamReader)


        xmlStreamWriter.WriteLine("<?xml-stylesheet type='text/xsl' href='" & XSLFileName & "'?>")
        ' The document without an XML declaration, which may only stand before the style sheet line.
        xmlStreamWriter.Write(xml.OuterXml)

        'Close streams
        xmlStreamWriter.Close()
    End Sub


#End Region

#Region "********** Methods to Return Datafile Properties from ReportID **********"

    ''' <summary>
    ''' Returns EXCEL or TEXT when a parameter named OutputEXCEL or OutputText, in orderby order,
    ''' has Y in its matching command piece. Otherwise it returns XML, including after any query or
    ''' indexing failure.
    ''' </summary>
    Private Shared Function DetermineOutputType(ByVal scrubbedCommandPieces As String()) As String

        Dim reportID As String = scrubbedCommandPieces(1)

        Dim ds As New DataSet

        ' The report ID is placed inside the quoted literal after quotes were stripped by the
        ' caller.
        Dim cmd As New SqlCommand("Select Distinct ReportKeyID" & _
                                  " From ReportID" & _
                                  " Where ReportID = '" & reportID.Trim & "'")

        Dim da As New SqlDataAdapter(cmd)
        Dim ReportKeyID As Integer = 0
        cmd.Connection = New SqlConnection("context connection=true;")

        Try
            'Populate Dataset from XML Consumer
            da.Fill(ds)
            ' A report ID with no row makes Rows(0) throw, which the Catch turns into XML.
            ReportKeyID = Convert.ToInt32(ds.Tables(0).Rows(0).Item("ReportKeyID"))
        Catch ex As Exception
            Return "XML"
        End Try

        'XML is the default
        cmd.CommandText = "Select ParameterName From ReportIDParameters Where ReportKeyID = " & ReportKeyID.ToString() & " Order By orderby"

        Try
            Dim ParamName As String = "XML"
            Dim ParamCounter As Integer = 0
            Dim ParamHasData As Boolean = False

            'check if the parameter is equal to Y
            da.Fill(ds)

            For Each dr As DataRow In ds.Tables(0).Rows
                ParamName = Convert.ToString(dr("ParameterName"))
                ParamCounter = ParamCounter + 1
                ' For example, a parameter reaching counter 3 tests piece 7. A command too short
                ' for that index throws and falls to the XML default.
                If ParamName = "OutputEXCEL" AndAlso scrubbedCommandPieces(ParamCounter + 4).Trim = "Y" Then
                    Return "EXCEL"
                ElseIf ParamName = "OutputText" AndAlso scrubbedCommandPieces(ParamCounter + 4).Trim = "Y" Then
                    Return "TEXT"
                End If
            Next
        Catch ex As Exception

            Return "XML"
        End Try

        Return "XML"

    End Function

    ''' <summary>
    ''' Returns the StylesheetName for the report ID, or an empty string when the query fails or the
    ''' value is null. A report ID with no row makes Rows(0) throw to the caller.
    ''' </summary>
    Private Shared Function DetermineStyleSheetName(ByVal reportID As String) As String
        Dim commandToExecute As String
        Dim da As SqlDataAdapter
        Dim ds As New DataSet

        commandToExecute = "Select Distinct StylesheetName From ReportID Where ReportID = @ReportID"
        Dim cmd As New SqlCommand(commandToExecute)
        cmd.Parameters.AddWithValue("@ReportID", reportID.Trim)
        da = New SqlDataAdapter(cmd)
        cmd.Connection = New SqlConnection("context connection=true;")

        Try

            'Populate Dataset from XML Consumer
            da.Fill(ds)

            ' Already have successful run.
        Catch exc As Exception
            Return ""

        End Try

        Return ds.Tables(0).Rows(0).Item(0).ToString

    End Function

    ''' <summary>
    ''' Returns yyyyMMdd-NNNN, the date followed by the Com_ReportCount result zero-padded to four
    ''' digits: count 7 gives -0007, and 12345 stays 12345. On failure it returns the ERROR text,
    ''' which callers then embed in the file name.
    ''' </summary>
    Private Shared Function DetermineFileNameAttach(ByVal ReportID As String, ByVal todaysDate As Date, ByRef returnMessage As String) As String
        Dim commandToExecute As String
        Dim da As SqlDataAdapter
        Dim ds As DataSet
        Dim pipe As SqlPipe = SqlContext.Pipe
        Dim ReportCount As Integer
        ds = New DataSet()
        commandToExecute = "exec Com_ReportCount @ReportID"

        Dim cmd As New SqlCommand(commandToExecute)
        cmd.Parameters.AddWithValue("@ReportID", ReportID)
        da = New SqlDataAdapter(cmd)

        cmd.Connection = New SqlConnection("context connection=true;")
        cmd.CommandType = CommandType.Text

        Try

            'Populate Dataset from XML Consumer
            da.Fill(ds)

            ' Already have successful run.
        Catch exc As Exception
            pipe.Send(exc.Message)
            returnMessage = "ERROR: " & exc.Message
            Return returnMessage

        End Try

        ' The count procedure must return a ReportCount column in its first row.
        ReportCount = Convert.ToInt32(ds.Tables(0).Rows(0).Item("ReportCount"))


        'adding a "0" if the date months or days are less than 10
        Dim reportFileNameArray(4) As String

        reportFileNameArray(0) = todaysDate.Year.ToString().Trim

        reportFileNameArray(1) = CStr(IIf(todaysDate.Month.ToString().Length < 2, "0" & todaysDate.Month.ToString(), todaysDate.Month.ToString()))

        reportFileNameArray(2) = CStr(IIf(todaysDate.Day.ToString().Length < 2, "0" & todaysDate.Day.ToString(), todaysDate.Day.ToString()))

        reportFileNameArray(3) = "-"
        reportFileNameArray(4) = ReportCount.ToString.PadLeft(4, "0"c)

        Return String.Concat(reportFileNameArray)

    End Function

    ''' <summary>
    ''' Reads GeneratedReportPath and creates the folder when it is missing, so callers can build
    ''' dated subfolders below it.
    ''' </summary>
    Private Shared Function DetermineOutputLocation() As String
        Dim cmd As SqlCommand
        Dim da As SqlDataAdapter
        Dim ds As DataSet
        ds = New DataSet()
        Dim outputFolder As String = ""

        ' Get the output folder location from globalparameters.
        cmd = New SqlCommand("Select Value From GlobalParameters Where KeyField = 'GeneratedReportPath'")
        da = New SqlDataAdapter(cmd)
        cmd.Connection = New SqlConnection("context connection=true;")

        Try
            da.Fill(ds)
        Catch ex As Exception
            outputFolder = "C:\"
        End Try

        outputFolder = ds.Tables(0).Rows(0).Item(0).ToString

        ' Create absolute path to the file...make sure file will be stored in a new folder.
        If System.IO.Directory.Exists(outputFolder) = False Then
            System.IO.Directory.CreateDirectory(outputFolder)
        End If

        Return outputFolder
    End Function

    ''' <summary>
    ''' The value is used as a plain prefix for stylesheet file names, so it must end in a
    ''' backslash.
    ''' </summary>
    Private Shared Function DetermineStylesheetLocation() As String
        Dim cmd As SqlCommand
        Dim da As SqlDataAdapter
        Dim ds As DataSet
        ds = New DataSet()

        ' Get the output folder location from globalparameters.
        cmd = New SqlCommand("Select Value From GlobalParameters Where KeyField = 'StylesheetPath'")
        da = New SqlDataAdapter(cmd)
        Dim outputFolder As String = ""
        cmd.Connection = New SqlConnection("context connection=true;")

        Try
            da.Fill(ds)
        Catch ex As Exception
            outputFolder = "C:\"
        End Try

        outputFolder = ds.Tables(0).Rows(0).Item(0).ToString()

        Return outputFolder
    End Function


    ''' <summary>
    ''' Must stay identical to the inline yyyyMMdd code in UpdateReportADC, WriteReportToFile and
    ''' WriteSimulatedReportToFile. Otherwise the name-clash checks would look in a different folder
    ''' from the one written.
    ''' </summary>
    Private Shared Function DetermineSubFolderLocation(ByVal todaysDate As Date) As String

        'adding a "0" if the date months or days are less than 10
        Return todaysDate.Year.ToString().Trim & _
                        CStr(IIf(todaysDate.Month.ToString().Length < 2, "0" & todaysDate.Month.ToString(), todaysDate.Month.ToString())) & _
                        CStr(IIf(todaysDate.Day.ToString().Length < 2, "0" & todaysDate.Day.ToString(), todaysDate.Day.ToString()))
    End Function

#End Region


End Class
