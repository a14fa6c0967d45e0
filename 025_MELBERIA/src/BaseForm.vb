' A base data-maintenance form that ties a BaseCollection to the designer's Grid and sends each
' toolbar button to an overridable handler that subclasses can replace. The collection constructor
' stores the collection and the shared error collection, then InitGrid refreshes the collection
' and binds it to the grid. The Load event then restores the saved window layout. Saving validates
' through the grid and passes the dataset to the presentation layer only when the grid reports no
' errors. Save Valid first rolls back rows that failed validation, then runs the same save path.
Imports ObvoTix.Base
Public Class BaseForm
    Inherits MELBERIA.NS_TemplateForm


    ''' <summary>
    ''' Chained first by the collection constructor, so the designer controls, Grid included, exist
    ''' before InitGrid uses them.
    ''' </summary>
    Sub New()
        'Contains My.Resources.... Do not assign a variable anything in resource

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub New(ByVal Collection As BaseCollection, ByVal Errors As TelmeNo.Errors.Collection)
        Me.New()
        ' Collection and Errors must both be set before InitGrid, because InitGrid hands both to
        ' the collection and to the grid.
        Me.Collection = Collection
        Me.Errors = Errors
        ' Clears any errors already on the collection before the first refresh.
        Collection.Errors.Clear()
        InitGrid()
    End Sub

    Protected Property Collection() As BaseCollection
        Get
            Return mvarCollection
        End Get
        Set(ByVal Value As BaseCollection)
            mvarCollection = Value
        End Set
    End Property
    ''' <summary>
    ''' Backing field for Collection; its Data dataset is what SaveClick saves and SaveValidClick
    ''' rolls back.
    ''' </summary>
    Private mvarCollection As BaseCollection

    Protected Property Errors() As TelmeNo.Errors.Collection
        Get
            Return mvarErrors
        End Get
        Set(ByVal Value As TelmeNo.Errors.Collection)
            mvarErrors = Value
        End Set
    End Property
    ''' <summary>
    ''' One error collection, handed by InitGrid to both the collection and the grid, so all three
    ''' share it.
    ''' </summary>
    Private mvarErrors As TelmeNo.Errors.Collection

    ''' <summary>
    ''' Runs only from the Load event and only outside design mode.
    ''' </summary>
    Protected Overridable Sub LoadForm()
        ' Set before the saved size is applied, so WinForms clamps any restored size to at least
        ' 749 by 325.
        MinimumSize = New Size(749, 325)

        Dim APPLICATIONNAME As String = NS_Utility.Utility.APPLICATIONNAME
        Dim FORMNAME As String = Grid.FormName
        ' The current size, location and state go in as starting values and are assigned back
        ' afterwards, so whatever the preferences call leaves in them becomes the layout.
        Dim formSize As System.Drawing.Size = Me.Size
        Dim formLocation As System.Drawing.Point = Me.Location
        Dim state As FormWindowState = Me.WindowState

        DrataNix.UserPreferences.GetFormPreferences(APPLICATIONNAME, FORMNAME, formSize, formLocation, state)
        Me.WindowState = state
        Me.Location = formLocation
        Me.Size = formSize
        Grid.FormName = FORMNAME

    End Sub

    ''' <summary>
    ''' If LogAction returns False, the method exits before validating or saving anything.
    ''' </summary>
    Protected Overridable Sub SaveClick()
        If LogAction(NS_Utility.Utility.LogActionType.AttemptingSave, "") = False Then Exit Sub

        Try
            ' The final argument here is True, while the Validate and Save Valid paths pass False.
            Grid.Validate(0, Date.MinValue, True)
            ' Only the grid's error count decides whether the dataset goes to the presentation
            ' layer.
            If Grid.Errors.Count = 0 Then
                MyMain.Presentation.SaveDataSet(Collection.Data)
                ' Reloads the grid from the collection after a successful save.
                RefreshClick()
                LogAction(NS_Utility.Utility.LogActionType.SaveSuccessful, "")
            Else
                ' On failure the collection's errors are cleared and the user only sees the table
                ' name with "Data Not Saved."
                Collection.Errors.Clear()
                MsgBox(Collection.TableName & " Data Not Saved.")
                LogAction(NS_Utility.Utility.LogActionType.SaveFailed, "")
            End If
        Catch exc As CyviLio.CyviLio.Obj
            LogAction(NS_Utility.Utility.LogActionType.SaveFailed, "")
            exc.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name)
            If exc.FormProducingError = Nothing Or exc.FormProducingError = "" Then exc.FormProducingError = Me.Text
            exc.ShowError(True)
        Catch e As System.Exception
            LogAction(NS_Utility.Utility.LogActionType.SaveFailed, "")
            Dim exc As New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, "A fatal error has occured during the save.", Err.Description, Me.Text)
            exc.ShowError(True)
        End Try

    End Sub

    Protected Overridable Sub SaveValidClick()

        'This routine will save the valid records. As a result the erred records are rejected and record would be lost forever.
        'After rejection, on save click the properties values for same objects would be saved with errors. Few are checked below.
        'However, cautioned.
        Grid.Validate(0, Date.MinValue, False)
        ' Each error's Index is one-based, so an error with Index 3 picks dt.Rows(2).
        Dim rowToBeReject As Integer = 0
        If Grid.Errors.Count > 0 Then
            ' Collects key values as a comma list, such as "12, 15", for paired parent and child
            ' tables. All rows sharing such a key are rolled back together in the second pass.
            Dim rejectRowFilter As New System.Text.StringBuilder(1330)
            For Each dt As System.Data.DataTable In Collection.Data.Tables
                Dim rowsToReject As New System.Collections.Generic.List(Of System.Data.DataRow)
                For i As Integer = 0 To Collection.Errors.Count - 1
                    ' The same row position is used for every table in the dataset.
                    rowToBeReject = Collection.Errors(i).Index - 1
                    Select Case dt.TableName.ToUpper
                        ' For the named table pairs, the key is recorded instead of the row being
                        ' rejected, so related rows in both tables of the pair are caught later.
                        Case "COMPCODE", "COMPCODEMATERIAL"
                            If rejectRowFilter.Length = 0 Then
                                rejectRowFilter.Append(dt.Rows(rowToBeReject)("CompCodeID").ToString)
                            Else
                                rejectRowFilter.Append(", " & dt.Rows(rowToBeReject)("CompCodeID").ToString)
                            End If
                        Case "CONTRACT", "CONTRACTDETAILLINES"
                            If rejectRowFilter.Length = 0 Then
                                rejectRowFilter.Append(dt.Rows(rowToBeReject)("ContractID").ToString)
                            Else
                                rejectRowFilter.Append(", " & dt.Rows(rowToBeReject)("ContractID").ToString)
                            End If
                        Case "INTERNATIONALNUCLEARMATERIALTRACKING", "INMTSMATERIAL", "INMTSORIGINATIONINTERMEDIATERIS"
                            If rejectRowFilter.Length = 0 Then
                                rejectRowFilter.Append(dt.Rows(rowToBeReject)("INMTSID").ToString)
                            Else
                                rejectRowFilter.Append(", " & dt.Rows(rowToBeReject)("INMTSID").ToString)
                            End If
                        Case "PROJECTNUMBER", "PREVIOUSPROJECTNUMBER"
                            If rejectRowFilter.Length = 0 Then
                                rejectRowFilter.Append(dt.Rows(rowToBeReject)("ProjectNumberID").ToString)
                            Else
                                rejectRowFilter.Append(", " & dt.Rows(rowToBeReject)("ProjectNumberID").ToString)
                            End If
                        Case "REPORTID", "REPORTIDPARAMETERS"
                            If rejectRowFilter.Length = 0 Then
                                rejectRowFilter.Append(dt.Rows(rowToBeReject)("ReportKeyID").ToString)
                            Else
                                rejectRowFilter.Append(", " & dt.Rows(rowToBeReject)("ReportKeyID").ToString)
                            End If
                        Case "REPORTAUTORUN", "REPORTAUTORUNPARAMETERS"
                            If rejectRowFilter.Length = 0 Then
                                rejectRowFilter.Append(dt.Rows(rowToBeReject)("ReportAutoRunID").ToString)
                            Else
                                rejectRowFilter.Append(", " & dt.Rows(rowToBeReject)("ReportAutoRunID").ToString)
                            End If
                        Case Else
                            ' Rows are rejected after the pass, because RejectChanges drops an added
                            ' row from its table and restores a modified or deleted row to its last
                            ' accepted values.
                            If Not rowsToReject.Contains(dt.Rows(rowToBeReject)) Then rowsToReject.Add(dt.Rows(rowToBeReject))

                    End Select
                Next
                ' Rejecting only after the error loop keeps row positions stable while errors are
                ' still being mapped to rows.
                For Each row As System.Data.DataRow In rowsToReject
                    row.RejectChanges()
                Next
                ' This clear sits inside the table loop, so only the first table in Tables sees
                ' the error list. Later tables find it empty.
                Collection.Errors.Clear()
            Next
            ' Example: keys 12 and 15 give "ContractID in (12, 15)". Every matching row in
            ' CONTRACT and CONTRACTDETAILLINES is rolled back. Values are inserted as-is, without
            ' quotes.
            If rejectRowFilter.Length > 0 Then
                For Each dt As System.Data.DataTable In Collection.Data.Tables
                    Select Case dt.TableName.ToUpper
                        Case "COMPCODE", "COMPCODEMATERIAL"
                            For Each row As System.Data.DataRow In dt.Select("CompCodeID in (" & rejectRowFilter.ToString & ")")
                                row.RejectChanges()
                            Next
                        Case "CONTRACT", "CONTRACTDETAILLINES"
                            For Each row As System.Data.DataRow In dt.Select("ContractID in (" & rejectRowFilter.ToString & ")")
                                row.RejectChanges()
                            Next
                        Case "INTERNATIONALNUCLEARMATERIALTRACKING", "INMTSMATERIAL", "INMTSORIGINATIONINTERMEDIATERIS"
                            For Each row As System.Data.DataRow In dt.Select("INMTSID in (" & rejectRowFilter.ToString & ")")
                                row.RejectChanges()
                            Next
                        Case "PROJECTNUMBER", "PREVIOUSPROJECTNUMBER"
                            For Each row As System.Data.DataRow In dt.Select("ProjectNumberID in (" & rejectRowFilter.ToString & ")")
                                row.RejectChanges()
                            Next
                        Case "REPORTID", "REPORTIDPARAMETERS"
                            For Each row As System.Data.DataRow In dt.Select("ReportKeyID in (" & rejectRowFilter.ToString & ")")
                                row.RejectChanges()
                            Next
                        Case "REPORTAUTORUN", "REPORTAUTORUNPARAMETERS"
                            For Each row As System.Data.DataRow In dt.Select("ReportAutoRunID in (" & rejectRowFilter.ToString & ")")
                                row.RejectChanges()
                            Next
                        Case Else

                    End Select
                Next
            End If

        End If
        ' Runs whether or not any rows were rejected, and SaveClick validates again before saving.
        SaveClick()
    End Sub

    ''' <summary>
    ''' Copies exactly one selected record into a new row. A record marked deleted cannot be read,
    ''' so copying it raises the handled exception.
    ''' </summary>
    Protected Sub CopyClick()
        Try
            With Grid
                If .SelectedItems.Count <> 1 Then
                    MessageBox.Show("Only one (1) record can be copied at a time.", "Copying")
                    Exit Sub
                End If
                ' The new default row is added without rebinding. Clone then receives the selected
                ' item, and only after that is the grid rebound and moved to the last row, where
                ' the copy shows.
                .AddDefaultNoRebind()
                ' MyCollection must be an TeltaLia.Collection, or this cast
                ' throws.
                CType(.MyCollection, RalraLor.TeltaLia.Collection).Clone(CType(.SelectedItems.GridItem(0), RalraLor.TeltaLia.Obj))

                .Rebind()
                .MoveToLastRow()

            End With
        Catch exc As System.Data.DeletedRowInaccessibleException
            MessageBox.Show("You cannot copy a record that is marked for deletion. You must undelete the record first.", "Copying")
        End Try
    End Sub

    Protected Overridable Sub UnDeleteClick()
        Grid.UnDeleteSelectedRows()
    End Sub

    Protected Overridable Sub DeleteClick()
        Grid.DeleteSelectedRows()
    End Sub

    Protected Overridable Sub AddClick()
        Grid.AddDefault()
    End Sub

    ''' <summary>
    ''' The errors are cleared only from the collection after validation, while whatever the grid
    ''' shows from Validate stays in place.
    ''' </summary>
    Protected Overridable Sub ValidateClick()

        Grid.Validate(0, Date.MinValue, False)
        Collection.Errors.Clear()

    End Sub

    ''' <summary>
    ''' SaveClick also calls this after a successful save, so an override changes both paths.
    ''' </summary>
    Protected Overridable Sub RefreshClick()
        RefreshForm(Grid)
    End Sub

    ''' <summary>
    ''' Each button handler only delegates, so subclasses change behaviour by overriding the Click
    ''' methods, not these handlers.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        AddClick()
    End Sub

    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        CopyClick()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        DeleteClick()
    End Sub

    ''' <summary>
    ''' Closing raises FormClosing, which routes through CloseForm with the grid.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()

    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        RefreshClick()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        SaveClick()
    End Sub

    Private Sub cmdSaveValid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveValid.Click
        SaveValidClick()
    End Sub

    Private Sub cmdUnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnDelete.Click
        UnDeleteClick()
    End Sub

    Private Sub cmdValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValidate.Click
        ValidateClick()
    End Sub

    'HQTRS\NOTIFY Form is not using this Method as they are using singleton for this form
    Public Sub resetGridDefaults()
        ' Every grid name in this list has its stored grid preferences deleted and its form layout
        ' rewritten, whichever form is open.
        Dim GRID_LIST(-1) As String
        GRID_LIST = New String() {"Address", "AdminAudit", "Annex", "AuditedTables", "BilateralAgreements", "CompCode", "CompCodeMaterial", "Contact", "Contract", "ContractDetailLines", "ContractorDirectory", "GlobalParameters", "GovernmentNotification", "HeadQuartersDivision", "IAEAAttachedSelected", "IAEACompCode", "IAEAFacilityAttachment", "IAEAHistory", "INMTSMaterial", "INMTSOriginationIntermediateRis", "InternationalNuclearMaterialTracking", "LicenseeDirectory", "LinkContactAddress", "LinkContactRISAddress", "LinkRISAddress", "MaterialType", "MBRCategory", "PossessionLimits", "PreviousProjectNumber", "ProjectNumber", "ReportAutoRun", "ReportAutoRunParameters", "ReportID", "ReportIDParameters", "ReportRIS", "RIS", "RISReportingUnits", "RISPairs", "SAMSDistribution", "SAMSRISAddress", "ScrapCode", "StaticData"}

        Dim saveGridName As String
        With Grid

            'Reset Both Current Table as well as Audit Table placed on Maintain and Transaction Forms
            For i As Integer = 0 To GRID_LIST.Length - 1
                ' Child grids are stored under their parent form's name. For example,
                ' "ContractDetailLines" maps to form "Contract", and its audit copy maps to
                ' "Audit_Contract" with grid "Audit_ContractDetailLines".
                Select Case GRID_LIST(i)
                    Case "CompCodeMaterial"
                        saveGridName = "CompCode"
                    Case "ContractDetailLines"
                        saveGridName = "Contract"
                    Case "INMTSMaterial", "INMTSOriginationIntermediateRis"
                        saveGridName = "InternationalNuclearMaterialTracking"
                    Case "PreviousProjectNumber"
                        saveGridName = "ProjectNumber"
                    Case "ReportAutoRunParameters"
                        saveGridName = "ReportAutoRun"
                    Case "ReportIDParameters"
                        saveGridName = "ReportID"
                    Case Else
                        saveGridName = GRID_LIST(i)
                End Select
                ' Removes the saved grid layout for the form and grid pair, then for the matching
                ' audit pair.
                DrataNix.UserPreferences.DeleteGridPreferences(NS_Utility.Utility.APPLICATIONNAME, saveGridName, GRID_LIST(i))
                DrataNix.UserPreferences.DeleteGridPreferences(NS_Utility.Utility.APPLICATIONNAME, "Audit_" & saveGridName, "Audit_" & GRID_LIST(i))

                'Reset Form Size 
                DrataNix.UserPreferences.SaveFormPreferences(NS_Utility.Utility.APPLICATIONNAME, saveGridName, Me.Size, Me.Location, System.Windows.Forms.FormWindowState.Normal)
                ' Each layout is saved with this form's current size and location and a Normal
                ' state. A parent such as Contract is written once for each grid that maps to it.
                DrataNix.UserPreferences.SaveFormPreferences(NS_Utility.Utility.APPLICATIONNAME, "Audit_" & saveGridName, Me.Size, Me.Location, System.Windows.Forms.FormWindowState.Normal)
            Next


        End With
    End Sub

    Private Sub BaseForm_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing


        ' Hands both the closing event and the grid to CloseForm.
        CloseForm(e, Grid)
    End Sub

    Private Sub BaseForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' A wait cursor stays up while saved preferences load and is reset at the end.
        Me.Cursor = Cursors.WaitCursor
        'Contains My.Resources.... Do not assign a variable anything in resource
        If Me.DesignMode = False Then LoadForm()

        ' The help keyword is the caption that InitGrid set from the collection's object name.
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, Me.Text)

        Me.Cursor = Cursors.Default

    End Sub

    Protected Overridable Sub InitGrid()
        With Collection
            ' Assigned before Refresh, so the refresh uses the shared error collection.
            .Errors = Errors
            .Refresh()
            ' Example: ObjectName "Lib.Contract.Collection" loses ".Collection" to become
            ' "Lib.Contract". IndexOf(".") is 3, so Substring(4) gives the caption "Contract".
            Me.Text = .ObjectName.Replace(".Collection", "").Substring(.ObjectName.IndexOf(".") + 1)
        End With

        With Grid
            ' The grid gets the collection and errors before its own InitGrid, which receives the
            ' application name.
            .MyCollection = Collection
            .Errors = Errors
            .InitGrid(NS_Utility.Utility.APPLICATIONNAME)
        End With
        Me.Cursor = Cursors.Default
    End Sub
End Class
