Option Strict Off
Option Explicit On

' Typed DataSet rpt742SAMSds of its report form, on the pattern of the other report DataSets (its .xsd
' and generated code were missing from the first commit).
' Tables are those its form merges in; columns the form or its report sets by name.

Partial Public Class rpt742SAMSds
    Inherits Global.System.Data.DataSet

    Private tableMAINREPORT As MAINREPORTDataTable
    Private tableREPORTDATA As REPORTDATADataTable

    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    Public ReadOnly Property MAINREPORT() As MAINREPORTDataTable
        Get
            Return Me.tableMAINREPORT
        End Get
    End Property

    Public ReadOnly Property REPORTDATA() As REPORTDATADataTable
        Get
            Return Me.tableREPORTDATA
        End Get
    End Property

    Private Sub InitClass()
        Me.DataSetName = "rpt742SAMSds"
        Me.tableMAINREPORT = New MAINREPORTDataTable()
        MyBase.Tables.Add(Me.tableMAINREPORT)
        Me.tableREPORTDATA = New REPORTDATADataTable()
        MyBase.Tables.Add(Me.tableREPORTDATA)
    End Sub

    Partial Public Class MAINREPORTDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New
            Me.TableName = "MAINREPORT"
        End Sub

    End Class

    Partial Public Class REPORTDATADataTable
        Inherits Global.System.Data.DataTable

        Private columnReportID As Global.System.Data.DataColumn
        Private columnReportDate As Global.System.Data.DataColumn
        Private columnRunDate As Global.System.Data.DataColumn
        Private columnReportParams As Global.System.Data.DataColumn
        Private columnReportFileName As Global.System.Data.DataColumn
        Private columnReportTitle1 As Global.System.Data.DataColumn
        Private columnReportTitle2 As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "REPORTDATA"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Public ReadOnly Property ReportIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportID
            End Get
        End Property
        Public ReadOnly Property ReportDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportDate
            End Get
        End Property
        Public ReadOnly Property RunDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRunDate
            End Get
        End Property
        Public ReadOnly Property ReportParamsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportParams
            End Get
        End Property
        Public ReadOnly Property ReportFileNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportFileName
            End Get
        End Property
        Public ReadOnly Property ReportTitle1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportTitle1
            End Get
        End Property
        Public ReadOnly Property ReportTitle2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportTitle2
            End Get
        End Property
        Private Sub InitClass()
            Me.columnReportID = New Global.System.Data.DataColumn("ReportID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportID)
            Me.columnReportDate = New Global.System.Data.DataColumn("ReportDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportDate)
            Me.columnRunDate = New Global.System.Data.DataColumn("RunDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRunDate)
            Me.columnReportParams = New Global.System.Data.DataColumn("ReportParams", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportParams)
            Me.columnReportFileName = New Global.System.Data.DataColumn("ReportFileName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportFileName)
            Me.columnReportTitle1 = New Global.System.Data.DataColumn("ReportTitle1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportTitle1)
            Me.columnReportTitle2 = New Global.System.Data.DataColumn("ReportTitle2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportTitle2)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New REPORTDATARow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(REPORTDATARow)
        End Function

    End Class

    Partial Public Class REPORTDATARow
        Inherits Global.System.Data.DataRow

        Private tableREPORTDATA As REPORTDATADataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableREPORTDATA = CType(Me.Table, REPORTDATADataTable)
        End Sub

        Public Property ReportID() As String
            Get
                If Me.IsNull(Me.tableREPORTDATA.ReportIDColumn) Then Return Nothing
                Return CType(Me(Me.tableREPORTDATA.ReportIDColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.ReportIDColumn) = value
            End Set
        End Property

        Public Property ReportDate() As String
            Get
                If Me.IsNull(Me.tableREPORTDATA.ReportDateColumn) Then Return Nothing
                Return CType(Me(Me.tableREPORTDATA.ReportDateColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.ReportDateColumn) = value
            End Set
        End Property

        Public Property RunDate() As String
            Get
                If Me.IsNull(Me.tableREPORTDATA.RunDateColumn) Then Return Nothing
                Return CType(Me(Me.tableREPORTDATA.RunDateColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.RunDateColumn) = value
            End Set
        End Property

        Public Property ReportParams() As String
            Get
                If Me.IsNull(Me.tableREPORTDATA.ReportParamsColumn) Then Return Nothing
                Return CType(Me(Me.tableREPORTDATA.ReportParamsColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.ReportParamsColumn) = value
            End Set
        End Property

        Public Property ReportFileName() As String
            Get
                If Me.IsNull(Me.tableREPORTDATA.ReportFileNameColumn) Then Return Nothing
                Return CType(Me(Me.tableREPORTDATA.ReportFileNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.ReportFileNameColumn) = value
            End Set
        End Property

        Public Property ReportTitle1() As String
            Get
                If Me.IsNull(Me.tableREPORTDATA.ReportTitle1Column) Then Return Nothing
                Return CType(Me(Me.tableREPORTDATA.ReportTitle1Column), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.ReportTitle1Column) = value
            End Set
        End Property

        Public Property ReportTitle2() As String
            Get
                If Me.IsNull(Me.tableREPORTDATA.ReportTitle2Column) Then Return Nothing
                Return CType(Me(Me.tableREPORTDATA.ReportTitle2Column), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableREPORTDATA.ReportTitle2Column) = value
            End Set
        End Property

    End Class

End Class
