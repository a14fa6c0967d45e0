Option Strict Off
Option Explicit On

Partial Public Class rptI027ds
    Inherits Global.System.Data.DataSet
    
    Partial Public Class REPORTDATARow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsOperatorContractLineNull() As Boolean
            Return Me.IsNull(Me.tableREPORTDATA.OperatorContractLineColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetOperatorContractLineNull()
            Me(Me.tableREPORTDATA.OperatorContractLineColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsClassificationGuidanceLineNull() As Boolean
            Return Me.IsNull(Me.tableREPORTDATA.ClassificationGuidanceLineColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetClassificationGuidanceLineNull()
            Me(Me.tableREPORTDATA.ClassificationGuidanceLineColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsADCNameNull() As Boolean
            Return Me.IsNull(Me.tableREPORTDATA.ADCNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetADCNameNull()
            Me(Me.tableREPORTDATA.ADCNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsADCJobTitleNull() As Boolean
            Return Me.IsNull(Me.tableREPORTDATA.ADCJobTitleColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetADCJobTitleNull()
            Me(Me.tableREPORTDATA.ADCJobTitleColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsADCDateNull() As Boolean
            Return Me.IsNull(Me.tableREPORTDATA.ADCDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetADCDateNull()
            Me(Me.tableREPORTDATA.ADCDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsPreliminaryRowsNull() As Boolean
            Return Me.IsNull(Me.tableREPORTDATA.PreliminaryRowsColumn)
        End Function
        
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
        
        Private tableMAINREPORT As MAINREPORTDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMAINREPORT = CType(Me.Table,MAINREPORTDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TableName() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.TableNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TableName' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.TableNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NoData() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.NoDataColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NoData' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.NoDataColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ClassifyByRIS() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ClassifyByRISColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ClassifyByRIS' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ClassifyByRISColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property RISName() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.RISNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RISName' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.RISNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GeneratedData() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.GeneratedDataColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GeneratedData' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.GeneratedDataColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property InventoryDate() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.InventoryDateColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InventoryDate' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.InventoryDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DateClosed() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.DateClosedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DateClosed' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.DateClosedColumn) = value
            End Set
        End Property
        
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Description() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.DescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Description' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.DescriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ScrapCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ScrapCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ScrapCode' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ScrapCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ScrapDescription() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ScrapDescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ScrapDescription' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ScrapDescriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property CompCodeTotal() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.CompCodeTotalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CompCodeTotal' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.CompCodeTotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property CompCodeTotalDescription() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.CompCodeTotalDescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CompCodeTotalDescription' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.CompCodeTotalDescriptionColumn) = value
            End Set
        End Property
        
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property CCCN() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.CCCNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CCCN' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.CCCNColumn) = value
            End Set
        End Property
        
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property MaterialName() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.MaterialNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaterialName' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.MaterialNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GenericMaterialType() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.GenericMaterialTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GenericMaterialType' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.GenericMaterialTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TotalElementWeight() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.TotalElementWeightColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TotalElementWeight' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.TotalElementWeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TotalIsotopeWeight() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.TotalIsotopeWeightColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TotalIsotopeWeight' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.TotalIsotopeWeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property BeginningInvTitle() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.BeginningInvTitleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BeginningInvTitle' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.BeginningInvTitleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property BeginningInvCompCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.BeginningInvCompCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BeginningInvCompCode' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.BeginningInvCompCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ProcessElementWeightTotal() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ProcessElementWeightTotalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProcessElementWeightTotal' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ProcessElementWeightTotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ProcessIsotopeWeightTotal() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ProcessIsotopeWeightTotalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProcessIsotopeWeightTotal' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ProcessIsotopeWeightTotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property EndingInvTitle() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.EndingInvTitleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EndingInvTitle' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.EndingInvTitleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property EndingInvCompCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.EndingInvCompCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EndingInvCompCode' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.EndingInvCompCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property EndingInvElementWeightTotal() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.EndingInvElementWeightTotalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EndingInvElementWeightTotal' in table 'MAINREPORT' is DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.EndingInvElementWeightTotalColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
