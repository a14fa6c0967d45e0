Imports DrataNix

''' <summary>
''' Each test uses its own GUID-suffixed application name, so its stored preferences can't meet
''' another run's.
''' </summary>
Public Class UserPreferencesTests

    <Fact>
    Public Sub FormPreferencesSurviveASaveAndARead()
        Dim app As String = "DrataNixTest" & Guid.NewGuid.ToString("N")
        Try
            UserPreferences.SaveFormPreferences(app, "Contract", New Size(640, 480), New Point(10, 20), FormWindowState.Maximized)
            ' The second save for "Contract" replaces the first, so the read returns 800x600 and
            ' Normal.
            UserPreferences.SaveFormPreferences(app, "Contract", New Size(800, 600), New Point(30, 40), FormWindowState.Normal)
            UserPreferences.SaveFormPreferences(app, "RIS", New Size(300, 200), New Point(1, 2), FormWindowState.Normal)

            ' The starting values differ from every saved one, so the assertions show that the
            ' read overwrote them.
            Dim size As New Size(1, 1), location As New Point(0, 0), state As FormWindowState = FormWindowState.Minimized
            UserPreferences.GetFormPreferences(app, "Contract", size, location, state)
            Assert.Equal(New Size(800, 600), size)
            Assert.Equal(New Point(30, 40), location)
            Assert.Equal(FormWindowState.Normal, state)

            ' Another application of the same user keeps its own preferences.
            Dim otherSize As New Size(5, 5)
            ' Nothing was saved under app & "X", so the ByRef size stays as passed.
            UserPreferences.GetFormPreferences(app & "X", "Contract", otherSize, location, state)
            Assert.Equal(New Size(5, 5), otherSize)
        Finally
            ' Finally removes the stored preferences even when an assertion fails.
            UserPreferences.DeleteUserPreferences(app)
        End Try
    End Sub

    <Fact>
    Public Sub DeletedPreferencesLeaveTheCallersValues()
        Dim app As String = "DrataNixTest" & Guid.NewGuid.ToString("N")
        UserPreferences.SaveFormPreferences(app, "Contract", New Size(640, 480), New Point(10, 20), FormWindowState.Normal)
        ' Deleting grid preferences that were never saved must not throw.
        UserPreferences.DeleteGridPreferences(app, "Contract", "Contract")
        UserPreferences.DeleteUserPreferences(app)

        Dim size As New Size(7, 7), location As New Point(3, 3), state As FormWindowState = FormWindowState.Maximized
        ' After the deletion nothing is found, so all three ByRef values keep the caller's values.
        UserPreferences.GetFormPreferences(app, "Contract", size, location, state)
        Assert.Equal(New Size(7, 7), size)
        Assert.Equal(New Point(3, 3), location)
        Assert.Equal(FormWindowState.Maximized, state)
    End Sub

End Class
