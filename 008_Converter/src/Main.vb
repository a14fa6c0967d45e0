''' <summary>
''' A Windows form that lets a user pick a transaction, inventory or material balance file and
''' convert it to XML. When the program is started with command-line arguments, it instead converts
''' one file without interaction and exits. Button clicks go to Attended, which sets the shared
''' gFileType from the radio buttons, filters the open dialog and hands off to HandleFile. Both
''' paths use DetermineProcessor to map a dataset type to a processor and ProcessFile to run its
''' Convert. mvarVersion defaults to Version2 and changes only through the four-argument command
''' line.
''' </summary>
Public Class Main

    ''' <summary>
    ''' These dataset type codes serve both as the open dialog's extension filter and as the keys
    ''' matched in DetermineProcessor.
    ''' </summary>
    Private Const XACEXTENSION As String = "740"
    Private Const INVENTORYEXTENSION As String = "742"
    Private Const MATERIALBALANCEEXTENSION As String = "txt"

    Private mvarVersion As Integer = Utilities.XmlVersion.Version2

    Private Sub btnProcessXac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcessXac.Click
        Attended(Main.XACEXTENSION)
    End Sub

    Private Sub btnProcessInventory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcessInventory.Click
        Attended(Main.INVENTORYEXTENSION)
    End Sub

    Private Sub btnProcessMaterialBalance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcessMaterialBalance.Click
        Attended(Main.MATERIALBALANCEEXTENSION)
    End Sub

    Private Sub HandleFile(ByVal processType As String)
        Dim strFileName As String

        strFileName = Me.dlgFileOpen.FileName.Trim
        If strFileName.Length = 0 Then
            MessageBox.Show("No file was selected to process.", "File Open Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If ProcessFile(strFileName, DetermineProcessor(processType), mvarVersion) Then
            ' The output path is recomputed with the same rule Convert used, so the message
            ' matches the saved file as long as gFileType has not changed since.
            MessageBox.Show("Conversion successful. File saved to " + BaseProcessor.ChangeExtensionToXML(strFileName), "File Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Conversion failed.", "File Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
    End Sub

    Private Sub Attended(ByVal processType As String)
        ' If neither 80-column option is checked, the input is treated as XML version 1.
        If Me.rdb80ColVersion1.Checked Then
            gFileType = FileType.Column80Version1
        ElseIf Me.rdb80ColVersion2.Checked Then
            gFileType = FileType.Column80Version2
        Else
            gFileType = FileType.XMLVersion1
        End If

        With Me.dlgFileOpen
            If gFileType = FileType.XMLVersion1 Then
                .Filter = "Dataset {*.xml}|*.xml|All Files {*.*}|*.*"
            Else
                ' For example, processType "740" produces the first filter entry "740 Dataset
                ' (*.740)|*.740".
                .Filter = String.Format("{0} Dataset (*.{0})|*.{0}|Data Files (*.dat)|*.dat|Text Files (*.txt)|*.txt|All Files (*.*)|*.*", processType)
            End If
            .Title = "Select the Data File to Convert"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                HandleFile(processType)
            End If
        End With
    End Sub

    Private Sub Unattended(ByVal commandLine As String)
        ' Arguments are split on commas, so a file name containing a comma breaks the count. Two
        ' parts mean a type and a quoted name; four parts add a file type and a version. For
        ' example, "740, 'data.740'" gives type "740" and file data.740.
        Dim argumentList As String() = commandLine.Split(",")
        Dim processType As String
        Dim fileName As String

        If argumentList.Length = 2 Then
            processType = argumentList(0).Trim
            fileName = argumentList(1).Trim
            ' Drops the first and last characters, which are the quotes around the name; a name
            ' shorter than two characters makes Substring throw.
            fileName = fileName.Substring(1, fileName.Length - 2).Trim
            ' The result is ignored, so a failed unattended conversion shows no message unless
            ' DetermineProcessor reported a bad type.
            ProcessFile(fileName, DetermineProcessor(processType), mvarVersion)
        ElseIf argumentList.Length = 4 Then
            processType = argumentList(0).Trim
            fileName = argumentList(1).Trim
            ' The numeric file type is assigned directly to gFileType. Non-numeric text in this
            ' argument or the version makes CByte or CInt throw.
            gFileType = CByte(argumentList(2).Trim)
            mvarVersion = CInt(argumentList(3).Trim)
            fileName = fileName.Substring(1, fileName.Length - 2).Trim
            ProcessFile(fileName, DetermineProcessor(processType), mvarVersion)
        Else
            MessageBox.Show("Command line arguments are incorrect. " + _
                            "Usage is: 'converter dataSetType, fileName, fileType, versionNumber'" + vbCrLf + _
                            "Example: converter 740, 'data.740', 3, " + mvarVersion.ToString, "Command Line Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' An unknown dataset type shows an error and returns Nothing, which ProcessFile turns into a
    ''' False result.
    ''' </summary>
    Private Function DetermineProcessor(ByVal processType As String) As BaseProcessor
        Select Case processType
            Case XACEXTENSION
                Return New TransactionProcessor
            Case INVENTORYEXTENSION
                Return New InventoryProcessor
            Case MATERIALBALANCEEXTENSION
                Return New MaterialBalanceProcessor
            Case Else
                MessageBox.Show("Valid dataset types are 740, 742 and txt.", "File Extension Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Nothing
        End Select
    End Function

    Private Function ProcessFile(ByVal fileName As String, ByRef processor As BaseProcessor, ByVal Version As Integer) As Boolean
        If processor Is Nothing Then Return False

        Return processor.Convert(fileName, Version)
    End Function

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Command() holds any arguments after the program name. A non-empty value runs the
        ' conversion, and End then terminates the program before the form is used.
        Dim cmdLine As String = Command()

        If cmdLine <> String.Empty Then
            Unattended(cmdLine)
            End
        End If
    End Sub
End Class
