Imports NS_Utility.Utility

''' <summary>
''' The Activity Portal (ACTIVITYPORTAL): who did what and what runs now. For a user (blank: all)
''' and a date range it lists the UserActionLog entries that NS_TemplateForm writes (forms opened
''' and closed, process and save activity), and beside them the process locks LogAction holds
''' (Get_ActivityPortalData).
''' </summary>
Public Class ActivityPortalForm

    Private Const FORMNAME As String = "ActivityPortalForm"

    Public Sub New()
        InitializeComponent()
        dtpFrom.Value = Today.AddDays(-7)
        dtpTo.Value = Today
    End Sub

    Private Sub LoadClick()
        If dtpTo.Value.Date < dtpFrom.Value.Date Then
            MsgBox("The To date must not be before the From date")
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim Request As New LSInterface.ReportRequest("Get_ActivityPortalData")
        With Request
            .ProcedureName = "Get_ActivityPortalData"
            .Parameters.Add("UserName", txtUser.Text.Trim)
            .Parameters.Add("StartDate", dtpFrom.Value.Date)
            ' The whole of the last day is included.
            .Parameters.Add("EndDate", dtpTo.Value.Date.AddDays(1))
        End With
        Dim Activity As DataSet = MyMain.Presentation.GetReport(Request)
        ' Table 0: the logged actions, newest first; table 1: the process locks now held.
        dgvActions.DataSource = Activity.Tables(0)
        dgvLocks.DataSource = Activity.Tables(1)
        tpActions.Text = "User Actions (" & Activity.Tables(0).Rows.Count.ToString & ")"
        tpLocks.Text = "Running Processes (" & Activity.Tables(1).Rows.Count.ToString & ")"
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        LoadClick()
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub ActivityPortalForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not DesignMode Then
            DrataNix.UserPreferences.GetFormPreferences(APPLICATIONNAME, FORMNAME, Me.Size, Me.Location, Me.WindowState)
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            HelpProvider1.SetHelpKeyword(Me, "Activity Portal")
            LoadClick()
        End If
    End Sub

    Private Sub ActivityPortalForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        DrataNix.UserPreferences.SaveFormPreferences(APPLICATIONNAME, FORMNAME, Me.Size, Me.Location, Me.WindowState)
    End Sub

End Class
