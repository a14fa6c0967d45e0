''' <summary>
''' What every grid screen does for the user, on the Static Data screen opened from the menu: a row
''' that Validate flagged is saved once it is put right.
''' </summary>
Public Class GridScreenTests

    Private Shared Function StaticDataRow(ByVal screen As BaseForm) As RalraLor.StaticData.Obj
        Dim rows = CType(Member(screen, "Collection"), RalraLor.StaticData.Collection)
        Return Enumerable.Range(0, rows.Count).Select(Function(i) rows(i)).First(Function(r) r.FieldName = "ZR TEST")
    End Function

    <Fact>
    Public Sub StaticData_FlaggedByValidate_IsSavedOnceShortened()
        Execute("DELETE FROM StaticData WHERE FieldName = 'ZR TEST'")
        Execute("INSERT INTO StaticData (FieldName, IDCode, Description) VALUES ('ZR TEST', 'Z', 'SHORT')")
        Try
            Dim screen As BaseForm = OpenFromMenu(Of BaseForm)("Authority Reference/Static Data")
            StaticDataRow(screen).Description = New String("X"c, 260)
            Press(screen, "cmdValidate")
            Assert.True(StaticDataRow(screen).Row.HasErrors)

            StaticDataRow(screen).Description = "SHORTENED"
            Answered.Clear()
            Press(screen, "cmdSave")

            Assert.Contains(Answered, Function(a) a.Contains("Saved Successfully"))
            Assert.Equal("SHORTENED", CStr(Query("SELECT Description FROM StaticData WHERE FieldName = 'ZR TEST'").Rows(0)(0)))
            Leave(screen)
        Finally
            Execute("DELETE FROM StaticData WHERE FieldName = 'ZR TEST'")
        End Try
    End Sub

End Class
