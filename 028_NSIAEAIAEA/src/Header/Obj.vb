' Abstract record type whose twenty typed properties read and write named fields through the
' inherited GetValue and SetValue, converting between stored objects and .NET types on the way. An
' instance either wraps an existing DataRow or starts empty through the parameterless constructor.
' The field names used here are the same strings the header collection registers in its property
' mappings, so renaming one side without the other breaks the link. Strings are normalised on
' write, integers are read with Convert or CInt, VersionID carries a nullable wrapper, and both
' dates go through helper conversions.
Imports GalnoNix.Utility
Imports ObvoTix.Base
Imports CyviLio.Exceptions
Imports NS_Base.NSBase

Namespace Header

    Public MustInherit Class Obj : Inherits NSBaseObject

        ''' <summary>
        ''' Wraps an existing DataRow by passing it unchanged to the base constructor. With no
        ''' access modifier, this constructor is Public.
        ''' </summary>
        Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        ''' <summary>
        ''' Constructor for a new object
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub


        ''' <summary>
        ''' Integer fields other than VersionID have no null path. Convert.ToInt32 throws
        ''' InvalidCastException when the field holds DBNull, so such a read fails instead of
        ''' yielding zero.
        ''' </summary>
        Public Property SeriesID() As Integer
            Get
                Return Convert.ToInt32(GetValue("SeriesID"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("SeriesID", Value)
            End Set
        End Property

        ''' <summary>
        ''' This is the only nullable integer here. A DBNull field comes back as
        ''' NullableInt32(True), and a value whose IsNull is set is written back as DBNull, so a
        ''' missing version round-trips without passing through Convert.
        ''' </summary>
        Public Property VersionID() As NullableInt32
            Get
                If GetValue("VersionID") Is DBNull.Value Then
                    Return New NullableInt32(True)
                Else
                    Return New NullableInt32(Convert.ToInt32(GetValue("VersionID")))
                End If
            End Get
            Set(ByVal Value As NullableInt32)
                ' IsNull is checked before Value is read, so the setter never touches Value on a
                ' null wrapper.
                If Value.IsNull Then
                    SetValue("VersionID", DBNull.Value)
                Else
                    SetValue("VersionID", Value.Value)
                End If
            End Set
        End Property

        Public Property IAEAVersionID() As Integer
            Get
                Return Convert.ToInt32(GetValue("IAEAVersionID"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("IAEAVersionID", Value)
            End Set
        End Property

        ''' <summary>
        ''' Every string setter trims and upper-cases before storing, so " ab12 " is saved as
        ''' "AB12". ToUpper uses the current culture, and a Nothing value throws
        ''' NullReferenceException at Trim. Reads use Convert.ToString, which gives an empty string
        ''' for DBNull.
        ''' </summary>
        Public Property RIS() As String
            Get
                Return Convert.ToString(GetValue("RIS"))
            End Get
            Set(ByVal Value As String)
                SetValue("RIS", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property ReportNumber() As Integer
            Get
                Return Convert.ToInt32(GetValue("ReportNumber"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("ReportNumber", Value)
            End Set
        End Property

        Public Property ShipperRIS() As String
            Get
                Return Convert.ToString(GetValue("ShipperRIS"))
            End Get
            Set(ByVal Value As String)
                SetValue("ShipperRIS", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property ReceiverRIS() As String
            Get
                Return Convert.ToString(GetValue("ReceiverRIS"))
            End Get
            Set(ByVal Value As String)
                SetValue("ReceiverRIS", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property TransferNumber() As String
            Get
                Return Convert.ToString(GetValue("TransferNumber"))
            End Get
            Set(ByVal Value As String)
                SetValue("TransferNumber", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property CorrectionNumber() As String
            Get
                Return Convert.ToString(GetValue("CorrectionNumber"))
            End Get
            Set(ByVal Value As String)
                SetValue("CorrectionNumber", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property ProcessCode() As String
            Get
                Return Convert.ToString(GetValue("ProcessCode"))
            End Get
            Set(ByVal Value As String)
                SetValue("ProcessCode", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property ActionCode() As String
            Get
                Return Convert.ToString(GetValue("ActionCode"))
            End Get
            Set(ByVal Value As String)
                SetValue("ActionCode", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property IAEACorrectionNumber() As String
            Get
                Return Convert.ToString(GetValue("IAEACorrectionNumber"))
            End Get
            Set(ByVal Value As String)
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

        ''' <summary>
        ''' Date conversion in both directions is left to EvalDateForNull and TranslateToNull rather
        ''' than Convert, and CaptureDate uses the same pair.
        ''' </summary>
        Public Property ActivityDate() As Date
            Get
                Return EvalDateForNull(GetValue("ActivityDate"))
            End Get
            Set(ByVal Value As Date)
                SetValue("ActivityDate", TranslateToNull([Value]))
            End Set
        End Property

        Public Property CaptureDate() As Date
            Get
                Return EvalDateForNull(GetValue("CaptureDate"))
            End Get
            Set(ByVal Value As Date)
                SetValue("CaptureDate", TranslateToNull([Value]))
            End Set
        End Property

        Public Property GeneratedData() As String
            Get
                Return Convert.ToString(GetValue("GeneratedData"))
            End Get
            Set(ByVal Value As String)
                SetValue("GeneratedData", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property NumberOfLines() As Integer
            Get
                Return Convert.ToInt32(GetValue("NumberOfLines"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("NumberOfLines", Value)
            End Set
        End Property

        Public Property ProcessPeriod() As Integer
            Get
                Return Convert.ToInt32(GetValue("ProcessPeriod"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("ProcessPeriod", Value)
            End Set
        End Property

        Public Property ConciseNoteFlag() As String
            Get
                Return Convert.ToString(GetValue("ConciseNoteFlag"))
            End Get
            Set(ByVal Value As String)
                SetValue("ConciseNoteFlag", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property ExclusionProcessPeriod() As Integer
            Get
                ' CInt applies Visual Basic conversion rules instead of Convert.ToInt32. For a
                ' numeric stored value both round half to even, so 2.5 reads as 2, and DBNull
                ' still throws InvalidCastException.
                Return CInt(GetValue("ExclusionProcessPeriod"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("ExclusionProcessPeriod", Value)
            End Set
        End Property

    End Class

End Namespace
