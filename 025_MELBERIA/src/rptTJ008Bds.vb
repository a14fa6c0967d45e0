' Extends a typed DataSet with three tables, MAINREPORT, REPORTDATA and Parameters, and adds null
' helpers for four MAINREPORT columns, an event-argument class per table and a matching handler
' delegate. Each Set...Null writes DBNull into a column through the row indexer, and each
' Is...Null tests it, so callers can clear or check a value without using the typed property. The
' event classes carry the affected row and its DataRowAction, both fixed at construction. Option
' Strict On forbids implicit narrowing conversions in this file.
Option Explicit On
Option Strict On
Partial Public Class rptTJ008Bds
    Inherits Global.System.Data.DataSet

    Partial Public Class MAINREPORTRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Writing through the DataColumn indexer raises the column-change events, and an Unchanged
        ''' row becomes Modified.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub SetStartDateNull()
            Me(Me.tableMAINREPORT.StartDateColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Returns True after SetEndDateNull or whenever EndDate holds DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Function IsEndDateNull() As Boolean
            Return Me.IsNull(Me.tableMAINREPORT.EndDateColumn)
        End Function

        ''' <summary>
        ''' Same pattern as SetStartDateNull, applied to EndDate.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub SetEndDateNull()
            Me(Me.tableMAINREPORT.EndDateColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Lets a caller test OpenTransaction for DBNull before reading it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Function IsOpenTransactionNull() As Boolean
            Return Me.IsNull(Me.tableMAINREPORT.OpenTransactionColumn)
        End Function

        ''' <summary>
        ''' Clears OpenTransaction, after which IsOpenTransactionNull returns True.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub SetOpenTransactionNull()
            Me(Me.tableMAINREPORT.OpenTransactionColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Returns True for DBNull in UniqueID, for example after SetUniqueIDNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Function IsUniqueIDNull() As Boolean
            Return Me.IsNull(Me.tableMAINREPORT.UniqueIDColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull.Value in UniqueID, and the row's RowState changes as it would for any
        ''' other column edit.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub SetUniqueIDNull()
            Me(Me.tableMAINREPORT.UniqueIDColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    ''' <summary>
    ''' Event data for a REPORTDATA row change, pairing the row with what was done to it.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Public Class REPORTDATARowChangeEvent
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Set once in the constructor and changed by no member afterward, so handlers always see
        ''' the same row reference.
        ''' </summary>
        Private eventRow As REPORTDATARow

        ''' <summary>
        ''' One of the DataRowAction values, such as Add, Change or Delete.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Stores both arguments without checking them, so a Nothing row is passed through as is.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub New(ByVal row As REPORTDATARow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property Row() As REPORTDATARow
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' Returns the DataRowAction recorded at construction.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same shape as REPORTDATARowChangeEvent, typed to ParametersRow so handlers need no cast.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Public Class ParametersRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As ParametersRow

        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Copies row and action into the private fields that Row and Action read.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub New(ByVal row As ParametersRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property Row() As ParametersRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event data for MAINREPORT row changes, built the same way as the other two classes.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Public Class MAINREPORTRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As MAINREPORTRow

        Private eventAction As Global.System.Data.DataRowAction

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub New(ByVal row As MAINREPORTRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property Row() As MAINREPORTRow
            Get
                ' Returns the same row object that was given to the constructor.
                Return Me.eventRow
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler signature for REPORTDATA row events; e carries the row and the action.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Public Delegate Sub REPORTDATARowChangeEventHandler(ByVal sender As Object, ByVal e As REPORTDATARowChangeEvent)

    ''' <summary>
    ''' Matches ParametersRowChangeEvent, so a handler receives a typed ParametersRow.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Public Delegate Sub ParametersRowChangeEventHandler(ByVal sender As Object, ByVal e As ParametersRowChangeEvent)

    ''' <summary>
    ''' Delegate for MAINREPORT row events; the three delegates differ only in their event-argument
    ''' type.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Public Delegate Sub MAINREPORTRowChangeEventHandler(ByVal sender As Object, ByVal e As MAINREPORTRowChangeEvent)

End Class
