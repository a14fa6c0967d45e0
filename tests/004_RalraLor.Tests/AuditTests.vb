Imports RalraLor

''' <summary>
''' The audit screens open a reference collection with New X.Collection(True): its rows are
''' AdminAudit change rows, whose KeyFields and Image texts hold the audited record's values.
''' </summary>
Public Class AuditTests

    ''' <summary>
    ''' Builds a DataSet whose one table, named after the audited table, holds a single change row
    ''' with AuditID 7 by JDOE. Rows.Add gets seven values for eight columns, so TableIndex stays
    ''' DBNull unless a test sets it.
    ''' </summary>
    Private Shared Function AuditRows(ByVal tableName As String, ByVal keyFields As String, ByVal image As String) As DataSet
        Dim data As New DataSet
        Dim table As DataTable = data.Tables.Add(tableName)
        For Each column As String In {"AuditID", "TableName", "KeyFields", "Image", "ChangedByUserID", "ModType"}
            table.Columns.Add(column)
        Next
        table.Columns.Add("SystemDate", GetType(Date))
        table.Columns.Add("TableIndex", GetType(Integer))
        table.Rows.Add("7", tableName, keyFields, image, "JDOE", "U", #1/2/2020#)
        ' Marks the row Unchanged, as a row read from the database would be.
        table.AcceptChanges()
        Return data
    End Function

    <Fact>
    Public Sub AuditRow_ReadsTheRecordFromKeyFieldsAndImage()
        Dim contacts As New Contact.Collection(True)
        contacts.AssignDataSet(AuditRows("Contact", ";ContactKey=15", ";aLastName=SMITH;b;aFirstName=ANN;b;aContactKey=99"))
        contacts.Refresh(False)

        Assert.Equal(1, contacts.Count)
        With contacts(0)
            Assert.Equal(7, .AuditID)
            Assert.Equal("JDOE", .ChangedByUserID)
            ' A key named in KeyFields keeps that value; the Image copy is skipped.
            Assert.Equal(15, .ContactKey)
            Assert.Equal("SMITH", .LastName)
            Assert.Equal("ANN", .FirstName)
        End With
    End Sub

    <Fact>
    Public Sub AuditChildCollection_MatchesItsParentInKeyFields()
        Dim compCodes As New CompCode.Collection(True)
        compCodes.AssignDataSet(AuditRows("CompCode", ";CompCodeID=12", ";aCompCode=AB"))
        compCodes.Refresh(False)

        Dim materials As New CompCodeMaterial.Collection(True)
        ' Setting the parent is what builds ParentCriteria, the filter the child collection
        ' applies to the KeyFields of its audit rows.
        materials.ParentObject = compCodes(0)

        ' The first pattern matches CompCodeID=12 at the end of KeyFields, the second matches it
        ' followed by a semicolon. ";CompCodeID=120" matches neither, since the first pattern has
        ' no trailing wildcard.
        Assert.Equal("(KeyFields Like '%CompCodeID=12' OR KeyFields Like '%CompCodeID=12;%')", materials.ParentCriteria)
    End Sub

    <Fact>
    Public Sub AuditChildCollection_LeavesOutAParentWhoseKeyStartsTheSame()
        Dim data As DataSet = AuditRows("CompCode", ";CompCodeID=12", ";aCompCode=AB")
        Dim materials As DataTable = AuditRows("CompCodeMaterial", ";CompCodeMaterialID=1;CompCodeID=12", ";aMaterialType=Z1;b").Tables(0).Copy()
        ' This second row's parent is CompCodeID=120, whose key text begins with the parent's
        ' "CompCodeID=12", so a plain prefix match would wrongly take it.
        materials.Rows.Add("8", "CompCodeMaterial", ";CompCodeMaterialID=2;CompCodeID=120", ";aMaterialType=Z2;b", "JDOE", "U", #1/2/2020#)
        materials.AcceptChanges()
        data.Tables.Add(materials)

        Dim compCodes As New CompCode.Collection(True)
        compCodes.AssignDataSet(data)
        compCodes.Refresh(False)

        ' Only the first row, ending in CompCodeID=12, is kept, so Z2 is left out.
        Assert.Equal(1, compCodes(0).CompCodeMaterial.Count)
        Assert.Equal("Z1", compCodes(0).CompCodeMaterial(0).MaterialType)
    End Sub

    <Fact>
    Public Sub AuditPreviousProjectNumbers_LeaveOutAnotherProjectsRowWhoseOwnIDIsThisProjectsID()
        Dim data As DataSet = AuditRows("ProjectNumber", ";ProjectNumberID=5", ";aProject=PROJ5;b")
        Dim previous As DataTable = AuditRows("PreviousProjectNumber", ";PreviousProjectNumberID=1;ProjectNumberID=5", ";aPreviousProject=OLD5;b").Tables(0).Copy()
        ' The two rows get different TableIndex values, 0 and 1.
        previous.Rows(0)("TableIndex") = 0
        ' This row's KeyFields contains "ProjectNumberID=5;" inside "PreviousProjectNumberID=5;",
        ' so a match on that text alone would give project 5 the OLD9 row of project 9.
        previous.Rows.Add("8", "PreviousProjectNumber", ";PreviousProjectNumberID=5;ProjectNumberID=9", ";aPreviousProject=OLD9;b", "JDOE", "U", #1/2/2020#, 1)
        previous.AcceptChanges()
        data.Tables.Add(previous)

        Dim projects As New ProjectNumber.Collection(True)
        projects.AssignDataSet(data)
        projects.Refresh(False)

        Assert.Equal(1, projects(0).PreviousProjectNumber.Count)
        Assert.Equal("OLD5", projects(0).PreviousProjectNumber(0).PreviousProject)
    End Sub

End Class
