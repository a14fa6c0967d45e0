' Builds a report-request form. The constructor loads the definition for one report ID and that
' report's parameter rows into a grid, then fills the level, frequency, responsible-RIS, class and
' destination combos. When the user produces the report, ProduceReport_Click collects a fixed
' header block followed by one value per grid row: report ID, level, RIS, frequency, a file-name
' slot and, for SAMS, class. It reformats list parameters for two specific reports and hands the
' array to PersistFiles. PersistFiles maps the array positions to named request parameters, calls
' GenerateReport, and shows or opens the result. ReportIDs is filtered to a single report and its
' element 0 is read throughout, so InitGrid must run before the other members use it.
Imports CALVALIO.TR
Imports CyviLio
Imports CyviLio.CyviLio
Imports NS_Transaction.Transaction
Imports NS_Interface
Imports NS_Communications.Enums
Imports NS_Utility.Utility


Public Class ReportForm
  Inherits NS_TemplateForm

#Region "  Class Data  "
  ''' <summary>
  ''' Parameter definitions for the current report. InitGrid fills it using the report's ReportKeyID
  ''' and binds it to Grid as MyCollection, which ProduceReport_Click and PersistFiles both walk in
  ''' the same row order.
  ''' </summary>
  Private mvarCollection As RalraLor.ReportIDParameters.Collection
  Private mvarErrors As TelmeNo.Errors.Collection
  Private mvarReportID As String
  Private mvarProcedureName As String
  Private mvarAppPath As String
  ''' <summary>
  ''' Cache for ReportFolder; Nothing means the folder has not been looked up yet.
  ''' </summary>
  Private mvarReportFolder As String
  ''' <summary>
  ''' Refreshed and filtered to ReportID; every member reads element 0 as the current report's
  ''' definition.
  ''' </summary>
  Protected ReportIDs As New RalraLor.ReportID.Collection
  ''' <summary>
  ''' Applied as MinimumSize on every resize, which keeps the grid and button layout from shrinking
  ''' below this size.
  ''' </summary>
  Private mvarMinFormSize As New System.Drawing.Size(896, 456)
#End Region

#Region "Constuctor"
  Public Sub New()
    ' This call is required by the Windows Form Designer.
    InitializeComponent()
  End Sub

  ''' <summary>
  ''' Runs the designer constructor first so the controls exist. It sets Errors, ReportID and
  ''' AppPath before InitGrid because InitGrid reads all three.
  ''' </summary>
  Public Sub New(ByVal ReportID As String, ByVal Errors As TelmeNo.Errors.Collection, ByVal AppPath As String)
    Me.New()
    Me.Collection = New RalraLor.ReportIDParameters.Collection
    Me.Errors = Errors
    Me.ReportID = ReportID
    Me.AppPath = AppPath
    InitGrid()
  End Sub

#End Region
  
#Region " Class Properties "
  Protected Property Collection() As RalraLor.ReportIDParameters.Collection
    Get
      Return mvarCollection
    End Get
    Set(ByVal Value As RalraLor.ReportIDParameters.Collection)
      mvarCollection = Value
    End Set
  End Property

  Protected Property Errors() As TelmeNo.Errors.Collection
    Get
      Return mvarErrors
    End Get
    Set(ByVal Value As TelmeNo.Errors.Collection)
      mvarErrors = Value
    End Set
  End Property

  Public Property ReportID() As String
    Get
      Return mvarReportID
    End Get
    Set(ByVal Value As String)
      mvarReportID = Value
    End Set
  End Property

  Public Property ProcedureName() As String
    Get
      Return mvarProcedureName
    End Get
    Set(ByVal Value As String)
      mvarProcedureName = Value
    End Set
  End Property

  Public Property AppPath() As String
    Get
      Return mvarAppPath
    End Get
    Set(ByVal Value As String)
      mvarAppPath = Value
    End Set
  End Property

  Public ReadOnly Property ReportFolder() As String
    Get
      ' Looked up on first use and then cached. A "BatchReportPath" global of "" falls back to
      ' AppPath, and VB string comparison treats Nothing as "", so a Nothing result falls back as
      ' well.
      If mvarReportFolder Is Nothing Then
        mvarReportFolder = NS_Utility.Utility.GetGlobalParameter(My.Forms.mdiMain.Presentation, "BatchReportPath")
        If mvarReportFolder = "" Then mvarReportFolder = AppPath
      End If
      Return mvarReportFolder
    End Get
  End Property
#End Region

#Region " Functions "
  ''' <summary>
  ''' Called from the Load handler outside design mode, after the constructor has run InitGrid, so
  ''' Grid.FormName is already "ReportIDDisplay" when saved size, location and window state are
  ''' requested under that key. The destination starts on "PRINT", the text PersistFiles passes to
  ''' GenerateReport and searches for in the result path.
  ''' </summary>
  Protected Overridable Sub LoadForm()
    Dim StaticData As New RalraLor.StaticData.Collection()
    StaticData.Refresh()
    StaticData.Filter("FieldName:REPORT DESTINATION")

    DrataNix.UserPreferences.GetFormPreferences(NS_Utility.Utility.APPLICATIONNAME, Grid.FormName, Me.Size, Me.Location, Me.WindowState)

    With cboDestination
      .AddNullEntry = False
      .InitializeCombo(NS_Utility.Utility.APPLICATIONNAME, StaticData, "Description")  'Had to use description instead of IDCode because Combo.Classes.StaticData.DataMember calls a procedure which cannot run from this PC
      .Text = "PRINT"
    End With
  End Sub

  ''' <summary>
  ''' Any failure is logged as ReportGenerateError and rethrown as CyviLio.Obj, carrying this
  ''' method's routing and the form title as FormProducingError when that is still empty.
  ''' </summary>
  Protected Overridable Sub ProduceReport_Click()
    LogAction(LogActionType.ReportGenerateStart, Me.Text, "")
    Dim theParameters() As Object
    Dim i As Integer, j As Integer, spcnt As Integer
    Dim DataType As String, DefaultValue As String, ParameterName As String
    Dim Required As Boolean

    Cursor = System.Windows.Forms.Cursors.WaitCursor
    Try
      ' The header size also fixes where grid values start. For example, with 3 grid rows outside
      ' SAMS the array spans 0..7 and the rows land in 5..7. PersistFiles reads them back with the
      ' same 5-or-6 offset, so both places must change together.
      spcnt = IIf(NS_Utility.Utility.APPLICATIONNAME = "SAMS", 6, 5)  '1-ReportID, 2- Level, 3- Responsible RIS, 4- Frequency, 5- Report File Name, 6-Report Classification(SAMS)
      j = 0
      'Get all the Report Parameters (User Input)
      ReportIDs.Refresh()
      ReportIDs.Filter("ReportID:" & ReportID)
      ReDim theParameters(Grid.MyCollection.Count - 1 + spcnt)
      theParameters(0) = ReportIDs(0).ReportID.Trim
      theParameters(1) = cmbLevel.Text
      theParameters(2) = cmbResponsibleRIS.Text
      theParameters(3) = cmbFrequency.Text
      ' Placeholder only; PersistFiles overwrites slot 4 with "NewReport." plus the output
      ' extension.
      theParameters(4) = ""

      If NS_Utility.Utility.APPLICATIONNAME = "SAMS" Then theParameters(5) = cboClass.Text

      ' j advances with i, so row i's data type, default, name and required flag go to
      ' GetReportParameterValue together with array slot i + spcnt.
      For i = 0 To Grid.MyCollection.Count - 1
        DataType = CType(Grid.MyCollection.GridItem(i), RalraLor.ReportIDParameters.Obj).DataType
        DefaultValue = CType(Grid.MyCollection.GridItem(i), RalraLor.ReportIDParameters.Obj).DefaultValue
        ParameterName = CType(Grid.MyCollection.GridItem(i), RalraLor.ReportIDParameters.Obj).ParameterName
        Required = CType(Grid.MyCollection.GridItem(i), RalraLor.ReportIDParameters.Obj).Required

        ' A True return aborts the whole run. Exit Sub still passes through Finally, so the cursor
        ' is restored.
        If NS_Utility.Utility.GetReportParameterValue(DataType, DefaultValue, ParameterName, Required, theParameters(j + spcnt), True) Then
          Exit Sub
        End If

        j += 1
      Next

      If ReportIDs(0).ReportID.Trim = "IA-OBL-05" Or _
         ReportIDs(0).ReportID.Trim = "IA-OBL-07-EXCH" Then
        'With this Report, we need to adjust the Parameters that are arrays to work with the 
        'generic built-up parameters. This includes all parameters with a First two periods format (e.g. '',''). We need
        'to add one set of quotes on either end of the string and then remove all double single quote and replace with a 
        'comma. (e.g. ABC Company would become -> 'ABC','Company'
        Dim Value As String
        ' For the two list reports, the two named list parameters are rebuilt from the row's
        ' DefaultValue and overwrite whatever the first loop put in that slot. Indexing by i +
        ' spcnt reaches the same slot because j equalled i there. Other rows and blank values keep
        ' the first loop's value.
        For i = 0 To Grid.MyCollection.Count - 1
          ParameterName = CType(Grid.MyCollection.GridItem(i), RalraLor.ReportIDParameters.Obj).ParameterName
          If ParameterName.Equals("OnlyIncludeCountries") _
          Or ParameterName.Equals("OnlyIncludeMaterialTypes") Then
            Value = CType(Grid.MyCollection.GridItem(i), RalraLor.ReportIDParameters.Obj).DefaultValue.Trim
            If Value.Trim.Length > 0 Then
              Try
                'Looks to see if there is a comma on the last character of the string; if so,strips it out
                If Value.LastIndexOf(",") = Value.Length - 1 Then
                  Value = Value.Substring(0, Value.Length - 1)
                End If
              Catch Ex As CyviLio.Obj
                Ex.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name)
                If Ex.FormProducingError Is Nothing Or Ex.FormProducingError = "" Then Ex.FormProducingError = Me.Text
                Throw (Ex)
              Catch Ex As Exception
                Throw New CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name, "A error has occured during the ProduceReport_Click.", Err.Description, Me.Text)
              End Try

              Try
                If Value.Substring(0, 1) = "," Then
                  Value = Value.Substring(1, Value.Length - 1)
                End If
              Catch Ex As CyviLio.Obj
                Ex.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name)
                If Ex.FormProducingError Is Nothing Or Ex.FormProducingError = "" Then Ex.FormProducingError = Me.Text
                Throw (Ex)
              Catch Ex As Exception
                Throw New CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name, "A error has occurred during the ProduceReport_Click.", Err.Description, Me.Text)
              End Try

              theParameters(i + spcnt) = "''" & Value.Trim.Replace(",", "'',''") & "''" 'Wraps the parameter with single quotes and reformats the 
              'parameter values.  e.g. Changing a string array from "AL,BE,CG" to "'AL','BE','CG'"
            End If
          End If
        Next
      End If

      ' Reached only when no parameter lookup returned True; an early Exit Sub above skips both
      ' the report and the A-107 message.
      Call PersistFiles(theParameters)
      ' Shown only after the report has been produced.
      If ReportID = "A-107" Then MsgBox("Allotment Builder Complete")
    Catch Ex As CyviLio.Obj
      LogAction(LogActionType.ReportGenerateError, Me.Text, "")
      Ex.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name)
      If Ex.FormProducingError Is Nothing Or Ex.FormProducingError = "" Then Ex.FormProducingError = Me.Text
      Throw (Ex)
    Catch Ex As Exception
      LogAction(LogActionType.ReportGenerateError, Me.Text, "")
      Throw New CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name, "A error has occurred during the ProduceReport_Click.", Err.Description, Me.Text)
    Finally
      Cursor = System.Windows.Forms.Cursors.Default
    End Try
  End Sub

  Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
    Me.Close()
  End Sub

#End Region

  Private Sub btnProduceReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProduceReport.Click
    ProduceReport_Click()
  End Sub

#Region " Persist "
  ''' <summary>
  ''' Turns the positional array from ProduceReport_Click into a named ReportRequest and runs it.
  ''' The SaveFileDialog supplies only the default extension and, through ReportFolder, the folder
  ''' that result paths are joined to; this method does not display it.
  ''' </summary>
  Protected Overridable Sub PersistFiles(ByVal Parameters As Object())
    Dim RptData As New DataSet
    Dim rptRequest As New LSInterface.ReportRequest(ReportIDs(0).ProcedureName)
    Dim ReportParameters As New LSInterface.Parameter.Collection
    Dim FileDialog As New System.Windows.Forms.SaveFileDialog
    Dim CurrentTime As Date = Now
    Dim i As Integer
    With FileDialog
      ' A report whose style sheet name is "TEXT" produces a .txt data file; any other report
      ' produces an .xml file.
      If OutputIsDataFile() Then
        .DefaultExt = "txt"
        .Filter = "TXT files (*.TXT)|*.txt|All files (*.*)|*.*"
      Else
        .DefaultExt = "xml"
        .Filter = "XML files (*.XML)|*.xml|All files (*.*)|*.*"
      End If
      .InitialDirectory = ReportFolder
      .FilterIndex = 1
      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
      Parameters(4) = "NewReport." & .DefaultExt
      For i = 0 To Parameters.Length - 1
        ReportParameters.Add(i.ToString, Parameters(i))
      Next
      With rptRequest   'Assigns the values of the report parameters
        .Parameters.Add("ReportID", Parameters(0))
        .Parameters.Add("ReportLevel", Parameters(1))
        .Parameters.Add("ReportResponsibleRIS", Parameters(2))
        .Parameters.Add("ReportFrequency", Parameters(3))
        .Parameters.Add("ReportFileName", Parameters(4))
        ' SetClass is added only for SAMS, matching slot 5, which ProduceReport_Click fills only
        ' there.
        If NS_Utility.Utility.APPLICATIONNAME = "SAMS" Then .Parameters.Add("SetClass", Parameters(5))
        For i = 0 To Grid.MyCollection.Count - 1
          ' Grid row i reads slot i + 5, or i + 6 for SAMS, which is the same offset
          ' ProduceReport_Click used as spcnt.
          .Parameters.Add(CType(Grid.MyCollection.GridItem(i), RalraLor.ReportIDParameters.Obj).ParameterName, Parameters(i + 5 + IIf(NS_Utility.Utility.APPLICATIONNAME = "SAMS", 1, 0)))
        Next
      End With

      Dim DestinationValue, SaveFile As String

      DestinationValue = cboDestination.Text
      ' The checkbox becomes "Y" or "N" for GenerateReport's save-blank argument.
      SaveFile = IIf(chkSaveBlankReport.Checked, "Y", "N").ToString

      Dim result As String = GenerateReport(My.Forms.mdiMain.Presentation, rptRequest.Parameters, ReportIDs(0).ProcedureName, 0, "*", SaveFile, DestinationValue)
      ' The returned string is either a message beginning "ERROR: " or "No Data", which is shown
      ' to the user, or the path of the produced file. Only the "ERROR: " case is logged as a
      ' failure.
      If result.StartsWith("ERROR: ") Then
        LogAction(LogActionType.ReportGenerateError, Me.Text, "")
        MsgBox(result)
      ElseIf result.StartsWith("No Data") Then
        LogAction(LogActionType.ReportGenerateSuccessful, Me.Text, "")
        MsgBox(result)
      Else
        LogAction(LogActionType.ReportGenerateSuccessful, Me.Text, "")
        ' The path is cut from the last occurrence of the destination text and joined to the
        ' report folder. For example, with destination "PRINT" and a result ending in
        ' "PRINT\r1.xml", the file used is ReportFolder\PRINT\r1.xml.
        Dim filenm As String = IO.Path.Combine(FileDialog.InitialDirectory, result.Substring(result.LastIndexOf(DestinationValue)))
        ' Data files open with the program the system associates with their extension. Other
        ' output is opened only when the report has a non-blank style sheet name.
        If OutputIsDataFile() Then
          System.Diagnostics.Process.Start(filenm)
        ElseIf ReportIDs(0).StyleSheetName.Trim <> "" Then
          If (filenm.IndexOf(".txt") > 0) Or (filenm.IndexOf(".xls") > 0) Then
            System.Diagnostics.Process.Start("IExplore.exe", filenm)
          Else
            ' ShowDialog blocks until the browser window closes, so Dispose runs only after the
            ' user is done with it.
            Dim MyReportBrowser As New ReportBrowser
            MyReportBrowser.txtFileName.Text = filenm
            MyReportBrowser.WebBrowser1.Navigate(filenm)
            MyReportBrowser.ShowDialog()
            MyReportBrowser.Dispose()
          End If
        End If

      End If
    End With
  End Sub
  Protected Function OutputIsDataFile() As Boolean
    ' Ignores case and surrounding spaces, so " text " also counts. It reads the first filtered
    ' report, so ReportIDs must already be loaded.
    Return ReportIDs(0).StyleSheetName.ToUpper.Trim = "TEXT"
  End Function
#End Region

  Private Sub BaseForm_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    CloseForm(e, Grid)
  End Sub

  Private Sub BaseForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    If Not Me.DesignMode Then LoadForm()
    ' Help lookups use the form title, which InitGrid set to ReportID.
    HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
    HelpProvider1.SetHelpKeyword(Me, Me.Text)
  End Sub

  Protected Overridable Sub FormResize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
    '-- Resize controls when the form resizes to make it more viewable
    Me.MinimumSize = mvarMinFormSize
    ' Keeps the grid 8 pixels below the responsible-RIS combo wherever that combo sits.
    Grid.Location = New System.Drawing.Point(8, cmbResponsibleRIS.Location.Y + cmbResponsibleRIS.Height + 8)
    Grid.Width = Me.Width - 24
    ' The expression reduces to btnExit.Top - Grid.Top - 8, so the grid ends 8 pixels above the
    ' Exit button; for example, a grid at 100 and a button at 400 give a height of 292.
    Grid.Height = Me.Height - Grid.Location.Y - (Me.Height - btnExit.Location.Y + 8)
  End Sub

  ''' <summary>
  ''' Loads the report definition by ReportID, then its parameter rows by that definition's
  ''' ReportKeyID. The first filter must match at least one report before element 0 is read.
  ''' </summary>
  Protected Overridable Sub InitGrid()
    With ReportIDs
      .Errors = Errors
      .Refresh()
      .Filter("ReportID:" & ReportID)
    End With
    ' The window title becomes the report ID. Load uses it as the help keyword, and the error
    ' handlers use it as FormProducingError.
    Me.Text = ReportID

    With Collection
      .Errors = Errors
      .Refresh()
      .Filter("ReportKeyID:" & ReportIDs(0).ReportKeyID)
    End With

    With Grid
      .MyCollection = Collection
      .Errors = Errors
      .GridName = Collection.TableName & "Display"
      ' This is the key that LoadForm passes when restoring saved form preferences.
      .FormName = "ReportIDDisplay"
      .InitGrid(NS_Utility.Utility.APPLICATIONNAME)
    End With
    Me.Cursor = System.Windows.Forms.Cursors.Default

    Dim RIS As New RalraLor.RIS.Collection
    RIS.Refresh()

    Dim ReportLevels As New RalraLor.StaticData.Collection
    ReportLevels.Refresh()
    ReportLevels.Filter("FieldName:REPORT LEVEL")

    Dim ReportFrequency As New RalraLor.StaticData.Collection
    ReportFrequency.Refresh()
    ReportFrequency.Filter("FieldName:REPORT FREQUENCY")

    With cmbFrequency
      .InitializeCombo(NS_Utility.Utility.APPLICATIONNAME, ReportFrequency, "IDCode")
      .Text = "REQ"
    End With

    With cmbLevel
      .InitializeCombo(NS_Utility.Utility.APPLICATIONNAME, ReportLevels, "IDCode")
      ' For SAMS the level is fixed at "FAC" and the combo is locked; other applications default
      ' to "HDQ" and can change it.
      If NS_Utility.Utility.APPLICATIONNAME = "SAMS" Then
        .Text = "FAC"
        .Enabled = False
      Else
        .Text = "HDQ"
      End If
    End With

    With cmbResponsibleRIS
      ' A blank RIS can be chosen. Non-SAMS applications start on "QFA"; SAMS leaves whatever
      ' InitializeCombo selects.
      .AddNullEntry = True
      .InitializeCombo(NS_Utility.Utility.APPLICATIONNAME, RIS, "RIS")
      If NS_Utility.Utility.APPLICATIONNAME <> "SAMS" Then .Text = "QFA"
    End With


    ' The classification list is loaded for every application but bound only for SAMS. There
    ' cboClass keeps list order and starts on "Automatic", which is the value ProduceReport_Click
    ' puts in slot 5.
    Dim ReportClass As New RalraLor.StaticData.Collection
    ReportClass.Refresh()
    ReportClass.Filter("FieldName:CLASSIFICATION SAMS")
    If NS_Utility.Utility.APPLICATIONNAME = "SAMS" Then
      lblClass.Visible = True
      With cboClass
        .Visible = True
        .SuppressSort = True
        .AddNullEntry = False
        .InitializeCombo(NS_Utility.Utility.APPLICATIONNAME, ReportClass, "Description")
        .Text = "Automatic"
      End With
    End If
  End Sub

End Class
