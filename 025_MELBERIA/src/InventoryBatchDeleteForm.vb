' Lets a user list inventory periods for an optional RIS filter, tick the ones to delete and
' remove them in one batch. The constructor stores the passed collection and error list, and
' InitGrid binds both to the InventoryReportDate grid and fills the RIS combo. Process_Click
' refills the collection from the Get_InventoryBatchDeleteData report. btnDelete writes the ticked
' period IDs to a temporary "Work" table, runs Com_BatchDeleteInventory, then reloads the list.
' The form and the grid share the same Collection and Errors objects, so both must be set before
' InitGrid runs.
#Region " Imports "
Imports RalraLor
Imports TalviTra.Inventory
Imports System.Configuration
#End Region

Public Class InventoryBatchDeleteForm
    Inherits NS_TemplateForm



    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub New(ByRef Collection As NS_Base.NSBase.NSBaseCollection, ByRef Errors As TelmeNo.Errors.Collection)


        ' Me.New must run first so the designer controls exist before InitGrid uses the grid and
        ' the combo.
        Me.New()
        ' The argument must really be an InventoryDelete.Collection, or this CType throws
        ' InvalidCastException.
        Me.Collection = CType(Collection, TalviTra.Inventory.InventoryDelete.Collection)
        Me.Errors = Errors

        InitGrid()

    End Sub

#Region " Private Variables"


    ''' <summary>
    ''' Held as the base collection type; the Collection property casts it back on every read.
    ''' </summary>
    Private mvarCollection As ObvoTix.Base.BaseCollection
    Private mvarErrors As TelmeNo.Errors.Collection


#End Region

#Region " Private Properties"

    Protected Property Collection() As InventoryDelete.Collection

        Get

            Return CType(mvarCollection, InventoryDelete.Collection)

        End Get

        Set(ByVal value As InventoryDelete.Collection)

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

#End Region

    ''' <summary>
    ''' Deleting before Process_Click means the reloaded list no longer shows the removed periods,
    ''' and the two LogAction calls bracket the whole operation.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click


        Me.Cursor = Cursors.WaitCursor

        Dim pNow As DateTime

        pNow = Now()

        Me.LogAction(NS_Utility.Utility.LogActionType.BeginDelete, "")

        Me.RunInventoryDelete()

        Me.Process_Click()


        Me.LogAction(NS_Utility.Utility.LogActionType.EndDelete, "")

        InventoryReportDate.Rebind()


        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()

    End Sub

    Private Sub btnProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcess.Click

        Me.Process_Click()

    End Sub
    Private Sub InventoryBatchDeleteForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing


        Me.CloseForm(e, InventoryReportDate)

    End Sub

    Private Sub InventoryBatchDeleteForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        lblInventoryReportDateRecords.Visible = False

        Dim pSize As Size
        Dim pLocation As Point
        Dim pWindowState As FormWindowState
        Dim pName As String

        ' The minimum size is set before the saved preferences are applied, so a smaller saved
        ' size cannot shrink the window below 713 by 451.
        Me.MinimumSize = New Size(713, 451)

        'InventoryReportDate
        pName = InventoryReportDate.FormName
        pSize = Me.Size
        pLocation = Me.Location
        pWindowState = Me.WindowState
        ' The current size, location and window state go in as the starting values, and the form
        ' takes whatever values are in the variables after the call.
        DrataNix.UserPreferences.GetFormPreferences(NS_Utility.Utility.APPLICATIONNAME, pName, pSize, pLocation, pWindowState)
        Me.WindowState = pWindowState
        Me.Location = pLocation
        Me.Size = pSize
        InventoryReportDate.FormName = pName
        'InventoryReportDate

        If NS_Utility.Utility.APPLICATIONNAME = "SAMS" Then
            Me.HelpProvider1.HelpNamespace = ConfigurationManager.AppSettings("SAMSHelpContextLocation")
        ElseIf NS_Utility.Utility.APPLICATIONNAME = "MELBERIA" Then
            Me.HelpProvider1.HelpNamespace = ConfigurationManager.AppSettings("HelpContextLocation")
        End If
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpKeyword(Me, "Inventory Delete Form")

    End Sub

    ''' <summary>
    ''' The collection gets the error list and is refreshed before the grid receives it. ForcedType
    ''' tells the grid which row object type to use, and GridName and FormName match the names that
    ''' resetGridDefaults deletes.
    ''' </summary>
    Protected Overridable Sub InitGrid()
        Dim oAuthorityCollection As RIS.Collection

        With Me.Collection

            .Errors = Errors

            .Refresh()

            ' ObjectName needs a dot before ".Collection". For example,
            ' "TalviTra.InventoryDelete.Collection" becomes "TalviTra.InventoryDelete",
            ' and Substring(13) leaves "InventoryDelete", so the title is "InventoryDeletes".
            Me.Text = .ObjectName.Replace(".Collection", "").Substring(.ObjectName.IndexOf(".") + 1) & "s"
        End With

        With Me.InventoryReportDate
            .MyCollection = Me.Collection
            .ForcedType = (New InventoryDelete.Obj()).GetType()

            .Errors = Me.Errors

            .GridName = "InventoryBatchDelete"

            .FormName = "InventoryBatchDelete"

            .InitGrid(NS_Utility.Utility.APPLICATIONNAME)
        End With

        oAuthorityCollection = New RIS.Collection()
        oAuthorityCollection.Refresh()
        With cboRIS
            ' A null entry lets the user pick no RIS, which Process_Click sends as an empty
            ' parameter.
            .AddNullEntry = True
            .InitializeCombo(NS_Utility.Utility.APPLICATIONNAME, oAuthorityCollection, "RIS")
        End With


    End Sub

    ''' <summary>
    ''' The collection is cleared first, so a null result or a result with no tables leaves the grid
    ''' rebound to an empty list rather than to stale rows.
    ''' </summary>
    Private Sub Process_Click()

        Me.Cursor = Cursors.WaitCursor

        Me.Collection.Clear()

        Dim dsData As New DataSet
        Dim aReportRequest As New LSInterface.ReportRequest("Get_InventoryBatchDeleteData")
        Dim pRIS As String

        pRIS = ""
        ' A null combo text becomes an empty string, so the RIS parameter is never null.
        If cboRIS.Text IsNot Nothing Then
            pRIS = cboRIS.Text
        End If

        With aReportRequest
            .Parameters.Add("RIS", pRIS)
        End With

        dsData = Me.MyMain.Presentation.GetReport(aReportRequest)

        If dsData IsNot Nothing Then
            If dsData.Tables.Count > 0 Then
                With Me.Collection
                    ' The first result table is renamed to the collection's TableName before
                    ' AssignDataSet; any further tables are not used.
                    dsData.Tables(0).TableName = Me.Collection.TableName

                    .AssignDataSet(dsData)

                    .Refresh()

                    .Filter()
                End With

            End If
        End If

        InventoryReportDate.Rebind()


        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Removes the saved grid layout under the same names InitGrid uses. When pSaveForm is True, it
    ''' also saves the current size and location with the state forced to Normal.
    ''' </summary>
    Public Sub resetGridDefaults(Optional ByVal pSaveForm As Boolean = False)

        DrataNix.UserPreferences.DeleteGridPreferences(NS_Utility.Utility.APPLICATIONNAME, "InventoryBatchDelete", "InventoryBatchDelete")

        If pSaveForm = True Then
            DrataNix.UserPreferences.SaveFormPreferences(NS_Utility.Utility.APPLICATIONNAME, "InventoryBatchDelete", Me.Size, Me.Location, FormWindowState.Normal)
        End If

    End Sub
    ''' <summary>
    ''' Only rows with DeleteInventory set are sent. For example, five listed periods with two
    ''' ticked give a Work table of two InventoryPeriodID rows.
    ''' </summary>
    Private Sub RunInventoryDelete()

        Dim dt As New Data.DataTable

        dt.TableName = "Work"

        With dt.Columns
            .Add("InventoryPeriodID", Type.GetType("System.Int32"))

        End With


        With Me.Collection

            For i As Integer = 0 To .Count - 1
                With .Item(i)
                    If .DeleteInventory = True Then
                        dt.Rows.Add(.InventoryPeriodID.ToString)
                    End If
                End With
            Next
        End With

        ' If nothing is ticked, the server is not called, but the completion message still
        ' appears.
        If dt.Rows.Count > 0 Then
            Me.MyMain.Presentation.SaveDataToTemp(dt, dt.TableName)

            Dim aReportRequest As New LSInterface.ReportRequest("Com_BatchDeleteInventory")
            Dim dsGrid As Data.DataSet

            With aReportRequest
                .ProcedureName = "Com_BatchDeleteInventory"
            End With

            dsGrid = New System.Data.DataSet
            Try
                dsGrid = Me.MyMain.Presentation.GetReport(aReportRequest)
            Finally
                ' The Finally block drops the temporary table even when the delete call throws.
                Me.MyMain.Presentation.DropTemporaryTable(dt.TableName)
            End Try


        End If
        MessageBox.Show("Deletes Completed", "Inventory Deletion")
    End Sub

End Class
