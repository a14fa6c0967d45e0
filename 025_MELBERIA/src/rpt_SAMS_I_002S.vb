Option Strict Off
Option Explicit On

' Typed DataSet rpt_SAMS_I_002S of its report form, on the pattern of the other report DataSets (its .xsd
' and generated code were missing from the first commit).
' Tables are those its form merges in; columns the form or its report sets by name.

Partial Public Class rpt_SAMS_I_002S
    Inherits Global.System.Data.DataSet

    Private tableTable As TableDataTable
    Private tableTable1 As Table1DataTable
    Private tableTable2 As Table2DataTable
    Private tableTable3 As Table3DataTable

    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    Public ReadOnly Property Table() As TableDataTable
        Get
            Return Me.tableTable
        End Get
    End Property

    Public ReadOnly Property Table1() As Table1DataTable
        Get
            Return Me.tableTable1
        End Get
    End Property

    Public ReadOnly Property Table2() As Table2DataTable
        Get
            Return Me.tableTable2
        End Get
    End Property

    Public ReadOnly Property Table3() As Table3DataTable
        Get
            Return Me.tableTable3
        End Get
    End Property

    Private Sub InitClass()
        Me.DataSetName = "rpt_SAMS_I_002S"
        Me.tableTable = New TableDataTable()
        MyBase.Tables.Add(Me.tableTable)
        Me.tableTable1 = New Table1DataTable()
        MyBase.Tables.Add(Me.tableTable1)
        Me.tableTable2 = New Table2DataTable()
        MyBase.Tables.Add(Me.tableTable2)
        Me.tableTable3 = New Table3DataTable()
        MyBase.Tables.Add(Me.tableTable3)
    End Sub

    Partial Public Class TableDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New
            Me.TableName = "Table"
        End Sub

    End Class

    Partial Public Class Table1DataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New
            Me.TableName = "Table1"
        End Sub

    End Class

    Partial Public Class Table2DataTable
        Inherits Global.System.Data.DataTable

        Private columnTableName As Global.System.Data.DataColumn
        Private columnParameterName As Global.System.Data.DataColumn
        Private columnParameterValue As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "Table2"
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

    Partial Public Class Table3DataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New
            Me.TableName = "Table3"
        End Sub

    End Class

End Class
