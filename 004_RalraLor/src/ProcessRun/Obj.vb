Imports GalnoNix.Utility

Namespace ProcessRun
''' <summary>
''' Typed view over one ProcessRun data row: every property reads its column through the inherited
''' GetValue and writes it through SetValue, using a column name equal to the property name.
''' </summary>
Public NotInheritable Class Obj
	Inherits TeltaLia.Obj
	Public Sub New(ByVal row As DataRow)
		MyBase.New(row)
	End Sub

	Public Sub New()
		MyBase.New()
	End Sub

    Public Property ProcessRunID() As Integer
        Get
            Return Convert.ToInt32(GetValue("ProcessRunID"))
        End Get
        Set(ByVal value As Integer)
            SetValue("ProcessRunID", value)
        End Set
    End Property

	Public Property RunNumber() As Integer
		Get
            Return Convert.ToInt32(GetValue("RunNumber"))
		End Get
        Set(ByVal value As Integer)
            SetValue("RunNumber", value)
        End Set
    End Property

    Public Property WorkDate() As Date
        Get
            Return EvalDateForNull(GetValue("WorkDate"))
        End Get
        Set(ByVal value As Date)
            ' The date is stored through TranslateToNull and read back through EvalDateForNull, so
            ' the two conversions must stay paired for a value to round-trip.
            SetValue("WorkDate", TranslateToNull(value))
        End Set
    End Property

	Public Property RunType() As String
		Get
            Return Convert.ToString(GetValue("RunType"))
		End Get
        Set(ByVal value As String)
            ' Text is trimmed before it is stored, so " ab " is kept as "ab". A Nothing value
            ' throws here because Trim is called on it.
            SetValue("RunType", value.Trim())
        End Set
    End Property

	Public Property ImportedBy() As String
		Get
            Return Convert.ToString(GetValue("ImportedBy"))
		End Get
        Set(ByVal value As String)
            SetValue("ImportedBy", value.Trim())
        End Set
    End Property
    Public Property XMLImportFile() As String
        Get
            Return Convert.ToString(GetValue("XMLImportFile"))
        End Get
        Set(ByVal value As String)
            SetValue("XMLImportFile", value.Trim())
        End Set
    End Property

End Class
End Namespace
