Partial Public Class rptTJ008Bds
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MAINREPORTRow
        Inherits Global.System.Data.DataRow

        Private tableMAINREPORT As MAINREPORTDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ErrorCode() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.ErrorCodeColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ErrorCode' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.ErrorCodeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property RISName() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.RISNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RISName' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.RISNameColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ClassifyByRis() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.ClassifyByRisColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ClassifyByRis' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.ClassifyByRisColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property SeriesID() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.SeriesIDColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SeriesID' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.SeriesIDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property VersionID() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.VersionIDColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VersionID' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.VersionIDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property CompCode() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.CompCodeColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CompCode' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.CompCodeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ElementWeight() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.ElementWeightColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ElementWeight' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.ElementWeightColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ElementLimit() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.ElementLimitColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ElementLimit' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.ElementLimitColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property IsotopeWeight() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.IsotopeWeightColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsotopeWeight' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.IsotopeWeightColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property IsotopeLimit() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.IsotopeLimitColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsotopeLimit' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.IsotopeLimitColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property IsotopeWeightPercent() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.IsotopeWeightPercentColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsotopeWeightPercent' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.IsotopeWeightPercentColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property Element_Difference() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.Element_DifferenceColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Element_Difference' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.Element_DifferenceColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property Isotope_Difference() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.Isotope_DifferenceColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Isotope_Difference' in table 'MAINREPORT' is DBNu" & _
                            "ll.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.Isotope_DifferenceColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property Error_Difference() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.Error_DifferenceColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Error_Difference' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.Error_DifferenceColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property UseCode() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.UseCodeColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UseCode' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.UseCodeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property cFlag() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.cFlagColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cFlag' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.cFlagColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property cOrder() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.cOrderColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cOrder' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.cOrderColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property nFS() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.nFSColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'nFS' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.nFSColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property RecordType() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.RecordTypeColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RecordType' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.RecordTypeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property MaterialType_Name() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.MaterialType_NameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaterialType_Name' in table 'MAINREPORT' is DBNul" & _
                            "l.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.MaterialType_NameColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property xNTR_EL_DP() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.xNTR_EL_DPColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'xNTR_EL_DP' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.xNTR_EL_DPColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property xNTR_ISO_DP() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.xNTR_ISO_DPColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'xNTR_ISO_DP' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.xNTR_ISO_DPColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property ElementUnits() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.ElementUnitsColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ElementUnits' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.ElementUnitsColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property IsotopeUnits() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.IsotopeUnitsColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsotopeUnits' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.IsotopeUnitsColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property nRIS_Class() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.nRIS_ClassColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'nRIS_Class' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.nRIS_ClassColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property DateOfRemoval() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.DateOfRemovalColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DateOfRemoval' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.DateOfRemovalColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property DateOfReceipt() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.DateOfReceiptColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DateOfReceipt' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.DateOfReceiptColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property DisplayShipperRIS() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.DisplayShipperRISColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DisplayShipperRIS' in table 'MAINREPORT' is DBNull" & _
                            ".", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.DisplayShipperRISColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property DisplayReceiverRIS() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.DisplayReceiverRISColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DisplayReceiverRIS' in table 'MAINREPORT' is DBNu" & _
                            "ll.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.DisplayReceiverRISColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property DisplayTransferNumber() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.DisplayTransferNumberColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DisplayTransferNumber' in table 'MAINREPORT' is DBNu" & _
                            "ll.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.DisplayTransferNumberColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property StartDate() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.StartDateColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StartDate' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.StartDateColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property EndDate() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.EndDateColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EndDate' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.EndDateColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property OpenTransaction() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.OpenTransactionColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OpenTransaction' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.OpenTransactionColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Property UniqueID() As String
            Get
                Try
                    Return CType(Me(Me.tableMAINREPORT.UniqueIDColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UniqueID' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMAINREPORT.UniqueIDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Function IsTableNameNull() As Boolean
            Return Me.IsNull(Me.tableMAINREPORT.TableNameColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub SetTableNameNull()
            Me(Me.tableMAINREPORT.TableNameColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Function IsNoDataNull() As Boolean
            Return Me.IsNull(Me.tableMAINREPORT.NoDataColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub SetNoDataNull()
            Me(Me.tableMAINREPORT.NoDataColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Function IsRTNull() As Boolean
            Return Me.IsNull(Me.tableMAINREPORT.RTColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub SetRTNull()
            Me(Me.tableMAINREPORT.RTColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Function IsFieldOfficeRISNull() As Boolean
            Return Me.IsNull(Me.tableMAINREPORT.FieldOfficeRISColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub SetFieldOfficeRISNull()
            Me(Me.tableMAINREPORT.FieldOfficeRISColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Function IsRISNull() As Boolean
            Return Me.IsNull(Me.tableMAINREPORT.RISColumn)
        End Function

    End Class

End Class
