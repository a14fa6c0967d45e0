' Runs the inventory import workflow: it imports XML into a typed report-date collection, then
' checks the imported data for duplicates. The collection holds report-date, material, element,
' isotope, process, note and process-detail tables. CheckForDuplicates flattens the report-date →
' material → element → isotope → process hierarchy into a temporary table. It then runs the
' Com_InventoryImportData report over that table and, for each returned row, either re-keys the
' row onto existing IDs, accepts changes on in-memory rows, or logs a numbered error in
' InventoryProcessDetail. Status text from the collection and the importer reaches the form
' through the two WithEvents fields, so those fields must hold the live objects before those
' objects raise events.
Imports System.Text
Imports System.Configuration

Imports ObvoTix.Base
Imports LSPresentation.Base
Imports LSDataLogic.DataLogic
Imports LSInterface
Imports NS_Base.NSBase
Imports NS_Base.NSBase.NSBaseCollection
Imports NS_Interface
Imports NS_Utility.Utility

Public Class InventoryProcessForm
    Inherits BaseProcessForm

    ''' <summary>
    ''' ImportXML assigns a new importer on each call. Because the field is WithEvents, that
    ''' assignment attaches ImportReportDateMaterial before ImportFromXML runs, and detaches the
    ''' handler from any previous importer.
    ''' </summary>
    Private WithEvents Import As TalviTra.Import
    ''' <summary>
    ''' Typed view of the base collection. The Handles clauses below only fire for the object
    ''' currently stored here, so this field must be assigned, by the getter or the setter, before
    ''' the collection raises StatusMessage or CurrentInventoryReportDate.
    ''' </summary>
    Private WithEvents mvarMyRealCollection As TalviTra.Inventory.ReportDate.Collection       'Type Collection
    Public Property MyRealCollection() As TalviTra.Inventory.ReportDate.Collection
        Get
            ' Re-casts the base collection on every read and stores it in the WithEvents field,
            ' which moves the handlers onto whatever object MyCollection holds now. An object of
            ' any other type throws InvalidCastException here.
            mvarMyRealCollection = CType(MyCollection, TalviTra.Inventory.ReportDate.Collection)
            Return mvarMyRealCollection
        End Get
        Set(ByVal Value As TalviTra.Inventory.ReportDate.Collection)
            ' A Nothing value is ignored, so the setter can never clear the collection; only
            ' FormClosed clears the field.
            If Value Is Nothing = False Then
                mvarMyRealCollection = Value
                ' Also stores the value in mvarMyCollection, so both fields refer to the same
                ' collection object.
                mvarMyCollection = mvarMyRealCollection
            End If
        End Set
    End Property

    ''' <summary>
    ''' Both collection events, general status and the current report date, are shown in the status
    ''' label.
    ''' </summary>
    Public Sub HandleStatusUpdate(ByVal message As String) Handles mvarMyRealCollection.StatusMessage
        UpdateStatusLabel(message)
    End Sub

    ''' <summary>
    ''' Importer progress goes to the status text, not to the label used by the collection's events.
    ''' </summary>
    Private Sub ImportReportDateMaterial(ByVal message As String) Handles Import.ImportReportDateMaterial
        UpdateStatusText(message)
    End Sub

    Public Sub mvarMyCollection_MessageHandler(ByVal message As String) Handles mvarMyRealCollection.CurrentInventoryReportDate
        UpdateStatusLabel(message)
    End Sub

    Protected Overrides Sub ProcessingAfterEditCheckSave()
        CalculateEditCheckRecordNumber()
    End Sub

    ''' <summary>
    ''' Any exception, including one from the report call or from LogError, is caught below and
    ''' shown in a message box rather than raised to the caller.
    ''' </summary>
    Protected Overrides Sub CheckForDuplicates()
        Try
            Dim ImportInventoryPeriodID As Integer
            Dim ImportMaterialID As Integer
            Dim SequenceNumber As Integer
            Dim tmpGenericMaterialType As String
            Dim tmpProcessCode As String
            Dim RIS As String
            Dim tmpInventoryDate As DateTime

            Dim dtDupes As New DataTable
            ' Holds the ":"-joined generic material types already written for the current report
            ' date. It is cleared at the start of each report-date row, so the repeat test only
            ' applies within one report date.
            Dim outputString As New StringBuilder(1330)

            dtDupes.TableName = "work"
            ' Add the columns to the temp table. 
            With dtDupes.Columns
                .Add("ImportInventoryPeriodID", Type.GetType("System.Int32"))
                .Add("RIS", Type.GetType("System.String"))
                .Add("InventoryDate", Type.GetType("System.DateTime"))
                .Add("GenericMaterialType", Type.GetType("System.String"))
                .Add("SequenceNumber", Type.GetType("System.Int32"))
                .Add("ImportMaterialID", Type.GetType("System.Int32"))
                .Add("ProcessCode", Type.GetType("System.String"))
                ' InventoryPeriodID and MaterialID are written as 0 for every row;
                ' SetCProcessCodeIDS later takes the real values from columns of the same names in
                ' the report result.
                .Add("InventoryPeriodID", Type.GetType("System.Int32"))
                .Add("MaterialID", Type.GetType("System.Int32"))
            End With
            'populate with the data 
            For Each dr As DataRow In MyCollection.Data.Tables("InventoryReportDate").Rows
                outputString.Remove(0, outputString.Length)
                ImportInventoryPeriodID = Convert.ToInt32(dr("InventoryPeriodID"))
                tmpInventoryDate = CDate(dr("InventoryDate"))
                RIS = dr("RIS").ToString
                For Each row As DataRow In MyCollection.Data.Tables("InventoryMaterial").Select("InventoryPeriodID = " & ImportInventoryPeriodID.ToString)
                    ImportMaterialID = Convert.ToInt32(row("MaterialID"))
                    ' A null sequence number becomes 0, and ClearDProcessCodeRecs takes its
                    ' whole-period or generic-type path when it receives 0.
                    SequenceNumber = If(IsDBNull(row("SequenceNumber")), 0, Convert.ToInt32(row("SequenceNumber")))
                    For Each rowElement As DataRow In MyCollection.Data.Tables("InventoryElement").Select("MaterialID = " & ImportMaterialID.ToString)
                        For Each rowIsotope As DataRow In MyCollection.Data.Tables("InventoryIsotope").Select("ElementID = " & rowElement("ElementID").ToString)
                            tmpGenericMaterialType = rowIsotope("GenericMaterialType").ToString
                            ' Process rows depend only on the material, so each isotope is paired
                            ' with every process code of its material.
                            For Each rowProcess As DataRow In MyCollection.Data.Tables("InventoryProcess").Select("MaterialID = " & ImportMaterialID.ToString)
                                tmpProcessCode = rowProcess("ProcessCode").ToString
                                ' A row is written when its generic type has not yet been seen for
                                ' this report date, or when the code is "C" or "D". Example: with
                                ' outputString ":A", type A with code "X" finds ":A:" and is
                                ' skipped, type B is written, and type A with "C" or "D" is
                                ' written again.
                                If Not ((outputString.ToString & ":").IndexOf(":" & tmpGenericMaterialType & ":") <> -1 AndAlso tmpProcessCode <> "C") OrElse tmpProcessCode = "D" Then
                                    dtDupes.Rows.Add(New Object() {ImportInventoryPeriodID, RIS, tmpInventoryDate, rowIsotope("GenericMaterialType").ToString, IIf(SequenceNumber.Equals(DBNull.Value), 0, SequenceNumber), ImportMaterialID, tmpProcessCode, 0, 0})
                                    ' The type is appended after every write, so repeated C/D rows
                                    ' add repeated entries. The IndexOf test is unaffected by
                                    ' this.
                                    outputString.Append(":" & rowIsotope("GenericMaterialType").ToString)
                                End If
                            Next
                        Next
                    Next
                Next
            Next

            ' The table is saved before the report runs and dropped in the Finally, so it is
            ' removed even when GetReport throws.
            Presentation.SaveDataToTemp(dtDupes, dtDupes.TableName)
            Dim RptReq As New ReportRequest("Com_InventoryImportData")
            With RptReq
                .ProcedureName = "Com_InventoryImportData"
            End With

            Dim ds As DataSet
            Try
                ds = Presentation.GetReport(RptReq)
            Finally
                Presentation.DropTemporaryTable(dtDupes.TableName)
            End Try
            ' Select("") returns every row. "C" and "D" rows act only when CDRecordFound = "T" and
            ' IsClosed = "F"; otherwise they log 1011/1012 (C) or 1009/1010 (D). Any other code
            ' logs 99 only when Duplicates = "T".
            For Each row As DataRow In ds.Tables(0).Select("")
                tmpProcessCode = Convert.ToString(row("ProcessCode"))
                ImportMaterialID = Convert.ToInt32(row("ImportMaterialID"))
                SequenceNumber = Convert.ToInt32(row("SequenceNumber"))
                If tmpProcessCode = "C" Then
                    If Convert.ToString(row("CDRecordFound")) = "T" Then
                        If Convert.ToString(row("IsClosed")) = "F" Then
                            SetCProcessCodeIDS(row)
                        Else
                            LogError(ImportMaterialID, 1012, SequenceNumber)
                        End If
                    Else
                        LogError(ImportMaterialID, 1011, SequenceNumber)
                    End If
                ElseIf tmpProcessCode = "D" Then
                    If Convert.ToString(row("CDRecordFound")) = "T" Then
                        If Convert.ToString(row("IsClosed")) = "F" Then
                            ClearDProcessCodeRecs(row)
                        Else
                            LogError(ImportMaterialID, 1010, SequenceNumber)
                        End If
                    Else
                        LogError(ImportMaterialID, 1009, SequenceNumber)
                    End If
                Else
                    If Convert.ToString(row("Duplicates")) = "T" Then
                        LogError(ImportMaterialID, 99, SequenceNumber)
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox("Inventory CheckForDuplicates Error: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Handles a "D" result by calling AcceptChanges on the matching in-memory rows, which sets
    ''' each row to Unchanged so it no longer counts as a pending insert or edit. The scope follows
    ''' the row: a nonzero sequence number targets one material line, a generic type targets that
    ''' type's isotopes, and neither targets the whole period.
    ''' </summary>
    Public Sub ClearDProcessCodeRecs(ByVal row As DataRow)
        Dim ImportInventoryPeriodID As Integer
        Dim ImportMaterialID As Integer
        Dim tmpGenericMaterialType As String
        Dim tmpSequenceNumber As Integer

        ImportInventoryPeriodID = Convert.ToInt32(row("ImportInventoryPeriodID"))
        ImportMaterialID = Convert.ToInt32(row("ImportMaterialID"))
        tmpGenericMaterialType = Convert.ToString(row("GenericMaterialType"))
        tmpSequenceNumber = Convert.ToInt32(row("SequenceNumber"))

        Try
            ' Materials are matched by period and sequence number, but elements by the report's
            ' ImportMaterialID. This branch leaves process, note and report-date rows untouched.
            If tmpSequenceNumber <> 0 Then
                For Each rowMain As DataRow In MyCollection.Data.Tables("InventoryReportDate").Select("InventoryPeriodID = " & ImportInventoryPeriodID.ToString)
                    For Each rowMaterial As DataRow In MyCollection.Data.Tables("InventoryMaterial").Select("InventoryPeriodID = " & ImportInventoryPeriodID.ToString & " and SequenceNumber = " & tmpSequenceNumber)
                        For Each rowElement As DataRow In MyCollection.Data.Tables("InventoryElement").Select("MaterialID = " & ImportMaterialID.ToString)
                            For Each rowIsotope As DataRow In MyCollection.Data.Tables("InventoryIsotope").Select("ElementID = " & rowElement("ElementID").ToString & " and GenericMaterialType = '" & tmpGenericMaterialType & "'")
                                rowIsotope.AcceptChanges()
                            Next
                            rowElement.AcceptChanges()
                        Next
                        rowMaterial.AcceptChanges()
                    Next
                Next
            Else
                ' The material's process and note rows are accepted only when at least one isotope
                ' of the given type was found.
                If tmpGenericMaterialType <> "" Then
                    Dim IsotopesFound As Boolean = False
                    For Each rowMain As DataRow In MyCollection.Data.Tables("InventoryReportDate").Select("InventoryPeriodID = " & ImportInventoryPeriodID.ToString)
                        For Each rowMaterial As DataRow In MyCollection.Data.Tables("InventoryMaterial").Select("InventoryPeriodID = " & ImportInventoryPeriodID.ToString & " and MaterialID = " & ImportMaterialID.ToString)
                            For Each rowElement As DataRow In MyCollection.Data.Tables("InventoryElement").Select("MaterialID = " & ImportMaterialID.ToString)
                                For Each rowIsotope As DataRow In MyCollection.Data.Tables("InventoryIsotope").Select("ElementID = " & rowElement("ElementID").ToString & " and GenericMaterialType = '" & tmpGenericMaterialType & "'")
                                    rowIsotope.AcceptChanges()
                                    ' This flag is never reset. Once any matching isotope is
                                    ' found, every later element of this material is also
                                    ' cleared.
                                    IsotopesFound = True
                                Next
                                If IsotopesFound = True Then
                                    rowElement.AcceptChanges()
                                End If
                            Next
                            If IsotopesFound = True Then
                                rowMaterial.AcceptChanges()

                                For Each rowProcess As DataRow In MyCollection.Data.Tables("InventoryProcess").Select("MaterialID = " & ImportMaterialID.ToString)
                                    rowProcess.AcceptChanges()
                                Next
                                For Each rowNote As DataRow In MyCollection.Data.Tables("InventoryConciseNotes").Select("MaterialID = " & ImportMaterialID.ToString)
                                    rowNote.AcceptChanges()
                                Next
                            End If
                        Next
                    Next
                Else
                    ' With neither a sequence number nor a type, every material of the period is
                    ' accepted along with all its child rows, then the report-date row itself.
                    ' This is the only branch that accepts rowMain.
                    For Each rowMain As DataRow In MyCollection.Data.Tables("InventoryReportDate").Select("InventoryPeriodID = " & ImportInventoryPeriodID.ToString)
                        For Each rowMaterial As DataRow In MyCollection.Data.Tables("InventoryMaterial").Select("InventoryPeriodID = " & ImportInventoryPeriodID.ToString)
                            'Save these off for the Element, Isotope and Process records.
                            ImportMaterialID = Convert.ToInt32(rowMaterial("MaterialID"))

                            For Each rowElement As DataRow In MyCollection.Data.Tables("InventoryElement").Select("MaterialID = " & ImportMaterialID.ToString)
                                For Each rowIsotope As DataRow In MyCollection.Data.Tables("InventoryIsotope").Select("ElementID = " & rowElement("ElementID").ToString)
                                    rowIsotope.AcceptChanges()
                                Next
                                rowElement.AcceptChanges()
                            Next
                            rowMaterial.AcceptChanges()

                            For Each rowProcess As DataRow In MyCollection.Data.Tables("InventoryProcess").Select("MaterialID = " & ImportMaterialID.ToString)
                                rowProcess.AcceptChanges()
                            Next
                            For Each rowNote As DataRow In MyCollection.Data.Tables("InventoryConciseNotes").Select("MaterialID = " & ImportMaterialID.ToString)
                                rowNote.AcceptChanges()
                            Next
                        Next
                        rowMain.AcceptChanges()
                    Next
                End If
            End If
        Catch ex As Exception
            MsgBox("Inventory ClearDProcessCodeRecs Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Handles a "C" result by re-keying in-memory import rows onto the period and material IDs
    ''' returned by the report. Material, process and note rows get both IDs; element rows get only
    ''' the material ID. Every lookup uses the old ImportMaterialID. Element, process and note rows
    ''' are still found after the material row changes, because they sit in separate tables.
    ''' </summary>
    Public Sub SetCProcessCodeIDS(ByVal row As DataRow)
        Dim ImportInventoryPeriodID As Integer
        Dim ImportMaterialID As Integer
        Dim InventoryPeriodID As Integer
        Dim MaterialID As Integer

        ImportInventoryPeriodID = Convert.ToInt32(row("ImportInventoryPeriodID"))
        ImportMaterialID = Convert.ToInt32(row("ImportMaterialID"))
        InventoryPeriodID = Convert.ToInt32(row("InventoryPeriodID"))
        MaterialID = Convert.ToInt32(row("MaterialID"))

        Try
            For Each rowMain As DataRow In MyCollection.Data.Tables("InventoryReportDate").Select("InventoryPeriodID = " & ImportInventoryPeriodID.ToString)
                ' Material rows are matched by material ID alone, not by period.
                For Each rowMaterial As DataRow In MyCollection.Data.Tables("InventoryMaterial").Select("MaterialID = " & ImportMaterialID.ToString)
                    rowMaterial("InventoryPeriodID") = InventoryPeriodID
                    rowMaterial("MaterialID") = MaterialID
                Next
                For Each rowElement As DataRow In MyCollection.Data.Tables("InventoryElement").Select("MaterialID = " & ImportMaterialID.ToString)
                    rowElement("MaterialID") = MaterialID
                Next

                For Each rowProcess As DataRow In MyCollection.Data.Tables("InventoryProcess").Select("MaterialID = " & ImportMaterialID.ToString)
                    rowProcess("InventoryPeriodID") = InventoryPeriodID
                    rowProcess("MaterialID") = MaterialID
                Next
                For Each rowNote As DataRow In MyCollection.Data.Tables("InventoryConciseNotes").Select("MaterialID = " & ImportMaterialID.ToString)
                    rowNote("InventoryPeriodID") = InventoryPeriodID
                    rowNote("MaterialID") = MaterialID
                Next
                ' Only the report-date row is accepted; the re-keyed child rows stay Modified. If
                ' more than one report-date row matches, later passes find no rows with the old ID
                ' unless both IDs are equal.
                rowMain.AcceptChanges()
            Next
        Catch ex As Exception
            MsgBox("Inventory SetCProcessCodeIDS Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one InventoryProcessDetail row for an error. LineNumber receives the sequence number
    ''' passed in by CheckForDuplicates.
    ''' </summary>
    Public Sub LogError(ByVal MaterialID As Integer, ByVal ErrorID As Integer, ByVal LineNumber As Integer)
        Dim CurrentProcessID As Integer = 0
        Dim newRow As DataRow

        ' Sorting by ProcessID DESC and taking the first row selects the material's highest
        ' ProcessID; a material with no process rows keeps 0.
        For Each row As DataRow In MyRealCollection.Data.Tables("InventoryProcess").Select("MaterialID = " & MaterialID.ToString, "ProcessID DESC ")
            CurrentProcessID = Convert.ToInt32(row("ProcessID"))
            Exit For
        Next

        newRow = MyRealCollection.Data.Tables("InventoryProcessDetail").NewRow()
        With newRow
            .Item("ProcessID") = CurrentProcessID
            .Item("ErrorID") = ErrorID
            .Item("LineNumber") = LineNumber
            .Item("ExcludeError") = "F"
            ' TableIndex is the row count before the add, which is the new row's 0-based position:
            ' with 3 rows present, it gets 3.
            .Item("TableIndex") = MyRealCollection.Data.Tables("InventoryProcessDetail").Rows.Count
        End With

        ' Only the Add is guarded. A missing table or column fails earlier and reaches the
        ' caller's Catch instead.
        Try
            MyRealCollection.Data.Tables("InventoryProcessDetail").Rows.Add(newRow)
        Catch ex As Exception
            MsgBox("Inventory LogError Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads data by the current run number and work date, then registers HandleStatusUpdate
    ''' through the collection's own handler method.
    ''' </summary>
    Protected Overrides Sub FindDataForEditChecks()
        With MyRealCollection
            .FindData(.ProcessData.RunNumber, .ProcessData.WorkDate)
            .AddStatusMessageHandler(AddressOf HandleStatusUpdate)
        End With
    End Sub

    Protected Overrides Sub FindDataForImport()
        With MyRealCollection
            .FindData("", Now, "", "", 0, 0, 0, 0, 0, "", Nothing, Nothing, 0, "", "", "", "", 0, 0, 0, "username", "Y")  'Blank out the Company then the Report Date dialog is displayed.
        End With
    End Sub

    Protected Overrides Sub ImportXML(fileName As String)
        ' Each import uses a fresh importer, so no state from an earlier file carries over on the
        ' import object.
        Import = New TalviTra.Import
        With Import
            .ImportFromXML(fileName, MyRealCollection)
        End With
    End Sub

    ''' <summary>
    ''' The returned object must be of this type, because MyRealCollection casts MyCollection to it
    ''' on every read.
    ''' </summary>
    Protected Overrides Function InitMyCollection() As NS_Base.NSBase.NSBaseCollection
        Return New TalviTra.Inventory.ReportDate.Collection()
    End Function


#Region " Properties"

    Public Overrides ReadOnly Property OperationType() As String
        Get
            Return "I"
        End Get
    End Property

    Public Overrides ReadOnly Property PostProcessingReportName() As String
        Get
            Return "I-002S"
        End Get
    End Property

#End Region


#Region " Form Events "

    Private Sub InventoryProcessForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The help location depends on APPLICATIONNAME; for any other name, HelpNamespace keeps
        ' its current value. The keyword-index navigator and keyword are set in every case.
        If APPLICATIONNAME = "SAMS" Then
            Me.HelpProvider1.HelpNamespace = System.Configuration.ConfigurationManager.AppSettings("SAMSHelpContextLocation")
        ElseIf APPLICATIONNAME = "MELBERIA" Then
            Me.HelpProvider1.HelpNamespace = System.Configuration.ConfigurationManager.AppSettings("HelpContextLocation")
        End If
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpKeyword(Me, "Inventory Process Form")
    End Sub

    ''' <summary>
    ''' StatusMessage is Shared: clearing the WithEvents field takes this closed window's handler off
    ''' it, so the runs of the next Inventory Processing window do not report to it.
    ''' </summary>
    Private Sub InventoryProcessForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        mvarMyRealCollection = Nothing
    End Sub
    Private Sub btnProcess_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btnProcess_Click_1(sender As Object, e As EventArgs)

    End Sub

#End Region

End Class
