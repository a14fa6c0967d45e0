' A Windows form that checks a six-digit process period typed into txtFileName and passes it to
' the SSP_GovernmentNotifications stored procedure through Presentation.GetReport. FormLoad turns
' the form into a period-entry screen, and Process runs the validation itself before it builds the
' request. ConcatValues and InsertNotificationNumber work on the GovernmentNotification table in
' DS, so DS must already be filled before either runs. InsertNotificationNumber selects only rows
' in the Added state, and ConcatValues leaves its updated first-line rows in that state.
Imports NS_Utility
Imports LSInterface

Public Class GovernmentNotifications
    Dim DS As DataSet
    Dim GovtNote(4) As String

    Protected Overrides Sub FormLoad()
        If Not Me.DesignMode Then

            ' SamsDB records whether the running application is SAMS.
            If Utility.APPLICATIONNAME = "SAMS" Then
                SamsDB = True
            Else
                SamsDB = False
            End If

            ' The file chooser and the run and workdate labels are hidden, so txtFileName holds a
            ' typed process period rather than a file path.
            btnChooseFile.Visible = False
            txtFileName.Enabled = True
            txtFileName.Visible = True
            Label1.Visible = False
            Label2.Visible = False
            lblRunNumber.Visible = False
            lblWorkdate.Visible = False
            Me.Text = Me.FormTitle

        End If


        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, "Transaction Government Notification")
    End Sub

    Protected Overrides Function AdditionalWorkBeforeProcessing() As Boolean
        ' Both checks must pass: "202403" is accepted, while "20243" fails the length check and
        ' "2024-3" fails IsNumeric.
        If IsNumeric(txtFileName.Text) Then
            If txtFileName.Text.Length = 6 Then
                Return True
            Else
                MsgBox("Please enter a numeric Process Period in the form of YYYYMM")
                Return False
            End If
        Else
            MsgBox("Please enter a numeric Process Period in the form of YYYYMM")
            Return False
        End If
    End Function


    Protected Overrides Sub Process()

        ' Process repeats the validation, so a bad period stops it before any request is built.
        If Not AdditionalWorkBeforeProcessing() Then
            Exit Sub
        End If

        Dim MessageBoxReturnCode As DialogResult = Windows.Forms.DialogResult.Cancel

        GovtNote(0) = "GNI"
        GovtNote(1) = "GNII"
        GovtNote(2) = "GNIII"
        GovtNote(3) = "GNIV"
        GovtNote(4) = "GNV"

        UpdateStatusText("Running Government Notifications")


        UpdateStatusText("Government Notifications... " & Now.ToLongTimeString)
        Dim myReportRequest As New ReportRequest("SSP_GovernmentNotifications")
        With myReportRequest
            .ProcedureName = "SSP_GovernmentNotifications"
            ' The period goes to the procedure as the raw text in the box, under the parameter
            ' name ProcessPeriod.
            .Parameters.Add("ProcessPeriod", txtFileName.Text)

        End With
        Presentation.GetReport(myReportRequest)
        UpdateStatusText("Government Notifications... " & Now.ToLongTimeString)
    End Sub

    Public Overrides ReadOnly Property FormTitle() As String
        Get
            Return "Government Notifications"
        End Get
    End Property
    Private Sub ConcatValues(ByVal Type As String)

        Dim NewMass As New System.Text.StringBuilder(1330)
        Dim NewBatchNumber As New System.Text.StringBuilder(1330)
        Dim NewChemCode As New System.Text.StringBuilder(1330)
        Dim NewThirdFPart As New System.Text.StringBuilder(1330)
        For Each dr As DataRow In DS.Tables("GovernmentNotification").Select("GovernmentNotification = '" & Type & "'", "GovernmentNotification, Country, ShipperRIS, ReceiverRIS, TransferNumber, CorrectionNumber, ActionCode, LineNumber")
            'Set to join the rows and add to table.
            'check to see if Mass is already in table and not add 
            'but if it is the second row already and is added to the table then resplace table row with this information.
            If NewMass.ToString.Contains(dr.Item("Mass").ToString) = False Then
                If NewMass.Length > 0 Then NewMass.Append(", ")
                NewMass.Append(dr.Item("Mass").ToString)
            End If
            If NewBatchNumber.ToString.Contains(dr.Item("GovtBatchNumber").ToString) = False Then
                If NewBatchNumber.Length > 0 Then NewBatchNumber.Append(", ")
                NewBatchNumber.Append(dr.Item("GovtBatchNumber").ToString)
            End If
            If NewChemCode.ToString.Contains(dr.Item("ChemicalForm").ToString) = False Then
                If NewChemCode.Length > 0 Then NewChemCode.Append(", ")
                NewChemCode.Append(dr.Item("ChemicalForm").ToString)
            End If
            If NewThirdFPart.ToString.Contains(dr.Item("ThirdfPartyObligations").ToString) = False Then
                If NewThirdFPart.Length > 0 Then NewThirdFPart.Append(", ")
                NewThirdFPart.Append(dr.Item("ThirdfPartyObligations").ToString)
            End If
            'if there is no next Linenumber then add row to list
            If DS.Tables("GovernmentNotification").Select("VersionID = " & dr.Item("VersionID").ToString & " And LineNumber > " & dr.Item("LineNumber").ToString).Length = 0 Then
                For Each d As DataRow In DS.Tables("GovernmentNotification").Select("VersionID = " & dr.Item("VersionID").ToString & " And LineNumber = 1 and Country = '" & dr.Item("Country").ToString & "' and GovernmentNotification = '" & dr.Item("GovernmentNotification").ToString & "'")
                    d.Item("Mass") = NewMass.ToString
                    d.Item("GovtBatchNumber") = NewBatchNumber.ToString
                    d.Item("ChemicalForm") = NewChemCode.ToString
                    d.Item("ThirdfPartyObligations") = NewThirdFPart.ToString
                    ' AcceptChanges followed by SetAdded keeps the new values as current while
                    ' leaving the row Added, which is the state InsertNotificationNumber selects.
                    d.AcceptChanges()
                    d.SetAdded()
                Next
                NewMass.Remove(0, NewMass.Length)
                NewBatchNumber.Remove(0, NewBatchNumber.Length)
                NewChemCode.Remove(0, NewChemCode.Length)
                NewThirdFPart.Remove(0, NewThirdFPart.Length)
            End If
        Next dr
    End Sub
    ''' <summary>
    ''' Added rows of the type are numbered in Country, VersionID, LineNumber order, and the counter
    ''' restarts at 1 whenever the country changes.
    ''' </summary>
    Private Sub InsertNotificationNumber(ByVal Type As String)
        Dim LineNum As Integer = 0
        Dim myCountry As String = ""
        For Each dr As DataRow In DS.Tables("GovernmentNotification").Select("GovernmentNotification = '" & Type & "'", "Country, VersionID, LineNumber", DataViewRowState.Added)

            If myCountry <> dr.Item("Country").ToString Then
                LineNum = 1
                myCountry = dr.Item("Country").ToString
            End If
            ' Trailing spaces are trimmed before a three-digit counter is appended, e.g. "ABC  "
            ' on the second row of a country becomes "ABC002". Past 999 the counter grows to four
            ' digits.
            dr.Item("NotificationNumber") = dr.Item("NotificationNumber").ToString.TrimEnd() & LineNum.ToString.PadLeft(3, "0"c)
            dr.AcceptChanges()
            dr.SetAdded()
            LineNum += 1
        Next dr
    End Sub

End Class
