' Lists material balance records returned by a report request filtered by the value chosen in
' cboRIS, lets the user mark rows in the MaterialBalanceReportDate grid, and deletes the marked
' rows in one batch. The two-argument constructor stores the collection and error list, then
' InitGrid binds both to the grid and fills the combo. Process_Click reloads the collection from
' the report. RunMaterialBalanceDelete copies the marked IDs into a temporary table named "Work",
' runs the batch delete request and drops that table. btnDelete runs the delete and then reloads,
' so removed rows leave the grid.
Option Strict Off

Imports System.Data
Imports System.Windows.Forms
Imports LSBase
Imports TelmeNo
Imports LSInterface
Imports CALVALIO
Imports NS_BusinessLogic
Imports NS_Presentation
Imports NS_IAEA
Imports NS_DataLogic
Imports NS_Utility
Imports NS_Base
Imports NS_Material
Imports BraroMex
Imports BraroMex.MaterialBalance
Imports RalraLor
Imports NS_Interface
Imports NS_Transaction
Imports TalviTra

Public Class MaterialBalanceBatchDeleteForm
    Inherits NS_TemplateForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Collection and Errors must be assigned before InitGrid, because InitGrid reads both. With
    ''' Option Strict Off, the passed collection is converted at run time to the
    ''' MaterialBalanceDelete.Collection type of the property setter.
    ''' </summary>
    Public Sub New(ByRef Collection As NSBase.NSBaseCollection, ByRef Errors As TelmeNo.Errors.Collection)
        Me.New()
        Me.Collection = Collection
        Me.Errors = Errors
        InitGrid()
    End Sub

    ''' <summary>
    ''' Overloads hides the base member of the same name and exposes the narrower collection type.
    ''' </summary>
    Protected Overloads Property Collection() As MaterialBalanceDelete.Collection
        Get
            Collection = mvarCollection
        End Get
        Set(ByVal Value As MaterialBalanceDelete.Collection)
            mvarCollection = Value
        End Set
    End Property

    Protected Overloads Property Errors() As TelmeNo.Errors.Collection
        Get
            Errors = mvarErrors
        End Get
        Set(ByVal Value As TelmeNo.Errors.Collection)
            mvarErrors = Value
        End Set
    End Property

#End Region

    Private mvarCollection As ObvoTix.Base.BaseCollection
    Private mvarErrors As TelmeNo.Errors.Collection

    ''' <summary>
    ''' Process_Click runs between an attempt log entry and a completion log entry.
    ''' </summary>
    Private Sub btnProcess_Click(ByVal sender As Object, _
                     ByVal e As System.EventArgs) Handles btnProcess.Click
        LogAction(NS_Utility.Utility.LogActionType.MenuClickAttempt, "")
        Process_Click()
        LogAction(NS_Utility.Utility.LogActionType.MenuClickComplete, "")
    End Sub

    Private Sub Process_Click()
        Dim Data As New DataSet
        Dim Request As LSInterface.ReportRequest
        Dim myRIS As String

        Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' Clearing first means that if the report returns no data or no tables, the grid shows
        ' nothing instead of the previous results.
        Collection.Clear()
        Request = New LSInterface.ReportRequest("Get_MaterialBalanceBatchDeleteData")

        myRIS = ""
        ' An empty RIS parameter is sent when the combo has no text, for example when its null
        ' entry is chosen.
        If cboRIS.Text IsNot Nothing Then
            myRIS = cboRIS.Text
        End If
        With Request
            .Parameters.Add("RIS", myRIS)
        End With

        Data = MyMain.Presentation.GetReport(Request)
        If Data IsNot Nothing Then
            If Data.Tables.Count > 0 Then
                With Collection
                    ' Only the first table is renamed to the collection's TableName before
                    ' AssignDataSet. Any other tables keep their returned names.
                    Data.Tables(0).TableName = .TableName
                    .AssignDataSet(Data)
                    .Refresh()
                    .Filter()
                End With
            End If
        End If

        MaterialBalanceReportDate.Rebind()
        Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub RunMaterialBalanceDelete()
        Dim work As New DataTable
        work.TableName = "Work"
        With work.Columns
            .Add("MaterialBalancePeriodID", Type.GetType("System.Int32"))
        End With

        With Collection
            For i As Integer = 0 To .Count - 1
                With .Item(i)
                    If .DeleteMaterialBalance Then
                        ' The ID is added as a string, and the DataTable converts it into the
                        ' Int32 column. For example, 42 becomes "42" and is stored as 42.
                        work.Rows.Add(New Object() {.MaterialBalancePeriodID.ToString()})
                    End If
                End With
            Next
        End With

        ' The delete request is sent only when at least one row is marked. The completion message
        ' below still appears when none are marked.
        If work.Rows.Count > 0 Then

            ' The IDs are saved under the name "Work". The delete request then carries only its
            ' procedure name and no parameters.
            MyMain.Presentation.SaveDataToTemp(work, work.TableName)
            Dim Request As New LSInterface.ReportRequest("Com_BatchDeleteMaterialBalance")
            Dim d As New DataSet
            With Request
                .ProcedureName = "Com_BatchDeleteMaterialBalance"
            End With
            Try
                d = MyMain.Presentation.GetReport(Request)
            Finally
                ' The temporary table is dropped even if GetReport throws. The exception still
                ' propagates and skips the completion message.
                MyMain.Presentation.DropTemporaryTable(work.TableName)
            End Try
        End If

        MessageBox.Show("Deletes Completed", "MaterialBalance Deletion")
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, _
                        ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim FirstTime As Date

        Cursor = System.Windows.Forms.Cursors.WaitCursor
        FirstTime = Now
        RunMaterialBalanceDelete()
        ' The reload uses the current cboRIS value, so the grid shows what remains after the
        ' delete.
        Process_Click()
        MaterialBalanceReportDate.Rebind()
        Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, _
                      ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub MaterialBalanceBatchDeleteForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseForm(e, MaterialBalanceReportDate)
    End Sub

    Private Sub MaterialBalanceBatchDeleteForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblInventoryReportDateRecords.Visible = False

        MinimumSize = New System.Drawing.Size(722, 453)
        ' Size, location and window state are restored using the grid's FormName. InitGrid sets
        ' that name, and the two-argument constructor runs InitGrid before Load.
        DrataNix.UserPreferences.GetFormPreferences(NS_Utility.Utility.APPLICATIONNAME, MaterialBalanceReportDate.FormName, Size, Location, WindowState)

        ' Any other application name leaves HelpNamespace unset.
        If NS_Utility.Utility.APPLICATIONNAME = "SAMS" Then
            HelpProvider1.HelpNamespace = System.Configuration.ConfigurationManager.AppSettings("SAMSHelpContextLocation")
        ElseIf NS_Utility.Utility.APPLICATIONNAME = "MELBERIA" Then
            HelpProvider1.HelpNamespace = System.Configuration.ConfigurationManager.AppSettings("HelpContextLocation")
        End If

        HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, "Material Balance Delete Form")

    End Sub

    Protected Overridable Sub InitGrid()
        Dim myRIS As RIS.Collection

        With Collection
            .Errors = Errors
            .Refresh()
            ' The window title comes from ObjectName. For "Lib.Widget.Collection", Replace gives
            ' "Lib.Widget", IndexOf(".") on the original name gives 3, Substring(4) gives
            ' "Widget", and the title becomes "Widgets".
            Text = .ObjectName.Replace(".Collection", "").Substring(.ObjectName.IndexOf(".") + 1) & "s"
        End With
        With MaterialBalanceReportDate
            .MyCollection = Collection
            .ForcedType = (New MaterialBalanceDelete.Obj).GetType
            .Errors = Errors
            .GridName = "MaterialBalanceBatchDelete"
            .FormName = "MaterialBalanceBatchDelete"
            .InitGrid(NS_Utility.Utility.APPLICATIONNAME)
        End With

        myRIS = New RIS.Collection
        myRIS.Refresh()

        With cboRIS
            ' The null entry lets the user choose no value, which makes Process_Click send an
            ' empty RIS.
            .AddNullEntry = True
            .InitializeCombo(NS_Utility.Utility.APPLICATIONNAME, myRIS, "RIS")
        End With

    End Sub

    Public Sub resetGridDefaults(Optional pSaveForm As Boolean = False)
        ' Stored grid layout is discarded. If pSaveForm is set, the current size and location are
        ' also saved with a Normal window state.
        Call DrataNix.UserPreferences.DeleteGridPreferences(NS_Utility.Utility.APPLICATIONNAME, "MaterialBalanceBatchDelete", "MaterialBalanceBatchDelete")
        If pSaveForm Then
            Call DrataNix.UserPreferences.SaveFormPreferences(NS_Utility.Utility.APPLICATIONNAME, "MaterialBalanceBatchDelete", Size, Location, System.Windows.Forms.FormWindowState.Normal)
        End If
    End Sub

End Class
