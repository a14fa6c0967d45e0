Option Strict Off
Option Explicit On

' Typed DataSet rptTJ003Ads of its report form, on the pattern of the other report DataSets (its .xsd
' and generated code were missing from the first commit).
' Tables are those its form merges in; columns the form or its report sets by name.

Partial Public Class rptTJ003Ads
    Inherits Global.System.Data.DataSet

    Private tableMAINREPORT As MAINREPORTDataTable
    Private tableREPORTDATA As REPORTDATADataTable
    Private tableParameters As ParametersDataTable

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

    Public ReadOnly Property Parameters() As ParametersDataTable
        Get
            Return Me.tableParameters
        End Get
    End Property

    Private Sub InitClass()
        Me.DataSetName = "rptTJ003Ads"
        Me.tableMAINREPORT = New MAINREPORTDataTable()
        MyBase.Tables.Add(Me.tableMAINREPORT)
        Me.tableREPORTDATA = New REPORTDATADataTable()
        MyBase.Tables.Add(Me.tableREPORTDATA)
        Me.tableParameters = New ParametersDataTable()
        MyBase.Tables.Add(Me.tableParameters)
    End Sub

    Partial Public Class MAINREPORTDataTable
        Inherits Global.System.Data.DataTable

        Private columnTableName As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "MAINREPORT"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Private Sub InitClass()
            Me.columnTableName = New Global.System.Data.DataColumn("TableName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTableName)
        End Sub

    End Class

    Partial Public Class REPORTDATADataTable
        Inherits Global.System.Data.DataTable

        Private columnTableName As Global.System.Data.DataColumn
        Private columnReportID As Global.System.Data.DataColumn
        Private columnReportParams As Global.System.Data.DataColumn
        Private columnReportFileName As Global.System.Data.DataColumn
        Private columnReportTitle1 As Global.System.Data.DataColumn
        Private columnReportTitle2 As Global.System.Data.DataColumn
        Private columnReportTitle3 As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "REPORTDATA"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Private Sub InitClass()
            Me.columnTableName = New Global.System.Data.DataColumn("TableName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTableName)
            Me.columnReportID = New Global.System.Data.DataColumn("ReportID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportID)
            Me.columnReportParams = New Global.System.Data.DataColumn("ReportParams", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportParams)
            Me.columnReportFileName = New Global.System.Data.DataColumn("ReportFileName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportFileName)
            Me.columnReportTitle1 = New Global.System.Data.DataColumn("ReportTitle1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportTitle1)
            Me.columnReportTitle2 = New Global.System.Data.DataColumn("ReportTitle2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportTitle2)
            Me.columnReportTitle3 = New Global.System.Data.DataColumn("ReportTitle3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportTitle3)
        End Sub

    End Class

    Partial Public Class ParametersDataTable
        Inherits Global.System.Data.DataTable

        Private columnTableName As Global.System.Data.DataColumn
        Private columnParameterName As Global.System.Data.DataColumn
        Private columnParameterValue As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "Parameters"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Private Sub InitClass()
            Me.columnTableName = New Global.System.Data.DataColumn("TableName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTableName)
            Me.columnParameterName = New Global.System.Data.DataColumn("ParameterName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParameterName)
            Me.columnParameterValue = New Global.System.Data.DataColumn("ParameterValue", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParameterValue)
        End Sub

    End Class

End Class
