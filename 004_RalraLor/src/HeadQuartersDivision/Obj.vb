' Wraps one row of headquarters division data in typed properties. Each getter converts the stored
' column value with CInt or CStr. Each string setter trims and upper-cases its value before
' storing it, so values written through this class compare the same whatever their case or
' padding. Storage is left to the base GetValue and SetValue, and the DataRow constructor passes
' its row straight to the base.
Namespace HeadQuartersDivision
    Public NotInheritable Class Obj
        Inherits TeltaLia.Obj

#Region "Constructors"

        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        ''' <summary>
        ''' Builds an object with no source row, leaving its starting state to the base default
        ''' constructor.
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

#Region "Properties"

#Region "From AuthorityReference table"

        ''' <summary>
        ''' Integer columns are stored exactly as given; only the string setters below normalise
        ''' their input.
        ''' </summary>
        Public Property FiscalYear() As Integer
            Get
                Return CInt(GetValue("FiscalYear"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("FiscalYear", Value)
            End Set
        End Property

        Public Property Division() As String
            Get
                Return CStr(GetValue("Division"))
            End Get
            Set(ByVal Value As String)
                ' Trim runs on the incoming value, so assigning Nothing raises a
                ' NullReferenceException; " north " is stored as "NORTH".
                SetValue("Division", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property Name() As String
            Get
                Return CStr(GetValue("Name"))
            End Get
            Set(ByVal Value As String)
                SetValue("Name", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property ShortName() As String
            Get
                Return CStr(GetValue("ShortName"))
            End Get
            Set(ByVal Value As String)
                SetValue("ShortName", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property StartPosition() As Integer
            Get
                Return CInt(GetValue("StartPosition"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("StartPosition", Value)
            End Set
        End Property

        Public Property KeyLength() As Integer
            Get
                Return CInt(GetValue("KeyLength"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("KeyLength", Value)
            End Set
        End Property

        ''' <summary>
        ''' KeyValue goes through the same trim and upper-case step as the other text columns, so "
        ''' ab12" is stored as "AB12".
        ''' </summary>
        Public Property KeyValue() As String
            Get
                Return CStr(GetValue("KeyValue"))
            End Get
            Set(ByVal Value As String)
                SetValue("KeyValue", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property SortOrder() As String
            Get
                Return CStr(GetValue("SortOrder"))
            End Get
            Set(ByVal Value As String)
                SetValue("SortOrder", Value.Trim.ToUpper)
            End Set
        End Property

#End Region

#Region "From HeadQuartersDivision table"

        ''' <summary>
        ''' This column comes from a different table than the properties above, but it is read and
        ''' written the same way through the base storage.
        ''' </summary>
        Public Property HeadquarterRis() As String
            Get
                Return CStr(GetValue("HeadquarterRis"))
            End Get
            Set(ByVal Value As String)
                SetValue("HeadquarterRis", Value.Trim.ToUpper)
            End Set
        End Property

#End Region

#Region "From DivRis table"

        Public ReadOnly Property HeadquarterRisList() As StaticData.Collection
            Get
                ' Nothing is cached here: each read asks the parent's ReferenceLookup for the
                ' static data list keyed by this exact category text, so the key must match it
                ' character for character.
                Return MyParent.ReferenceLookup.StaticDataList("HEADQUARTERS DIVISION RIS")
            End Get
        End Property

#End Region

#End Region



    End Class
End Namespace
