Option Strict Off
Option Explicit On

Partial Public Class rptTJ008Bds
    Inherits Global.System.Data.DataSet

    Partial Public Class MAINREPORTDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As rptTJ008Bds = New rptTJ008Bds()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "MAINREPORTDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0

                            Do While ((s1.Position <> s1.Length) _
                                        AndAlso (s1.ReadByte = s2.ReadByte))


                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If

                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close()
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close()
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class ParametersRow
        Inherits Global.System.Data.DataRow

        Private tableParameters As ParametersDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableParameters = CType(Me.Table, ParametersDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property TableName() As String
            Get
                Try
                    Return CType(Me(Me.tableParameters.TableNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TableName' in table 'Parameters' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableParameters.TableNameColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ParameterName() As String
            Get
                Try
                    Return CType(Me(Me.tableParameters.ParameterNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ParameterName' in table 'Parameters' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableParameters.ParameterNameColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ParameterValue() As String
            Get
                Try
                    Return CType(Me(Me.tableParameters.ParameterValueColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ParameterValue' in table 'Parameters' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableParameters.ParameterValueColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Function IsTableNameNull() As Boolean
            Return Me.IsNull(Me.tableParameters.TableNameColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub SetTableNameNull()
            Me(Me.tableParameters.TableNameColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Function IsParameterNameNull() As Boolean
            Return Me.IsNull(Me.tableParameters.ParameterNameColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub SetParameterNameNull()
            Me(Me.tableParameters.ParameterNameColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Function IsParameterValueNull() As Boolean
            Return Me.IsNull(Me.tableParameters.ParameterValueColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub SetParameterValueNull()
            Me(Me.tableParameters.ParameterValueColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class REPORTDATARow
        Inherits Global.System.Data.DataRow

        Private tableREPORTDATA As REPORTDATADataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableREPORTDATA = CType(Me.Table, REPORTDATADataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property TableName() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.TableNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TableName' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.TableNameColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ReportID() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.ReportIDColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportID' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.ReportIDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ReportParams() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.ReportParamsColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportParams' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.ReportParamsColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ReportFileName() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.ReportFileNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportFileName' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.ReportFileNameColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ReportTitle1() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.ReportTitle1Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportTitle1' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.ReportTitle1Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ReportTitle2() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.ReportTitle2Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportTitle2' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.ReportTitle2Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ReportTitle3() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.ReportTitle3Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportTitle3' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.ReportTitle3Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ReportTitle4() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.ReportTitle4Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportTitle4' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.ReportTitle4Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property PageTitle1() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.PageTitle1Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PageTitle1' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.PageTitle1Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property PageTitle2() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.PageTitle2Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PageTitle2' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.PageTitle2Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property PageTitle3() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.PageTitle3Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PageTitle3' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.PageTitle3Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property PageTitle4() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.PageTitle4Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PageTitle4' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.PageTitle4Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ReportCat() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.ReportCatColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportCat' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.ReportCatColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ReportClassification() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.ReportClassificationColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportClassification' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.ReportClassificationColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ClassificationLevel() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.ClassificationLevelColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ClassificationLevel' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.ClassificationLevelColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property RunDate() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.RunDateColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RunDate' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.RunDateColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ReportDate() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.ReportDateColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportDate' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.ReportDateColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property TransactionProcessPeriod() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.TransactionProcessPeriodColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TransactionProcessPeriod' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.TransactionProcessPeriodColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property OperatorName() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.OperatorNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperatorName' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.OperatorNameColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property OperatorContractLine() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.OperatorContractLineColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperatorContractLine' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.OperatorContractLineColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ClassificationGuidanceLine() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.ClassificationGuidanceLineColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ClassificationGuidanceLine' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.ClassificationGuidanceLineColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ADCName() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.ADCNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ADCName' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.ADCNameColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ADCJobTitle() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.ADCJobTitleColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ADCJobTitle' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.ADCJobTitleColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ADCDate() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.ADCDateColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ADCDate' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.ADCDateColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property PreliminaryRows() As String
            Get
                Try
                    Return CType(Me(Me.tableREPORTDATA.PreliminaryRowsColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PreliminaryRows' in table 'REPORTDATA' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.PreliminaryRowsColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Function IsTableNameNull() As Boolean
            Return Me.IsNull(Me.tableREPORTDATA.TableNameColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub SetTableNameNull()
            Me(Me.tableREPORTDATA.TableNameColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Function IsReportIDNull() As Boolean
            Return Me.IsNull(Me.tableREPORTDATA.ReportIDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub SetReportIDNull()
            Me(Me.tableREPORTDATA.ReportIDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Function IsReportParamsNull() As Boolean
            Return Me.IsNull(Me.tableREPORTDATA.ReportParamsColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub SetReportParamsNull()
            Me(Me.tableREPORTDATA.ReportParamsColumn) = Global.System.Convert.DBNull
        End Sub

    End Class


End Class
