Imports System.Collections.Generic
Imports System.IO

''' <summary>
''' Keeps each user's window and grid preferences per application, in a file of the user's own
''' application data folder (DrataNix\&lt;application&gt;.xml): the size, location and state of each
''' form, and the layout settings of each grid of a form.
''' </summary>
Public NotInheritable Class UserPreferences

    Private Const FORMTABLE As String = "FormPreferences"
    Private Const GRIDTABLE As String = "GridPreferences"

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Replaces size, location and state with the ones saved for the form; without saved ones
    ''' the caller's values stay.
    ''' </summary>
    Public Shared Sub GetFormPreferences(ByVal applicationName As String, ByVal formName As String, ByRef size As Size, ByRef location As Point, ByRef state As FormWindowState)
        Dim row As DataRow = FindForm(Load(applicationName), formName)
        If row Is Nothing Then Return
        size = New Size(CInt(row("Width")), CInt(row("Height")))
        location = New Point(CInt(row("Left")), CInt(row("Top")))
        state = CType(CInt(row("WindowState")), FormWindowState)
    End Sub

    Public Shared Sub SaveFormPreferences(ByVal applicationName As String, ByVal formName As String, ByVal size As Size, ByVal location As Point, ByVal state As FormWindowState)
        Dim prefs As DataSet = Load(applicationName)
        Dim row As DataRow = FindForm(prefs, formName)
        If row Is Nothing Then
            row = prefs.Tables(FORMTABLE).NewRow
            row("FormName") = formName
            prefs.Tables(FORMTABLE).Rows.Add(row)
        End If
        row("Width") = size.Width
        row("Height") = size.Height
        row("Left") = location.X
        row("Top") = location.Y
        row("WindowState") = CInt(state)
        Save(applicationName, prefs)
    End Sub

    ''' <summary>
    ''' Forgets the layout saved for one grid of a form, so it shows its default layout again.
    ''' </summary>
    Public Shared Sub DeleteGridPreferences(ByVal applicationName As String, ByVal formName As String, ByVal gridName As String)
        Dim prefs As DataSet = Load(applicationName)
        Dim rows() As DataRow = FindGrid(prefs, formName, gridName)
        If rows.Length = 0 Then Return
        For Each row As DataRow In rows
            row.Delete()
        Next
        Save(applicationName, prefs)
    End Sub

    ''' <summary>
    ''' The layout settings saved for one grid of a form, by setting; none when nothing is saved.
    ''' </summary>
    Public Shared Function GetGridPreferences(ByVal applicationName As String, ByVal formName As String, ByVal gridName As String) As Dictionary(Of String, String)
        Dim settings As New Dictionary(Of String, String)
        For Each row As DataRow In FindGrid(Load(applicationName), formName, gridName)
            settings(CStr(row("Setting"))) = CStr(row("Value"))
        Next
        Return settings
    End Function

    ''' <summary>
    ''' Replaces the layout settings saved for one grid of a form.
    ''' </summary>
    Public Shared Sub SaveGridPreferences(ByVal applicationName As String, ByVal formName As String, ByVal gridName As String, ByVal settings As IDictionary(Of String, String))
        Dim prefs As DataSet = Load(applicationName)
        For Each row As DataRow In FindGrid(prefs, formName, gridName)
            row.Delete()
        Next
        For Each setting As KeyValuePair(Of String, String) In settings
            prefs.Tables(GRIDTABLE).Rows.Add(formName, gridName, setting.Key, setting.Value)
        Next
        Save(applicationName, prefs)
    End Sub

    ''' <summary>
    ''' Forgets every preference of the user for the application.
    ''' </summary>
    Public Shared Sub DeleteUserPreferences(ByVal applicationName As String)
        Dim file As String = FileName(applicationName)
        If IO.File.Exists(file) Then IO.File.Delete(file)
    End Sub

    Private Shared Function FileName(ByVal applicationName As String) As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "DrataNix", applicationName & ".xml")
    End Function

    Private Shared Function Load(ByVal applicationName As String) As DataSet
        Dim prefs As New DataSet("UserPreferences")
        With prefs.Tables.Add(FORMTABLE).Columns
            .Add("FormName", GetType(String))
            .Add("Width", GetType(Integer))
            .Add("Height", GetType(Integer))
            .Add("Left", GetType(Integer))
            .Add("Top", GetType(Integer))
            .Add("WindowState", GetType(Integer))
        End With
        With prefs.Tables.Add(GRIDTABLE).Columns
            .Add("FormName", GetType(String))
            .Add("GridName", GetType(String))
            .Add("Setting", GetType(String))
            .Add("Value", GetType(String))
        End With
        Dim file As String = FileName(applicationName)
        If IO.File.Exists(file) Then prefs.ReadXml(file, XmlReadMode.IgnoreSchema)
        Return prefs
    End Function

    Private Shared Sub Save(ByVal applicationName As String, ByVal prefs As DataSet)
        Dim file As String = FileName(applicationName)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        prefs.AcceptChanges()
        prefs.WriteXml(file)
    End Sub

    Private Shared Function FindGrid(ByVal prefs As DataSet, ByVal formName As String, ByVal gridName As String) As DataRow()
        Return prefs.Tables(GRIDTABLE).Select("FormName = '" & formName.Replace("'", "''") & "' AND GridName = '" & gridName.Replace("'", "''") & "'")
    End Function

    Private Shared Function FindForm(ByVal prefs As DataSet, ByVal formName As String) As DataRow
        Dim rows() As DataRow = prefs.Tables(FORMTABLE).Select("FormName = '" & formName.Replace("'", "''") & "'")
        Return If(rows.Length = 0, Nothing, rows(0))
    End Function

End Class
