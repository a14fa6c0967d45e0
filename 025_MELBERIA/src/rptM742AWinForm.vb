' Loads report data from an XML file, shows it as a Crystal report in the viewer or exports it to
' PDF, and releases the report objects when the form is disposed. The constructor merges three
' tables from the file into the typed dataset, binds that dataset to two report instances and
' applies the first nine parameter rows to both the designer report and the viewer. The display
' type then chooses between refreshing the viewer and exporting the designer report before
' closing. Any exception in this sequence is shown in a message box.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class rptM742AWinForm
    ''' <summary>
    ''' Holds the report instance built in the constructor and shown in the viewer, so the Disposed
    ''' handler can close and release it.
    ''' </summary>
    Private mReportSource As rptM_742A

    ''' <summary>
    ''' mDisplayType "V" shows the report in the viewer. Any other value becomes the path prefix for
    ''' the PDF export, so "D:\Out\" with a file-name parameter of "Q1.xml" exports to
    ''' "D:\Out\Q1.pdf".
    ''' </summary>
    Sub New(ByVal mFileName As String, ByVal mDisplayType As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim mDataSet As DataSet = New rptM742Ads
        Dim mXSDDataSet As DataSet = New DataSet
        Dim i As Integer
        Try
            'Show the report
            mXSDDataSet.ReadXml(mFileName)
            ' The merges rely on the XML producing tables named "TABLE", "TABLE1" and "TABLE2",
            ' which feed the main report, the report data and the parameters in that order.
            mDataSet.Tables("MAINREPORT").Merge(mXSDDataSet.Tables("TABLE"))
            mDataSet.Tables("REPORTDATA").Merge(mXSDDataSet.Tables("TABLE1"))
            mDataSet.Tables("Parameters").Merge(mXSDDataSet.Tables("TABLE2"))
            Dim mDefaultReportSource As rptM_742A = New rptM_742A
            mReportSource = mDefaultReportSource
            Me.rptM_742A.SetDataSource(mDataSet)
            Me.rptM_742A.Refresh()
            mDefaultReportSource.SetDataSource(mDataSet)
            Me.CrystalReportViewer1.ReportSource = mDefaultReportSource
            Dim myParameterFields As CrystalDecisions.Shared.ParameterFields = New ParameterFields
            Dim mPdfFileName As String = ""
            ' Reads exactly the first nine parameter rows. Fewer rows throw and end in the message
            ' box, and any extra rows are ignored. A null value is passed as an empty string.
            For i = 0 To 8
                Dim mParameterFieldName As String
                Dim mParameterFieldValue As String
                mParameterFieldName = Trim(mDataSet.Tables("Parameters").Rows(i).Item("ParameterName"))
                If IsDBNull(mDataSet.Tables("Parameters").Rows(i).Item("ParameterValue")) = False Then
                    mParameterFieldValue = Trim(mDataSet.Tables("Parameters").Rows(i).Item("ParameterValue"))
                Else
                    mParameterFieldValue = ""
                End If
                myParameterFields.Add(NewRepParam(mParameterFieldName, mParameterFieldValue))
                Me.rptM_742A.SetParameterValue(mParameterFieldName, mParameterFieldValue)
                If i = 4 Then
                    ' Row 4 holds a file name whose last four characters are replaced, so
                    ' "M742A.xml" becomes "M742A.pdf". In export mode a value under four characters throws.
                    If mDisplayType <> "V" Then mPdfFileName = Strings.Left(mParameterFieldValue, Len(mParameterFieldValue) - 4) & ".pdf"
                End If
            Next i
            ' The viewer receives the collected fields, while it displays the separate instance
            ' bound above.
            Me.CrystalReportViewer1.ParameterFieldInfo = myParameterFields

            Select Case mDisplayType
                Case "V"
                    Me.rptM_742A.Refresh()
                    Me.CrystalReportViewer1.Refresh()
                Case Else
                    ' Exports the designer instance, which received its values through
                    ' SetParameterValue, then closes the form.
                    Me.rptM_742A.ExportToDisk(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat, mDisplayType + mPdfFileName)
                    Me.Close()
            End Select


        Catch ex As Exception
            MessageBox.Show(ex.Message)


        End Try
    End Sub

    ''' <summary>
    ''' mReportSource is cleared after disposal, so a repeated run skips it instead of closing it a
    ''' second time.
    ''' </summary>
    Private Sub rptM742AWinForm_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        If mReportSource IsNot Nothing Then
            mReportSource.Close()
            mReportSource.Dispose()
            mReportSource = Nothing
        End If
        If Me.rptM_742A IsNot Nothing Then
            Me.rptM_742A.Close()
            Me.rptM_742A.Dispose()
        End If
        If Me.rptM_742A1 IsNot Nothing Then
            Me.rptM_742A1.Close()
            Me.rptM_742A1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Wraps one string as the single discrete current value of a named parameter, which is the
    ''' shape the viewer's parameter collection takes.
    ''' </summary>
    Private Function NewRepParam(ByVal pname As String, ByVal pvalue As String) As ParameterField
        Dim CRp As New ParameterField
        Dim rValue As New ParameterDiscreteValue
        CRp.ParameterFieldName = pname
        rValue.Value = pvalue
        CRp.CurrentValues.Add(rValue)
        Return CRp
    End Function
End Class
