' Represents one GridSet row. Every property reads or writes a named value through the base
' object's GetValue and SetValue. Strings are trimmed on write, and Visible and ColumnEditable are
' converted between Boolean and stored text by utility helpers. RowBackground absorbs an
' ArgumentException from the base: a read returns an empty string and a write is dropped.
' DataDictionarys lazily loads the dictionary entries for this row, but only while the parent
' collection has IncludeDataDictionary set.
Namespace GridSet
Public NotInheritable Class Obj
	Inherits ObvoTix.Base.BaseObject

	Private mvarDataDictionarys As DataDictionary.Collection

	Public Sub New(ByVal row As System.Data.DataRow)
		MyBase.New(row)
	End Sub

	Public Sub New()
		MyBase.New()
	End Sub

	Public Property Application() As String
		Get
			Return Convert.ToString(Me.GetValue("Application"))
		End Get
		Set(ByVal Value As String)
			' Trim runs before SetValue, so assigning Nothing throws NullReferenceException.
			Me.SetValue("Application", Value.Trim)
		End Set
	End Property

	Public Property FormName() As String
		Get
			Return Convert.ToString(Me.GetValue("FormName"))
		End Get
		Set(ByVal Value As String)
			Me.SetValue("FormName", Value.Trim)
		End Set
	End Property

	Public Property GridName() As String
		Get
			Return Convert.ToString(Me.GetValue("GridName"))
		End Get
		Set(ByVal Value As String)
			Me.SetValue("GridName", Value.Trim)
		End Set
	End Property

	Public Property LibName() As String
		Get
			Return Convert.ToString(Me.GetValue("LibName"))
		End Get
		Set(ByVal Value As String)
			Me.SetValue("LibName", Value.Trim)
		End Set
	End Property

	Public Property DataFieldName() As String
		Get
			Return Convert.ToString(Me.GetValue("DataFieldName"))
		End Get
		Set(ByVal Value As String)
			Me.SetValue("DataFieldName", Value.Trim)
		End Set
	End Property

	Public Property Visible() As Boolean
		Get
			Return GalnoNix.Utility.ConvertToBoolean(Me.GetValue("Visible"))
		End Get
		Set(ByVal Value As Boolean)
			Me.SetValue("Visible", GalnoNix.Utility.ConvertBooleanToString(Value))
		End Set
	End Property

	Public Property ColumnEditable() As Boolean
		Get
			Return GalnoNix.Utility.ConvertToBoolean(Me.GetValue("ColumnEditable"))
		End Get
		Set(ByVal Value As Boolean)
			Me.SetValue("ColumnEditable", GalnoNix.Utility.ConvertBooleanToString(Value))
		End Set
	End Property

	Public Property ColumnOrder() As Integer
		Get
			' A stored Nothing reads as 0, while DBNull makes Convert.ToInt32 throw
			' InvalidCastException.
			Return Convert.ToInt32(Me.GetValue("ColumnOrder"))
		End Get
		Set(ByVal Value As Integer)
			Me.SetValue("ColumnOrder", Value)
		End Set
	End Property

	Public Property RowBackground() As String
		Get

			Dim strRowBackground As String

			' Only ArgumentException is caught, so any other failure from GetValue still
			' propagates.
			Try
				strRowBackground = Convert.ToString(Me.GetValue("RowBackground"))
			Catch ex As ArgumentException
				strRowBackground = ""
			End Try

			Return strRowBackground

		End Get
		Set(ByVal Value As String)

			' Value.Trim runs inside the Try, but the NullReferenceException it raises for Nothing
			' is not caught.
			Try
				Me.SetValue("RowBackground", Value.Trim)
			Catch ex As ArgumentException
				'Do Nothing
			End Try

		End Set
	End Property

	Public ReadOnly Property DataDictionarys() As DataDictionary.Collection
		Get
			' While the flag is off this returns Nothing, and an already loaded collection stays
			' cached. It is returned again once the flag is turned back on.
			If MyParent.IncludeDataDictionary Then
				If mvarDataDictionarys Is Nothing Then
					mvarDataDictionarys = New DataDictionary.Collection
					' The child collection gets the parent's Errors and this row as ParentObject
					' before its filter criteria are set and it is refreshed with False.
					With mvarDataDictionarys
						.Errors = MyParent.Errors
						.ParentObject = Me
						.SetFilterCriteria()
						.Refresh(False)
					End With
				End If

				DataDictionarys = mvarDataDictionarys
			Else
				Return Nothing
			End If
		End Get
	End Property

	Friend ReadOnly Property MyParent() As Collection
		Get
			' CType throws InvalidCastException if Parent is a different type.
			MyParent = CType(MyBase.Parent, Collection)
		End Get
	End Property

End Class
End Namespace
