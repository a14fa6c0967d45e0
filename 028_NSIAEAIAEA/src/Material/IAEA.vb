' Wraps one data row as a strongly typed record: each property reads or writes a single named
' column through the inherited GetValue and SetValue, and the string literal inside each accessor
' is the only link between a property and its column. Text setters trim and upper-case before
' storing. Integer and double getters convert whatever the column holds, while nullable doubles
' and dates are translated to and from database null on both read and write. No accessor caches a
' value, so every read reflects the column as it stands at that moment. The class is MustInherit,
' so callers work through a subclass built with either the row constructor or the empty one.
Imports LSBase
Imports GalnoNix

Namespace Material
''' <summary>
''' This class handles all the white spaces and the null values that we need to check for export
''' </summary>
''' <remarks>We need this class to handle the spaces and null values at the end of the field in the file to be read by the auditors
''' in the next upon the receipt of information IAEA can read it</remarks>
Public MustInherit Class Obj
    Inherits NS_Base.NSBase.NSBaseObject

    ''' <summary>
    ''' Hands the row straight to the base class. Every accessor below then goes through GetValue
    ''' and SetValue against that row, so how a column the row lacks is treated is decided by the
    ''' base class, not here.
    ''' </summary>
    Public Sub New(row As DataRow)
        MyBase.New(row)
    End Sub

    ''' <summary>
    ''' Defers entirely to the base and seeds no column. If the base then returns DBNull for an
    ''' unset column, reading an Integer property before setting it throws, because Convert.ToInt32
    ''' has no null fallback.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

#Region " Properties "

#Region "Virtual property mapped to physical on the database "


    '------------------------------------------------------------ Physical property on the Database -------------------------------------------------------------------------
    Public Property SeriesID() As Integer
        Get
            ' Convert.ToInt32 accepts any convertible value the column holds. An Int64 of 42 gives
            ' 42, the string "42" parses to 42, and a Double 41.5 rounds to even, giving 42.
            ' DBNull raises InvalidCastException rather than yielding 0, unlike MaterialID.
            Return Convert.ToInt32(GetValue("SeriesID"))
        End Get
        Set(ByVal Value As Integer)
            ' Stores the Integer exactly as passed. There is no range check and no mapping to
            ' null, so 0 and negative values are written unchanged.
            SetValue("SeriesID", Value)
        End Set
    End Property

    Public Property VersionID() As Integer
        Get
            ' Same conversion rules as SeriesID. A Long column holding 3,000,000,000 exceeds
            ' Int32.MaxValue (2,147,483,647), so Convert.ToInt32 raises OverflowException instead
            ' of truncating.
            Return Convert.ToInt32(GetValue("VersionID"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("VersionID", Value)
        End Set
    End Property

    Public Property MaterialID() As Integer
        Get
            ' Assigns to the property name instead of using Return. In Visual Basic this sets the
            ' implicit result, so whichever branch assigns last decides the value returned.
            Try
                MaterialID = Convert.ToInt32(GetValue("MaterialID"))
            Catch
                ' The bare Catch swallows every exception from GetValue or the conversion. A null,
                ' a non-numeric string and an out-of-range number all read back as 0, so a reader
                ' cannot tell them apart from a stored 0.
                MaterialID = 0
            End Try
        End Get
        Set(ByVal Value As Integer)
            ' The write side has no matching guard: 0 is stored as a real 0, not as database null.
            SetValue("MaterialID", Value)
        End Set
    End Property

    Public Property IAEAVersionID() As Integer
        Get
            ' Has no fallback like MaterialID, so a null in this column throws on read.
            Return Convert.ToInt32(GetValue("IAEAVersionID"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("IAEAVersionID", Value)
        End Set
    End Property

    Public Property IAEAMaterialID() As Integer
        Get
            ' Kept apart from MaterialID; setting one never changes the other, and only MaterialID
            ' masks conversion failures.
            Return Convert.ToInt32(GetValue("IAEAMaterialID"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("IAEAMaterialID", Value)
        End Set
    End Property

    Public Property ShipperRIS() As String
        Get
            ' Convert.ToString turns DBNull into an empty string, so these string getters never
            ' return Nothing. The getter does not trim, so a value loaded with trailing spaces
            ' comes back with them until it is written through the setter.
            Return Convert.ToString(GetValue("ShipperRIS"))
        End Get
        Set(ByVal Value As String)
            ' Trim strips leading and trailing white space, then ToUpper applies current-culture
            ' casing: " ab-12 " is stored as "AB-12", and inner spaces stay, so "a b" becomes "A
            ' B". A Nothing argument raises NullReferenceException before SetValue runs, so pass
            ' an empty string to blank the field.
            SetValue("ShipperRIS", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property ReceiverRIS() As String
        Get
            Return Convert.ToString(GetValue("ReceiverRIS"))
        End Get
        Set(ByVal Value As String)
            ' Shipper and receiver codes go to separate columns. Nothing here checks that they
            ' differ or are non-empty, so equal or blank codes are stored as given.
            SetValue("ReceiverRIS", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property TransferNumber() As String
        Get
            Return Convert.ToString(GetValue("TransferNumber"))
        End Get
        Set(ByVal Value As String)
            ' Kept as text rather than Integer, so leading zeros survive: " 007 " is stored as
            ' "007", where an Integer property would hold 7.
            SetValue("TransferNumber", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property CorrectionNumber() As String
        Get
            Return Convert.ToString(GetValue("CorrectionNumber"))
        End Get
        Set(ByVal Value As String)
            ' Values written through this setter are always upper-case. Any later comparison
            ' against a lower-case literal such as "c" will not match a value stored from "c".
            SetValue("CorrectionNumber", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property ActionCode() As String
        Get
            Return Convert.ToString(GetValue("ActionCode"))
        End Get
        Set(ByVal Value As String)
            ' An all-space input trims to an empty string, and that empty string is stored; none
            ' of the string setters ever write DBNull.
            SetValue("ActionCode", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property IAEACorrectionNumber() As String
        Get
            Return Convert.ToString(GetValue("IAEACorrectionNumber"))
        End Get
        Set(ByVal Value As String)
            ' The correction number and action code kept under the IAEA-prefixed names live in
            ' their own columns. They are not derived from CorrectionNumber or ActionCode here.
            SetValue("IAEACorrectionNumber", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property IAEAActionCode() As String
        Get
            Return Convert.ToString(GetValue("IAEAActionCode"))
        End Get
        Set(ByVal Value As String)
            SetValue("IAEAActionCode", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property GeneratedData() As String
        Get
            Return Convert.ToString(GetValue("GeneratedData"))
        End Get
        Set(ByVal Value As String)
            ' The whole text is upper-cased on write, so any lower-case distinction in the
            ' original content is gone once stored.
            SetValue("GeneratedData", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property UseCode() As String
        Get
            Return Convert.ToString(GetValue("UseCode"))
        End Get
        Set(ByVal Value As String)
            ' Same trim and upper-case rule; a single code such as " x " is stored as "X".
            SetValue("UseCode", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property BatchNumber() As String
        Get
            Return Convert.ToString(GetValue("BatchNumber"))
        End Get
        Set(ByVal Value As String)
            ' Internal spacing is kept: " batch  7 " is stored as "BATCH  7", with the double
            ' space intact, so two batch numbers differing only in inner spaces stay distinct.
            SetValue("BatchNumber", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property MaterialType() As String
        Get
            Return Convert.ToString(GetValue("MaterialType"))
        End Get
        Set(ByVal Value As String)
            ' MaterialType, GenericMaterialType and ToMaterialType are three independent columns;
            ' writing one leaves the others as they were.
            SetValue("MaterialType", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property CompCode() As String
        Get
            Return Convert.ToString(GetValue("CompCode"))
        End Get
        Set(ByVal Value As String)
            SetValue("CompCode", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property OwnerCode() As String
        Get
            Return Convert.ToString(GetValue("OwnerCode"))
        End Get
        Set(ByVal Value As String)
            SetValue("OwnerCode", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property KeyMeasurementPoint() As String
        Get
            Return Convert.ToString(GetValue("KeyMeasurementPoint"))
        End Get
        Set(ByVal value As String)
            ' The parameter is spelled value here and Value elsewhere; Visual Basic names are
            ' case-insensitive, so the behaviour is identical.
            SetValue("KeyMeasurementPoint", value.Trim.ToUpper)
        End Set
    End Property

    Public Property MeasurementBasis() As String
        Get
            Return Convert.ToString(GetValue("MeasurementBasis"))
        End Get
        Set(ByVal Value As String)
            SetValue("MeasurementBasis", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property OtherKeyMeasurementPoint() As String
        Get
            Return Convert.ToString(GetValue("OtherKeyMeasurementPoint"))
        End Get
        Set(ByVal Value As String)
            ' Not combined with KeyMeasurementPoint or MeasurementBasis here; each is trimmed and
            ' upper-cased on its own.
            SetValue("OtherKeyMeasurementPoint", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property MeasurementMethod() As String
        Get
            Return Convert.ToString(GetValue("MeasurementMethod"))
        End Get
        Set(ByVal Value As String)
            SetValue("MeasurementMethod", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property IAEACompCode() As String
        Get
            Return Convert.ToString(GetValue("IAEACompCode"))
        End Get
        Set(ByVal Value As String)
            SetValue("IAEACompCode", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property FacilityCompCode() As String
        Get
            Return Convert.ToString(GetValue("FacilityCompCode"))
        End Get
        Set(ByVal Value As String)
            SetValue("FacilityCompCode", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property NRCCode() As String
        Get
            Return Convert.ToString(GetValue("NRCCode"))
        End Get
        Set(ByVal Value As String)
            ' Treated like any other code: trimmed and upper-cased, with no lookup or validation
            ' against a list.
            SetValue("NRCCode", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property ProcessPeriod() As Integer
        Get
            ' A Boolean column would convert to 1 or 0 and a Decimal 12.6 rounds to 13, so
            ' non-integer storage still yields a number rather than an error.
            Return Convert.ToInt32(GetValue("ProcessPeriod"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("ProcessPeriod", Value)
        End Set
    End Property

    Public Property RIS() As String
        Get
            Return Convert.ToString(GetValue("RIS"))
        End Get
        Set(ByVal Value As String)
            SetValue("RIS", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property BackReferenceChangeDigit() As String
        Get
            Return Convert.ToString(GetValue("BackReferenceChangeDigit"))
        End Get
        Set(ByVal Value As String)
            ' Stored as text, so a change digit of " 3 " becomes "3" and is never parsed as a
            ' number here.
            SetValue("BackReferenceChangeDigit", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property BackReferenceLineNumber() As String
        Get
            Return Convert.ToString(GetValue("BackReferenceLineNumber"))
        End Get
        Set(ByVal Value As String)
            ' Also text, unlike LineNumber and IAEALineNumber, which are Integer; converting
            ' between them is left to callers.
            SetValue("BackReferenceLineNumber", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property NumberOfItems() As Integer
        Get
            ' NumberOfItems, NumItems and T470_NumberOfItems are separate columns. Setting one
            ' does not update the others, so they can disagree.
            Return Convert.ToInt32(GetValue("NumberOfItems"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("NumberOfItems", Value)
        End Set
    End Property

    Public Property co_cor_ln() As String
        Get
            ' The lower-case column name must match exactly what the base class resolves; renaming
            ' the property would not rename the column.
            Return Convert.ToString(GetValue("co_cor_ln"))
        End Get
        Set(ByVal value As String)
            SetValue("co_cor_ln", value.Trim.ToUpper)
        End Set
    End Property

    Public Property EntryStatus() As String
        Get
            Return Convert.ToString(GetValue("EntryStatus"))
        End Get
        Set(ByVal Value As String)
            ' A one-letter status typed as " a" is stored as "A".
            SetValue("EntryStatus", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property ElementWeight() As Base.NullableDouble
        Get
            ' GetValue is called twice, once for the null test and once for the conversion, with
            ' nothing cached between the calls. A Decimal 12.345 becomes the Double 12.345, and a
            ' string "1.5" is parsed using the current culture.
            If GetValue("ElementWeight") Is DBNull.Value Then Return New Base.NullableDouble(True)
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("ElementWeight")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            ' A null NullableDouble is mapped back to DBNull.Value, so a null that is read and
            ' then written again stays a database null rather than becoming 0.
            If Value.IsNull Then
                SetValue("ElementWeight", DBNull.Value)

            Else
                ' The inner Double is stored raw, with no rounding or unit conversion. A value of
                ' 0 stays 0, distinct from null.
                SetValue("ElementWeight", Value.Value)

            End If
        End Set
    End Property

    Public Property IsotopeWeight() As Base.NullableDouble
        Get
            ' Independent of ElementWeight; nothing here requires the isotope weight to be at most
            ' the element weight.
            If GetValue("IsotopeWeight") Is DBNull.Value Then Return New Base.NullableDouble(True)
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("IsotopeWeight")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("IsotopeWeight", DBNull.Value)

            Else
                SetValue("IsotopeWeight", Value.Value)

            End If
        End Set
    End Property

    Public Property IsotopeWeightPercent() As Base.NullableDouble
        Get
            ' No range check: 150 or -1 is stored exactly as given, and null is kept as DBNull.
            If GetValue("IsotopeWeightPercent") Is DBNull.Value Then Return New Base.NullableDouble(True)
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("IsotopeWeightPercent")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("IsotopeWeightPercent", DBNull.Value)

            Else
                SetValue("IsotopeWeightPercent", Value.Value)

            End If
        End Set
    End Property

    Public Property GenericMaterialType() As String
        Get
            Return Convert.ToString(GetValue("GenericMaterialType"))
        End Get
        Set(ByVal Value As String)
            SetValue("GenericMaterialType", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property IAEALineNumber() As Integer
        Get
            ' Like the other Integer getters, this throws on DBNull or on a value beyond the Int32
            ' range.
            Return Convert.ToInt32(GetValue("IAEALineNumber"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("IAEALineNumber", Value)
        End Set
    End Property

    Public Property IAEAReportNumber() As Integer
        Get
            Return Convert.ToInt32(GetValue("IAEAReportNumber"))
        End Get
        Set(ByVal Value As Integer)
            ' The report number is an Integer here but T001_IAEAReportNumber holds a string; the
            ' two are not kept in step.
            SetValue("IAEAReportNumber", Value)
        End Set
    End Property

    Public Property cb_was_ln() As String
        Get
            ' Text column; " 12 " is stored as "12", while "0012" keeps its zeros because only
            ' outer white space is removed.
            Return Convert.ToString(GetValue("cb_was_ln"))
        End Get
        Set(ByVal value As String)
            SetValue("cb_was_ln", value.Trim.ToUpper)
        End Set
    End Property

    Public Property cb_ref_rpt() As String
        Get
            ' Same text rule as cb_was_ln; the two columns are not cross-checked.
            Return Convert.ToString(GetValue("cb_ref_rpt"))
        End Get
        Set(ByVal value As String)
            SetValue("cb_ref_rpt", value.Trim.ToUpper)
        End Set
    End Property


    Public Property NewReportLineNumber() As String
        Get
            Return Convert.ToString(GetValue("NewReportLineNumber"))
        End Get
        Set(ByVal Value As String)
            ' A new line number and the current ReportLineNumber are separate text columns;
            ' writing one leaves the other unchanged.
            SetValue("NewReportLineNumber", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property ReportLineNumber() As String
        Get
            Return Convert.ToString(GetValue("ReportLineNumber"))
        End Get
        Set(ByVal Value As String)
            SetValue("ReportLineNumber", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property LineNumber() As Integer
        Get
            Return Convert.ToInt32(GetValue("LineNumber"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("LineNumber", Value)
        End Set
    End Property

    Public Property IAEAElementWeight() As Base.NullableDouble
        Get
            ' Kept apart from ElementWeight; each has its own column and its own null state, so
            ' one can be null while the other holds a number.
            If GetValue("IAEAElementWeight") Is DBNull.Value Then Return New Base.NullableDouble(True)
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("IAEAElementWeight")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("IAEAElementWeight", DBNull.Value)

            Else
                SetValue("IAEAElementWeight", Value.Value)

            End If
        End Set
    End Property

    Public Property IAEAIsotopeWeight() As Base.NullableDouble
        Get
            If GetValue("IAEAIsotopeWeight") Is DBNull.Value Then Return New Base.NullableDouble(True)
            ' Same null round-trip as IAEAElementWeight; a Double 0.5 is stored as 0.5, not
            ' rounded.
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("IAEAIsotopeWeight")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("IAEAIsotopeWeight", DBNull.Value)

            Else
                SetValue("IAEAIsotopeWeight", Value.Value)

            End If
        End Set
    End Property

    Public Property T001_IAEAReportNumber() As String
        Get
            ' Every T-prefixed property is a string, even where its name suggests a number or a
            ' date, so no numeric or date parsing happens on read or write.
            Return Convert.ToString(GetValue("T001_IAEAReportNumber"))
        End Get
        Set(ByVal Value As String)
            SetValue("T001_IAEAReportNumber", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property T002_IAEALineNumber_TotalEntries() As String
        Get
            ' One text column, whatever its compound name suggests; nothing here splits it into
            ' separate parts or joins parts into it.
            Return Convert.ToString(GetValue("T002_IAEALineNumber_TotalEntries"))
        End Get
        Set(ByVal Value As String)
            SetValue("T002_IAEALineNumber_TotalEntries", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property T003_IAEAReportDate() As String
        Get
            Return Convert.ToString(GetValue("T003_IAEAReportDate"))
        End Get
        Set(ByVal Value As String)
            ' Any text is accepted and only trimmed and upper-cased; no date format is checked
            ' here.
            SetValue("T003_IAEAReportDate", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property T006_IAEAEncoder() As String
        Get
            Return Convert.ToString(GetValue("T006_IAEAEncoder"))
        End Get
        Set(ByVal Value As String)
            SetValue("T006_IAEAEncoder", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property T010_IAEAReportType() As String
        Get
            Return Convert.ToString(GetValue("T010_IAEAReportType"))
        End Get
        Set(ByVal Value As String)
            SetValue("T010_IAEAReportType", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property T015_EarliestActDate_LatestActDate() As String
        Get
            Return Convert.ToString(GetValue("T015_EarliestActDate_LatestActDate"))
        End Get
        Set(ByVal Value As String)
            ' A single column for the compound name; the string is stored as passed, after the
            ' trim and upper-case step.
            SetValue("T015_EarliestActDate_LatestActDate", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property T207_FacilityCode() As String
        Get
            Return Convert.ToString(GetValue("T207_FacilityCode"))
        End Get
        Set(ByVal Value As String)
            SetValue("T207_FacilityCode", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property T307_RIS() As String
        Get
            Return Convert.ToString(GetValue("T307_RIS"))
        End Get
        Set(ByVal Value As String)
            SetValue("T307_RIS", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property T309_EntryStatus_RefLine_refreport() As String
        Get
            Return Convert.ToString(GetValue("T309_EntryStatus_RefLine_refreport"))
        End Get
        Set(ByVal Value As String)
            ' Stored as one string. Callers that build it from EntryStatus and the back-reference
            ' fields must do so before calling the setter.
            SetValue("T309_EntryStatus_RefLine_refreport", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property T310_TransferSeries() As String
        Get
            Return Convert.ToString(GetValue("T310_TransferSeries"))
        End Get
        Set(ByVal Value As String)
            SetValue("T310_TransferSeries", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property T370_IAEAShipperRIS() As String
        Get
            Return Convert.ToString(GetValue("T370_IAEAShipperRIS"))
        End Get
        Set(ByVal Value As String)
            ' The shipper and receiver codes under the T-prefixed names are separate from
            ' ShipperRIS and ReceiverRIS; no copying happens between them.
            SetValue("T370_IAEAShipperRIS", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property T372_IAEAReceiverRIS() As String
        Get
            Return Convert.ToString(GetValue("T372_IAEAReceiverRIS"))
        End Get
        Set(ByVal Value As String)
            SetValue("T372_IAEAReceiverRIS", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property T390_ConciseNoteFlag() As String
        Get
            Return Convert.ToString(GetValue("T390_ConciseNoteFlag"))
        End Get
        Set(ByVal Value As String)
            ' A flag value such as " y " is stored as "Y"; there is no Boolean conversion.
            SetValue("T390_ConciseNoteFlag", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property T407_KeyMeasurementPoint() As String
        Get
            Return Convert.ToString(GetValue("T407_KeyMeasurementPoint"))
        End Get
        Set(ByVal Value As String)
            SetValue("T407_KeyMeasurementPoint", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property T411_UseCode() As String
        Get
            Return Convert.ToString(GetValue("T411_UseCode"))
        End Get
        Set(ByVal Value As String)
            SetValue("T411_UseCode", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property T412_ActivityDate() As String
        Get
            Return Convert.ToString(GetValue("T412_ActivityDate"))
        End Get
        Set(ByVal Value As String)
            SetValue("T412_ActivityDate", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property T430_IAEACompCode() As String
        Get
            Return Convert.ToString(GetValue("T430_IAEACompCode"))
        End Get
        Set(ByVal Value As String)
            SetValue("T430_IAEACompCode", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property T435_CompCode() As String
        Get
            Return Convert.ToString(GetValue("T435_CompCode"))
        End Get
        Set(ByVal Value As String)
            SetValue("T435_CompCode", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property T436_CompDesc() As String
        Get
            Return Convert.ToString(GetValue("T436_CompDesc"))
        End Get
        Set(ByVal Value As String)
            SetValue("T436_CompDesc", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property T445_NonLatinAlpahID() As String
        Get
            Return Convert.ToString(GetValue("T445_NonLatinAlpahID"))
        End Get
        Set(ByVal Value As String)
            ' ToUpper also upper-cases non-Latin letters that have case in the current culture,
            ' such as Greek or Cyrillic lower-case letters, so the stored text may differ from the
            ' input.
            SetValue("T445_NonLatinAlpahID", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property T446_BatchNumber() As String
        Get
            Return Convert.ToString(GetValue("T446_BatchNumber"))
        End Get
        Set(ByVal Value As String)
            SetValue("T446_BatchNumber", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property T447_ShipperBatchName() As String
        Get
            Return Convert.ToString(GetValue("T447_ShipperBatchName"))
        End Get
        Set(ByVal Value As String)
            SetValue("T447_ShipperBatchName", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property T469_MB_OKMP_MM() As String
        Get
            Return Convert.ToString(GetValue("T469_MB_OKMP_MM"))
        End Get
        Set(ByVal Value As String)
            ' One text column with a compound name; its parts are neither validated nor split.
            SetValue("T469_MB_OKMP_MM", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property T470_NumberOfItems() As String
        Get
            Return Convert.ToString(GetValue("T470_NumberOfItems"))
        End Get
        Set(ByVal Value As String)
            ' Text, so " 10 " is stored as "10" and "010" keeps its leading zero, unlike the
            ' Integer NumberOfItems.
            SetValue("T470_NumberOfItems", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property TagElement() As String
        Get
            Return Convert.ToString(GetValue("TagElement"))
        End Get
        Set(ByVal Value As String)
            SetValue("TagElement", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property TagElementWeight() As String
        Get
            Return Convert.ToString(GetValue("TagElementWeight"))
        End Get
        Set(ByVal Value As String)
            ' Kept as text, so "12.50" is stored with its trailing zero, unlike the Double
            ' ElementWeight, which would hold 12.5.
            SetValue("TagElementWeight", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property TAGElementunit() As String

        Get
            ' The column literal is spelled "TAGElementunit"; the spelling passed to GetValue and
            ' SetValue is what matters, not the property name.
            Return Convert.ToString(GetValue("TAGElementunit"))
        End Get
        Set(ByVal Value As String)
            SetValue("TAGElementunit", Value.Trim.ToUpper)
        End Set


    End Property

    Public Property TagIsotope() As String
        Get
            Return Convert.ToString(GetValue("TagIsotope"))
        End Get
        Set(ByVal Value As String)
            SetValue("TagIsotope", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property TagIsotopeWeight() As String
        Get
            Return Convert.ToString(GetValue("TagIsotopeWeight"))
        End Get
        Set(ByVal Value As String)
            SetValue("TagIsotopeWeight", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property TagIsotopeunit() As String
        Get
            Return Convert.ToString(GetValue("TagIsotopeunit"))
        End Get
        Set(ByVal Value As String)
            ' Same text rule as TAGElementunit; a unit written as " g " is stored as "G".
            SetValue("TagIsotopeunit", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property Textfield() As String
        Get
            Return Convert.ToString(GetValue("Textfield"))
        End Get
        Set(ByVal Value As String)
            ' Free text is upper-cased as well, so mixed-case notes lose their original casing
            ' once stored.
            SetValue("Textfield", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property ToBatchNumber() As String
        Get
            Return Convert.ToString(GetValue("ToBatchNumber"))
        End Get
        Set(ByVal Value As String)
            SetValue("ToBatchNumber", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property ToMaterialType() As String
        Get
            Return Convert.ToString(GetValue("ToMaterialType"))
        End Get
        Set(ByVal Value As String)
            SetValue("ToMaterialType", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property ToElementWeight() As Base.NullableDouble
        Get
            ' Same null handling as ElementWeight but against its own column, so the source and
            ' destination weights can differ or be null independently.
            If GetValue("ToElementWeight") Is DBNull.Value Then Return New Base.NullableDouble(True)
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("ToElementWeight")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("ToElementWeight", DBNull.Value)

            Else
                SetValue("ToElementWeight", Value.Value)

            End If
        End Set
    End Property

    Public Property ToIsotopeWeight() As Base.NullableDouble
        Get
            If GetValue("ToIsotopeWeight") Is DBNull.Value Then Return New Base.NullableDouble(True)
            ' A stored integer 5 converts to the Double 5.0; DBNull yields a null NullableDouble.
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("ToIsotopeWeight")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("ToIsotopeWeight", DBNull.Value)

            Else
                SetValue("ToIsotopeWeight", Value.Value)

            End If
        End Set
    End Property

    Public Property InventoryChangeReport() As String
        Get
            Return Convert.ToString(GetValue("InventoryChangeReport"))
        End Get
        Set(ByVal Value As String)
            ' Stored as text; the column name is used exactly as written.
            SetValue("InventoryChangeReport", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property CC() As String
        Get
            Return Convert.ToString(GetValue("CC"))
        End Get
        Set(ByVal Value As String)
            ' Column "CC" is read and written as trimmed, upper-case text, like the other
            ' short-named string columns in this class.
            SetValue("CC", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property FAC() As String
        Get
            Return Convert.ToString(GetValue("FAC"))
        End Get
        Set(ByVal Value As String)
            SetValue("FAC", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property MBA() As String
        Get
            Return Convert.ToString(GetValue("MBA"))
        End Get
        Set(ByVal Value As String)
            SetValue("MBA", Value.Trim.ToUpper)
        End Set
    End Property


    Public Property RN() As Integer
        Get
            ' Column "RN" is read with Convert.ToInt32, so DBNull throws and a Double 7.5 rounds
            ' to 8.
            Return Convert.ToInt32(GetValue("RN"))
        End Get
        Set(ByVal value As Integer)
            SetValue("RN", value)
        End Set
    End Property

    Public Property RS() As String
        Get
            Return Convert.ToString(GetValue("RS"))
        End Get
        Set(ByVal Value As String)
            SetValue("RS", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property RepDate() As Date
        Get
            ' The read goes through Utility.EvalDateForNull and the write through
            ' Utility.TranslateToNull. This pair is the only place where the Date type and a
            ' stored null meet, so both accessors must use the matching helper.
            Return Utility.EvalDateForNull(GetValue("RepDate"))
        End Get
        Set(ByVal Value As Date)
            SetValue("RepDate", Utility.TranslateToNull(Value))
        End Set
    End Property

    Public Property hComment() As String
        Get
            Return Convert.ToString(GetValue("hComment"))
        End Get
        Set(ByVal Value As String)
            ' The comment text is upper-cased on write.
            SetValue("hComment", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property EncoderName() As String
        Get
            Return Convert.ToString(GetValue("EncoderName"))
        End Get
        Set(ByVal Value As String)
            SetValue("EncoderName", Value.Trim.ToUpper)
        End Set
    End Property


    Public Property StartDate() As Date
        Get
            ' Nothing here checks that StartDate falls on or before EndDate; each date is stored
            ' independently through the same null helpers.
            Return Utility.EvalDateForNull(GetValue("StartDate"))
        End Get
        Set(ByVal Value As Date)
            SetValue("StartDate", Utility.TranslateToNull(Value))
        End Set
    End Property

    Public Property EndDate() As Date
        Get
            Return Utility.EvalDateForNull(GetValue("EndDate"))
        End Get
        Set(ByVal Value As Date)
            SetValue("EndDate", Utility.TranslateToNull(Value))
        End Set
    End Property

    Public Property EN() As Integer
        Get
            ' Column "EN" follows the Integer rules of RN: no null fallback, and rounding to even
            ' applies for fractional values.
            Return Convert.ToInt32(GetValue("EN"))
        End Get
        Set(ByVal value As Integer)
            SetValue("EN", value)
        End Set
    End Property

    Public Property ES() As String
        Get
            Return Convert.ToString(GetValue("ES"))
        End Get
        Set(ByVal Value As String)
            ' Column "ES" is trimmed and upper-cased like any other code.
            SetValue("ES", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property SARId() As String
        Get
            Return Convert.ToString(GetValue("SARId"))
        End Get
        Set(ByVal Value As String)
            SetValue("SARId", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property CorrToRN() As Integer
        Get
            Return Convert.ToInt32(GetValue("CorrToRN"))
        End Get
        Set(ByVal value As Integer)
            ' The correction target numbers are plain Integers with no link to RN or EN; the
            ' setter stores them without checking that a matching record exists.
            SetValue("CorrToRN", value)
        End Set
    End Property

    Public Property CorrToEN() As Integer
        Get
            Return Convert.ToInt32(GetValue("CorrToEN"))
        End Get
        Set(ByVal value As Integer)
            SetValue("CorrToEN", value)
        End Set
    End Property

    Public Property CorrToSAR() As String
        Get
            Return Convert.ToString(GetValue("CorrToSAR"))
        End Get
        Set(ByVal Value As String)
            ' Text, trimmed and upper-cased; not compared with SARId.
            SetValue("CorrToSAR", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property CorrectionPrincipleCodeType() As String
        Get
            Return Convert.ToString(GetValue("CorrectionPrincipleCodeType"))
        End Get
        Set(ByVal Value As String)
            SetValue("CorrectionPrincipleCodeType", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property ICRInventoryChangeCodeType() As String
        Get
            Return Convert.ToString(GetValue("ICRInventoryChangeCodeType"))
        End Get
        Set(ByVal Value As String)
            SetValue("ICRInventoryChangeCodeType", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property EventDate() As Date
        Get
            ' Same helper pair as RepDate; EventDate and AccDate are stored separately and may
            ' differ.
            Return Utility.EvalDateForNull(GetValue("EventDate"))
        End Get
        Set(ByVal Value As Date)
            SetValue("EventDate", Utility.TranslateToNull(Value))
        End Set
    End Property

    Public Property AccDate() As Date
        Get
            Return Utility.EvalDateForNull(GetValue("AccDate"))
        End Get
        Set(ByVal Value As Date)
            SetValue("AccDate", Utility.TranslateToNull(Value))
        End Set
    End Property

    Public Property FromCC() As String
        Get
            Return Convert.ToString(GetValue("FromCC"))
        End Get
        Set(ByVal Value As String)
            ' The from-side and to-side codes each have their own column; nothing checks that From
            ' and To differ.
            SetValue("FromCC", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property FromFAC() As String
        Get
            Return Convert.ToString(GetValue("FromFAC"))
        End Get
        Set(ByVal Value As String)
            SetValue("FromFAC", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property FromMBA() As String
        Get
            Return Convert.ToString(GetValue("FromMBA"))
        End Get
        Set(ByVal Value As String)
            SetValue("FromMBA", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property ToCC() As String
        Get
            Return Convert.ToString(GetValue("ToCC"))
        End Get
        Set(ByVal Value As String)
            SetValue("ToCC", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property ToFAC() As String
        Get
            Return Convert.ToString(GetValue("ToFAC"))
        End Get
        Set(ByVal Value As String)
            SetValue("ToFAC", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property ToMBA() As String
        Get
            Return Convert.ToString(GetValue("ToMBA"))
        End Get
        Set(ByVal Value As String)
            SetValue("ToMBA", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property KMP() As String
        Get
            Return Convert.ToString(GetValue("KMP"))
        End Get
        Set(ByVal Value As String)
            ' Column "KMP" is separate from KeyMeasurementPoint and MeasKMP; values are not
            ' synchronised.
            SetValue("KMP", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property Batch() As String
        Get
            Return Convert.ToString(GetValue("Batch"))
        End Get
        Set(ByVal Value As String)
            SetValue("Batch", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property ContainerID() As String
        Get
            Return Convert.ToString(GetValue("ContainerID"))
        End Get
        Set(ByVal Value As String)
            ' A container identifier such as " c-01 " is stored as "C-01".
            SetValue("ContainerID", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property ShipperBN() As String
        Get
            Return Convert.ToString(GetValue("ShipperBN"))
        End Get
        Set(ByVal Value As String)
            SetValue("ShipperBN", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property NumItems() As Integer
        Get
            ' A second Integer item count, separate from NumberOfItems; it throws on DBNull like
            ' the other Integer getters.
            Return Convert.ToInt32(GetValue("NumItems"))
        End Get
        Set(ByVal value As Integer)
            SetValue("NumItems", value)
        End Set
    End Property

    Public Property MDC() As String
        Get
            Return Convert.ToString(GetValue("MDC"))
        End Get
        Set(ByVal Value As String)
            SetValue("MDC", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property OpMDC() As String
        Get
            Return Convert.ToString(GetValue("OpMDC"))
        End Get
        Set(ByVal Value As String)
            SetValue("OpMDC", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property OpMDText() As String
        Get
            Return Convert.ToString(GetValue("OpMDText"))
        End Get
        Set(ByVal Value As String)
            ' Descriptive text is upper-cased on write, as with Comment and Textfield.
            SetValue("OpMDText", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property MeasBasis() As String
        Get
            Return Convert.ToString(GetValue("MeasBasis"))
        End Get
        Set(ByVal Value As String)
            SetValue("MeasBasis", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property MeasKMP() As String
        Get
            Return Convert.ToString(GetValue("MeasKMP"))
        End Get
        Set(ByVal Value As String)
            SetValue("MeasKMP", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property MeasMethod() As String
        Get
            Return Convert.ToString(GetValue("MeasMethod"))
        End Get
        Set(ByVal Value As String)
            SetValue("MeasMethod", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property Burnup() As Base.NullableDouble
        Get
            If GetValue("Burnup") Is DBNull.Value Then Return New Base.NullableDouble(True)
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("Burnup")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("Burnup", DBNull.Value)

            Else
                SetValue("Burnup", Value.Value)

            End If
        End Set
    End Property

    Public Property Comment() As String
        Get
            Return Convert.ToString(GetValue("Comment"))
        End Get
        Set(ByVal Value As String)
            ' Only outer white space is removed; line breaks inside the comment stay in place.
            SetValue("Comment", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property E() As Base.NullableDouble
        Get
            ' Column "E" follows the NullableDouble pattern: a stored 3.2 reads as 3.2, and DBNull
            ' reads as a null instance.
            If GetValue("E") Is DBNull.Value Then Return New Base.NullableDouble(True)
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("E")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("E", DBNull.Value)

            Else
                SetValue("E", Value.Value)

            End If
        End Set
    End Property

    Public Property U() As Base.NullableDouble
        Get
            If GetValue("U") Is DBNull.Value Then Return New Base.NullableDouble(True)
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("U")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                ' Writing a null NullableDouble to column "U" stores DBNull.Value; writing 0
                ' stores 0.
                SetValue("U", DBNull.Value)

            Else
                SetValue("U", Value.Value)

            End If
        End Set
    End Property


    Public Property N() As Base.NullableDouble
        Get
            If GetValue("N") Is DBNull.Value Then Return New Base.NullableDouble(True)
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("N")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("N", DBNull.Value)

            Else
                SetValue("N", Value.Value)

            End If
        End Set
    End Property

    Public Property D() As Base.NullableDouble
        Get
            If GetValue("D") Is DBNull.Value Then Return New Base.NullableDouble(True)
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("D")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("D", DBNull.Value)

            Else
                SetValue("D", Value.Value)

            End If
        End Set
    End Property

    Public Property U233() As Base.NullableDouble
        Get
            If GetValue("U233") Is DBNull.Value Then Return New Base.NullableDouble(True)
            ' U233 through U238 each map to their own column with the same null round-trip; there
            ' is no check that their values add up to any total.
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("U233")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("U233", DBNull.Value)

            Else
                SetValue("U233", Value.Value)

            End If
        End Set
    End Property

    Public Property U234() As Base.NullableDouble
        Get
            If GetValue("U234") Is DBNull.Value Then Return New Base.NullableDouble(True)
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("U234")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("U234", DBNull.Value)

            Else
                SetValue("U234", Value.Value)

            End If
        End Set
    End Property

    Public Property U235() As Base.NullableDouble
        Get
            If GetValue("U235") Is DBNull.Value Then Return New Base.NullableDouble(True)
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("U235")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("U235", DBNull.Value)

            Else
                SetValue("U235", Value.Value)

            End If
        End Set
    End Property

    Public Property U236() As Base.NullableDouble
        Get
            If GetValue("U236") Is DBNull.Value Then Return New Base.NullableDouble(True)
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("U236")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("U236", DBNull.Value)

            Else
                SetValue("U236", Value.Value)

            End If
        End Set
    End Property

    Public Property U238() As Base.NullableDouble
        Get
            If GetValue("U238") Is DBNull.Value Then Return New Base.NullableDouble(True)
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("U238")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("U238", DBNull.Value)

            Else
                SetValue("U238", Value.Value)

            End If
        End Set
    End Property

    Public Property UF() As Base.NullableDouble
        Get
            If GetValue("UF") Is DBNull.Value Then Return New Base.NullableDouble(True)
            ' No range or sign check; a negative value is stored as given.
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("UF")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("UF", DBNull.Value)

            Else
                SetValue("UF", Value.Value)

            End If
        End Set
    End Property

    Public Property NF() As Base.NullableDouble
        Get
            If GetValue("NF") Is DBNull.Value Then Return New Base.NullableDouble(True)
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("NF")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("NF", DBNull.Value)

            Else
                SetValue("NF", Value.Value)

            End If
        End Set
    End Property

    Public Property DF() As Base.NullableDouble
        Get
            If GetValue("DF") Is DBNull.Value Then Return New Base.NullableDouble(True)
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("DF")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("DF", DBNull.Value)

            Else
                SetValue("DF", Value.Value)

            End If
        End Set
    End Property

    Public Property P() As Base.NullableDouble
        Get
            If GetValue("P") Is DBNull.Value Then Return New Base.NullableDouble(True)
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("P")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("P", DBNull.Value)

            Else
                SetValue("P", Value.Value)

            End If
        End Set
    End Property

    Public Property Pu238() As Base.NullableDouble
        Get
            If GetValue("Pu238") Is DBNull.Value Then Return New Base.NullableDouble(True)
            ' Pu238 through Pu242 repeat the NullableDouble pattern, each against its own column
            ' name.
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("Pu238")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("Pu238", DBNull.Value)

            Else
                SetValue("Pu238", Value.Value)

            End If
        End Set
    End Property

    Public Property Pu239() As Base.NullableDouble
        Get
            If GetValue("Pu239") Is DBNull.Value Then Return New Base.NullableDouble(True)
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("Pu239")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("Pu239", DBNull.Value)

            Else
                SetValue("Pu239", Value.Value)

            End If
        End Set
    End Property

    Public Property Pu240() As Base.NullableDouble
        Get
            If GetValue("Pu240") Is DBNull.Value Then Return New Base.NullableDouble(True)
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("Pu240")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("Pu240", DBNull.Value)

            Else
                SetValue("Pu240", Value.Value)

            End If
        End Set
    End Property

    Public Property Pu241() As Base.NullableDouble
        Get
            If GetValue("Pu241") Is DBNull.Value Then Return New Base.NullableDouble(True)
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("Pu241")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("Pu241", DBNull.Value)

            Else
                SetValue("Pu241", Value.Value)

            End If
        End Set
    End Property

    Public Property Pu242() As Base.NullableDouble
        Get
            If GetValue("Pu242") Is DBNull.Value Then Return New Base.NullableDouble(True)
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("Pu242")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("Pu242", DBNull.Value)

            Else
                SetValue("Pu242", Value.Value)

            End If
        End Set
    End Property

    Public Property PF() As Base.NullableDouble
        Get
            If GetValue("PF") Is DBNull.Value Then Return New Base.NullableDouble(True)
            ' Column "PF" uses the same read and write rules as UF, NF and DF, each stored
            ' independently.
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("PF")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("PF", DBNull.Value)

            Else
                SetValue("PF", Value.Value)

            End If
        End Set
    End Property

    Public Property T() As Base.NullableDouble
        Get
            ' Column "T" is read twice per get with no caching; a DBNull on the first read returns
            ' null before the conversion is reached.
            If GetValue("T") Is DBNull.Value Then Return New Base.NullableDouble(True)
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("T")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("T", DBNull.Value)

            Else
                SetValue("T", Value.Value)

            End If
        End Set
    End Property

    Public Property W() As Base.NullableDouble
        Get
            If GetValue("W") Is DBNull.Value Then Return New Base.NullableDouble(True)
            Return New Base.NullableDouble(Convert.ToDouble(GetValue("W")))
        End Get
        Set(ByVal Value As Base.NullableDouble)
            If Value.IsNull Then
                SetValue("W", DBNull.Value)

            Else
                ' Stores the raw Double for column "W"; a null NullableDouble becomes DBNull.Value
                ' instead.
                SetValue("W", Value.Value)

            End If
        End Set
    End Property

#End Region

#End Region

End Class

End Namespace
