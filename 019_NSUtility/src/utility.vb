' Shared helpers that reach the server by filling a ReportRequest with named input parameters plus
' an output parameter, passing it to Presentation.GetReport, then reading the output back by name
' or position. The path follows this pattern to look up global parameters, generate real or
' simulated reports, and record import runs. CopyXMLImportFile and CopyLogFile both go through
' CopyImportFile. It takes a file name and run type from DetermineFileName, looks up the import
' folder, copies the file there read-only, then reports the run with Com_ProcessRun. The remaining
' members convert flag text to and from Boolean, compute a fiscal year, and validate report
' parameter defaults with message boxes.
Imports NS_Presentation
Imports LSPresentation
Imports LSInterface
Imports System.Text
Imports System.IO
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Reflection

Public Class Utility
    Public Const CONTROLPADDING As Integer = 10
    Public Shared XMLDATE As String
    Public Shared APPLICATIONNAME As String = "MELBERIA"
    'Enum Declarations
    Enum SAMSUserResponse As Byte
        ExportXMLOnly = 1
        MoveHistoricalOnly = 2
        Both = 3
        CancelExecution = 4
    End Enum

    ''' <summary>
    ''' Members carry no explicit values, so they number from zero in declaration order; inserting
    ''' or reordering a member changes the number of every member after it.
    ''' </summary>
    Enum LogActionType
        ProcessStart
        ProcessEnd
        ProcessEndError
        SaveStart
        SaveEnd
        SaveEndError
        ReportStart
        ReportEnd
        ReportEndError
        LoadStart
        LoadEnd
        LoadEndError
        ClosingStart
        ClosingEnd
        ClosingEndError
        AfterFind
        AfterSave
        AttemptingSave
        BeforeSave
        BeginDelete
        BeginProcess
        Close
        ClosingOperationEnded
        ClosingOperationEndedWithErrors
        ClosingOperationStarted
        Complete
        COMPLETED
        Created
        Deleted
        EndDelete
        EndProcess
        ErrorOccurred
        [Exit]
        FormLoad
        FunctionCompletion
        FunctionExecution
        Inventory_CloseInventory
        Inventory_CloseInventoryCompleted
        Load
        LoadOperationEnded
        LoadOperationEndedWithErrors
        LoadOperationStarted
        LoadSuccessful
        MELBERIAAdminAction
        MELBERIABeginActivity
        MELBERIAEndActivity
        MenuClickAttempt
        MenuClickComplete
        MODIFY
        NewandUpdated
        PROCESS
        ProcessingOperationEnded
        ProcessingOperationEndedWithErrors
        ProcessingOperationStarted
        ProcessOKClick
        ReportEnded
        ReportEndedWithErrors
        ReportGenerateError
        ReportGenerateStart
        ReportGenerateSuccessful
        ReportStarted
        Save
        SaveComplete
        SaveFailed
        SaveOperationEnded
        SaveOperationEndedWithErrors
        SaveOperationStarted
        SaveSuccessful
        Search
        SearchReturn
        Start
    End Enum

    ''' <summary>
    ''' Inside a Structure, members declared with Dim are Public, so EPName and EPValues are
    ''' reachable from outside just like the constants.
    ''' </summary>
    Public Structure ExtendedProperty_Struct
        Public Const Key_PrimaryKeys As String = "PrimaryKeys"
        Public Const Key_ExtendedFields As String = "ExtendedFields"
        Public Const ExtendedField_HasErrors As String = "HasErrors"
        Public Const ExtendedField_ChangedByUserId As String = "ChangedByUserId"
        Dim EPName As String
        Dim EPValues() As String
    End Structure

    ''' <summary>
    ''' The ANSI entry point fills lpBuffer with the name followed by a null character and updates
    ''' nSize through ByRef.
    ''' </summary>
    Declare Ansi Function GetUserName Lib "advapi32.dll" Alias "GetUserNameA" (ByVal lpBuffer As String, ByRef nSize As Int32) As Int32
    'Return the UserID of the person who is logged on.
    Public Shared ReadOnly Property UserID() As String
        Get
            ' The name is read from a 50-character buffer of spaces and cut at the first null the
            ' API writes.
            Dim intRetVal As Integer
            Dim strBuffer As String = New String(" ", 50)
            Dim intLength As Integer = 50
            intRetVal = GetUserName(strBuffer, intLength)

            Return strBuffer.Substring(0, strBuffer.IndexOf(Chr(0)))
        End Get
    End Property
    ''' <summary>
    ''' Looks up the XMLExportPath global parameter, makes sure that folder exists, and then asks
    ''' the user for a file name with a save dialog. The result is the chosen full path, or an empty
    ''' string when the dialog is cancelled or anything inside the Try throws.
    ''' </summary>
    Public Shared Function GetXMLFilename(ByRef Presentation As NS_Presentation.Base, ByVal dsTxt As String) As String
        Dim GlobalParam As String = "XMLExportPath"
        Dim Dlg1 As New SaveFileDialog
        Dim mPath As String = ""

        Dim report As New ReportRequest("Get_GlobalParameter")
        With report
            'Change the procedure name
            .ProcedureName = "Get_GlobalParameter"
            'add parameters for the stored procedure
            .Parameters.Add("KeyField", GlobalParam)
            'add the return value field
            .Parameters.Add("Value", mPath, ParameterDirection.Output, 100)
        End With
        'Process the request and get the response from the server.
        Presentation.GetReport(report)
        ' Convert.ToString turns a null or DBNull output into an empty string.
        mPath = Convert.ToString(report.Parameters("Value").Value)

        Try
            ' The CreateDirectory call drops the path's last character, so the stored path is
            ' expected to end in a separator. An empty path makes Substring throw, and the Catch
            ' turns that into an empty result.
            If Not System.IO.Directory.Exists(mPath) Then
                System.IO.Directory.CreateDirectory(mPath.Substring(0, mPath.Length - 1))
            End If
            With Dlg1
                ' The filter, title and default name are built here; the dialog asks before
                ' overwriting and insists that the folder exists.
                .Filter = "DP" & dsTxt & " Dataset (*.xml)|*.xml|All Files (*.*)|*.*"
                .Title = "Name of the " & dsTxt & " XML Datasetset"
                .InitialDirectory = mPath
                .FileName = "ICR YK1 435.xml"
                .OverwritePrompt = True
                .CheckPathExists = True
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    GetXMLFilename = .FileName
                Else
                    GetXMLFilename = ""
                End If
            End With
        Catch ex As Exception
            GetXMLFilename = ""
        End Try
    End Function
    ''' <summary>
    ''' Looks up the value stored under pKeyField, which is returned through an output parameter of
    ''' up to 100 characters; a null value comes back as an empty string.
    ''' </summary>
    Public Shared Function GetGlobalParameter(ByRef Presentation As NS_Presentation.Base, ByVal pKeyField As String) As String
        Dim report As New ReportRequest("Get_GlobalParameter")
        Dim mPath As String = ""
        With report
            .ProcedureName = "Get_GlobalParameter"
            .Parameters.Add("KeyField", pKeyField)
            .Parameters.Add("Value", mPath, ParameterDirection.Output, 100)
        End With
        Presentation.GetReport(report)
        Return Convert.ToString(report.Parameters("Value").Value)
    End Function
    ' SaveBlankReport carries the user's choice whether to save a copy of the report with or
    ' without parameters.
    ''' <summary>
    ''' Generate A pdf or rtf Report  
    ''' </summary>
    ''' <param name="Presentation">Report Manager</param>
    ''' <param name="pParameters"></param>
    ''' <param name="pProcedureName"></param>
    ''' <param name="ReceiverID"></param>
    ''' <param name="ReceiverRIS"></param>
    ''' <param name="pDestination"></param> 
    ''' <returns></returns>
    Public Shared Function GenerateReport _
    (ByRef Presentation As NS_Presentation.Base, _
     ByVal pParameters As Parameter.Collection, _
     ByVal pProcedureName As String, _
     ByVal ReceiverID As Integer, _
     ByVal ReceiverRIS As String, _
     ByVal SaveBlankReport As String, _
     ByVal pDestination As String) As String

        'Use the compound file name for the report generation
        Dim commandStr As New System.Text.StringBuilder(pProcedureName)
        ' Filled from the server's output parameter of up to 4000 characters; the empty value only
        ' seeds the parameter.
        Dim returnMessage As String = ""
        'Add the parameter string to the string builder
        For Each p As Parameter.Obj In pParameters
            commandStr.Append("; ")
            SELECT CASE TypeName(p.Value)          
                CASE "String"
                    ' Strings are trimmed, quoted and have single quotes doubled. For
                    ' example, "O'Neil" and 12 become "Proc; 'O''Neil'; 12".
                    commandStr.Append("'" & CStr(p.Value).Trim.Replace("'", "''") & "'")
                CASE "Date"
                    ' Dates are quoted and written as yyyy-MM-ddTHH:mm:ss, whatever the culture.
                    commandStr.Append("'" & CDate(p.Value).ToString("yyyy-MM-ddTHH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "'")
                CASE ELSE
                ' Numbers and other non-string, non-date values go in unquoted through their
                ' ToString; a Nothing value adds nothing after its separator.
                commandStr.Append(p.Value)
            END SELECT
        Next

        Dim request As New ReportRequest("ReportGenerator")
        With request
            .Parameters.Add("commandToExecute", commandStr.ToString) 
            .Parameters.Add("ReceiverID", ReceiverID)
            .Parameters.Add("ReceiverRIS", ReceiverRIS)
            .Parameters.Add("reportDestination", pDestination)
            ' The batch number is always sent as an empty string from here.
            .Parameters.Add("BatchNumber", "")
            .Parameters.Add("SaveBlankReport", SaveBlankReport)
            .Parameters.Add("returnMessage", returnMessage, ParameterDirection.Output, 4000)
        End With
        Presentation.GetReport(request)
        ' The message is read by parameter name after GetReport has filled the request.
        returnMessage = request.Parameters("returnMessage").Value
        Return returnMessage
    End Function
    ''' <summary>
    ''' Sends a report ID, an XML document and a destination to the simulated report generator, and
    ''' returns the message that the server writes back.
    ''' </summary>
    Public Shared Function GenerateSimulatedReport(ByRef Presentation As NS_Presentation.Base, ByVal pReportID As String, ByVal pXmlDoc As SqlTypes.SqlXml, ByVal pReportDest As String) As String
        Dim returnMessage As String = ""
        Dim request As New LSInterface.ReportRequest("SimulatedReportGenerator")
        'Add parameters to report request
        With request
            .Parameters.Add("p_ReportID", pReportID)
            .Parameters.Add("p_xmlDoc", pXmlDoc)
            .Parameters.Add("p_ReportDestination", pReportDest)
            .Parameters.Add("p_returnMessage", returnMessage, ParameterDirection.Output, 4000)
        End With
        'Execute the report using the presentation layer object (parent form)
        Presentation.GetReport(request)

        ' Index 3 is the fourth parameter added above, p_returnMessage, so the order of the Add
        ' calls must be kept.
        returnMessage = CStr(request.Parameters(3).Value)
        Return returnMessage
    End Function


    ''' <summary>
    ''' Writes the one-letter form that ConvertToBoolean reads back as True or False.
    ''' </summary>
    Public Shared Function ConvertBooleanToString(ByVal Value As Boolean) As String
        If Value Then
            Return "T"
        Else
            Return "F"
        End If
    End Function

    ''' <summary>
    ''' The test ignores case and looks only at the first character. "true", "Yes" and "t" give
    ''' True, while ".T.", an empty string or Nothing give False, because their text does not start
    ''' with T or Y.
    ''' </summary>
    Public Shared Function ConvertToBoolean(ByVal Value As Object) As Boolean
        'NorvaTro UI uses 'T' to represent a logical 'TRUE' value while VO/Clipper
        'uses .T. to represent TRUE.

        If Convert.ToString(Value).ToUpper.StartsWith("T") Then
            Return True
        ElseIf Convert.ToString(Value).ToUpper.StartsWith("Y") Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Builds the name as prefix, then year, two-digit month and day of pWorkDate, then two-digit
    ''' hour, minute and second of the current clock, then run number and extension. For module "T",
    ''' run 12, a work date on the 5th of March and a clock of 9:04:07, the result is "TR" + year +
    ''' "0305" + "090407" + "12" + extension.
    ''' </summary>
    Public Shared Function DetermineFileName(ByVal pModuleType As String, ByVal pRunNumber As Integer, ByVal pWorkDate As Date, ByVal fileExtension As String, ByRef runType As String) As String
        'This function will set up the file name to be used for both the XML Import to the licensee
        'database and the error log file created during validation.
        Dim pNow As Date = Now()
        Dim pPrefix As String = ""

        ' An unrecognised module type leaves the prefix empty and runType as the caller passed it.
        Select Case UCase(pModuleType)
            Case "I", "INVENTORY"
                pPrefix = "INV"
                runType = "I"
            Case "M", "MATERIALBALANCE"
                pPrefix = "MB"
                runType = "M"
            Case "T", "TRANSACTION"
                pPrefix = "TR"
                runType = "T"
        End Select

        Return pPrefix.Trim & pWorkDate.Year.ToString.Trim & IIf(pWorkDate.Month.ToString.Length < 2, "0" & pWorkDate.Month.ToString, pWorkDate.Month.ToString) & IIf(pWorkDate.Day.ToString.Length < 2, "0" & pWorkDate.Day.ToString, pWorkDate.Day.ToString) & IIf(pNow.Hour.ToString.Length < 2, "0" & pNow.Hour.ToString, pNow.Hour.ToString) & IIf(pNow.Minute.ToString.Length < 2, "0" & pNow.Minute.ToString, pNow.Minute.ToString) & IIf(pNow.Second.ToString.Length < 2, "0" & pNow.Second.ToString, pNow.Second.ToString) & pRunNumber.ToString.Trim & fileExtension
    End Function
    ''' <summary>
    ''' Files the source as an .xml import; on return pMsg is empty after success or holds the
    ''' exception message after a failure.
    ''' </summary>
    Public Shared Sub CopyXMLImportFile(ByRef Presentation As NS_Presentation.Base, ByVal pModuleType As String, ByVal pDefaultPath As String, ByVal pSourceFileName As String, ByVal pRunNumber As Integer, ByVal pWorkDate As Date, ByRef pMsg As String)
        CopyImportFile(Presentation, pModuleType, pDefaultPath, pSourceFileName, pRunNumber, pWorkDate, pMsg, ".xml")
    End Sub
    ''' <summary>
    ''' Same as CopyXMLImportFile, but the copy gets a .log extension.
    ''' </summary>
    Public Shared Sub CopyLogFile(ByRef Presentation As NS_Presentation.Base, ByVal pModuleType As String, ByVal pDefaultPath As String, ByVal pSourceFileName As String, ByVal pRunNumber As Integer, ByVal pWorkDate As Date, ByRef pMsg As String)
        CopyImportFile(Presentation, pModuleType, pDefaultPath, pSourceFileName, pRunNumber, pWorkDate, pMsg, ".log")
    End Sub
    ''' <summary>
    ''' The steps run in order: name the file, find the folder, copy, mark read-only, record the
    ''' run. The run is recorded only if the copy succeeded.
    ''' </summary>
    Private Shared Sub CopyImportFile(ByRef Presentation As NS_Presentation.Base, ByVal pModuleType As String, ByVal pDefaultPath As String, ByVal pSourceFileName As String, ByVal pRunNumber As Integer, ByVal pWorkDate As Date, ByRef pMsg As String, ByVal fileExtension As String)
        Dim GlobalParam As String = "XMLImportPath"
        Dim strImportPath As String = ""
        Dim runType As String = ""
        Dim strImportFilename As String = ""
        strImportFilename = DetermineFileName(pModuleType, pRunNumber, pWorkDate, fileExtension, runType)

        Dim report As New ReportRequest("Get_GlobalParameter")
        With report
            'Change the procedure name
            .ProcedureName = "Get_GlobalParameter"
            'add parameters for the stored procedure
            .Parameters.Add("KeyField", GlobalParam)
            'add the return value field
            .Parameters.Add("Value", strImportPath, ParameterDirection.Output, 100)
        End With
        'Process the request and get the response from the server.
        Presentation.GetReport(report)
        ' The parameter lookup runs outside the Try, so a failure here reaches the caller instead
        ' of pMsg.
        strImportPath = Convert.ToString(report.Parameters("Value").Value)

        ' With no stored path, the caller's default is used with a separator added, which the
        ' Substring below then trims off again.
        If strImportPath = "" Then strImportPath = pDefaultPath & "\"

        Try
            If Not System.IO.Directory.Exists(strImportPath) Then
                System.IO.Directory.CreateDirectory(strImportPath.Substring(0, strImportPath.Length - 1))
            End If
            ' The copy overwrites any same-named file, and the timestamp in the name separates
            ' runs made in different seconds.
            File.Copy(pSourceFileName, strImportPath & strImportFilename, True)
            File.SetAttributes(strImportPath & strImportFilename, IO.FileAttributes.ReadOnly)

            ' Records the run number, work date, run type from DetermineFileName, and the name
            ' under which the file was stored.
            Dim r As New LSInterface.ReportRequest("Com_ProcessRun")
            With r
                .ProcedureName = "Com_ProcessRun"
                .Parameters.Add("RunNumber", pRunNumber)
                .Parameters.Add("WorkDate", pWorkDate)
                .Parameters.Add("RunType", runType)
                .Parameters.Add("XMLImportFile", strImportFilename)
            End With

            Presentation.GetReport(r)
            pMsg = ""
        Catch ex As Exception
            pMsg = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' The fiscal year changes on the first of October. A date in September of year Y gives Y, and
    ''' October 1 of Y gives Y + 1. Any date before 1977 gives 1977.
    ''' </summary>
    Public Shared Function GetFiscalYear(ByVal pDate As Date) As Integer
        Dim pYear As Integer = pDate.Year

        If pYear >= 1977 Then
            If pDate < New Date(pYear, 10, 1) Then
                GetFiscalYear = pYear
            Else
                GetFiscalYear = pYear + 1
            End If
        Else
            GetFiscalYear = 1977
        End If

    End Function

    ''' <summary>
    ''' Returns 0 after putting a usable value in pParamVal, or -1 after telling the user why the
    ''' report should not run. For an unrecognised data type, pParamVal is left untouched and 0 is
    ''' returned.
    ''' </summary>
    Public Shared Function GetReportParameterValue(ByVal pDataType As String, ByVal pDefaultValue As String, ByVal pParameterName As String, ByVal pParameterRequired As Boolean, ByRef pParamVal As Object, ByRef pAllowRunWithoutRequiredParameter As Boolean) As Integer

        ' A required parameter with a blank default stops the run unless running without it is
        ' allowed and the user answers Yes. If the user goes on, the blank value is converted by
        ' type below.
        If pParameterRequired Then
            If pDefaultValue.Trim = "" Then
                If pAllowRunWithoutRequiredParameter Then
                    Dim pMsg As MsgBoxResult = MsgBox(pParameterName.Trim & " is a required parameter for this report." & Chr(13) & _
                                 "Do you want to continue without entering a value for " & pParameterName.Trim, MsgBoxStyle.YesNo, "Missing Parameter")
                    If pMsg = MsgBoxResult.No Then
                        Return -1
                    End If
                Else
                    MsgBox(pParameterName.Trim & " is a required parameter for this report.", MsgBoxStyle.OkOnly, "Missing Parameter")
                    Return -1
                End If
            End If
        End If

        Select Case pDataType.Trim.ToUpper
            Case "D"
                Try
                    ' The blank date mask, "*" and an empty value all stand for no date and become
                    ' January 1 of 1900.
                    If pDefaultValue.Trim <> "{  /  /    }" And pDefaultValue.Trim <> "*" And pDefaultValue.Trim <> "" Then
                        ' The Date, not the text, is passed on, so it is sent in one format
                        ' whatever the culture.
                        pParamVal = Convert.ToDateTime(pDefaultValue.Trim)
                    Else
                        pParamVal = CDate("01/01/1900")
                    End If
                Catch ex As System.FormatException
                    ' Unreadable date text stops the run, while any other error quietly falls back
                    ' to the 1900 date.
                    MsgBox(pDefaultValue.Trim & " is not a valid date for parameter " & pParameterName, MsgBoxStyle.OkOnly, "Invalid Date")
                    Return -1
                Catch ex As Exception
                    pParamVal = CDate("01/01/1900")
                End Try

            Case "L"
                ' The comparison is case-sensitive, so "y" or ".t." become "N".
                If pDefaultValue.Trim = "Y" Or pDefaultValue.Trim = ".T." Then
                    pParamVal = "Y"
                Else
                    pParamVal = "N"
                End If
            Case "C"
                pParamVal = pDefaultValue.Trim
            Case "N"
                Try
                    If pDefaultValue.Trim = "" Then
                        ' An empty numeric value becomes the Integer 0, but a non-empty one stays
                        ' as trimmed text.
                        pParamVal = 0
                    Else
                        ' The value is only checked as an Int32 and is kept as text. A value too
                        ' large for Int32 is reported as not a valid number.
                        Dim pNum As Integer = Convert.ToInt32(pDefaultValue.Trim)
                        pParamVal = pDefaultValue.Trim
                    End If
                Catch ex As System.Exception When TypeOf ex Is System.FormatException OrElse TypeOf ex Is System.OverflowException
                    MsgBox(pDefaultValue.Trim & " is not a valid number for parameter " & pParameterName, MsgBoxStyle.OkOnly, "Invalid Number")
                    Return -1
                End Try
        End Select

        Return 0

    End Function


End Class
