Imports System.IO

''' <summary>
''' The cache of reference tables shared by the business and data tiers. Each tier keeps its tables
''' in its own DataSet and hands it in; a copy of each table is also written to disk as
''' &lt;table&gt;Data.xml. Tables are told apart by the DataSignature extended property the data tier
''' stamps on them (last update date, server and database).
''' </summary>
Public Module DataCache

    Private ReadOnly mvarCaches As New List(Of WeakReference)

    Private ReadOnly Property CacheFolder() As String
        Get
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), GalnoNix.Utility.DEFAULTAPPNAME)
        End Get
    End Property

    Private Function CacheFile(ByVal tableName As String) As String
        Return Path.Combine(CacheFolder, tableName & GalnoNix.Utility.DATAFILEEXTENSION)
    End Function

    Private Sub Register(ByVal cache As DataSet)
        SyncLock mvarCaches
            mvarCaches.RemoveAll(Function(held) Not held.IsAlive)
            If Not mvarCaches.Exists(Function(held) held.Target Is cache) Then
                mvarCaches.Add(New WeakReference(cache))
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Empties every cache handed to this module and deletes the copies on disk, so the next
    ''' lookup reads from the database.
    ''' </summary>
    Public Sub ClearDataCache()
        SyncLock mvarCaches
            For Each held As WeakReference In mvarCaches
                Dim cache As DataSet = TryCast(held.Target, DataSet)
                If cache IsNot Nothing Then
                    cache.Tables.Clear()
                End If
            Next
        End SyncLock

        If Directory.Exists(CacheFolder) Then
            For Each cachedFile As String In Directory.GetFiles(CacheFolder, "*" & GalnoNix.Utility.DATAFILEEXTENSION)
                File.Delete(cachedFile)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the table from cache, else Nothing. With a dataService, a table missing from cache
    ''' is looked for on disk, and the table found is handed to dataService with its signature; the
    ''' table dataService returns replaces it in cache, and on disk when the signature changed.
    ''' </summary>
    Public Function GetTable(ByVal tableName As String, ByVal cache As DataSet, ByVal dataService As IDataLogic) As DataTable
        Register(cache)

        Dim table As DataTable = Nothing
        If cache.Tables.Contains(tableName) Then
            table = cache.Tables(tableName)
        ElseIf dataService IsNot Nothing AndAlso File.Exists(CacheFile(tableName)) Then
            Dim stored As New DataSet
            stored.ReadXml(CacheFile(tableName), XmlReadMode.ReadSchema)
            If stored.Tables.Contains(tableName) Then
                table = stored.Tables(tableName)
                stored.Tables.Remove(table)
                cache.Tables.Add(table)
            End If
        End If

        If table Is Nothing OrElse dataService Is Nothing Then
            Return table
        End If

        Dim current As DataTable = dataService.GetTable(tableName, GetDataSignature(table))
        If current Is Nothing Then
            Return table
        End If

        cache.Tables.Remove(table)
        cache.Tables.Add(current)
        If GetDataSignature(current) <> GetDataSignature(table) Then
            WriteTableToDisk(tableName, cache)
        End If

        Return current
    End Function

    ''' <summary>
    ''' Writes the cached table, with its schema and signature, to its copy on disk.
    ''' </summary>
    Public Sub WriteTableToDisk(ByVal tableName As String, ByVal cache As DataSet)
        Register(cache)
        If Not cache.Tables.Contains(tableName) Then
            Return
        End If

        Directory.CreateDirectory(CacheFolder)
        cache.Tables(tableName).WriteXml(CacheFile(tableName), XmlWriteMode.WriteSchema)
    End Sub

    Public Function GetDataSignature(ByVal table As DataTable) As String
        If table Is Nothing OrElse Not table.ExtendedProperties.Contains(GalnoNix.Utility.DATASIGNATURE) Then
            Return String.Empty
        End If

        Return Convert.ToString(table.ExtendedProperties(GalnoNix.Utility.DATASIGNATURE))
    End Function

End Module
