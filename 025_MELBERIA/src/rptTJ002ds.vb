' Typed row wrappers for a report dataset: each row class extends System.Data.DataRow and reads or
' writes its cells through column objects held by its owning typed table. MAINREPORTRow's
' constructor caches that table once, and every property then indexes the row by the matching
' column, so the cached reference must be set before any accessor runs. The DataRowBuilder
' construction path sets it. All MAINREPORT accessors shown expose String values, and reading a
' cell that holds DBNull raises StrongTypingException instead of returning Nothing.
' REPORTDATARow's helpers clear ADCDate or PreliminaryRows to DBNull and test PreliminaryRows for
' DBNull, so callers can check a cell before reading it instead of catching the exception.
Partial Public Class rptTJ002ds
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REPORTDATARow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Clears ADCDate by storing DBNull through the typed table's column object. Afterward,
        ''' DataRow.IsNull on that column returns True. On an attached row the write counts as a
        ''' change like any other, so RowState becomes Modified and RejectChanges can restore the
        ''' earlier value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetADCDateNull()
            ' Convert.DBNull is the shared DBNull.Value instance, which DataRow treats as the null
            ' marker for every column data type.
            Me(Me.tableREPORTDATA.ADCDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Guard to call before reading PreliminaryRows through a typed getter. Getters in this
        ''' file turn a DBNull read into StrongTypingException, so checking here first avoids using
        ''' exception handling for an ordinary empty cell.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsPreliminaryRowsNull() As Boolean
            ' IsNull with a DataColumn argument checks the row's default version of the cell: the
            ' proposed value during an edit, otherwise the current one.
            Return Me.IsNull(Me.tableREPORTDATA.PreliminaryRowsColumn)
        End Function
        
        ''' <summary>
        ''' Counterpart of the check above. After this call, IsPreliminaryRowsNull returns True
        ''' until a non-null value is written to the column again.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetPreliminaryRowsNull()
            Me(Me.tableREPORTDATA.PreliminaryRowsColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class MAINREPORTRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Friend, so only code in this assembly can build a row this way. The DataRowBuilder comes
        ''' from the owning table's row creation (NewRow or a load), which is what ties the new row
        ''' to that table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            ' The base constructor binds the row to the builder's table and record. Me.Table has
            ' no value before this call, which is why the typed cast comes after it.
            MyBase.New(rb)
            ' Caches the owning table as its typed class so every property below can reach members
            ' such as TableNameColumn without casting on each access. CType throws
            ' InvalidCastException if the builder belongs to a table of a different type.
            Me.tableMAINREPORT = CType(Me.Table,MAINREPORTDataTable)
        End Sub
        
        ''' <summary>
        ''' String view of the TableName cell, and the template every later property follows: the
        ''' getter casts the stored object, and the setter writes straight into the row through the
        ''' same column object.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TableName() As String
            Get
                Try 
                    ' CType to String returns the stored text, or VB's textual conversion of a
                    ' convertible value. DBNull has no such conversion, so an empty cell throws
                    ' InvalidCastException here.
                    Return CType(Me(Me.tableMAINREPORT.TableNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' Rethrows the cast failure as StrongTypingException, keeping the original as
                    ' InnerException and naming both the column and the table in the message.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TableName' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                ' The value goes through DataRow's indexer, so the table raises ColumnChanging and
                ' ColumnChanged, and any constraint the column defines can reject the write with
                ' an exception at this point.
                Me(Me.tableMAINREPORT.TableNameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same read and write pattern against SeriesIDColumn. Because the getter never yields
        ''' Nothing, code that treats Nothing as absent must test the cell with IsNull instead.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SeriesID() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.SeriesIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SeriesID' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.SeriesIDColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accessor for VersionIDColumn. A cell that still holds DBNull makes the getter throw
        ''' rather than return an empty string, so a new row should be given a value before it is
        ''' read back.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property VersionID() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.VersionIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VersionID' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.VersionIDColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Reads and writes ProcessIDColumn through the cached typed table. Writing inside
        ''' BeginEdit changes only the proposed version until EndEdit commits it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ProcessID() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ProcessIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProcessID' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ProcessIDColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accessor for ReportedByRISColumn. The getter returns exactly what CType produces from
        ''' the stored object, with no trimming or case change.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ReportedByRIS() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ReportedByRISColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportedByRIS' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ReportedByRISColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accessor for RcvShpOrderColumn. Values are handled as plain text, so "0012" and "12"
        ''' count as different strings when compared.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property RcvShpOrder() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.RcvShpOrderColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RcvShpOrder' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.RcvShpOrderColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accessor for ForeignRISOrderColumn. It is independent of RcvShpOrder: writing one column
        ''' never updates the other.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ForeignRISOrder() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ForeignRISOrderColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ForeignRISOrder' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ForeignRISOrderColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accessor for RISColumn. Reading an empty cell raises StrongTypingException, as described
        ''' for TableName above.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property RIS() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.RISColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RIS' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.RISColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' WorkDate is exposed as text, not DateTime. Any string is accepted on write with no date
        ''' check, and a caller needing a date must parse the returned text in a culture that
        ''' matches how it was written.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property WorkDate() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.WorkDateColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WorkDate' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.WorkDateColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accessor for ShipperRISColumn. It pairs with ReceiverRIS, but the two are separate cells
        ''' and neither setter touches the other.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ShipperRIS() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ShipperRISColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShipperRIS' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ShipperRISColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accessor for ReceiverRISColumn, which follows the same DBNull rule as every getter in
        ''' this class.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ReceiverRIS() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ReceiverRISColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReceiverRIS' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ReceiverRISColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' TransferNumber is a String, so arithmetic or numeric ordering requires parsing first. As
        ''' text, "10" compares lower than "9" because the first characters decide the order.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TransferNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.TransferNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TransferNumber' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.TransferNumberColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accessor for ProcessCodeColumn. The setter stores the given string without validating it
        ''' against any list of codes.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ProcessCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ProcessCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProcessCode' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ProcessCodeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accessor for ActionCodeColumn. The setter stores the given string without validating it,
        ''' and the getter throws on DBNull like its siblings.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ActionCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ActionCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ActionCode' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ActionCodeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accessor for TransactionTypeColumn. The value is stored as text, so an equality test
        ''' against a code is an ordinary String comparison, sensitive to case and spaces unless the
        ''' caller normalizes.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TransactionType() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.TransactionTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TransactionType' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.TransactionTypeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' NumberOfLines is held as text. A caller totaling it must parse it first, for example
        ''' Integer.Parse("12") gives 12, and text that is not numeric throws at that parse, not
        ''' here.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NumberOfLines() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.NumberOfLinesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NumberOfLines' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.NumberOfLinesColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' LineNumber is text as well, so rows sorted on this property come out in string order (1,
        ''' 10, 2) unless the values are parsed first.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property LineNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.LineNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LineNumber' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.LineNumberColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accessor for TICodeColumn. Reading an empty cell raises StrongTypingException, as
        ''' described for TableName above.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TICode() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.TICodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TICode' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.TICodeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accessor for ForAccountColumn. It pairs with ToAccount below, but each is read and
        ''' written on its own column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ForAccount() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ForAccountColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ForAccount' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ForAccountColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accessor for ToAccountColumn. An empty cell raises StrongTypingException on read, so a
        ''' one-sided transfer row needs an IsNull check before this property is used.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ToAccount() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ToAccountColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ToAccount' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ToAccountColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accessor for TransferAuthorityColumn. It has no link to TransferAuthorityTo beyond being
        ''' in the same row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TransferAuthority() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.TransferAuthorityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TransferAuthority' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.TransferAuthorityColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accessor for TransferAuthorityToColumn. Reading an empty cell raises
        ''' StrongTypingException, as described for TableName above.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TransferAuthorityTo() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.TransferAuthorityToColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TransferAuthorityTo' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.TransferAuthorityToColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accessor for SpecialIAEACodeColumn. The text is stored and returned unchanged, with no
        ''' format check in either direction.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SpecialIAEACode() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.SpecialIAEACodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SpecialIAEACode' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.SpecialIAEACodeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' ActivityDate is text like WorkDate. Nothing here enforces a format, so two rows can hold
        ''' the same day written differently and still compare unequal.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ActivityDate() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ActivityDateColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ActivityDate' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ActivityDateColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' CorrectionNumber is a String. Comparing "2" with "02" as text reports them different,
        ''' even though both parse to 2.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property CorrectionNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.CorrectionNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CorrectionNumber' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.CorrectionNumberColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accessor for ProcessPeriodColumn. The value is kept as text, so any period arithmetic
        ''' must happen after parsing it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ProcessPeriod() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ProcessPeriodColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProcessPeriod' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ProcessPeriodColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accessor for ProjectColumn. It is the source side of the Project and ToProject pair, and
        ''' each is stored in its own column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Project() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ProjectColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Project' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ProjectColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accessor for CompCodeColumn. It pairs with ToCompCode, but writing one never changes the
        ''' other.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property CompCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.CompCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CompCode' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.CompCodeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accessor for ToProjectColumn. The getter throws on DBNull, so rows without a destination
        ''' project need an IsNull check first.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ToProject() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ToProjectColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ToProject' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ToProjectColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accessor for ToCompCodeColumn. It follows the same read and write pattern as CompCode,
        ''' against its own column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ToCompCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ToCompCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ToCompCode' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ToCompCodeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accessor for MaterialTypeColumn. The setter stores the given text without validating it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property MaterialType() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.MaterialTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaterialType' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.MaterialTypeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accessor for OwnerCodeColumn. Reading an empty cell raises StrongTypingException, as
        ''' described for TableName above.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OwnerCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.OwnerCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OwnerCode' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.OwnerCodeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' ElementWeight is text, so numeric use needs parsing. Double.Parse is culture-sensitive:
        ''' "1.5" reads as 1.5 under a period-decimal culture but fails or misreads under a
        ''' comma-decimal one, so parse with the culture the value was written in.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ElementWeight() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ElementWeightColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ElementWeight' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ElementWeightColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' ElementLOE is text with the same parsing caveat as ElementWeight. The getter hands back
        ''' the stored string unchanged.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ElementLOE() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ElementLOEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ElementLOE' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ElementLOEColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsotopeWeightPercent is text. A value such as "93.2" must be parsed before use as a
        ''' fraction, for example 93.2 / 100 = 0.932, and no range check exists in this class.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property IsotopeWeightPercent() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.IsotopeWeightPercentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsotopeWeightPercent' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.IsotopeWeightPercentColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsotopeWeight is text like the other weight columns. It is stored independently of
        ''' IsotopeWeightPercent, so nothing here keeps the two consistent.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property IsotopeWeight() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.IsotopeWeightColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsotopeWeight' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.IsotopeWeightColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
