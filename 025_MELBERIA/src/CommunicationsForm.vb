' Holds the designer-managed part of a communications form built on NS_TemplateForm. It declares
' the form's event-bound grids, date pickers, text boxes and buttons, along with private state for
' a header collection, an error collection, a maximum ID, a process period with current and
' previous work dates and run numbers, and a reference lookup. The constructor builds the
' controls, and Dispose releases the designer's component container before the base form cleans
' up.
Imports LSConstants
Imports NS_Presentation
Imports NS_Interface
Imports LSValidation
Imports CyviLio
Imports TelmeNo
Imports NS_Private.Settings

Imports DrataNix.UserPreferences

Imports WSBase = MELBERIA.WSData
Imports WS741 = MELBERIA.ws741

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class CommunicationsForm
    Inherits NS_TemplateForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These fields are declared WithEvents so that handler methods elsewhere in the partial class
    ''' can attach to them with Handles clauses.
    ''' </summary>
    Friend WithEvents cboTransitMatchStartDate As LSCalendar.DateDropDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtReceiver As System.Windows.Forms.TextBox
    Friend WithEvents txtShipper As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnMoveTransitMatchMass As System.Windows.Forms.Button
    Friend WithEvents btnMoveTransitMatchObl As System.Windows.Forms.Button
    Friend WithEvents btnTransitMatchObl As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboTransitMatchOblEndDate As LSCalendar.DateDropDown
    Friend WithEvents cboTransitMatchOblStartDate As LSCalendar.DateDropDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtOblReceiver As System.Windows.Forms.TextBox
    Friend WithEvents txtOblShipper As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents grdComTransitMatchObl As LSGrid.Grid
    Friend WithEvents btnCopyComHeader As System.Windows.Forms.Button
    Friend WithEvents btnObligationUnDelete As System.Windows.Forms.Button
    Friend WithEvents btnObligationDelete As System.Windows.Forms.Button
    Friend WithEvents btnObligationAdd As System.Windows.Forms.Button
    Friend WithEvents grdComLink741Obligation As LSGrid.Grid

    Private mvarCollection As NS_Communications.Communications.ComHeader.Collection
    Private mvarErrors As TelmeNo.Errors.Collection
    Private mvarMaxID As Integer

    'Process Period
    Private CurrentProcessPeriod As Integer
    ''' <summary>
    ''' Field initializers run before the constructor body, so the current and previous work dates
    ''' both start at the time the form is created, from two separate Now() calls.
    ''' </summary>
    Private mvarWorkDate As Date = Now()
    Private mvarRunNumber As Integer

    Private mvarPreviousWorkDate As Date = Now()
    Private mvarPreviousRunNumber As Integer
    Private IncrementRunNumber As Boolean

    Private Lookup As New RalraLor.ReferenceLookup

    ''' <summary>
    ''' InitializeComponent runs first so that the designer controls exist before any other code
    ''' touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose. On the finalizer path, where
        ' disposing is False, they are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose is called in every case so the template form's own cleanup still runs.
        MyBase.Dispose(disposing)
    End Sub

End Class
