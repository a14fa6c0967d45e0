Imports System.IO
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports System.Windows.Forms

''' <summary>
''' Loads one XML file, flattens the material balance data into MAINREPORT and shows it in the
''' viewer. Failures do not leave the constructor; they end in the message box below.
''' </summary>
Public Class rpt742SAMSWinForm

    Public Sub New(ByVal mFileName As String)
        'Pass in the data after it has been formatted.
        'Also pass in the report file name here that contains the report.
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Dim ds As New rpt742SAMSds()
        Dim dSet As New System.Data.DataSet()


        Try
            ' ReadXml infers tables from the nested elements and adds parent key columns such as
            ' MATERIALBALANCE_Id. The joins below rely on these keys.
            dSet.ReadXml(mFileName)
            GetMainReport(ds, dSet, mFileName)

            Dim rptSAMS742 As New rpt742_SAMS
            AddHandler Me.Disposed, Sub(sender As Object, e As EventArgs)
                                        rptSAMS742.Close()
                                        rptSAMS742.Dispose()
                                    End Sub

            rptMain.SetDataSource(ds)


            rptMain.Refresh()

            rptSAMS742.SetDataSource(ds)
            CrystalReportViewer1.ReportSource = rptSAMS742

            Dim ParameterFields1 As New CrystalDecisions.Shared.ParameterFields()
            ' Names must match the report's parameter fields exactly, so the viewer gets these
            ' values instead of prompting for them.
            ParameterFields1.Add(NewRepParam("ReportID", "SAMS 742"))
            ParameterFields1.Add(NewRepParam("ReportLevel", "FAC"))
            ParameterFields1.Add(NewRepParam("ReportResponsibleRIS", "XGV"))
            ParameterFields1.Add(NewRepParam("ReportFrequency", "REQ"))
            ParameterFields1.Add(NewRepParam("ReportFileName", mFileName))
            CrystalReportViewer1.ParameterFieldInfo = ParameterFields1

            rptMain.Refresh()
            Me.CrystalReportViewer1.Refresh()


        Catch ex As Exception
            ' A missing file, a missing table or an empty join all end here, and the form is still
            ' created.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Chains three inner joins: balance, then material, then element, then isotope. Each output
    ''' row is one isotope carrying its parent rows' columns, and a parent with no children drops
    ''' out.
    ''' </summary>
    Private Sub GetMainReport(ByVal dsRes As rpt742SAMSds, dsSrc As DataSet, ByVal mFileName As String)

        Dim tblMaterialBalance As DataTable = dsSrc.Tables("MATERIALBALANCE")
        Dim tblMaterial As DataTable = dsSrc.Tables("MATERIAL")
        Dim tblElement As DataTable = dsSrc.Tables("ELEMENT")
        Dim tblIsotope As DataTable = dsSrc.Tables("ISOTOPE")


        ' A table absent from the file arrives as Nothing and fails inside Join.
        Dim dt1 As DataTable = Join(tblMaterialBalance, tblMaterial, "MATERIALBALANCE_Id", "MATERIALBALANCE_Id")
        Dim dt2 As DataTable = Join(dt1, tblElement, "MATERIAL_Id", "MATERIAL_Id")
        Dim dt3 As DataTable = Join(dt2, tblIsotope, "ELEMENT_Id", "ELEMENT_Id")


        ' Merge matches columns by name. Join columns missing from MAINREPORT are added to its
        ' schema by default.
        dsRes.Tables("MAINREPORT").Merge(dt3)
        ' The data set is new, so this row is the only one and is Rows(0).
        dsRes.REPORTDATA.Rows.Add()

        Dim drRepData As rpt742SAMSds.REPORTDATARow
        drRepData = dsRes.REPORTDATA.Rows(0)

        drRepData.ReportID = "SAMS 742"
        ' Throws if the joins produced no rows; the constructor's handler shows the message.
        drRepData.ReportDate = dt3.Rows(0).Item("STARTDATE").ToString
        drRepData.RunDate = dt3.Rows(0).Item("STARTDATE").ToString
        drRepData.ReportParams = "-FAC-YUD-REQ"
        drRepData.ReportFileName = mFileName
        drRepData.ReportTitle1 = "U. S. NUCLEAR MATERIALS MANAGEMENT AND SAFEGUARDS SYSTEM"
        drRepData.ReportTitle2 = "(U) REPORTED MATERIAL BALANCE"
        dsRes.AcceptChanges()
    End Sub

    ''' <summary>
    ''' DBNull becomes an empty string; any other value is converted to text and trimmed.
    ''' </summary>
    Private Function CStrDBNull(ByVal item As Object) As String
        If Not (IsDBNull(item)) Then
            Return Trim(item)
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Builds a parameter field that holds exactly one discrete value.
    ''' </summary>
    Private Function NewRepParam(ByVal pname As String, ByVal pvalue As String) _
As CrystalDecisions.Shared.ParameterField
        '******************************************************************************************
        'Creating a New Parameter Field

        Dim newParameterField1 As New CrystalDecisions.Shared.ParameterField()
        Dim paramAddField1 As New CrystalDecisions.Shared.ParameterDiscreteValue()

        ' Identify the specific report parameter to be provided values.
        newParameterField1.ParameterFieldName = pname
        ' Identify the discrete value to be passed to the report parameter.
        paramAddField1.Value = pvalue
        ' Add the parameter value to the new parameter field's ParameterValue collection.
        newParameterField1.CurrentValues.Add(paramAddField1)

        Return newParameterField1


    End Function

    Public Function Join(ByVal first As DataTable, ByVal second As DataTable, ByVal firstJoinColumn As DataColumn, ByVal secondJoinColumn As DataColumn) As DataTable
        Return Join(first, second, New DataColumn() {firstJoinColumn}, New DataColumn() {secondJoinColumn})
    End Function

    Public Function Join(ByVal first As DataTable, ByVal second As DataTable, ByVal firstJoinColumn As String, ByVal secondJoinColumn As String) As DataTable
        Return Join(first, second, New DataColumn() {first.Columns(firstJoinColumn)}, New DataColumn() {second.Columns(secondJoinColumn)})
    End Function

    ''' <summary>
    ''' The join column lists must be the same length and pairwise of matching types, or the
    ''' DataRelation cannot be built.
    ''' </summary>
    Public Function Join(ByVal first As DataTable, ByVal second As DataTable, ByVal firstJoinColumns() As DataColumn, ByVal secondJoinColumns() As DataColumn) As DataTable
        Dim joinedTable As DataTable = New DataTable("Join")

        ' Create a dataset and add the two tables
        Dim ds As DataSet = New DataSet()
        With ds
            ' Add a copy of the tables - don't let the add method mess with the original schemas
            .Tables.AddRange(New DataTable() {first.Copy(), second.Copy()})

            ' Now link the tables with a relation and get the first table's columns for the relation array
            Dim firstColumns(firstJoinColumns.Length - 1) As DataColumn
            For i As Integer = 0 To (firstColumns.Length - 1)
                ' Columns are looked up by name in the copies, because the DataColumn objects
                ' passed in belong to the original tables.
                firstColumns(i) = ds.Tables(0).Columns(firstJoinColumns(i).ColumnName)
            Next

            ' Get the second table's columns for the relation array
            Dim secondColumns(secondJoinColumns.Length - 1) As DataColumn
            For i As Integer = 0 To (secondColumns.Length - 1)
                secondColumns(i) = ds.Tables(1).Columns(secondJoinColumns(i).ColumnName)
            Next

            ' Create the relation and add it to the data set
            Dim relation As DataRelation = New DataRelation(String.Empty, firstColumns, secondColumns, False)
            .Relations.Add(relation)

            ' Next, for each column in the first table add it to the new table.
            For i As Integer = 0 To (first.Columns.Count - 1)
                joinedTable.Columns.Add(first.Columns(i).ColumnName, first.Columns(i).DataType)
            Next

            ' Now add the columns for the second table with _Second appended
            ' to any that are already present in the first table
            For i As Integer = 0 To (second.Columns.Count - 1)
                If Not (joinedTable.Columns.Contains(second.Columns(i).ColumnName)) Then
                    joinedTable.Columns.Add(second.Columns(i).ColumnName, second.Columns(i).DataType)
                Else
                    ' For example, a second MATERIAL_Id becomes MATERIAL_Id_Second.
                    joinedTable.Columns.Add(second.Columns(i).ColumnName + "_Second", second.Columns(i).DataType)
                End If
            Next

            ' Go back to the data set and fill the first table
            joinedTable.BeginLoadData()
            For Each firstTableRow As DataRow In ds.Tables(0).Rows
                Dim secondTableRows() As DataRow = firstTableRow.GetChildRows(relation)
                If (secondTableRows IsNot Nothing AndAlso secondTableRows.Length > 0) Then

                    ' Notice here that the loaded items take in an array of items.
                    Dim firstTableItems() As Object = firstTableRow.ItemArray()
                    For Each secondTableRow As DataRow In secondTableRows
                        Dim secondTableItems() As Object = secondTableRow.ItemArray()

                        ' Now create the joined row and fill it up
                        Dim joinedTableItems(firstTableItems.Length + secondTableItems.Length - 1) As Object
                        ' The row layout is first-table values, then second-table values, matching
                        ' the column order built above.
                        Array.Copy(firstTableItems, 0, joinedTableItems, 0, firstTableItems.Length)
                        Array.Copy(secondTableItems, 0, joinedTableItems, firstTableItems.Length, secondTableItems.Length)
                        ' With no primary key, LoadDataRow always appends. True leaves the row
                        ' Unchanged.
                        joinedTable.LoadDataRow(joinedTableItems, True)
                    Next
                End If
            Next
            joinedTable.EndLoadData()
        End With
        Return joinedTable
    End Function
End Class
