' Holds grid-set rows, each describing one column of a named grid on a form in an application,
' tied to a library and data field, with visibility, editability, order and row background.
' Setting IncludeDataDictionary before loading makes the collection load the "DataDictionary"
' table together with "GridSet". Each grid set can then build a child dictionary collection that
' takes its rows from that shared dataset, filtered to its own library and field. Separately, the
' collection's DataDictionary property loads a full dictionary that has no parent.
Imports ObvoTix
Imports ObvoTix.Base
Imports GalnoNix
Imports BriraRel.DataDictionary
Imports ZenriTec

Namespace GridSet
    Public NotInheritable Class Collection
        Inherits BaseCollection

        Public Sub New()

            MyBase.New()

        End Sub

        Public Sub New(ByVal gridConnection As ZenriTec.IBusinessLogic)

            MyBase.New(gridConnection)

        End Sub

        ''' <summary>
        ''' Cached full dictionary, created and refreshed only on the first read.
        ''' </summary>
        Private mvarDataDictionary As DataDictionary.Collection

        ''' <summary>
        ''' Has no ParentObject, so it uses the base Table and criteria, not the grid set's dataset.
        ''' It shares this collection's Errors.
        ''' </summary>
        Public ReadOnly Property DataDictionary() As DataDictionary.Collection
            Get
                If (mvarDataDictionary Is Nothing) Then
                    mvarDataDictionary = New DataDictionary.Collection
                    With mvarDataDictionary
                        .Errors = Errors
                        .Refresh()
                    End With
                End If
                Return mvarDataDictionary
            End Get
        End Property

        ''' <summary>
        ''' False by default. It decides both which tables load and whether DataDictionarys returns
        ''' anything.
        ''' </summary>
        Private mvarIncludeDataDictionary As Boolean

        Public Property IncludeDataDictionary() As Boolean
            Get
                Return mvarIncludeDataDictionary
            End Get
            Set
                mvarIncludeDataDictionary = Value
            End Set
        End Property

        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As GridSet.Obj
            Get
                Return CType(BaseItem(index), GridSet.Obj)
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "GridSet"
            End Get
        End Property

        ''' <summary>
        ''' Lists both tables when IncludeDataDictionary is set, which lets child dictionary
        ''' collections find their table in this collection's dataset.
        ''' </summary>
        Public Overrides ReadOnly Property TableNames() As String
            Get
                If (IncludeDataDictionary) Then
                    Return "GridSet, DataDictionary"
                Else
                    Return TableName
                End If
            End Get
        End Property

        Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
            Add(New Obj(row))
        End Sub

        ''' <summary>
        ''' Takes the last item, at Count - 1, to be the new default entry. It sets that item
        ''' editable with order 0.
        ''' </summary>
        Public Overrides Sub AddDefault()
            MyBase.AddDefault()
            With Item(Count - 1)
                .ColumnEditable = True
                .ColumnOrder = 0
            End With
        End Sub

        ''' <summary>
        ''' After the base step, appends a blank grid set with no row.
        ''' </summary>
        Public Overrides Sub AddNullEntry()
            MyBase.AddNullEntry()
            Add(New Obj)
        End Sub

        ''' <summary>
        ''' The property name ColumnEditable maps to the Editable column, and LibName maps to
        ''' LibraryName. The other names match their columns.
        ''' </summary>
        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With PropertyMappings
                .Add("Application", "Application")
                .Add("FormName", "FormName")
                .Add("GridName", "GridName")
                .Add("LibName", "LibraryName")
                .Add("DataFieldName", "DataFieldName")
                .Add("Visible", "Visible")
                .Add("ColumnEditable", "Editable")
                .Add("ColumnOrder", "ColumnOrder")
                .Add("RowBackground", "RowBackground")
            End With
        End Sub
    End Class

    Public NotInheritable Class Obj

        Inherits BaseObject

        Public Sub New(ByVal row As System.Data.DataRow)

            MyBase.New(row)

        End Sub

        Public Sub New()
            MyBase.New()

        End Sub


        Public Property Application() As String
            Get
                Return Convert.ToString(GetValue("Application"))
            End Get
            Set(ByVal Value As String)
                SetValue("Application", Value.Trim)
            End Set
        End Property

        Public Property FormName() As String
            Get
                Return Convert.ToString(GetValue("FormName"))
            End Get
            Set(ByVal Value As String)
                SetValue("FormName", Value.Trim)
            End Set
        End Property

        Public Property GridName() As String
            Get
                Return Convert.ToString(GetValue("GridName"))
            End Get
            Set(ByVal Value As String)
                SetValue("GridName", Value.Trim)
            End Set
        End Property

        Public Property LibName() As String
            Get
                Return Convert.ToString(GetValue("LibName"))
            End Get
            Set(ByVal Value As String)
                SetValue("LibName", Value.Trim)
            End Set
        End Property

        Public Property DataFieldName() As String
            Get
                Return Convert.ToString(GetValue("DataFieldName"))
            End Get
            Set(ByVal Value As String)
                SetValue("DataFieldName", Value.Trim)
            End Set
        End Property

        ''' <summary>
        ''' Stored as the string from Utility.ConvertBooleanToString, not as a Boolean, and
        ''' converted back on read.
        ''' </summary>
        Public Property Visible() As Boolean
            Get
                Return Utility.ConvertToBoolean(GetValue("Visible"))
            End Get
            Set(value As Boolean)
                SetValue("Visible", Utility.ConvertBooleanToString(value))
            End Set
        End Property

        ''' <summary>
        ''' Uses the same string form as Visible, in the Editable column.
        ''' </summary>
        Public Property ColumnEditable() As Boolean
            Get
                Return Utility.ConvertToBoolean(GetValue("ColumnEditable"))

            End Get
            Set(ByVal Value As Boolean)
                SetValue("ColumnEditable", Utility.ConvertBooleanToString(value))
            End Set
        End Property

        ''' <summary>
        ''' Convert.ToInt32 throws on a DBNull order value, so rows need a stored order.
        ''' </summary>
        Public Property ColumnOrder() As Integer
            Get
                Return Convert.ToInt32(GetValue("ColumnOrder"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("ColumnOrder", Value)
            End Set
        End Property

        ''' <summary>
        ''' An ArgumentException from GetValue reads as an empty string, and one from SetValue drops
        ''' the write silently.
        ''' </summary>
        Public Property RowBackground() As String
            Get
                Try
                    Return Convert.ToString(GetValue("RowBackground"))
                Catch ex As System.ArgumentException
                    Return ""
                End Try
            End Get
            Set(ByVal Value As String)
                Try
                    SetValue("RowBackground", Value.Trim)
                Catch ex As System.ArgumentException
                End Try
            End Set
        End Property

        ''' <summary>
        ''' Child dictionary limited to this grid set. It is built once, so a later change to
        ''' LibName or DataFieldName does not change its filter.
        ''' </summary>
        Private mvarDataDictionarys As DataDictionary.Collection

        ''' <summary>
        ''' Returns Nothing unless the parent collection includes the dictionary. ParentObject is
        ''' set before SetFilterCriteria because the child's ParentCriteria and Table both rely on
        ''' it. Refresh(False) then fills the child from the already loaded table.
        ''' </summary>
        Public ReadOnly Property DataDictionarys() As DataDictionary.Collection
            Get
                If MyParent.IncludeDataDictionary Then
                    If (mvarDataDictionarys Is Nothing) Then
                        mvarDataDictionarys = New DataDictionary.Collection
                        With mvarDataDictionarys
                            .Errors = MyParent.Errors
                            .ParentObject = Me
                            .SetFilterCriteria()
                            .Refresh(False)
                        End With
                    End If
                    Return mvarDataDictionarys
                Else
                    Return Nothing
                End If
            End Get
        End Property

        ''' <summary>
        ''' Casts Parent to the grid-set collection. With no parent, DataDictionarys throws when it
        ''' reads IncludeDataDictionary.
        ''' </summary>
        Friend Shadows ReadOnly Property MyParent() As Collection
            Get
                Return CType(Parent, Collection)
            End Get
        End Property

    End Class

End Namespace
