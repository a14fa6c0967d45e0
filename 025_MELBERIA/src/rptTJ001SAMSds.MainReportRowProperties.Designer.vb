Partial Public Class rptTJ001SAMSds
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MAINREPORTRow
        Inherits Global.System.Data.DataRow
        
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TansferAuthorityTo() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.TansferAuthorityToColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TansferAuthorityTo' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.TansferAuthorityToColumn) = value
            End Set
        End Property
        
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
        Public Property ObligationMaterialType() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ObligationMaterialTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ObligationMaterialType' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ObligationMaterialTypeColumn) = value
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
        Public Property AssociatedFieldOfficeRIS() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.AssociatedFieldOfficeRISColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AssociatedFieldOfficeRIS' in table 'MAINREPORT' is DBNull" & _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.AssociatedFieldOfficeRISColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property AssociatedFieldOfficeName() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.AssociatedFieldOfficeNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AssociatedFieldOfficeName' in table 'MAINREPORT' is DBNu" & _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.AssociatedFieldOfficeNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ErrorID() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ErrorIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ErrorID' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ErrorIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ObligationLineNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ObligationLineNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ObligationLineNumber' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ObligationLineNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ErrorLineNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.ErrorLineNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ErrorLineNumber' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.ErrorLineNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GeneratedDetailLines() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.GeneratedDetailLinesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GeneratedDetailLines' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.GeneratedDetailLinesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property EntryReference() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.EntryReferenceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EntryReference' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.EntryReferenceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property LicenseNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.LicenseNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LicenseNumber' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.LicenseNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property PortOfEntry() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.PortOfEntryColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PortOfEntry' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.PortOfEntryColumn) = value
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
        Public Property GrossWeight() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.GrossWeightColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GrossWeight' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.GrossWeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TotalVolume() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.TotalVolumeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TotalVolume' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.TotalVolumeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property IsotopeLOE() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.IsotopeLOEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsotopeLOE' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.IsotopeLOEColumn) = value
            End Set
        End Property
        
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property BatchNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.BatchNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BatchNumber' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.BatchNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NumberOfItems() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.NumberOfItemsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NumberOfItems' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.NumberOfItemsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property xcccn() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.xcccnColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'xcccn' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.xcccnColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property KeyMeasurementPoint() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.KeyMeasurementPointColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'KeyMeasurementPoint' in table 'MAINREPORT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.KeyMeasurementPointColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OtherKeyMeasurementPoint() As String
            Get
                Try 
                    Return CType(Me(Me.tableMAINREPORT.OtherKeyMeasurementPointColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherKeyMeasurementPoint' in table 'MAINREPORT' is DBNul" & _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableMAINREPORT.OtherKeyMeasurementPointColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
