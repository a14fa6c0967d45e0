Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports System.Windows.Forms

''' <summary>
''' Loads the report data from XML into the typed set, then either shows the report or exports it to
''' PDF.
''' </summary>
Public Class rptSAMSI_002SWinForm

	Public Sub New(ByVal mFileName As String, ByVal mDisplayType As String)
		' This call is required by the Windows Form Designer.
		InitializeComponent()

		'Declare variables needed
		Dim mRptParam As String

		'Initialize report parameters.
		Dim dSet As New System.Data.DataSet()
		Dim rcnt As Integer

		Dim ds As New rpt_SAMS_I_002S

		'Read in the data then populate the data set.
		Try

			dSet.ReadXml(mFileName)
			ds.Tables("Table").Merge(dSet.Tables("TABLE"))
			ds.Tables("Table1").Merge(dSet.Tables("TABLE1"))
			ds.Tables("Table2").Merge(dSet.Tables("TABLE2"))
			ds.Tables("Table3").Merge(dSet.Tables("TABLE3"))

			Dim rptSAMSI_002S As New rptSAMS_I_002S
			AddHandler Me.Disposed, Sub(sender As Object, e As System.EventArgs)
										rptSAMSI_002S.Close()
										rptSAMSI_002S.Dispose()
										rptSAMS_I_002S1.Close()
										rptSAMS_I_002S1.Dispose()
									End Sub

			rptSAMS_I_002S1.SetDataSource(ds)
			rptSAMS_I_002S1.Refresh()

			rptSAMSI_002S.SetDataSource(ds)
			CrystalReportViewer1.ReportSource = rptSAMSI_002S

			Dim ParameterFields1 As New CrystalDecisions.Shared.ParameterFields()

			mRptParam = "" 'Initialize a variable for the report name using mfilename.

			' Table2 must hold at least seven rows. Row order follows the report's parameter
			' indexes 0 to 6.
			For rcnt = 0 To 6
				Dim mParamName As String
				Dim mParamValue As String

				mParamName = Trim(ds.Tables("Table2").Rows(rcnt).Item("ParameterName"))
				If Not (IsDBNull(ds.Tables("Table2").Rows(rcnt).Item("ParameterValue"))) Then
					mParamValue = Trim(ds.Tables("Table2").Rows(rcnt).Item("ParameterValue"))
				Else
					mParamValue = ""
				End If
				ParameterFields1.Add(NewRepParam(mParamName, mParamValue))
				rptSAMS_I_002S1.SetParameterValue(mParamName, mParamValue)

				' Row 4 holds ReportFileName. Its last four characters are replaced, so "inv.xml"
				' becomes "inv.pdf". In export mode a value shorter than four characters makes Left throw.
				If rcnt = 4 Then
					If mDisplayType <> "V" Then mRptParam = Strings.Left(mParamValue, Strings.Len(mParamValue) - 4) & ".pdf"
				End If
			Next rcnt
			CrystalReportViewer1.ParameterFieldInfo = ParameterFields1


			' "V" shows the report. Any other value is prepended to the PDF name to form the
			' export path, and the form closes after exporting.
			Select Case mDisplayType
				Case "V"
					rptSAMS_I_002S1.Refresh()
					Me.CrystalReportViewer1.Refresh()
				Case Else
					Me.rptSAMS_I_002S1.ExportToDisk(ExportFormatType.PortableDocFormat, mDisplayType & mRptParam)
					Close()
			End Select

		Catch ex As Exception
			MessageBox.Show(ex.Message)
		End Try
	End Sub

	Private Function CStrDBNull(ByVal item As Object) As String
		If Not (IsDBNull(item)) Then
			Return Trim(item)
		Else
			Return ""
		End If
	End Function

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


End Class
