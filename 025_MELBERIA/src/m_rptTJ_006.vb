' Adds typed accessors to two row classes of a DataSet. Table2Row gets a pair of methods for each
' of its FieldPlace14 to FieldPlace29 columns: one tests for DBNull and one stores DBNull.
' ReportDataRow exposes each ReportData column as a String property. Every accessor reaches its
' column through the row's cached table reference, so that reference must be set before any member
' is used, and ReportDataRow sets its own in its constructor. Reads on ReportDataRow convert the
' stored value to String and turn a failed conversion into a StrongTypingException naming the
' column; writes pass the value straight to the DataRow indexer.
Partial Public Class m_rptTJ_006
    Inherits Global.System.Data.DataSet

    Partial Public Class Table2Row
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Returns True only when FieldPlace14 holds DBNull. A stored zero or any other real value
        ''' gives False, so callers use this test before they read the column's value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Function IsFieldPlace14Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace14Column)
        End Function

        ''' <summary>
        ''' Clears FieldPlace14 by storing Convert.DBNull through the row indexer, which is the
        ''' state IsFieldPlace14Null tests for. The column's AllowDBNull setting decides whether the
        ''' write is accepted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Sub SetFieldPlace14Null()
            Me(Me.tableTable2.FieldPlace14Column) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same test for FieldPlace15. The column object is fetched from tableTable2 on each call,
        ''' so the answer follows whatever the row holds at that moment.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Function IsFieldPlace15Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace15Column)
        End Function

        ''' <summary>
        ''' Writing DBNull counts as a change like any other value. A row in the Unchanged state
        ''' becomes Modified, and the old FieldPlace15 value stays available as its original version
        ''' until changes are accepted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Sub SetFieldPlace15Null()
            Me(Me.tableTable2.FieldPlace15Column) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Passes the column object to DataRow.IsNull rather than a name or index, so no lookup by
        ''' string happens on each call.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Function IsFieldPlace16Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace16Column)
        End Function

        ''' <summary>
        ''' After this call, IsFieldPlace16Null on the same row returns True until another value is
        ''' written to FieldPlace16.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Sub SetFieldPlace16Null()
            Me(Me.tableTable2.FieldPlace16Column) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Reading the null state of FieldPlace17 leaves the row's data and row state untouched.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Function IsFieldPlace17Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace17Column)
        End Function

        ''' <summary>
        ''' Goes through the row indexer like the other setters here, so the table's column-changing
        ''' and column-changed events fire for FieldPlace17.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Sub SetFieldPlace17Null()
            Me(Me.tableTable2.FieldPlace17Column) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Each pair touches only its own column. For example, after SetFieldPlace18Null,
        ''' IsFieldPlace18Null returns True while IsFieldPlace19Null still reports whatever
        ''' FieldPlace19 held before.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Function IsFieldPlace18Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace18Column)
        End Function

        ''' <summary>
        ''' Stores DBNull in FieldPlace18. Calling it on a column that is already null writes the
        ''' same value again and leaves the column null.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Sub SetFieldPlace18Null()
            Me(Me.tableTable2.FieldPlace18Column) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Null test for FieldPlace19. It depends on tableTable2 being set, since the column is
        ''' read from it before IsNull runs.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Function IsFieldPlace19Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace19Column)
        End Function

        ''' <summary>
        ''' Sets FieldPlace19 to DBNull. If the row is inside a BeginEdit block, the new value
        ''' becomes the proposed version until EndEdit or CancelEdit.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Sub SetFieldPlace19Null()
            Me(Me.tableTable2.FieldPlace19Column) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Reports whether FieldPlace20 currently holds DBNull in the row's default version.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Function IsFieldPlace20Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace20Column)
        End Function

        ''' <summary>
        ''' Clears FieldPlace20. A later AcceptChanges makes the null the original value, while
        ''' RejectChanges restores the value held before this call.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Sub SetFieldPlace20Null()
            Me(Me.tableTable2.FieldPlace20Column) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Null test for FieldPlace21, following the same pattern as the columns before it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Function IsFieldPlace21Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace21Column)
        End Function

        ''' <summary>
        ''' Writes DBNull into FieldPlace21. Any other column of the row keeps its value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Sub SetFieldPlace21Null()
            Me(Me.tableTable2.FieldPlace21Column) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Reports whether FieldPlace22 is DBNull. No value conversion happens here, so this test
        ''' cannot throw a cast error.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Function IsFieldPlace22Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace22Column)
        End Function

        ''' <summary>
        ''' Puts FieldPlace22 into the null state that IsFieldPlace22Null detects.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Sub SetFieldPlace22Null()
            Me(Me.tableTable2.FieldPlace22Column) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Null test for FieldPlace23 through the cached table's column object.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Function IsFieldPlace23Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace23Column)
        End Function

        ''' <summary>
        ''' Stores Convert.DBNull in FieldPlace23. Convert.DBNull is the same object as
        ''' DBNull.Value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Sub SetFieldPlace23Null()
            Me(Me.tableTable2.FieldPlace23Column) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Returns True only for DBNull in FieldPlace24.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Function IsFieldPlace24Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace24Column)
        End Function

        ''' <summary>
        ''' Clears FieldPlace24 through the indexer, subject to the column's own constraints.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Sub SetFieldPlace24Null()
            Me(Me.tableTable2.FieldPlace24Column) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Null test for FieldPlace25.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Function IsFieldPlace25Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace25Column)
        End Function

        ''' <summary>
        ''' Writes DBNull to FieldPlace25, and IsFieldPlace25Null returns True from then on until a
        ''' new value is written.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Sub SetFieldPlace25Null()
            Me(Me.tableTable2.FieldPlace25Column) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Reports the null state of FieldPlace26 without changing the row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Function IsFieldPlace26Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace26Column)
        End Function

        ''' <summary>
        ''' Sets FieldPlace26 to DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Sub SetFieldPlace26Null()
            Me(Me.tableTable2.FieldPlace26Column) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Null test for FieldPlace27.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Function IsFieldPlace27Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace27Column)
        End Function

        ''' <summary>
        ''' Stores DBNull in FieldPlace27 through the row indexer.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Sub SetFieldPlace27Null()
            Me(Me.tableTable2.FieldPlace27Column) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Reports whether FieldPlace28 holds DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Function IsFieldPlace28Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace28Column)
        End Function

        ''' <summary>
        ''' Clears FieldPlace28, with the same row-state effects as the other setters in this class.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Sub SetFieldPlace28Null()
            Me(Me.tableTable2.FieldPlace28Column) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Null test for FieldPlace29, the last column covered by these pairs.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Function IsFieldPlace29Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace29Column)
        End Function

        ''' <summary>
        ''' Writes DBNull into FieldPlace29, the last column handled by these setters.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Sub SetFieldPlace29Null()
            Me(Me.tableTable2.FieldPlace29Column) = Global.System.Convert.DBNull
        End Sub
    End Class

    Partial Public Class ReportDataRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Typed reference to the owning table, set once in the constructor. Every property uses it
        ''' to reach its column objects instead of casting Me.Table again on each access.
        ''' </summary>
        Private tableReportData As ReportDataDataTable

        ''' <summary>
        ''' The constructor is Friend, so code outside the assembly cannot build a row directly.
        ''' Rows come from the table through a DataRowBuilder, which already carries the table's
        ''' schema.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            ' The base constructor must run first because it links the row to its table; Me.Table
            ' is only usable after this call.
            MyBase.New(rb)
            ' The cast throws InvalidCastException if the row's table is of another type, so this
            ' row class works only inside a ReportDataDataTable.
            Me.tableReportData = CType(Me.Table, ReportDataDataTable)
        End Sub

        ''' <summary>
        ''' The getter reads TableName through its column object and converts it with CType. The
        ''' setter stores the value as given.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property TableName() As String
            Get
                ' The Try covers only the read and conversion, so the one failure it translates is
                ' a conversion failure.
                Try
                    Return CType(Me(Me.tableReportData.TableNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    ' CType cannot turn DBNull into a String, so an empty column raises
                    ' InvalidCastException. It is rethrown as StrongTypingException naming the
                    ' column and table, with the original exception kept as the inner exception.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TableName' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                ' The setter performs no conversion or check of its own. Column type, length and
                ' null rules are enforced by the DataRow when the value is stored.
                Me(Me.tableReportData.TableNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' If the ReportID column holds DBNull, reading ReportID throws StrongTypingException. That
        ''' type derives from DataException, not InvalidCastException, so a caller catching only
        ''' InvalidCastException will not catch it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ReportID() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.ReportIDColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportID' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.ReportIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' ReportParams is read and written as one String. Any structure inside the text is left to
        ''' the caller to build and take apart.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ReportParams() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.ReportParamsColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportParams' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.ReportParamsColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Holds ReportFileName as text. Nothing here checks the value as a path or file name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ReportFileName() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.ReportFileNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportFileName' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.ReportFileNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The four ReportTitle properties follow the same pattern: each maps to its own column,
        ''' and each throws separately when that column is DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ReportTitle1() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.ReportTitle1Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportTitle1' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.ReportTitle1Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Reading ReportTitle2 succeeds or fails independently of ReportTitle1; one null title
        ''' does not affect reads of the others.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ReportTitle2() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.ReportTitle2Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportTitle2' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.ReportTitle2Column) = value
            End Set
        End Property

        ''' <summary>
        ''' ReportTitle3 getter and setter, each going through the cached ReportTitle3Column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ReportTitle3() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.ReportTitle3Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportTitle3' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.ReportTitle3Column) = value
            End Set
        End Property

        ''' <summary>
        ''' ReportTitle4 works like the other title properties. Assigning a new value marks an
        ''' Unchanged row as Modified.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ReportTitle4() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.ReportTitle4Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportTitle4' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.ReportTitle4Column) = value
            End Set
        End Property

        ''' <summary>
        ''' PageTitle1 to PageTitle4 repeat the title pattern for their own columns, each returned
        ''' as String.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property PageTitle1() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.PageTitle1Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PageTitle1' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.PageTitle1Column) = value
            End Set
        End Property

        ''' <summary>
        ''' For example, if PageTitle2 holds DBNull while PageTitle1 holds text, reading PageTitle1
        ''' returns the text and reading PageTitle2 throws StrongTypingException naming
        ''' 'PageTitle2'.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property PageTitle2() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.PageTitle2Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PageTitle2' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.PageTitle2Column) = value
            End Set
        End Property

        ''' <summary>
        ''' PageTitle3 is read through CType, so a stored value is returned as a String only when
        ''' that conversion succeeds.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property PageTitle3() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.PageTitle3Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PageTitle3' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.PageTitle3Column) = value
            End Set
        End Property

        ''' <summary>
        ''' PageTitle4 setter hands the value to the row indexer, which raises the table's column
        ''' change events.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property PageTitle4() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.PageTitle4Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PageTitle4' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.PageTitle4Column) = value
            End Set
        End Property

        ''' <summary>
        ''' ReportCat is stored and returned as a plain String. No set of allowed values is checked
        ''' on write.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ReportCat() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.ReportCatColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportCat' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.ReportCatColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' ReportClassification maps to its own column and follows the same
        ''' DBNull-to-StrongTypingException path as the rest.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ReportClassification() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.ReportClassificationColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportClassification' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.ReportClassificationColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' ClassificationLevel is a String, so any comparison or ordering between levels is
        ''' text-based unless the caller converts it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ClassificationLevel() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.ClassificationLevelColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ClassificationLevel' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.ClassificationLevelColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' RunDate is held and returned as a String, so any date parsing or formatting is left to
        ''' the caller and no date check happens on write.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property RunDate() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.RunDateColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RunDate' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.RunDateColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' ReportDate is text as well. It is converted neither to nor from DateTime here.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ReportDate() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.ReportDateColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportDate' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.ReportDateColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' TransactionProcessPeriod is kept as one String value; nothing in this property splits it
        ''' into parts.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property TransactionProcessPeriod() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.TransactionProcessPeriodColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TransactionProcessPeriod' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.TransactionProcessPeriodColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' OperatorName is read through the cached OperatorNameColumn and written back as given.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property OperatorName() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.OperatorNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperatorName' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.OperatorNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' OperatorContractLine uses the same read-convert-or-throw pattern as the properties
        ''' above.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property OperatorContractLine() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.OperatorContractLineColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperatorContractLine' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.OperatorContractLineColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' ClassificationGuidanceLine is handled like the others. Its exception message is the same
        ''' form, only split across two source lines.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ClassificationGuidanceLine() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.ClassificationGuidanceLineColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ClassificationGuidanceLine' in table 'ReportData' is DBNull.",
                            e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.ClassificationGuidanceLineColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' ADCName is returned as String. A DBNull value surfaces as StrongTypingException naming
        ''' 'ADCName'.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ADCName() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.ADCNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ADCName' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.ADCNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' ADCJobTitle maps to ADCJobTitleColumn with the same getter and setter rules.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ADCJobTitle() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.ADCJobTitleColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ADCJobTitle' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.ADCJobTitleColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' ADCDate, like RunDate and ReportDate, is a String, so the caller decides how it is
        ''' formatted or parsed.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property ADCDate() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.ADCDateColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ADCDate' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.ADCDateColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' PreliminaryRows is exposed as a String like every other ReportData column. A caller that
        ''' needs a number must convert the text itself, and that conversion can fail separately
        ''' from the StrongTypingException path.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Property PreliminaryRows() As String
            Get
                Try
                    Return CType(Me(Me.tableReportData.PreliminaryRowsColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PreliminaryRows' in table 'ReportData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableReportData.PreliminaryRowsColumn) = value
            End Set
        End Property
    End Class

End Class
