Imports NS_Transaction
Imports RalraLor

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class TransactionForm
    Inherits NS_TemplateForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnGetLastUsedTransferNumber As Button
    Friend WithEvents btnToggleProcessCode As Button
    Friend WithEvents btnPrintXML As Button
    Friend WithEvents tabTotals As TabPage
    Friend WithEvents lvTotals As ListView

    Private mvarCollection As Transaction.TransferSeries.Collection        'Collection of Transaction Series
    Private mvarErrors As TelmeNo.Errors.Collection           'Collection of Errors 
    Private mvarMaxID As Integer
    Private CurrentProcessPeriod As Integer

    ''' <summary>
    ''' Now() includes the time of day, so until a work date is chosen this holds the moment the
    ''' form was created rather than a midnight date; the previous work date starts the same way.
    ''' </summary>
    Dim mvarWorkDate As DateTime = Now()           'Value of work date
    Dim mvarRunNumber As Integer            'Value of current run number
    Dim mvarPreviousWorkDate As DateTime = Now()   'Value of previous work date
    Dim mvarPreviousRunNumber As Integer     'Value of previous run number
    Dim IncrementRunNumber As Boolean
    ''' <summary>
    ''' The lookup is created with each form instance, before InitializeComponent runs.
    ''' </summary>
    Private Lookup As New ReferenceLookup

    ''' <summary>
    ''' This starts and ends with a backslash, so plain string joining adds no separator of its own.
    ''' </summary>
    Private Const STYLESHEETDIRECTORY As String = "\StyleSheets\"

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control stays Nothing until it
    ''' does.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are disposed only on an explicit Dispose call, never from
        ' finalization, and only if the designer created the container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose always runs, whether or not disposing is True.
        MyBase.Dispose(disposing)
    End Sub

End Class
