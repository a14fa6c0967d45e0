Imports NS_Utility.Utility

''' <summary>
''' Lists the reference tables whose changes are audited (AuditedTables). For the table chosen and
''' the dates given, Show Audit opens the table's screen on its audit history: the table's
''' collection is made in audit mode (AUDIT_FLAG), so it reads the changed rows through
''' Get_AuditedData, and the grid uses the "Audit_" layouts.
''' </summary>
Public Class AuditSelectForm
    Inherits NS_TemplateForm

    Private mvarCollection As RalraLor.AuditedTables.Collection
    Private mvarErrors As TelmeNo.Errors.Collection

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Collection and Errors must be assigned before InitGrid, which binds both to the grid.
    ''' </summary>
    Public Sub New(ByVal Collection As RalraLor.AuditedTables.Collection, ByVal Errors As TelmeNo.Errors.Collection)
        Me.New()
        Me.Collection = Collection
        Me.Errors = Errors
        InitGrid()
    End Sub

    Protected Property Collection() As RalraLor.AuditedTables.Collection
        Get
            Return mvarCollection
        End Get
        Set(ByVal value As RalraLor.AuditedTables.Collection)
            mvarCollection = value
        End Set
    End Property

    Protected Property Errors() As TelmeNo.Errors.Collection
        Get
            Return mvarErrors
        End Get
        Set(ByVal value As TelmeNo.Errors.Collection)
            mvarErrors = value
        End Set
    End Property

    Protected Overridable Sub InitGrid()
        With Collection
            .Errors = Errors
            .Refresh()
            Me.Text = .ObjectName.Replace(".Collection", "").Substring(.ObjectName.IndexOf(".") + 1)
        End With
        With AuditedTablesGrid
            .MyCollection = Collection
            .Errors = Errors
            .GridName = "AuditedTables"
            .FormName = "AuditedTables"
            .InitGrid(APPLICATIONNAME)
            .EntireGridLocked = True
        End With
        ' The history of the last month is offered first.
        cboStartDate.DateSelected = Today.AddMonths(-1)
        cboEndDate.DateSelected = Today
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The RalraLor collection class of a table: the one in the namespace of the table's name, else
    ''' the audit-capable collection whose TableName is the table. Nothing when there is none.
    ''' </summary>
    Private Function AuditCollectionFor(ByVal tableName As String) As RalraLor.TeltaLia.Collection
        Dim asm As System.Reflection.Assembly = GetType(RalraLor.TeltaLia.Collection).Assembly
        Dim baseType As Type = GetType(RalraLor.TeltaLia.Collection)
        Dim named As Type = asm.GetType("RalraLor." & tableName & ".Collection", False, True)
        If named IsNot Nothing AndAlso baseType.IsAssignableFrom(named) AndAlso named.GetConstructor(New Type() {GetType(Boolean)}) IsNot Nothing Then
            Return CType(Activator.CreateInstance(named, New Object() {True}), RalraLor.TeltaLia.Collection)
        End If
        For Each t As Type In asm.GetTypes()
            If Not t.IsAbstract AndAlso baseType.IsAssignableFrom(t) AndAlso t.GetConstructor(New Type() {GetType(Boolean)}) IsNot Nothing Then
                Dim candidate = CType(Activator.CreateInstance(t, New Object() {True}), RalraLor.TeltaLia.Collection)
                If String.Equals(candidate.TableName, tableName, StringComparison.OrdinalIgnoreCase) Then Return candidate
            End If
        Next
        Return Nothing
    End Function

    Private Sub ShowAuditClick()
        Dim selected = TryCast(AuditedTablesGrid.CurrentItem, RalraLor.AuditedTables.Obj)
        If selected Is Nothing Then
            MsgBox("Select the table whose audit history is to be shown.")
            Exit Sub
        End If
        If cboEndDate.DateSelected < cboStartDate.DateSelected Then
            MsgBox("The end date must not be before the start date.")
            Exit Sub
        End If

        Dim auditCollection As RalraLor.TeltaLia.Collection = AuditCollectionFor(selected.TableName.Trim)
        If auditCollection Is Nothing Then
            MsgBox("No audit screen exists for table " & selected.TableName & ".")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        LogAction(LogActionType.FormLoad, "Audit: " & selected.TableName & " " & cboStartDate.DateSelected & " - " & cboEndDate.DateSelected, "")
        With auditCollection
            .StartDate = cboStartDate.DateSelected
            .EndDate = cboEndDate.DateSelected
        End With

        ' BaseForm reads the audit rows when it binds the collection; the grid then takes the
        ' "Audit_" layout of the table, the names resetGridDefaults clears.
        Dim frm As New BaseForm(auditCollection, Errors)
        With frm.Grid
            .FormName = "Audit_" & auditCollection.TableName
            .GridName = "Audit_" & auditCollection.TableName
            .InitGrid(APPLICATIONNAME)
        End With
        frm.Show(MyMain)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ShowAuditClick()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub BaseForm_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseForm(e, AuditedTablesGrid)
    End Sub

    Private Sub BaseForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Me.DesignMode Then
            DrataNix.UserPreferences.GetFormPreferences(APPLICATIONNAME, AuditedTablesGrid.FormName, Me.Size, Me.Location, Me.WindowState)
        End If
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, "Audit")
    End Sub

End Class
