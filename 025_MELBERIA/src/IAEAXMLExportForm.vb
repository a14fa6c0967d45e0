' A Windows form that lists IAEA report-number rows, filtered by the upper-cased RIS text, and
' exports one selected report to an XML file. The constructor casts the passed collection to a
' ReportNumber2015 collection, gives the same Errors object to that collection and the grid, and
' binds the grid. The Load button clears and refills the collection, then rebinds the grid. The
' print button requires exactly one selected row and dispatches on its report name. For ICR-288 or
' ICR-207 rows, it refills a lazily created data collection for that report number and RIS, asks
' for a save path starting in a stored export folder, and writes the XML.
Imports NS_IAEA.IAEA
Imports System.Data.SqlClient

Public Class IAEAXMLExportForm

    ''' <summary>
    ''' Report-number collection shown in the grid; only the two-argument constructor sets it, so
    ''' InitGrid and LoadIAEAReportGrid need that constructor to have run.
    ''' </summary>
    Private mvarCollection As NS_IAEA.IAEA.ReportNumber2015.Collection
    ''' <summary>
    ''' A single error collection, passed on to the report collection, the grid and both ICR data
    ''' collections before they query.
    ''' </summary>
    Private mvarErrors As TelmeNo.Errors.Collection
    Private mReportRequest As LSInterface.ReportRequest
    Private ds As Data.DataSet
    ''' <summary>
    ''' Upper-cased RIS filter from the most recent load, passed to FindDistinctXMLData.
    ''' </summary>
    Private RIS As String
    ''' <summary>
    ''' Created on first read through ICR288Collection, as is the 207 collection through its own
    ''' property.
    ''' </summary>
    Private mvarICR288Collection As IAEA288Data.Collection
    Private mvarICR207Collection As IAEA207Data.Collection

#Region "Properties"

    Private Property Collection() As NS_IAEA.IAEA.ReportNumber2015.Collection
        Get
            Return mvarCollection
        End Get
        Set(ByVal value As NS_IAEA.IAEA.ReportNumber2015.Collection)
            mvarCollection = value
        End Set
    End Property

    Private Property Errors() As TelmeNo.Errors.Collection
        Get
            Return mvarErrors
        End Get
        Set(ByVal value As TelmeNo.Errors.Collection)
            mvarErrors = value
        End Set
    End Property

#End Region

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Me.New runs InitializeComponent first, so the grid and text box exist before InitGrid; CType
    ''' throws InvalidCastException if the collection is not a ReportNumber2015.Collection.
    ''' </summary>
    Public Sub New(ByVal Collection As NS_Base.NSBase.NSBaseCollection, ByVal Errors As TelmeNo.Errors.Collection)

        Me.New()
        Me.Collection = CType(Collection, NS_IAEA.IAEA.ReportNumber2015.Collection)
        Me.Errors = Errors
        'Initialize the grid
        InitGrid()

    End Sub

#Region "Functions"

    ''' <summary>
    ''' Gives the collection its errors before the grid gets the collection, then has the grid set
    ''' itself up using the form/grid names and the application name, and clears the RIS box.
    ''' </summary>
    Protected Sub InitGrid()

        Me.Cursor = Cursors.WaitCursor
        With Collection
            .Errors = Errors
        End With
        With grdIAEAXMLExport
            .MyCollection = Collection
            .Errors = Errors
            .FormName = "IAEAXMLExport"
            .GridName = "IAEAXMLExport"
            .InitGrid(NS_Utility.Utility.APPLICATIONNAME)
        End With
        txt_RIS.Text = ""


        Me.Cursor = Cursors.Default

    End Sub

#End Region

#Region "Control Events"

    Private Sub btn_Load_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Load.Click
        LoadIAEAReportGrid()
    End Sub

#End Region

#Region "Functions"


    Private Sub LoadIAEAReportGrid()
        ' The filter is case-folded, so typing "ab12" searches for "AB12".
        RIS = txt_RIS.Text.ToUpper
        'Loads Grid with Report Numbers
        Collection.Clear()
        With Collection
            .FindDistinctXMLData("IAEAReportNumber", "ExportXML", RIS)
            .Refresh()
        End With

        ' The grid is given the collection again and rebound so it redraws the refreshed rows.
        With grdIAEAXMLExport
            .MyCollection = Collection
            .Rebind()
        End With
    End Sub

#End Region

    Private Sub IAEAXMLExportForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The grid tracks the form width with a 31-pixel margin, so an 800-wide form gives a
        ' 769-wide grid.
        grdIAEAXMLExport.Width = Me.Width - 31
    End Sub

    Private Sub grdIAEAReportNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdIAEAXMLExport.Load

    End Sub

    Private Sub lbl_ReportName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub IAEAXMLExportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' F1 on this form opens the help keyword index at this keyword.
        Me.HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpKeyword(Me, "IAEA Export IAEA XML Data Form")
    End Sub

    ''' <summary>
    ''' The getter never returns Nothing: it creates an empty collection on first use.
    ''' </summary>
    Private Property ICR288Collection() As NS_IAEA.IAEA.IAEA288Data.Collection
        Get
            If mvarICR288Collection Is Nothing Then
                mvarICR288Collection = New IAEA288Data.Collection
            End If
            Return mvarICR288Collection
        End Get
        Set(value As NS_IAEA.IAEA.IAEA288Data.Collection)
            mvarICR288Collection = value
        End Set
    End Property
    Private Property ICR207Collection() As NS_IAEA.IAEA.IAEA207Data.Collection
        Get
            If mvarICR207Collection Is Nothing Then
                mvarICR207Collection = New IAEA207Data.Collection
            End If
            Return mvarICR207Collection
        End Get
        Set(value As NS_IAEA.IAEA.IAEA207Data.Collection)
            mvarICR207Collection = value
        End Set
    End Property

    Private Sub PrintXML_Click(sender As Object, e As EventArgs) Handles PrintXML.Click
        ' Figure out Which Report is Being Sent
        Dim tReportID As Integer = 0
        Dim tReportName As String = ""
        Dim tRIS = ""
        Dim tReportNumber As Integer = 0
        Dim IAEAReportNumberID As Integer = 0
        Dim Command As New SqlCommand()

        ' Zero or several selected rows only show a message; only a single selection exports.
        Select Case grdIAEAXMLExport.SelectedItems.Count
            Case 0 'No items selected
                MsgBox("ERROR:" + vbCrLf + "You Must Select A Report To Export")
            Case 1 'One item selected
                Dim tDateGenerated As Date
                ' Every value is read from the first selected item, cast to ReportNumber2015.Obj.
                tRIS = CType(grdIAEAXMLExport.SelectedItems.GridItem(0), NS_IAEA.IAEA.ReportNumber2015.Obj).RIS
                tReportName = CType(grdIAEAXMLExport.SelectedItems.GridItem(0), NS_IAEA.IAEA.ReportNumber2015.Obj).ReportName
                tReportNumber = CType(grdIAEAXMLExport.SelectedItems.GridItem(0), NS_IAEA.IAEA.ReportNumber2015.Obj).ReportNumber
                IAEAReportNumberID = CType(grdIAEAXMLExport.SelectedItems.GridItem(0), NS_IAEA.IAEA.ReportNumber2015.Obj).IAEAReportNumberID
                tDateGenerated = CType(grdIAEAXMLExport.SelectedItems.GridItem(0), NS_IAEA.IAEA.ReportNumber2015.Obj).DateGenerated

                ' A report name matching none of these cases does nothing and shows no message.
                Select Case tReportName
                    Case "ICR-288"
                        ICR288(tRIS, tReportName, tReportNumber, IAEAReportNumberID, tDateGenerated)
                    Case "ICR-207"
                        ICR207(tRIS, tReportName, tReportNumber, IAEAReportNumberID, tDateGenerated)
                    Case "PIL"
                        PIL(tRIS, tReportName, tReportNumber, IAEAReportNumberID, tDateGenerated)
                    Case "MBR"
                        MBR(tRIS, tReportName, tReportNumber, IAEAReportNumberID, tDateGenerated)
                End Select
            Case Else 'More than one item selected
                MsgBox("ERROR:" + vbCrLf + "You May Only Export One Report At A Time")
        End Select
    End Sub

    Private Sub ICR288(ByVal tRIS As String, ByVal tReportName As String, ByVal tReportNumber As Integer, ByVal IAEAReportNumberID As Integer, tDateGenerated As Date)
        ICR288Collection.Clear()
        ' An unassigned Date keeps its default value and fills both date arguments of FindData.
        Dim NullDate As Date
        Dim Export As NS_IAEA.Export
        Dim sFileDate As String
        Dim sDefaultfilename As String

        With ICR288Collection
            .Errors = Errors
            .Clear()
            ' The report number fills two adjacent argument positions and the RIS goes last; every
            ' other filter is blank, zero or NullDate.
            .FindData("IAEA288Data", "", "", NullDate, NullDate, "", 0, 0, 0, 0, tReportNumber, tReportNumber, 0, 0, tRIS)
            .Refresh()
        End With

        Export = New NS_IAEA.Export(MyMain.Presentation)

        ' Hyphens replace colons in the time because Windows file names cannot contain colons.
        sFileDate = Date.Now.ToString("yyyy-MM-dd HH-mm-ss")
        ' RIS "ABC" and report 7 give "ABC ICR 7 " plus the timestamp plus ".XML".
        sDefaultfilename = tRIS + " ICR " + CStr(tReportNumber) + " " + sFileDate + ".XML"
        Dim sFilename As String
        sFilename = GetIAEAXMLFilename(MyMain.Presentation, "ICR", sDefaultfilename)
        ' An empty name means the dialog was cancelled or failed, so no file is written.
        If Not String.IsNullOrEmpty(sFilename) Then
            With Export
                ' The result message reports success or failure of the export call, not whether
                ' data was found.
                If .Export288ToXML(sFilename, ICR288Collection, "U") Then
                    MessageBox.Show("Export to " + sFilename + " Successful")
                Else
                    MessageBox.Show("Export to " + sFilename + " Failed")
                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' Same flow as ICR288, but uses the 207 collection and Export207ToXML; the file name and
    ''' dialog still say "ICR".
    ''' </summary>
    Private Sub ICR207(ByVal tRIS As String, ByVal tReportName As String, ByVal tReportNumber As Integer, ByVal IAEAReportNumberID As Integer, tDateGenerated As Date)
        Dim NullDate As Date
        Dim Export As NS_IAEA.Export
        Dim sFileDate As String
        Dim sDefaultfilename As String

        With ICR207Collection
            .Clear()
            .Errors = Errors
            .FindData("IAEA207Data", "", "", NullDate, NullDate, "", 0, 0, 0, 0, tReportNumber, tReportNumber, 0, 0, tRIS)
            .Refresh()
        End With

        Export = New NS_IAEA.Export(MyMain.Presentation)

        sFileDate = Date.Now.ToString("yyyy-MM-dd HH-mm-ss")
        sDefaultfilename = tRIS + " ICR " + CStr(tReportNumber) + " " + sFileDate + ".XML"
        Dim sFilename As String
        sFilename = GetIAEAXMLFilename(MyMain.Presentation, "ICR", sDefaultfilename)
        If Not String.IsNullOrEmpty(sFilename) Then
            With Export
                If .Export207ToXML(sFilename, ICR207Collection, "U") Then
                    MessageBox.Show("Export to " + sFilename + " Successful")
                Else
                    MessageBox.Show("Export to " + sFilename + " Failed")
                End If
            End With
        End If

    End Sub

    Private Sub PIL(ByVal tRIS As String, ByVal tReportName As String, ByVal tReportNumber As Integer, ByVal IAEAReportNumberID As Integer, tDateGenerated As Date)

    End Sub

    Private Sub MBR(ByVal tRIS As String, ByVal tReportName As String, ByVal tReportNumber As Integer, ByVal IAEAReportNumberID As Integer, tDateGenerated As Date)

    End Sub


    ''' <summary>
    ''' Looks up the XMLExportPath global parameter through the Get_GlobalParameter procedure, then
    ''' shows a save dialog starting there, and returns the chosen path or an empty string.
    ''' </summary>
    Public Shared Function GetIAEAXMLFilename(ByRef Presentation As NS_Presentation.Base, dsTxt As String, sFileName As String) As String
        Dim selectedFilename As String

        Dim KeyField As String = "XMLExportPath"
        Dim DefaultPath As String = ""
        Dim request As New LSInterface.ReportRequest("Get_GlobalParameter")
        With request
            .ProcedureName = "Get_GlobalParameter"
            .Parameters.Add("KeyField", KeyField)
            ' Output parameter sized to 100 characters; DefaultPath only supplies its initial
            ' value.
            .Parameters.Add("Value", DefaultPath, ParameterDirection.Output, 100)
        End With
        ' The lookup runs outside the Try, so a failure here goes to the caller rather than giving
        ' an empty result.
        Presentation.GetReport(request)

        ' Convert.ToString turns a null or DBNull result into an empty string instead of throwing.
        DefaultPath = Convert.ToString(request.Parameters("Value").Value)

        Dim MyDialog As New System.Windows.Forms.SaveFileDialog
        Try
            With MyDialog
                ' With dsTxt "ICR" the first filter reads "DPICR Dataset (*.xml)", and "All Files"
                ' is the second choice.
                .Filter = "DP" + dsTxt + " Dataset (*.xml)|*.xml|All Files (*.*)|*.*"
                .Title = "Name of the " + dsTxt + " XML Datasetset"

                .InitialDirectory = DefaultPath
                .FileName = sFileName
                ' Asks before replacing an existing file and refuses a folder that does not exist.
                .OverwritePrompt = True
                .CheckPathExists = True

                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    selectedFilename = .FileName
                Else
                    selectedFilename = ""
                End If

            End With
        Catch ex As Exception
            selectedFilename = ""
        Finally
            ' Disposed in Finally so the dialog is released on every path, including OK, cancel
            ' and error.
            MyDialog.Dispose()
        End Try
        Return selectedFilename
    End Function


End Class
