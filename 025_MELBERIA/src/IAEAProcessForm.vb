' Provides a window that generates IAEA INFCIRC/207 or INFCIRC/288 data by running the
' Com_IAEA_DataGen stored procedure through the presentation layer. The ProcessType string given
' to the constructor decides, at load, the window title, whether the generated-date and RIS
' pickers show, and which help keyword applies. The Process click uses the same string to pick the
' 207 or 288 generator. Each generator checks LogAction first, keeps the request and the returned
' DataSet in fields, and logs completion afterwards. Helper routines name the DataSet's tables by
' position, keep only the IAEA header, material and report-number tables, and pass the result to
' the overridden Save, which writes it through Presentation.
Imports NS_Audit_Inventory
Imports NS_Audit_Transaction
Imports NS_Audit_MaterialBalance
Imports RalraLor
Imports NS_Base
Imports NS_BusinessLogic
Imports NS_DataLogic
Imports NS_Interface
Imports TalviTra
Imports NS_Material
Imports BraroMex
Imports NS_Presentation
Imports NS_Transaction
Imports NS_Utility
Imports Utility = NS_Utility.Utility
Imports NS_IAEA
Imports LSBase
Imports CyviLio
Imports LSInterface
Imports System.Collections.ObjectModel

Public Class IAEAProcessForm
    Inherits MELBERIA.BaseProcessForm

    ''' <summary>
    ''' Header207 collection kept in step with the base form's collection through MyRealCollection.
    ''' </summary>
    Private mvarMyRealCollection As IAEA.Header207.Collection
    Private mvarProcessType As String 'local copy

    ''' <summary>
    ''' Request and result of the last generation run; setVariables fills RIS, StartDate, EndDate
    ''' and ReportNumber from the request's parameters.
    ''' </summary>
    Private reportRequest As ReportRequest
    Private ds As DataSet
    Private RIS As String
    Private StartDate As Date
    Private EndDate As Date
    Private ReportNumber As Integer


    ''' <summary>
    ''' Load reads ProcessType later, so it should be "207", "288", "207Data" or "288Data". Any
    ''' other value leaves the title unchanged and falls into the RIS branch.
    ''' </summary>
    Public Sub New(ByVal ProcessType As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.ProcessType = ProcessType

    End Sub

    ''' <summary>
    ''' Reading reloads the field from the base MyCollection, so the getter returns that collection
    ''' rather than the last value set. Setting copies a non-Nothing value into both fields and
    ''' ignores Nothing.
    ''' </summary>
    Public Property MyRealCollection() As IAEA.Header207.Collection
        Get
            mvarMyRealCollection = MyCollection
            Return mvarMyRealCollection
        End Get
        Set(ByVal value As IAEA.Header207.Collection)
            ' Must ensure that the real collection is set to the
            ' appropriate collection in the screen form
            If value IsNot Nothing Then
                mvarMyRealCollection = value
                mvarMyCollection = mvarMyRealCollection
            End If
        End Set
    End Property

    Private Property ProcessType() As String
        Get
            ProcessType = mvarProcessType
        End Get
        Set(ByVal value As String)
            mvarProcessType = value
        End Set
    End Property

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIAEAExit.Click
        Me.Close()
    End Sub

    Private Sub IAEAProcessForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Select Case ProcessType
            Case "207", "288"
                Me.Text = "Generate INFCIRC/" & ProcessType & " Data"
                lblGeneratedDate.Visible = False
                cboDateGenerated.Visible = False

            Case "207Data"
                Me.Text = "Generate IAEA 2015 INFCIRC/207 Data"
                lblGeneratedDate.Visible = True
                cboDateGenerated.Visible = True

            Case "288Data"
                Me.Text = "Generate IAEA 2015 INFCIRC/288 Data"
                lblGeneratedDate.Visible = True
                cboDateGenerated.Visible = True
        End Select


        ' Only the 288 modes get the RIS picker, filled from a refreshed RIS collection with a
        ' leading null entry. The 207 modes hide it because the 207 request always sends "All".
        If ProcessType = "207" OrElse ProcessType = "207Data" Then
            lblRIS.Visible = False
            cboRIS.Visible = False

            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            HelpProvider1.SetHelpKeyword(Me, "IAEA Generate INFCIRC/207 Data")
        Else
            Dim RISCollection As New RIS.Collection
            RISCollection.Refresh()
            With cboRIS
                .AddNullEntry = True
                .InitializeCombo(Utility.APPLICATIONNAME, RISCollection, "RIS")
            End With

            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            HelpProvider1.SetHelpKeyword(Me, "IAEA Generate INFCIRC/288 Data")
        End If

        ' btnExit and btnProcess are hidden here, but the click handlers below are wired to
        ' btnIAEAExit and btnIAEAProcess, which this code does not touch.
        lblStatus.Visible = False
        Label1.Visible = False
        Label2.Visible = False
        lblRunNumber.Visible = False
        lblWorkdate.Visible = False
        txtStatus.Visible = False
        txtFileName.Visible = False
        btnChooseFile.Visible = False

        btnExit.Visible = False
        btnProcess.Visible = False

    End Sub


    ''' <summary>
    ''' The plain "207" and "288" modes have no case here, so clicking Process in them does nothing.
    ''' </summary>
    Private Sub btnProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIAEAProcess.Click
        Select Case ProcessType
            Case "207Data"
                Generate207Data()
            Case "288Data"
                Generate288Data()
        End Select
    End Sub

    ''' <summary>
    ''' Names tables by position, so the DataSet must hold at least nine tables. A DBNull RIS
    ''' becomes an empty string, and DBNull dates fall back to 1 January 1900.
    ''' </summary>
    Private Sub setVariables()

        ds.Tables(0).TableName = "TransferSeries"
        ds.Tables(1).TableName = "TransactionHeader"
        ds.Tables(2).TableName = "TransactionMaterial"
        ds.Tables(3).TableName = "TransactionElement"
        ds.Tables(4).TableName = "TransactionIsotope"
        ds.Tables(5).TableName = "TransactionConciseNotes"
        ds.Tables(8).TableName = "IAEAReportNumber"

        If reportRequest.Parameters("RIS").Value Is DBNull.Value Then
            RIS = ""
        Else
            RIS = reportRequest.Parameters("RIS").Value.ToString
        End If

        If reportRequest.Parameters("StartDate").Value Is DBNull.Value Then
            StartDate = "1/1/1900"
        Else
            StartDate = CDate(reportRequest.Parameters("StartDate").Value)
        End If

        If reportRequest.Parameters("EndDate").Value Is DBNull.Value Then
            EndDate = "1/1/1900"
        Else
            EndDate = CDate(reportRequest.Parameters("EndDate").Value)
        End If

        ReportNumber = CInt(reportRequest.Parameters("ReportNumber").Value)
    End Sub

    ''' <summary>
    ''' Positions 6, 7 and 9 hold the 207 header, material and RIS tables. The 288 version names
    ''' only 6 and 7, so position 9 keeps its returned name.
    ''' </summary>
    Private Sub set207Tables()
        ds.Tables(6).TableName = "IAEA207Header"
        ds.Tables(7).TableName = "IAEA207Material"
        ds.Tables(9).TableName = "IAEARIS"
    End Sub

    Private Sub set288Tables()
        ds.Tables(6).TableName = "IAEA288Header"
        ds.Tables(7).TableName = "IAEA288Material"
    End Sub

    Private Sub updateDataSet()
        ' Tables are copied into an array first because removing from ds.Tables while enumerating
        ' it would break the enumeration.
        Dim NumTables As Integer = ds.Tables.Count - 1
        Dim dt(NumTables) As DataTable

        For i As Integer = 0 To NumTables
            dt(i) = ds.Tables(i)
        Next

        ' MissingRecord is dropped only when position 6 was named as the 207 header.
        If ds.Tables(6).TableName.ToUpper() = "IAEA207HEADER" Then
            ds.Tables(6).Columns.Remove("MissingRecord")
        End If

        For Each table As DataTable In dt
            ' The keep list is one comma-joined string tested with Contains, so a table stays when
            ' its upper-case name appears anywhere in it. For example, TransactionHeader is not
            ' found and is removed, while IAEA288Material is kept.
            If Not "IAEA207HEADER,IAEA207MATERIAL,IAEA288HEADER,IAEA288MATERIAL,IAEAReportNumber".ToUpper.Contains(table.TableName.ToUpper) Then
                ds.Tables.Remove(table)
            End If
        Next

        ' Passes the trimmed DataSet on; the overridden Save below uses only the DataSet.
        Save(ds, MyRealCollection)

    End Sub

    Private Sub Generate207Data()

        ' If LogAction returns False, the run stops before any request is built. Completion is
        ' logged only after the data call returns and the message has been shown.
        If LogAction(Utility.LogActionType.PROCESS, "IAEAGenerate207Data") = False Then Exit Sub

        ' The 207 request fixes IAEARIS to "All" and the report number to 0, and takes all three
        ' dates from the pickers.
        reportRequest = New ReportRequest("Com_IAEA_DataGen")
        With reportRequest
            .ProcedureName = "Com_IAEA_DataGen"
            .Parameters.Add("IAEARIS", "All", ParameterDirection.Input)
            .Parameters.Add("IAEAReportNumber", 0, ParameterDirection.Input)
            .Parameters.Add("StartDate", cboBeginDate.DateSelected, ParameterDirection.Input)
            .Parameters.Add("EndDate", cboEndDate.DateSelected, ParameterDirection.Input)
            .Parameters.Add("GeneratedDate", cboDateGenerated.DateSelected, ParameterDirection.Input)
            .Parameters.Add("ReportType", "ICR-207", ParameterDirection.Input)
        End With
        ' The returned DataSet replaces ds for the table helpers.
        ds = MyMain.Presentation.GetReport(reportRequest)
        MessageBox.Show("2015 IAEA 207 Data Generation Completed", "IAEA Data Generation")

        LogAction(Utility.LogActionType.COMPLETED, "IAEAGenerate207Data")
    End Sub
    Private Sub Generate288Data()

        If LogAction(Utility.LogActionType.PROCESS, "IAEAGenerate288Data") = False Then Exit Sub

        reportRequest = New ReportRequest("Com_IAEA_DataGen")
        With reportRequest
            .ProcedureName = "Com_IAEA_DataGen"
            ' Unlike 207, the RIS comes from the picker's text, which can be the null entry added
            ' at load.
            .Parameters.Add("IAEARIS", cboRIS.Text, ParameterDirection.Input)
            .Parameters.Add("IAEAReportNumber", 0, ParameterDirection.Input)
            .Parameters.Add("StartDate", cboBeginDate.DateSelected, ParameterDirection.Input)
            .Parameters.Add("EndDate", cboEndDate.DateSelected, ParameterDirection.Input)
            .Parameters.Add("GeneratedDate", cboDateGenerated.DateSelected, ParameterDirection.Input)
            .Parameters.Add("ReportType", "ICR-288", ParameterDirection.Input)
        End With
        ds = MyMain.Presentation.GetReport(reportRequest)
        MessageBox.Show("2015 IAEA 288 Data Generation Completed", "IAEA Data Generation")

        LogAction(Utility.LogActionType.COMPLETED, "IAEAGenerate288Data")
    End Sub
    ''' <summary>
    ''' Left empty because the run-number and work-date controls are hidden at load.
    ''' </summary>
    Protected Overrides Sub GetRunNumberWorkDate()
        ' Don't need run number and work date for IAEA report generation

    End Sub

    ''' <summary>
    ''' Supplies a Header207 collection in every mode, including the 288 ones.
    ''' </summary>
    Protected Overrides Function InitMyCollection() As NSBase.NSBaseCollection
        Return New IAEA.Header207.Collection()
    End Function

    ''' <summary>
    ''' Only the DataSet reaches Presentation.SaveDataSet; the collection argument plays no part
    ''' here.
    ''' </summary>
    Protected Overrides Sub Save(ByVal ds As System.Data.DataSet, ByVal Collection As NS_Base.NSBase.NSBaseCollection)
        Me.Presentation.SaveDataSet(ds)
    End Sub

End Class
