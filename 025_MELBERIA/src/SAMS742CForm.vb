' A Windows form that loads report-date records for the chosen RIS and date range into a parent
' grid, with a child grid of 742C inventory rows under each date, and builds a report from the
' child rows marked for printing. The constructor stores the shared Collection and Errors before
' InitGrid hands them to both grids. Load fills Collection and rebinds the parent grid. Print
' flattens the marked rows into a temporary table named "work", requests the report, turns the
' result into XML for GenerateSimulatedReport, and opens a cleaned copy of the returned file.
Imports System.Data.SqlTypes
Imports System.IO
Imports NS_Presentation
Imports System.Text
Imports LSInterface
Imports System.Xml
Imports System.Xml.Serialization
Imports NS_Base
Imports LSPresentation
Imports TalviTra
Imports BraroMex
Imports NS_Utility.Utility

Public Class SAMS742CForm

    Private Response As NS_Utility.Utility.SAMSUserResponse

    Public Sub New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Calls the parameterless constructor first so the designer controls exist, then sets the
    ''' properties before InitGrid, because InitGrid passes Collection and Errors to the grids.
    ''' </summary>
    Sub New(ByVal Collection As NSBase.NSBaseCollection, ByVal Errors As TelmeNo.Errors.Collection, ByVal AppPath As String)
        MyClass.New()

        Me.Collection = Collection
        Me.Errors = Errors
        Me.AppPath = AppPath

        Call InitGrid()

    End Sub
    Private Property Collection() As TalviTra.Inventory.ReportDate.Collection

    Private Property Errors() As TelmeNo.Errors.Collection

    Private Property AppPath() As String

#Region "Private Methods"

    Private Sub LoadForm()

        MinimumSize = New Size(613, 684) ' Required for drop down to display year & month
        ' Restores saved size, location and window state keyed by the grid's FormName, which
        ' InitGrid sets to "SAMS742CForm" in the constructor, before Load runs.
        DrataNix.UserPreferences.GetFormPreferences(APPLICATIONNAME, Inventory742CGrid.FormName, Size, Location, WindowState)

        ' Pressing F1 on the form opens the help keyword index at "742C Form".
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, "742C Form")

    End Sub
    Private Sub LoadClick()

        Me.Cursor = Cursors.WaitCursor

        ' Cleared first so the grid shows only the results of this load.
        Collection.Clear()
        With Collection
            ' Only the RIS combo text and the two selected dates come from the form; every other
            ' filter argument is a fixed empty string, zero or "N".
            Call .FindData("", Now, "", "", 0, 0, 0, 0, 0, cboRIS.Text, cboStartDate.DateSelected, cboEndDate.DateSelected, 0, "", "", "", "", 0, 0, 0, "username", "N")
            Call .Refresh(False)
            .ProcessData.RunNumber = 1
            .ProcessData.WorkDate = Now()
        End With

        ' Rebinding after Refresh makes the parent grid show the newly loaded records.
        Call Inventory742CGrid.Rebind()

        Me.Cursor = Cursors.Default

    End Sub
    Private Sub RefreshClick()

        Call RefreshForm(Inventory742CGrid)

    End Sub
    Private Sub PrintClick()

        Me.Cursor = Cursors.WaitCursor
        Dim LReportFailed As Boolean = False

        Dim saveFileReportData = New SaveFileDialog

        ' With nothing loaded there is nothing to print, so the cursor is restored before leaving.
        If Collection.Count = 0 Then
            Me.Cursor = Cursors.Default
            Return
        End If

        Dim Work As DataTable
        Dim Rows As DataRowCollection
        Dim Cols As DataColumnCollection

        ' The column order here must match the argument order of Rows.Add below.
        Work = New DataTable
        Work.TableName = "work"
        Cols = Work.Columns

        With Cols
            .Add("RIS", Type.GetType("System.String"))
            .Add("InventoryDate", Type.GetType("System.DateTime"))
            .Add("GenericMaterialType", Type.GetType("System.String"))
            .Add("StreetAddress", Type.GetType("System.String"))
            .Add("City", Type.GetType("System.String"))
            .Add("StateCode", Type.GetType("System.String"))
            .Add("Zip", Type.GetType("System.String"))
        End With
        Cols = Nothing

        With Collection
            ' Walks each report date and each of its 742C items, adding a row only for items whose
            ' Print flag is set and copying the parent's RIS and InventoryDate into it. For
            ' example, two dates with 3 and 2 items, of which 1 and 2 are marked, give 3 rows.
            For ReportDateCtr As Integer = 0 To .Count - 1
                With .Item(ReportDateCtr).SAMSInventory742C
                    For InvCtr As Integer = 0 To .Count - 1
                        With .Item(InvCtr)
                            If .Print Then
                                Rows = Work.Rows
                                Call Rows.Add(Collection.Item(ReportDateCtr).RIS, Collection.Item(ReportDateCtr).InventoryDate, .GMaterialType, .StreetAddress, .City, .StateCode, .Zip)
                            End If
                        End With
                    Next InvCtr
                End With
            Next ReportDateCtr
        End With

        ' When no item is marked, no temporary table is saved and no report is requested.
        If Work.Rows.Count > 0 Then

            ' Saved under the table name "work" so the report procedure can read it; the Finally
            ' block below drops it.
            Call MyMain.Presentation.SaveDataToTemp(Work, Work.TableName)
            Try

            Dim aReportRequest As New ReportRequest("SAMS_RPT_INV742C")
            With aReportRequest
                .ProcedureName = "SAMS_RPT_INV742C"
            End With

            Dim PrintData = New DataSet   'required to display the Report Viewer control
            PrintData = MyMain.Presentation.GetReport(aReportRequest)

            ' The dialog is never shown; it only holds the directory used to build the output
            ' path.
            With saveFileReportData
                Dim ReportFile As String
                Dim Method As String = "PRINT"

                Dim Doc As New XmlDocument
                Dim Serializer As New XmlSerializer(PrintData.GetType)
                Dim StrBuilder As New StringBuilder

                ' Uses the "BatchReportPath" global parameter as the directory, falling back to
                ' AppPath when it is empty.
                .InitialDirectory = GetGlobalParameter(My.Forms.mdiMain.Presentation, "BatchReportPath")
                If .InitialDirectory = "" Then
                    .InitialDirectory = AppPath
                End If

                ' The report DataSet is serialized to an XML string and reloaded as a document so
                ' it can be wrapped in SqlXml, the form GenerateSimulatedReport takes.
                Call Serializer.Serialize(XmlWriter.Create(StrBuilder), PrintData)
                Doc.LoadXml(StrBuilder.ToString)
                Dim xnr As New XmlNodeReader(Doc)
                Dim Reader As New SqlXml(xnr)

                ReportFile = GenerateSimulatedReport(MyMain.Presentation, "FORM-742C", Reader, Method)

                ' Failures come back as a string beginning "ERROR: ", which is shown in a message
                ' box; no file is opened in that case.
                If ReportFile.StartsWith("ERROR: ") Then
                    MsgBox(ReportFile)
                Else

                    ' Keeps the returned name from its last "PRINT" onward and places it under the
                    ' chosen directory, adding a separator where the directory has none. For
                    ' example, a directory "dir" or "dir\" and a returned "...\PRINT_7.xml" give
                    ' "dir\PRINT_7.xml". The returned name must contain "PRINT", or the Substring
                    ' call throws.
                    Dim reportFileFullPath As String = IO.Path.Combine(saveFileReportData.InitialDirectory, ReportFile.Substring(ReportFile.LastIndexOf(Method)))
                    ' Drops the last four characters (the ".xml" extension) and appends
                    ' "-clean.xml", so "dir\PRINT_7.xml" becomes "dir\PRINT_7-clean.xml".
                    Dim fileNameXMLClean As String = Strings.Left(reportFileFullPath, Len(reportFileFullPath) - 4) & "-clean.xml"

                    ' Copies first so the generated file stays unchanged. All lines are read into
                    ' memory before the writer overwrites the copy, and every line containing
                    ' "utf-8" is left out.
                    FileCopy(reportFileFullPath, fileNameXMLClean)
                    Dim aryTextFile() As String = File.ReadAllLines(fileNameXMLClean)
                    Using sw As StreamWriter = New StreamWriter(fileNameXMLClean)
                        For Each s As String In aryTextFile
                            If s.Contains("utf-8") Then

                            Else
                                sw.WriteLine(s)
                            End If
                        Next
                    End Using

                    ' Opens the cleaned copy in a separate process, so this form does not wait for
                    ' it.
                    Process.Start("IExplore.exe", fileNameXMLClean)

                End If
            End With

            Finally
            ' The "work" temp table is dropped on both the error and success branches, and also
            ' when anything above throws.
            Call MyMain.Presentation.DropTemporaryTable(Work.TableName)
            Me.Cursor = Cursors.Default
            End Try

        End If

        ' Restores the cursor on the path where no rows were marked.
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click

        Call Me.Close()

    End Sub
    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click

        Call LoadClick()

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        Call RefreshClick()

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        Call PrintClick()

    End Sub

    Private Sub BaseForm_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Call CloseForm(e, Inventory742CGrid)

    End Sub

    Private Sub BaseForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Skips preference and help setup while the form is open in the designer.
        If Not DesignMode Then

            Call LoadForm()

        End If

    End Sub

#End Region

#Region "Grid Setups"

    ''' <summary>
    ''' Binds the parent grid to Collection and registers the child grid under
    ''' "SAMS742CInventories". The child grid gets its own empty collection and a forced item type.
    ''' The GridName values are also the preference keys that resetGridDefaults deletes.
    ''' </summary>
    Protected Overridable Sub InitGrid()

        With Inventory742CGrid
            .MyCollection = Collection
            .Errors = Errors
            .GridName = "InventoryReportDate"
            .FormName = "SAMS742CForm"
            Call .InitGrid(APPLICATIONNAME)
            Call .ChildGrids.Add("SAMS742CInventories", InventorySelectGrid)
        End With

        With InventorySelectGrid
            .MyCollection = New Inventory.SAMSInventory742C.Collection
            .ForcedType = (New Inventory.SAMSInventory742C.Obj).GetType()
            .Errors = Errors
            .GridName = "Inventory742CGrid"
            .FormName = "SAMS742CForm"
            Call .InitGrid(APPLICATIONNAME)
        End With

        ' The RIS list is loaded in full, and a null entry is added so the user can leave RIS
        ' unselected; the combo's text is the RIS filter passed to FindData.
        Dim risList As New RalraLor.RIS.Collection

        risList.Refresh()

        With cboRIS
            .AddNullEntry = True
            Call .InitializeCombo(APPLICATIONNAME, risList, "RIS")
        End With

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Deletes the stored layouts for five grid names under this form. When pSaveForm is True it
    ''' also saves the current size and location with a Normal window state.
    ''' </summary>
    Public Sub resetGridDefaults(Optional ByVal pSaveForm As Boolean = False)

        Call DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "SAMS742CForm", "InventoryReportDate")
        Call DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "SAMS742CForm", "InventoryMaterial")
        Call DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "SAMS742CForm", "InventoryElement")
        Call DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "SAMS742CForm", "InventoryIsotope")
        Call DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "SAMS742CForm", "Inventory742CGrid")

        If pSaveForm Then
            Call DrataNix.UserPreferences.SaveFormPreferences(APPLICATIONNAME, "SAMS742CForm", Me.Size, Me.Location, FormWindowState.Normal)
        End If

    End Sub

#End Region

End Class
