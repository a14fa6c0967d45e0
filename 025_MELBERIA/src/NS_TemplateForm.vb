Imports System.Windows.Forms
Imports TelmeNo
Imports LSGrid
Imports System.ComponentModel
Imports NS_DataLogic
Imports NS_Utility.Utility
Imports DrataNix.UserPreferences
''' <summary>
''' Base for application screens: logs each open and close, locks or unlocks controls, and prompts
''' before unsaved grid edits are dropped.
''' </summary>
Public Class NS_TemplateForm
   Inherits Form

   Public Sub New()

      ' This call is required by the Windows Form Designer.
      InitializeComponent()

      ' Add any initialization after the InitializeComponent() call.
      ' Namespace for HelpProvider1
      If HelpProvider1.HelpNamespace = "" Then

         ' Any other APPLICATIONNAME leaves HelpNamespace empty.
         If APPLICATIONNAME = "SAMS" Then
            HelpProvider1.HelpNamespace = System.Configuration.ConfigurationManager.AppSettings("SAMSHelpContextLocation")
         ElseIf APPLICATIONNAME = "MELBERIA" Then
            HelpProvider1.HelpNamespace = System.Configuration.ConfigurationManager.AppSettings("HelpContextLocation")
         End If

      End If
   End Sub

   Public Overridable ReadOnly Property MyMain() As mdiMain
      Get
         ' Owner is narrowed to mdiMain, so a form owned by anything else fails here, and an
         ' unowned form gets Nothing.
         Return Owner
      End Get
   End Property

#Region "Help"


#End Region

#Region "Move Disable and Enable to Base..."
   ''' <summary>
   ''' A child form hands off to the main form, which then locks itself and every owned form, so the
   ''' whole application locks together.
   ''' </summary>
   Public Sub DisableControls(Optional ByVal ParentCalled As Boolean = False)
      If TypeOf Me Is mdiMain Then
         ' Only the program's own forms take part: under Mono a closed message box can still be
         ' among the owned forms.
         For Each frm As NS_TemplateForm In OwnedForms.OfType(Of NS_TemplateForm)()
            frm.DisableControls(True)
         Next

         For Each ctrl As Control In Me.Controls
            Disable(ctrl)
         Next

         ' Only top-level menu items are disabled, which blocks their submenus too.
         For Each m As MenuItem In CType(Me, mdiMain).MainMenu.MenuItems
            m.Enabled = False
         Next
      ElseIf Not ParentCalled Then
         ' ParentCalled is True on the way back down, so the main form does not call up again.
         MyMain.DisableControls()
      Else
         For Each ctrl As Control In Me.Controls
            Disable(ctrl)
         Next
      End If
   End Sub

   Public Sub EnableControls(Optional ByVal ParentCalled As Boolean = False)
      If TypeOf Me Is mdiMain Then
         For Each frm As NS_TemplateForm In OwnedForms.OfType(Of NS_TemplateForm)()
            frm.EnableControls(True)
         Next

         For Each ctrl As Control In Me.Controls
            Enable(ctrl)
         Next

         For Each m As MenuItem In CType(Me, mdiMain).MainMenu.MenuItems
            m.Enabled = True
         Next

      ElseIf Not ParentCalled Then
         MyMain.EnableControls()
      Else
         For Each ctrl As Control In Me.Controls
            Enable(ctrl)
         Next
      End If
   End Sub

   ''' <summary>
   ''' Matches on the exact runtime type name, so a subclass of Grid, TabControl or TabPage takes
   ''' the generic branch below.
   ''' </summary>
   Private Sub Disable(ByVal c As Control)
      Select Case c.GetType.ToString.ToUpper
         Case "LSGRID.GRID"
            CType(c, Grid).LockGrid()
            Exit Sub
         Case "SYSTEM.WINDOWS.FORMS.TABCONTROL"
            For Each tp As TabPage In CType(c, TabControl).TabPages
               Disable(tp)
            Next
            Exit Sub
         Case "SYSTEM.WINDOWS.FORMS.TABPAGE"
            For Each cntrl As Control In CType(c, TabPage).Controls
               Disable(cntrl)
            Next
            Exit Sub
      End Select
      ' A TextBox is made ReadOnly rather than disabled; any other control, containers included,
      ' is disabled as a whole.
      If TypeOf c Is TextBox Then
         CType(c, TextBox).ReadOnly = True
      Else
         c.Enabled = False
      End If
   End Sub

   Private Sub Enable(ByVal c As Control)
      Select Case c.GetType.ToString.ToUpper
         Case "LSGRID.GRID"
            CType(c, Grid).UnlockGrid()
            Exit Sub
         Case "SYSTEM.WINDOWS.FORMS.TABCONTROL"
            For Each tp As TabPage In CType(c, TabControl).TabPages
               Enable(tp)
            Next
            Exit Sub
         Case "SYSTEM.WINDOWS.FORMS.TABPAGE"
            For Each cntrl As Control In CType(c, TabPage).Controls
               Enable(cntrl)
            Next
            Exit Sub

      End Select
      ' A control tagged "DISABLED" stays locked on Enable; the tag is ignored for grids, tab
      ' controls and tab pages.
      If CStr(c.Tag) = "DISABLED" Then Exit Sub
      If TypeOf c Is TextBox Then
         CType(c, TextBox).ReadOnly = False
      Else
         c.Enabled = True
      End If
   End Sub
#End Region

   ''' <summary>
   ''' Only CancelChanges cancels the close; SaveChanges and Discard both go on to close the grid,
   ''' and nothing is saved here.
   ''' </summary>
   Protected Sub CloseForm(ByVal e As FormClosingEventArgs, ByVal myGrid As Grid)
      ' Note this module gets called from the parent form closing routine.

      If myGrid Is Nothing Then

      Else
         With myGrid
            ' Compares exact type names, so only ReportForm and SpecialRequest themselves skip the
            ' dirty check.
            If Me.GetType.ToString <> GetType(ReportForm).ToString And Me.GetType.ToString <> GetType(SpecialRequest).ToString Then

               If Not .MyCollection Is Nothing Then
                  If .MyCollection.Dirty Then
                     Dim f As New NS_ChangesPendingForm
                     With f
                        .ShowDialog(Me)
                        Select Case .Response
                           Case ChangesPendingForm.UserResponse.SaveChanges
                              ' Returns to the caller where cancel = false and OK is returned.
                           Case ChangesPendingForm.UserResponse.Discard
                              'Discards any changes and returns to the caller.
                           Case ChangesPendingForm.UserResponse.CancelChanges
                              ' returns to the caller and the DialogResult was Cancel.
                              e.Cancel = True
                              Exit Sub
                        End Select
                     End With
                  End If
               End If
            End If
            ' Reached only when the close was not cancelled; preferences are stored under the
            ' grid's FormName.
            .CloseGrid(False)


            Call SaveFormPreferences(APPLICATIONNAME, myGrid.FormName, Me.Size, Me.Location, Me.WindowState)


         End With
      End If

   End Sub

   ''' <summary> RefreshForm allows to reload the caller form by refreshing the data retrieved from the grid
   '''   NOTE this method is not called for Special Request and Report Form since the grid data is not updateable. 
   ''' </summary>
   ''' <param name="myGrid">current grid attached to the form that calls the method</param>
   ''' <remarks></remarks>
   Protected Function RefreshForm(ByVal myGrid As Grid) As Boolean

      ' A Nothing grid or a Nothing MyCollection means no refresh at all.
      If myGrid Is Nothing Then

      Else
         With myGrid
            If Me.GetType.ToString <> GetType(ReportForm).ToString And Me.GetType.ToString <> GetType(SpecialRequest).ToString Then

               If Not .MyCollection Is Nothing Then
                  If .MyCollection.Dirty Then
                     Dim f As New NS_ChangesPendingForm
                     With f
                        .ShowDialog(Me)
                        Select Case .Response
                           ' SaveChanges and CancelChanges leave the grid as it is; only Discard
                           ' or a clean collection reloads it.
                           Case ChangesPendingForm.UserResponse.SaveChanges
                              ' user selected save changes
                              ' Do nothing UserResponse will be overridded in the derived class.
                           Case ChangesPendingForm.UserResponse.Discard
                              'Discards any changes and return to the caller yes to discard changes
                              myGrid.Refresh(False)
                              Return True
                           Case ChangesPendingForm.UserResponse.CancelChanges
                              ' returns to the caller and the DialogResult was Cancel.
                              ' No to discard changes 
                        End Select
                     End With
                  Else
                     .Refresh(False)
                     Return True
                  End If
               End If
            Else
               ' Report and special request grids reload without prompting.
               .Refresh(False)
               Return True
            End If
         End With
      End If

   End Function
#Region "Diary processing"
   ''' <summary>
   ''' For begin, end and OK-click actions a known caption overrides LockingProcessName; for example
   ''' "Inventory Process Form" gives "InventoryProcess". Any other caption keeps
   ''' LockingProcessName, and matching is exact.
   ''' </summary>
   Protected Function LogAction(ByVal myLogActionType As LogActionType, ByVal LockingProcessName As String) As Boolean
      '>1Description: formatting diary text and pass it to datalayer (LogAction)
      '>1Called by: when log user activity during begin/end activity (MELBERIALoggedAction or SAMSLoggedAction)
      '             or  process form OK button click event
      '>1Calling: LogAction (data layer) and resets any (industry) user defined diary activity
      '<1

      ' determine process category
      Dim ProcessCategory As String = LockingProcessName
      If myLogActionType = LogActionType.MELBERIABeginActivity _
         Or myLogActionType = LogActionType.MELBERIAEndActivity _
         Or myLogActionType = LogActionType.ProcessOKClick Then
         Select Case Me.Text
            Case "Transaction Process Form"
               ProcessCategory = "TransactionProcess"
            Case "Inventory Process Form"
               ProcessCategory = "InventoryProcess"
            Case "MaterialBalance Process Form"
               ProcessCategory = "MaterialBalanceProcess"
            Case "Transaction Duplicate Delete"
               ProcessCategory = "TransactionDeleteDuplicates"
            Case "Government Notifications"
               ProcessCategory = "TransactionGovernmentNotification"
            Case "Data Generation"
               ProcessCategory = "TransactionDataGen"

            Case "Obligation Summary Generation"
               ProcessCategory = "TransactionObligationSummary"
            Case "Allotment Builder A-107"
               ProcessCategory = "AllotmentBuilder"

         End Select
      End If

      Dim myReturn As Boolean = NSDataLogic.GetNSDataLogic.LogAction(myLogActionType, Text, ProcessCategory)

      ' Only this overload reloads after an admin action on GlobalParameters.
      If Me.Text = "GlobalParameters" And myLogActionType = LogActionType.MELBERIAAdminAction Then
         NSDataLogic.GetNSDataLogic.ReloadLogUserAction()
      End If

      Return myReturn
   End Function

   ''' <summary>
   ''' The caption-to-category table duplicates the one above; keep both in step.
   ''' </summary>
   Protected Function LogAction(ByVal myLogActionType As LogActionType, ByVal ProcName_AddInfo As String, ByVal LockingProcessName As String) As Boolean
      '>1Description: formatting diary text and pass it to datalayer (LogAction overload) for SAMS system
      '               For updated diary GUI and use SAMS diary explain create diary text
      '>1Called by: many base templates and forms
      '>1Calling: physical form name  and text(attached to form) are passed to data layer (LogAction overload)
      '<1

      Dim ProcessCategory As String = LockingProcessName
      If myLogActionType = LogActionType.MELBERIABeginActivity _
         Or myLogActionType = LogActionType.MELBERIAEndActivity _
         Or myLogActionType = LogActionType.ProcessOKClick Then
         Select Case Me.Text
            Case "Transaction Process Form"
               ProcessCategory = "TransactionProcess"
            Case "Inventory Process Form"
               ProcessCategory = "InventoryProcess"
            Case "MaterialBalance Process Form"
               ProcessCategory = "MaterialBalanceProcess"
            Case "Transaction Duplicate Delete"
               ProcessCategory = "TransactionDeleteDuplicates"
            Case "Government Notifications"
               ProcessCategory = "TransactionGovernmentNotification"
            Case "Data Generation"
               ProcessCategory = "TransactionDataGen"
            Case "Obligation Summary Generation"
               ProcessCategory = "TransactionObligationSummary"
            Case "Allotment Builder A-107"
               ProcessCategory = "AllotmentBuilder"

         End Select
      End If
      Return NSDataLogic.GetNSDataLogic.LogAction(myLogActionType, Text, ProcName_AddInfo, ProcessCategory)
   End Function
#End Region

   ''' <summary>
   ''' Captions must map the same way as in TextChanged so open and close entries pair. e.Cancel is
   ''' not checked, so a close later cancelled is still logged.
   ''' </summary>
   Private Sub NS_TemplateForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
      Select Case Me.Text.Trim
         Case "Transaction.TransferSeriess"

            NSDataLogic.GetNSDataLogic.LogFormClose("Transaction Edit")

         Case "Inventory.InventoryCloses"

            NSDataLogic.GetNSDataLogic.LogFormClose("Inventory Close Form")

         Case "ProcessRun"

            NSDataLogic.GetNSDataLogic.LogFormClose("Data Receipt Log")

         Case Else
            NSDataLogic.GetNSDataLogic.LogFormClose(Me.Text)
      End Select
   End Sub

   ''' <summary>
   ''' Every caption change logs an open, so setting Text twice logs twice.
   ''' </summary>
   Private Sub NS_TemplateForm_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged

      ' Nothing is logged while the designer hosts the form.
      If Me.DesignMode Then
         Exit Sub
      End If

      ' Designer defaults, generic captions and the empty caption are not logged as opens, though
      ' a close under one of them still logs.
      Select Case Me.Text.Trim
         Case "Process Form", "MELBERIA", "NS_TemplateForm", "TransactionForm", "InventoryForm", "InventoryCloseForm", "MaterialBalanceForm", "Material Balance Edit", "MaterialBalanceCloseForm", "IAEA Process Form", "", "SpecialRequest1", "Data Receipt Log", "ReportLogForm"

         Case "Transaction.TransferSeriess"

            NSDataLogic.GetNSDataLogic.LogFormOpen("Transaction Edit")

         Case "Inventory.InventoryCloses"

            NSDataLogic.GetNSDataLogic.LogFormOpen("Inventory Close Form")

         Case "ProcessRun"

            NSDataLogic.GetNSDataLogic.LogFormOpen("Data Receipt Log")

         Case Else


            NSDataLogic.GetNSDataLogic.LogFormOpen(Me.Text)
      End Select
   End Sub
End Class
