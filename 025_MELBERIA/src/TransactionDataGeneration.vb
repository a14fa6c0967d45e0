' Runs period-by-period database generation jobs from a form whose text box takes a YYYYMM process
' period. Process checks the entered period and takes the current period from
' GetCurrentProcessPeriod. It then walks each period from the entered one to the current one. For
' each period, the Data Generation variant first runs Com_Datagen, and then
' ProcessObligationSummary runs Com_ObligationSummary. FormTitle fixes the variant by reading
' lblFormType once and caching the title that Process compares against.
Imports System.Windows.Forms
Imports LSInterface
Imports MELBERIA.NS_Account.Account
Imports MELBERIA.TalviTra.Inventory
Imports NS_Transaction.Transaction
Imports NS_Transaction.Transaction.TransferSeries
Imports NS_BusinessLogic.BusinessLogic
Imports NS_Utility.Utility

Public Class TransactionDataGeneration
    Inherits BaseProcessForm
    ''' <summary>
    ''' Cached by the first read of FormTitle. Process compares it to literal titles, so FormTitle
    ''' must be read before Process runs, as FormLoad does through Me.Text.
    ''' </summary>
    Private mvarFormTitle As String


    Protected Overrides Sub FormLoad()
        If Not Me.DesignMode Then
            If APPLICATIONNAME = "SAMS" Then
                SamsDB = True
            Else
                SamsDB = False
            End If
            ' The file picker and run labels are hidden, leaving only the text box, which holds
            ' the process period rather than a file name.
            btnChooseFile.Visible = False
            txtFileName.Enabled = True
            txtFileName.Visible = True
            Label1.Visible = False
            Label2.Visible = False
            lblRunNumber.Visible = False
            lblWorkdate.Visible = False
            Me.Text = Me.FormTitle
        End If
    End Sub
    Protected Overrides Sub Process()
        Me.UpdateStatusTextToClear()
        If Me.txtFileName.Text.Length = 0 Then
            MsgBox("ProcessPeriod is required")
            Return
        End If
        ' TextChanged keeps the box numeric before CInt runs. 200809 is the earliest period either
        ' job accepts.
        Dim ProcessPeriod As Integer = CInt(Me.txtFileName.Text)
        If ProcessPeriod < 200809 Then
            MsgBox(mvarFormTitle + " Cannot Process Data Prior To 200809." & vbCrLf & "Please Enter A Process Period Greater Or Equal To 200809.")
            Return
        End If
        ' GetCurrentProcessPeriod writes into MyCollection.ProcessData, so the collection must
        ' exist before that call.
        If MyCollection Is Nothing Then
            Me.MyCollection = New NS_Transaction.Transaction.TransferSeries.Collection()
        End If
        GetCurrentProcessPeriod()
        Dim result As DialogResult = System.Windows.Forms.DialogResult.Cancel
        Dim currentperiod As Integer
        For currentperiod = ProcessPeriod To CurrentProcessPeriod
            ' Month 13 rolls to January of the next year. From 200812 the loop steps to 200813,
            ' adding 88 gives 200901, and the following step is 200902.
            If currentperiod Mod 100 = 13 Then currentperiod += 88
            If mvarFormTitle = "Data Generation" Then
                UpdateStatusText("Running Inventory Data Generation For Period " + currentperiod.ToString)
                UpdateStatusText("Inventory Data Generation Start... " + Now.ToLongTimeString)
                ' Com_Datagen receives an empty RIS, the loop period and Updatetables set to Y.
                ' GetReport runs it before the obligation summary for the same period.
                Dim reportRequest As New ReportRequest("Com_Datagen")
                With reportRequest
                    .ProcedureName = "Com_Datagen"
                    .Parameters.Add("RIS", "")
                    .Parameters.Add("ProcessPeriod", currentperiod.ToString)
                    .Parameters.Add("Updatetables", "Y")
                End With
                Presentation.GetReport(reportRequest)
                UpdateStatusText("Inventory Data Generation End... " + Now.ToLongTimeString)
            End If
            ' The period text was required to be non-empty at the start, so every period in the
            ' loop reaches the obligation summary for both form variants.
            If Me.txtFileName.Text.Length > 0 Then
                ProcessObligationSummary(currentperiod.ToString)
            ElseIf mvarFormTitle = "Obligation Summary Generation" And txtFileName.Text.Length = 0 Then
                MsgBox("ProcessPeriod is required")
            End If
        Next

    End Sub



    Protected Overrides Sub GetCurrentProcessPeriod()
        ' YYYYMM form of the clock's year and month, so the month fills the last two digits and
        ' the loop bound matches the entered format.
        CurrentProcessPeriod = Now.Year * 100 + Now.Month
        Try
            MyCollection.ProcessData.CurrentProcessPeriod = CurrentProcessPeriod
        Catch ex As CyviLio.CyviLio.Obj
            With ex
                .AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                If .FormProducingError Is Nothing Or .FormProducingError = "" Then
                    .FormProducingError = Me.Text
                End If
                Throw ex
            End With
        Catch ex As Exception
            Dim newException As New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodInfo.GetCurrentMethod.Name, "A fatal error has occured during the GetCurrentProcessPeriod.", Err.Description, Me.Text)
            Throw newException
        End Try
    End Sub
    Private Sub ProcessObligationSummary(ByVal Period As String)

        ' The 200809 floor is checked again here because the period arrives as a string. A lower
        ' period shows a message and runs nothing.
        If CInt(Period) < 200809 Then
            MsgBox("Obligation Summary Cannot Process Data Prior To 200809." & vbCrLf & "Please Enter A Process Period Greater Or Equal To 200809.")
            Return
        End If
        UpdateStatusText("Running Obligation Summary For Period " & Period)
        UpdateStatusText("Obligation Summary Start... " + Now.ToLongTimeString)
        
        Dim reportRequest As New ReportRequest("Com_ObligationSummary")
        With reportRequest
            .ProcedureName = "Com_ObligationSummary"
            .Parameters.Add("ProcessPeriod", Period)
        End With
        Presentation.GetReport(reportRequest)
        UpdateStatusText("Obligation Summary End... " + Now.ToLongTimeString)

    End Sub
    Public Overrides ReadOnly Property FormTitle As String
        Get
            ' Computed once. The lblFormType text DataGen selects Data Generation, and any other
            ' text selects Obligation Summary Generation. The matching help keyword is set at the
            ' same time.
            If mvarFormTitle Is Nothing Then
                If lblFormType.Text = "DataGen" Then
                    mvarFormTitle = "Data Generation"

                    Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
                    Me.HelpProvider1.SetHelpKeyword(Me, "Transaction Data Generation")
                Else
                    mvarFormTitle = "Obligation Summary Generation"

                    Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
                    Me.HelpProvider1.SetHelpKeyword(Me, "Transaction Obligation Data Generation")
                End If
            End If
            Return mvarFormTitle
        End Get
    End Property

    Public Overrides ReadOnly Property OperationType() As String
        Get
            Return "T"
        End Get
    End Property

    Private Sub lblFormType_Click(sender As Object, e As EventArgs) Handles lblFormType.Click

    End Sub

    Private Sub txtFileName_TextChanged(sender As Object, e As EventArgs) Handles txtFileName.TextChanged
        ' Non-numeric text loses its last character and is selected. Setting Text raises this
        ' handler again, so characters keep being dropped until the text is numeric or empty.
        If Not IsNumeric(txtFileName.Text) And txtFileName.Text.Length > 0 Then
            MsgBox("Please enter a numeric Process Period in the form of YYYYMM")
            txtFileName.Text = txtFileName.Text.Substring(0, txtFileName.Text.Length - 1)
            txtFileName.SelectAll()
        End If
    End Sub
End Class
