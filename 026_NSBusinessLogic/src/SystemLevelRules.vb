' Stamps the current time into the matching date column when an edited log row's check flag is
' switched on, changing the caller's DataTable in place.
Imports NS_Utility

Public Class SystemLevelRules
  Inherits NSBusinessLogic
  ''' <summary>
  ''' Applies one rule to four flag and date pairs.
  ''' </summary>
  Public Sub ValidateBatchReportLog(ByRef table As DataTable)
    For Each row As DataRow In table.Rows
      ' Only Modified rows hold both Original and Current versions to compare, so other rows are
      ' skipped.
      If row.RowState = DataRowState.Modified Then
        ' Comparing string forms counts a DBNull-to-value change as an edit.
        If Convert.ToString(row.Item("ADCChecked", DataRowVersion.Current)) <> Convert.ToString(row.Item("ADCChecked", DataRowVersion.Original)) Then
          ' Clearing a flag keeps its earlier date.
          If Utility.ConvertToBoolean(row.Item("ADCChecked")) Then
            row.Item("ADCChangeDate") = Date.Now
          End If
        End If
        If Convert.ToString(row.Item("QCChecked", DataRowVersion.Current)) <> Convert.ToString(row.Item("QCChecked", DataRowVersion.Original)) Then
          If Utility.ConvertToBoolean(row.Item("QCChecked")) Then
            row.Item("QCChangeDate") = Date.Now
          End If
        End If
        If Convert.ToString(row.Item("LoggedChecked", DataRowVersion.Current)) <> Convert.ToString(row.Item("LoggedChecked", DataRowVersion.Original)) Then
          If Utility.ConvertToBoolean(row.Item("LoggedChecked")) Then
            row.Item("LoggedDate") = Date.Now
          End If
        End If
        ' Each pair calls Date.Now separately, so stamps on one row can differ slightly.
        If Convert.ToString(row.Item("PulledChecked", DataRowVersion.Current)) <> Convert.ToString(row.Item("PulledChecked", DataRowVersion.Original)) Then
          If Utility.ConvertToBoolean(row.Item("PulledChecked")) Then
            row.Item("PulledDate") = Date.Now
          End If
        End If
      End If
    Next
  End Sub

End Class
