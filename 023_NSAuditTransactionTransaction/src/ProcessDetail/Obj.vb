' Represents one audit process-detail record built from a data row. The audit columns are
' read-only, while MaterialID and ObligationID are readable and writable through GetValue and
' SetValue. Editable is always true. ErrorDescription looks up this record's ErrorID in the
' TransactionErrorCode table of the parent collection's data set.
Namespace ProcessDetail
    Public Class Obj : Inherits NS_Material.ProcessDetail.Obj

        Public Sub New(row As DataRow)
            MyBase.New(row)
        End Sub
        Public Sub New()
        End Sub

        Public ReadOnly Property AuditID() As Integer
            Get
                Return Convert.ToInt32(Me.GetValue("AuditID"))
            End Get
        End Property

        Public ReadOnly Property ChangedByUserID() As String
            Get
                Return CStr(Me.GetValue("ChangedByUserID"))
            End Get
        End Property

        Public ReadOnly Property SystemDate() As DateTime
            Get
                ' CType throws when SystemDate is DBNull.
                Return CType(Me.GetValue("SystemDate"), DateTime)
            End Get
        End Property

        Public ReadOnly Property ModType() As String
            Get
                Dim sRet As String = ""
                ' Example: "A" gives "ADD". Any other code gives an empty string.
                Select Case Me.GetValue("ModType").ToString()
                    Case "A"
                        sRet = "ADD"
                    Case "U"
                        sRet = "UPDATE"
                    Case "D"
                        sRet = "DELETE"
                End Select
                Return sRet
            End Get
        End Property

        Public ReadOnly Property ParentID() As Integer
            Get
                Return Convert.ToInt32(Me.GetValue("ParentID"))
            End Get
        End Property

        ''' <summary>
        ''' Because this is Shadows, code holding the object through a base-typed reference reaches
        ''' the base MaterialID instead of this one.
        ''' </summary>
        Public Shadows Property MaterialID() As Integer
            Get
                Return Convert.ToInt32(Me.GetValue("MaterialID"))
            End Get
            Set(ByVal Value As Integer)
                Me.SetValue("MaterialID", Value)
            End Set
        End Property

        ''' <summary>
        ''' The same Shadows rule applies here: base-typed references reach the base ObligationID.
        ''' </summary>
        Public Shadows Property ObligationID() As Integer
            Get
                Return Convert.ToInt32(Me.GetValue("ObligationID"))
            End Get
            Set(ByVal Value As Integer)
                Me.SetValue("ObligationID", Value)
            End Set
        End Property

        Public Overrides ReadOnly Property Editable() As Boolean
            Get
                Return True
            End Get
        End Property


        Public ReadOnly Property ErrorDescription() As String
            Get
                ' The filter is built by concatenating ErrorID into "ErrorID = ", so the value is
                ' inserted as text without quotes.
                Dim aRows As DataRow() = MyParent.Data().Tables("TransactionErrorCode").Select("ErrorID = " & Me.ErrorID)

                For Each row As DataRow In aRows
                    ' Only the first matching row is used. Example: ShortDescription " E1 " and
                    ' Description "Bad weight" give "E1 Bad weight".
                    Return Trim(row("ShortDescription").ToString) & " " & Trim(row("Description").ToString)
                Next
                ' If no row matches, an empty string is returned.
                Return ""
            End Get
        End Property
    End Class

End Namespace
