' Represents one audit process record built from a data row, with read-only columns converted from
' GetValue. ProcessDetails builds the audit-type detail collection the first time it is read. It
' shares the owning collection's error list and data set and attaches this process as the parent,
' so the detail collection's ParentCriteria can use this process's ProcessID and AuditID.
' Filtering is skipped only for imported data added through the add button.
' TransactionProcessDetails returns the same collection as its concrete type.
Namespace Process
    Public Class Obj : Inherits NS_Material.Process.Obj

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

        Public ReadOnly Property VersionID() As Integer
            Get
                Return Convert.ToInt32(Me.GetValue("VersionID"))
            End Get
        End Property

        Public ReadOnly Property NumberOfReportedLines() As Integer
            Get
                ' Convert.ToInt32 throws on DBNull, so both line counts must be stored.
                Return Convert.ToInt32(Me.GetValue("NumberOfReportedLines"))
            End Get
        End Property

        Public ReadOnly Property NumberOfObligatedLines() As Integer
            Get
                Return Convert.ToInt32(Me.GetValue("NumberOfObligatedLines"))
            End Get
        End Property

        Public ReadOnly Property RecordCreatedBy() As String
            Get
                ' Convert.ToString gives an empty string for DBNull, while the CStr below throws.
                Return Convert.ToString(Me.GetValue("RecordCreatedBy"))
            End Get
        End Property
        Public ReadOnly Property ChangedByUserId() As String
            Get
                Return CStr(Me.GetValue("ChangedByUserID"))
            End Get
        End Property

        Public ReadOnly Property SystemDate() As DateTime
            Get
                Return CType(Me.GetValue("SystemDate"), DateTime)
            End Get
        End Property

        Public ReadOnly Property ModType() As String
            Get
                Dim sRet As String = ""
                ' Example: "D" gives "DELETE". Any other code gives an empty string.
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

        Public Overrides ReadOnly Property ProcessDetails() As NS_Material.ProcessDetail.Collection

            Get
                ' The collection is built once and cached, so later reads skip the setup and the
                ' filter.
                If mvarProcessDetails Is Nothing Then
                    mvarProcessDetails = New NS_Audit_Transaction.Transaction.ProcessDetail.Collection()
                    With mvarProcessDetails
                        ' The details report into the same error list as the owning collection.
                        .Errors = MyParent.Errors()
                        ' Setting the parent here makes the detail collection's ParentProcess this
                        ' object, which its ParentCriteria reads.
                        .ParentObject = Me
                        ' The details draw their rows from the owning collection's data set rather
                        ' than loading their own.
                        .AssignDataSet(MyParent.Data)
                        ' "Not ImportedData Or Not AddButton" is false only when both flags are
                        ' true. Example: ImportedData True with AddButton True skips Filter, while
                        ' any other combination filters the rows.
                        If Not CType(MyParent, NS_Base.NSBase.NSBaseCollection).ProcessData.ImportedData Or Not CType(MyParent, NS_Base.NSBase.NSBaseCollection).ProcessData.AddButton Then .Filter()
                    End With
                End If
                Return Me.mvarProcessDetails
            End Get
        End Property

        Public ReadOnly Property TransactionProcessDetails() As NS_Audit_Transaction.Transaction.ProcessDetail.Collection

            Get
                ' This cast holds because ProcessDetails creates the audit-type collection.
                Return CType(Me.ProcessDetails, NS_Audit_Transaction.Transaction.ProcessDetail.Collection)
            End Get
        End Property


    End Class
End Namespace
