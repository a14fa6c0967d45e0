Imports System.Data.SqlClient
Imports RalraLor

''' <summary>
''' Reference collections loaded and saved as the reference screens do, through NS_Base, the NS
''' business tier (which validates each table) and the data path, against the SQL Server stand-in
''' (stubs/start.sh). The connection comes from MELBERIA.UDL beside the tests.
''' </summary>
Public Class ReferenceDataTests

    Private Const TESTRIS As String = "ZZ1"
    ''' <summary>
    ''' Shared, so the test data is added at most once per process, even though the constructor runs
    ''' again for the instance of each test.
    ''' </summary>
    Private Shared mvarDataReady As Boolean

    Public Sub New()
        If Not mvarDataReady Then
            AddTestData()
            mvarDataReady = True
        End If
    End Sub

    ''' <summary>
    ''' The lookup rows the tests rely on (tests/004_RalraLor.Tests only; added once, kept).
    ''' </summary>
    Private Shared Sub AddTestData()
        ' Uses the same connection string as the business tier, so the rows land in the database
        ' the collections read.
        Using connection As New SqlConnection(NS_DataLogic.NSDataLogic.GetNSDataLogic().GetConnectionString())
            connection.Open()
            Using count As New SqlCommand("SELECT COUNT(*) FROM StaticData WHERE FieldName = @f AND IDCode = @c", connection)
                count.Parameters.AddWithValue("@f", "STATE ABBREVIATIONS")
                count.Parameters.AddWithValue("@c", "IL")
                ' IL is inserted only when it is missing, so repeated runs don't duplicate it. The
                ' address tests need IL to pass the state check.
                If Convert.ToInt32(count.ExecuteScalar()) = 0 Then
                    Execute(connection, "INSERT INTO StaticData (FieldName, IDCode, Description) VALUES (@f, @c, @d)",
                            "@f", "STATE ABBREVIATIONS", "@c", "IL", "@d", "ILLINOIS")
                End If
            End Using
            ' The old test rows are deleted first, so after each run exactly the two rows below
            ' exist for the test RIS.
            Execute(connection, "DELETE FROM RISReportingUnits WHERE RIS = @r", "@r", TESTRIS)
            ' Grams (2) from 1990 and kilograms (1) from 2000: the latest start date applies.
            For Each unit As String() In {New String() {"2", "1990-01-01"}, New String() {"1", "2000-01-01"}}
                ' Both rows are for MaterialType 10 and end in 2049. They apply to transactions
                ' ('T') and element weights ('T'), but not to isotope weights or inventories
                ' ('F').
                Execute(connection, "INSERT INTO RISReportingUnits (RIS, MaterialType, ReportingUnit, ApplicableToElementWt, ApplicableToIsotopeWt, " &
                        "TransactionApplicability, InventoryApplicability, StartDate, EndDate) VALUES (@r, @m, @u, 'T', 'F', 'T', 'F', @s, @e)",
                        "@r", TESTRIS, "@m", "10", "@u", unit(0), "@s", Date.Parse(unit(1)), "@e", #12/31/2049#)
            Next
        End Using
    End Sub

    Private Shared Sub Execute(ByVal connection As SqlConnection, ByVal sql As String, ByVal ParamArray nameValues() As Object)
        Using command As New SqlCommand(sql, connection)
            ' The arguments come in name, value pairs, so the loop steps by two.
            For i As Integer = 0 To nameValues.Length - 1 Step 2
                command.Parameters.AddWithValue(CStr(nameValues(i)), nameValues(i + 1))
            Next
            command.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' An Errors collection is set before Refresh, so the validation errors of a later Save are
    ''' collected there for ErrorText.
    ''' </summary>
    Private Shared Function LoadAddresses() As Address.Collection
        Dim addresses As New Address.Collection
        addresses.Errors = New TelmeNo.Errors.Collection
        addresses.Refresh()
        Return addresses
    End Function

    ''' <summary>
    ''' Linear search on the exact street text. It returns Nothing when no row matches, which the
    ''' final asserts of the tests rely on.
    ''' </summary>
    Private Shared Function Find(ByVal addresses As Address.Collection, ByVal street As String) As Address.Obj
        For i As Integer = 0 To addresses.Count - 1
            If addresses(i).StreetAddress = street Then Return addresses(i)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Saves as the screen's Save does. A successful save tells the user so in a message box; it
    ''' is acknowledged here as the user would, and counted.
    ''' </summary>
    Private Shared Function Save(ByVal addresses As Address.Collection, ByRef messages As Integer) As Boolean
        Dim shown As Integer = 0
        ' A WinForms timer fires only while a message loop runs, such as the modal loop of a box
        ' shown during Save. Each tick closes every form in Application.OpenForms and adds one per
        ' form closed.
        Using clicker As New System.Windows.Forms.Timer With {.Interval = 200}
            AddHandler clicker.Tick, Sub()
                                         For Each box As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().ToList()
                                             shown += 1
                                             box.Close()
                                         Next
                                     End Sub
            clicker.Start()
            ' Assigning to the function name sets its result. Leaving the Using block disposes the
            ' timer, so it doesn't tick after Save returns.
            Save = addresses.Save()
        End Using
        messages = shown
    End Function

    ''' <summary>
    ''' Joins the messages, each followed by "; ". With no errors it gives an empty string.
    ''' </summary>
    Private Shared Function ErrorText(ByVal errors As TelmeNo.Errors.Collection) As String
        Dim text As String = ""
        For i As Integer = 0 To errors.Count - 1
            text &= errors(i).Message & "; "
        Next
        Return text
    End Function

    <Fact>
    Public Sub Addresses_AddChangeAndDelete_AreSaved()
        Dim messages As Integer
        ' An eight-character random suffix keeps runs apart, so Find picks only this test's
        ' address.
        Dim street As String = "1 TEST WAY " & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper

        ' Add, as the ADDRESS screen's grid does.
        Dim addresses As Address.Collection = LoadAddresses()
        addresses.AddDefault()
        With addresses(addresses.Count - 1)
            .StreetAddress = street
            .City = "Springfield"
            .StateCode = "IL"
            .Zip = "62701"
            .UnclassifiedEnvelope = "Attn: Records"
        End With
        ' ErrorText is the assert message, so a failed save shows why it was refused.
        Assert.True(Save(addresses, messages), ErrorText(addresses.Errors))
        Assert.Equal(1, messages)

        ' Change.
        addresses = LoadAddresses()
        Dim saved As Address.Obj = Find(addresses, street)
        Assert.NotNull(saved)
        Assert.True(saved.AddressKey > 0)
        ' Values come back upper-cased: "Springfield" is read as SPRINGFIELD.
        Assert.Equal("SPRINGFIELD", saved.City)
        Assert.Equal("ATTN: RECORDS", saved.UnclassifiedEnvelope)
        saved.City = "Shelbyville"
        Assert.True(Save(addresses, messages), ErrorText(addresses.Errors))
        Assert.Equal(1, messages)

        ' Delete.
        addresses = LoadAddresses()
        saved = Find(addresses, street)
        Assert.Equal("SHELBYVILLE", saved.City)
        saved.Delete()
        Assert.True(Save(addresses, messages), ErrorText(addresses.Errors))
        Assert.Equal(1, messages)

        ' A fresh load no longer holds the street, so the delete reached the database.
        Assert.Null(Find(LoadAddresses(), street))
    End Sub

    <Fact>
    Public Sub Addresses_UnknownStateCode_IsRefusedAndNotSaved()
        Dim street As String = "2 TEST WAY " & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper

        Dim addresses As Address.Collection = LoadAddresses()
        addresses.AddDefault()
        With addresses(addresses.Count - 1)
            .StreetAddress = street
            .City = "Springfield"
            .StateCode = "QQ"
            .Zip = "62701"
        End With

        Dim messages As Integer
        ' The state QQ isn't in the STATE ABBREVIATIONS rows, so the save is refused, no form is
        ' closed and nothing is stored.
        Assert.False(Save(addresses, messages))
        Assert.Equal(0, messages)
        Assert.Contains("StateCode-value(QQ)", ErrorText(addresses.Errors))
        Assert.Null(Find(LoadAddresses(), street))
    End Sub

    <Fact>
    Public Sub ReportingUnits_TheLatestApplicableRowGivesTheFactor()
        ' As the transaction import scales the weights it reads (031 Import.ConvertUnits).
        Dim lookup As New ReferenceLookup

        ' On 6/1/2020 both rows have started, and the latest start (2000, kilograms) gives 0.001.
        ' On 6/1/1995 only the grams row from 1990 applies, giving 1.0.
        Assert.Equal(0.001, lookup.ConvertTransElementReportingUnits(TESTRIS, "10", #6/1/2020#))
        Assert.Equal(1.0, lookup.ConvertTransElementReportingUnits(TESTRIS, "10", #6/1/1995#))
        ' Not applicable to isotope weights, and outside the rows' dates: no scaling.
        Assert.Equal(1.0, lookup.ConvertTransIsotopeReportingUnits(TESTRIS, "10", #6/1/2020#))
        Assert.Equal(1.0, lookup.ConvertTransElementReportingUnits(TESTRIS, "10", #6/1/1980#))
    End Sub

    <Fact>
    Public Sub MaterialTypes_KeepEveryTypeAfterTheGenericLookups()
        ' ConvertCompCode reads GenericMaterialType; the CompCodeMaterial grid's list is SMT.
        Dim lookup As New ReferenceLookup
        ' The count is taken before GenericMaterialType runs, so the next assert shows that the
        ' lookup doesn't shrink MaterialTypes.
        Dim all As Integer = lookup.MaterialTypes.Count
        ' Z1 maps to itself as its generic type.
        Assert.Equal("Z1", lookup.GenericMaterialType("Z1"))
        Assert.Equal(all, lookup.MaterialTypes.Count)

        lookup = New ReferenceLookup
        ' On a fresh lookup, the SMT list holds fewer types than MaterialTypes, and loading it
        ' leaves MaterialTypes complete.
        Assert.True(lookup.SMT.Count < all)
        Assert.Equal(all, lookup.MaterialTypes.Count)
    End Sub

End Class
