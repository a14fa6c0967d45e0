Imports GalnoNix

Namespace IAEA288Data
''' <summary>
''' Transaction line of the 288 report. It adds dates, line counts, exclusion period and note links
''' to the material fields inherited from Material.Obj.
''' </summary>
Public Class Obj

    Inherits NS_IAEA.IAEA.Material.Obj

    ''' <summary>
    ''' Filled on the first read of ConciseNotes and then kept for the life of this object. Later
    ''' changes to the parent data set are not picked up unless this field is reset.
    ''' </summary>
    Private mvarConciseNotes As NS_IAEA.IAEA.ConciseNotes288Data.Collection

    '''	<summary>
    ''' Stores Value for Static Variables
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub
    '''	<summary>
    ''' Empty constructor for LSNameValueCollection
    '''	</summary>
    ''' <remarks>
    ''' Added for the LSNameValueCollection
    ''' </remarks>
    Public Sub New()
        MyBase.New()
    End Sub
    '''	<summary>
    ''' Property for ActivityDate
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [ActivityDate]() As DateTime
        Get
            ' Reads go through EvalDateForNull and writes through TranslateToNull. Change both
            ' together so a null column round-trips the same way.
            Return Utility.EvalDateForNull(MyBase.GetValue("ActivityDate"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetValue("ActivityDate", Utility.TranslateToNull(Value))
        End Set
    End Property
    '''	<summary>
    ''' Property for CaptureDate
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [CaptureDate]() As DateTime
        Get
            Return Utility.EvalDateForNull(MyBase.GetValue("CaptureDate"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetValue("CaptureDate", Utility.TranslateToNull(Value))
        End Set
    End Property
    '''	<summary>
    ''' Property for NumberOfLines
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [NumberOfLines]() As Integer
        Get
            ' Convert.ToInt32 returns 0 for Nothing but throws InvalidCastException if GetValue
            ' returns DBNull.Value.
            Return Convert.ToInt32(MyBase.GetValue("NumberOfLines"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetValue("NumberOfLines", value)
        End Set
    End Property
    '''	<summary>
    ''' Property for ConciseNoteFlag
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [ConciseNoteFlag]() As String
        Get
            Return Convert.ToString(MyBase.GetValue("ConciseNoteFlag"))
        End Get
        Set(ByVal value As String)
            ' Stored trimmed and upper-cased, e.g. " y " becomes "Y". A Nothing value throws
            ' NullReferenceException.
            MyBase.SetValue("ConciseNoteFlag", value.Trim.ToUpper)
        End Set
    End Property
    '''	<summary>
    ''' Property for ExclusionProcessPeriod
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [ExclusionProcessPeriod]() As Integer
        Get
            ' CInt throws InvalidCastException on DBNull.Value, like Convert.ToInt32.
            Return CInt(MyBase.GetValue("ExclusionProcessPeriod"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetValue("ExclusionProcessPeriod", value)
        End Set
    End Property
    '''	<summary>
    ''' Property for MyParent
    '''	</summary>
    '''	<remarks>
    ''' An overloaded Parent property to strongly type the return
    '''	</remarks>
    Public ReadOnly Property MyParent() As Collection
        Get
            ' Throws InvalidCastException when the parent is a collection of another type. Returns
            ' Nothing when there is no parent.
            Return CType(MyBase.Parent, Collection)
        End Get
    End Property
    '''	<summary>
    ''' Property for the child collection ConciseNotes
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public ReadOnly Property ConciseNotes() As ConciseNotes288Data.Collection
        Get
            If mvarConciseNotes Is Nothing Then
                mvarConciseNotes = New NS_IAEA.IAEA.ConciseNotes288Data.Collection
                With mvarConciseNotes
                    ' MyParent must not be Nothing here, or this line throws
                    ' NullReferenceException.
                    .Errors = MyParent.Errors
                    ' Must come before SetFilterCriteria. The notes collection's ParentCriteria
                    ' falls back to the base criteria while ParentObject is Nothing.
                    .ParentObject = Me
                    ' Notes are read from the parent collection's data set.
                    .AssignDataSet(MyParent.Data)
                    .SetFilterCriteria()
                    .Refresh(False)
                End With
            End If
            Return mvarConciseNotes
        End Get
    End Property
    '''	<summary>
    ''' Property for RefReportNumber
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [RefReportNumber]() As Integer
        Get
            Return Convert.ToInt32(MyBase.GetValue("RefReportNumber"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetValue("RefReportNumber", value)
        End Set
    End Property
    '''	<summary>
    ''' Property for RefLineNumber
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [RefLineNumber]() As Integer
        Get
            ' Same Convert.ToInt32 rule as NumberOfLines.
            Return Convert.ToInt32(MyBase.GetValue("RefLineNumber"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetValue("RefLineNumber", value)
        End Set
    End Property

End Class
End Namespace
