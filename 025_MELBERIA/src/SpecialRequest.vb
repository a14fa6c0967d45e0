' A report-request form that lists a parent collection in a top grid and the chosen report's
' parameters in a child grid, then turns the user's choices into one object array for a report
' generator. The full constructor stores the collections and calls InitGrid, which refreshes the
' data, sets up both grids and fills the level, RIS and frequency combos, while LoadForm fills the
' destination combo. ProduceReport_Click fills slots 0 to 4 with fixed values and each slot from 5
' on with one child-grid row. PersistFiles maps those slots to named parameters in the same order,
' runs the report and opens the resulting file.
Option Strict On

Imports System.Windows.Forms
Imports RalraLor
Imports CyviLio
Imports LSInterface
Imports LSBase
Imports TelmeNo
Imports LSPresentation
Imports System.Data
Imports NS_Utility
Imports DrataNix

Public Class SpecialRequest
    Inherits ReportForm

    ''' <summary>
    ''' Backing store for ParentCollection. It is assigned only by the full constructor, and
    ''' InitGrid refreshes it and casts it.
    ''' </summary>
    Private mvarParentCollection As ObvoTix.Base.BaseCollection

    ''' <summary>
    ''' The parameterless constructor replaces this 896x456 value with 704x496. FormResize applies
    ''' the field as MinimumSize, so 704x496 is the size it enforces.
    ''' </summary>
    Private mvarMinFormSize As New System.Drawing.Size(896, 456)


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        mvarMinFormSize = New Size(704, 496)

    End Sub

    ''' <summary>
    ''' Me.New runs InitializeComponent first, so the grids and combos exist before InitGrid.
    ''' Collection and Errors must be set before InitGrid, because it reads both.
    ''' </summary>
    Public Sub New(ByVal ParentCollection As ObvoTix.Base.BaseCollection, ByVal ChildCollection As RalraLor.ReportIDParameters.Collection, ByVal Errors As TelmeNo.Errors.Collection)
        Me.New()

        'Add any initialization after the InitializeComponent() call
        Me.ParentCollection = ParentCollection
        Collection = ChildCollection
        Me.Errors = Errors
        InitGrid()
    End Sub


    Private Property ParentCollection() As ObvoTix.Base.BaseCollection
        Get
            Return mvarParentCollection
        End Get
        Set(ByVal value As ObvoTix.Base.BaseCollection)
            mvarParentCollection = value
        End Set
    End Property


    ''' <summary>
    ''' Grid.FormName is set in InitGrid, so the saved size, location and window state are keyed as
    ''' "SpecialRequest" or "Audit_SpecialRequest" only when InitGrid has already run.
    ''' </summary>
    Protected Overrides Sub LoadForm()

        Dim RD As New StaticData.Collection
        RD.Refresh()
        RD.Filter("FieldName:REPORT DESTINATION")
        Call UserPreferences.GetFormPreferences(Utility.APPLICATIONNAME, Grid.FormName, Me.Size, Me.Location, Me.WindowState)
        With cboDestination
            .AddNullEntry = False
            .InitializeCombo(Utility.APPLICATIONNAME, RD, "Description")

            ' "PRINT" becomes ReportDestination in PersistFiles, where the code looks for it in
            ' the generator's result to find the output file.
            .Text = "PRINT"
        End With

        Me.HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpKeyword(Me, "Special Request")

    End Sub

    ''' <summary>
    ''' ReportIDs is filtered to the selected parent row's report ID, so every later use of
    ''' ReportIDs(0) here and in PersistFiles refers to that report.
    ''' </summary>
    Protected Overrides Sub ProduceReport_Click()

        With ReportIDs
            .Errors = Errors
            .PreFilter = "ReportId = '" & CType(Grid.CurrentItem, RalraLor.ReportID.Obj).ReportID & "'"
            .Refresh()
            Me.Text = ReportID
        End With

        Me.Cursor = Cursors.WaitCursor
        Dim bReportProduced As Boolean = False
        Try
            ' Slots 0 to 4 are fixed (ID, level, RIS, frequency, file name), so the first
            ' child-grid parameter goes into slot 5.
            Dim ParameterIndex As Integer = 5
            Dim iOffset As Integer = 0
            Dim DataType, DefaultValue, ParameterName As String
            Dim Required As Boolean

            ' The array has one slot per child row plus the five fixed slots. With 3 rows the
            ' upper bound is 3 - 1 + 5 = 7, giving slots 0 to 7.
            Dim Parameters(ChildGrid.MyCollection.Count - 1 + ParameterIndex) As Object

            Parameters(0) = ReportIDs(0).ReportID.Trim
            Parameters(1) = cmbLevel.Text
            Parameters(2) = cmbResponsibleRIS.Text
            Parameters(3) = cmbFrequency.Text
            ' This empty string is a placeholder; PersistFiles writes the file name into slot 4.
            Parameters(4) = ""

            For iLoopCounter As Integer = 0 To ChildGrid.MyCollection.Count - 1

                ' Each row's data type, default, name and required flag go to
                ' GetReportParameterValue along with the slot Parameters(ParameterIndex) for that
                ' row.
                DataType = CType(ChildGrid.MyCollection.GridItem(iLoopCounter), ReportIDParameters.Obj).DataType
                DefaultValue = CType(ChildGrid.MyCollection.GridItem(iLoopCounter), ReportIDParameters.Obj).DefaultValue
                ParameterName = CType(ChildGrid.MyCollection.GridItem(iLoopCounter), ReportIDParameters.Obj).ParameterName
                Required = CType(ChildGrid.MyCollection.GridItem(iLoopCounter), ReportIDParameters.Obj).Required

                ' A nonzero result stops generation; the Finally block still resets the cursor but
                ' does not show the A-107 message.
                If Utility.GetReportParameterValue(DataType, DefaultValue, ParameterName, Required, Parameters(ParameterIndex), False) <> 0 Then
                    Exit Sub
                End If

                ParameterIndex += 1
                iOffset += 1
            Next

            ' For this report, the two list parameters are rebuilt from the row's DefaultValue and
            ' overwrite the slot filled by the first loop. Slot iLoopCounter + 5 is the same slot,
            ' because both loops start at 5 and step once per row. For example, ",DE,FR," loses
            ' its trailing comma, then its leading one, and becomes ''DE'',''FR''.
            If ReportIDs(0).ReportID.Trim = "IA-OBL-05" Then
                For iLoopCounter As Integer = 0 To ChildGrid.MyCollection.Count - 1

                    ParameterName = CType(ChildGrid.MyCollection.GridItem(iLoopCounter), ReportIDParameters.Obj).ParameterName
                    If ParameterName.Equals("OnlyIncludeCountries") Or ParameterName.Equals("OnlyIncludeMaterialTypes") Then

                        DefaultValue = CType(ChildGrid.MyCollection.GridItem(iLoopCounter), ReportIDParameters.Obj).DefaultValue.Trim
                        If DefaultValue.Trim.Length > 0 Then
                            Try
                                ' Only one trailing comma is removed, so "A,," becomes "A,".
                                If DefaultValue.LastIndexOf(",") = DefaultValue.Length - 1 Then
                                    DefaultValue = DefaultValue.Substring(0, DefaultValue.Length - 1)
                                End If
                            Catch exLS As CyviLio.Obj
                                exLS.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name)

                                If exLS.FormProducingError Is Nothing Or exLS.FormProducingError = "" Then
                                    exLS.FormProducingError = Me.Text
                                End If
                                Throw exLS
                            Catch ex As Exception
                                Dim exLS As New CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name, "A error has occured during the ProduceReport_Click.", Err.Description, Me.Text)
                                Throw (exLS)
                            End Try
                            Try
                                ' A value that was a lone comma is empty after the previous step,
                                ' so this Substring throws and the catch below wraps the
                                ' exception.
                                If DefaultValue.Substring(0, 1) = "," Then
                                    DefaultValue = DefaultValue.Substring(1, DefaultValue.Length - 1)
                                End If
                            Catch exLS As CyviLio.Obj
                                exLS.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name)

                                If exLS.FormProducingError Is Nothing Or exLS.FormProducingError = "" Then
                                    exLS.FormProducingError = Me.Text
                                End If
                                Throw exLS
                            Catch ex As Exception
                                Dim exLS As New CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name, "A error has occured during the ProduceReport_Click.", Err.Description, Me.Text)
                                Throw (exLS)
                            End Try
                            Parameters(iLoopCounter + 5) = "''" & DefaultValue.Trim.Replace(",", "'',''") & "''"
                        End If
                    End If

                Next

            End If

            ' bReportProduced becomes True whenever PersistFiles returns without throwing. That
            ' includes its "No Data" exit.
            PersistFiles(Parameters)
            bReportProduced = True

        Catch exLS As CyviLio.Obj
            ' For a CyviLio.Obj exception, this method is added to its routing and the form
            ' caption is filled in if blank. Any other exception is wrapped in a new CyviLio.Obj
            ' carrying Err.Description.
            exLS.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name)

            If exLS.FormProducingError Is Nothing Or exLS.FormProducingError = "" Then
                exLS.FormProducingError = Me.Text
            End If
            Throw exLS
        Catch ex As Exception
            Dim exLS As New CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name, "A error has occured during the ProduceReport_Click.", Err.Description, Me.Text)
            Throw (exLS)
        Finally
            Me.Cursor = Cursors.Default
            ' Runs after success, an early exit or an exception alike; the message only after success.
            If Me.ReportID = "A-107" AndAlso bReportProduced Then
                MsgBox("Allotment Builder Complete")
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Grid sits 8 px below cmbResponsibleRIS and is 24 px narrower than the form.
    ''' </summary>
    Protected Overrides Sub FormResize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize


        Me.MinimumSize = mvarMinFormSize

        Grid.Location = New Point(8, cmbResponsibleRIS.Location.Y + cmbResponsibleRIS.Height + 8)

        Me.Grid.Width = Me.Width - 24

        If Not ChildGrid Is Nothing Then
            ' This simplifies to ChildGrid.Location.Y - Grid.Location.Y - 8, so Grid ends 8 px
            ' above ChildGrid. For example, tops at 80 and 300 give a height of 212.
            Grid.Height = Me.Height - Grid.Location.Y - (Me.Height - ChildGrid.Location.Y + 8)

            ChildGrid.Width = Me.Width - 24
        Else
            ' With no child grid, the same formula ends Grid 8 px above btnExit.
            Grid.Height = Me.Height - Grid.Location.Y - (Me.Height - btnExit.Location.Y + 8)
        End If

    End Sub

    ''' <summary>
    ''' The save dialog is configured but never shown. Its DefaultExt names the file in slot 4, and
    ''' its InitialDirectory (ReportFolder) prefixes the path that is opened.
    ''' </summary>
    Protected Overrides Sub PersistFiles(ByVal Parameters As Object())

        Dim Temp As New DataSet
        Dim Data As New ReportRequest(ReportIDs(0).ProcedureName)
        Dim Params As New Parameter.Collection
        Dim saveDialog As SaveFileDialog = New SaveFileDialog()
        Dim dtStart As Date = Now()

        With saveDialog
            If OutputIsDataFile() Then
                .DefaultExt = "txt"
                .Filter = "TXT files (*.TXT)|*.txt|All files (*.*)|*.*"
            Else
                .DefaultExt = "xml"
                .Filter = "XML files (*.XML)|*.xml|All files (*.*)|*.*"
            End If
            .InitialDirectory = ReportFolder
            .FilterIndex = 1
            Me.Cursor = Cursors.WaitCursor
            ' This gives, for example, "NewReport.txt" for data-file output and "NewReport.xml"
            ' otherwise.
            Parameters(4) = "NewReport." & saveDialog.DefaultExt

            For i As Integer = 0 To Parameters.Length - 1
                Params.Add(i.ToString(), Parameters(i))
            Next
            ' The five fixed names come first, then one name per child row from its ParameterName.
            ' Each row i reads slot i + 5, matching the layout built in ProduceReport_Click.
            With Data
                .Parameters.Add("ReportID", Parameters(0))
                .Parameters.Add("ReportLevel", Parameters(1))
                .Parameters.Add("ReportResponsibleRIS", Parameters(2))
                .Parameters.Add("ReportFrequency", Parameters(3))
                .Parameters.Add("ReportFileName", Parameters(4))
                For i As Integer = 0 To ChildGrid.MyCollection.Count - 1
                    .Parameters.Add(CType(ChildGrid.MyCollection.GridItem(i), ReportIDParameters.Obj).ParameterName, Parameters(i + 5))
                Next
            End With

            Dim ReportDestination As String = cboDestination.Text
            ' IIf returns Object, so ToString is needed under Option Strict.
            Dim strSaveBlankReport As String = IIf(chkSaveBlankReport.Checked, "Y", "N").ToString()
            Dim strResult As String = Utility.GenerateReport(My.Forms.mdiMain.Presentation, Data.Parameters, ReportIDs(0).ProcedureName, 0, "*", strSaveBlankReport, ReportDestination)

            ' An "ERROR: " result only shows the message; so does a "No Data" result, which names
            ' no file to open.
            If strResult.StartsWith("ERROR: ") Then
                MsgBox(strResult)
            Else
                If strResult.StartsWith("No Data") Then
                    MsgBox(strResult)
                    Exit Sub
                End If
                ' The opened path is ReportFolder followed by the result text from the last
                ' occurrence of the destination name onward. For a result ending in
                ' "PRINT\r1.xml", that tail is appended to ReportFolder.
                Dim strFullPathFilename As String = saveDialog.InitialDirectory & strResult.Substring(strResult.LastIndexOf(ReportDestination))
                ' XML output is opened in Internet Explorer only when the report has a non-blank
                ' stylesheet name. Data files are started directly, so the shell picks the
                ' program.
                If Not OutputIsDataFile() Then
                    If ReportIDs(0).StyleSheetName.Trim <> "" Then
                        System.Diagnostics.Process.Start("IExplore.exe", strFullPathFilename)
                    End If
                Else
                    System.Diagnostics.Process.Start(strFullPathFilename)
                End If
            End If

        End With

    End Sub

    ''' <summary>
    ''' ReportIDs is refreshed without the prefilter that ProduceReport_Click applies, and the
    ''' caption is then set to "Special Request" once the parent collection is refreshed.
    ''' </summary>
    Protected Overrides Sub InitGrid()

        With ReportIDs
            .Errors = Errors
            .Refresh()
            Me.Text = ReportID
        End With

        Dim strFormName As String = "SpecialRequest"
        Dim strGridName As String = "SpecialRequest"

        Dim Params As String = "SpecialRequestParameters"
        With ParentCollection
            .Errors = Errors
            .Refresh()
            Me.Text = "Special Request"
        End With

        ' Throws if ParentCollection is not an TeltaLia collection.
        Dim RalraLor_Collection As RalraLor.TeltaLia.Collection = CType(ParentCollection, RalraLor.TeltaLia.Collection)

        ' With the audit flag set, the form, grid and child-grid names all get an "Audit_" prefix,
        ' so audit layouts are stored apart from normal ones.
        If RalraLor_Collection.AUDIT_FLAG Then
            strFormName = "Audit_" & strFormName
            strGridName = "Audit_" & strGridName
            Params = "Audit_" & Params
        End If

        With Grid
            .MyCollection = ParentCollection
            .Errors = Errors
            .FormName = strFormName
            .GridName = strGridName
            .InitGrid(Utility.APPLICATIONNAME)

            ' The child grid is registered under the child collection's TableName, which links it
            ' to the parent grid's rows.
            .ChildGrids.Add(Collection.TableName, ChildGrid)

        End With

        With ChildGrid
            .MyCollection = Collection
            .Errors = Errors
            .FormName = strFormName
            .GridName = Params
            .InitGrid(Utility.APPLICATIONNAME)
        End With

        ' The defaults REQ, HDQ and QFA set here are read as slots 3, 1 and 2 when a report is
        ' produced.
        Me.Cursor = Cursors.Default
        Dim RIS As New RalraLor.RIS.Collection
        RIS.Refresh()
        Dim StatData As StaticData.Collection = New StaticData.Collection
        StatData.Refresh()
        StatData.Filter("FieldName:REPORT LEVEL")

        Dim Freq As StaticData.Collection = New StaticData.Collection
        Freq.Refresh()
        Freq.Filter("FieldName:REPORT FREQUENCY")

        With cmbFrequency
            .InitializeCombo(Utility.APPLICATIONNAME, Freq, "IDCode")
            .Text = "REQ"

        End With

        With cmbLevel
            .InitializeCombo(Utility.APPLICATIONNAME, StatData, "IDCode")
            .Text = "HDQ"
        End With

        With cmbResponsibleRIS
            .InitializeCombo(Utility.APPLICATIONNAME, RIS, "RIS")
            .Text = "QFA"
        End With


    End Sub
End Class
