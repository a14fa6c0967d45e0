' One process run of a transaction, adding VersionID, the reported and obligated line counts, and
' RecordCreatedBy to the base process. Its process details are built lazily on first access. The
' detail collection shares the errors and dataset of the collection holding this process and takes
' this process as its parent. It is filtered unless ImportedData and AddButton are both set.
' TransactionProcessDetails exposes the same collection typed for transactions.
Imports ObvoTix.Base
Imports LSBase.PresentationType
Imports RalraLor.Object
Imports NS_Material.MaterialGeneral
Imports NS_Material.Object
Imports NS_Transaction.Transaction
Imports NS_Utility.NSUtility

Namespace Transaction.Process
    Public Class Obj : Inherits NS_Material.Process.Obj
        Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        Sub New()
            MyBase.New()
        End Sub
        Public Property VersionID As Integer
            Get
                Return Convert.ToInt32(GetValue("VersionID"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("VersionID", Value)
            End Set
        End Property
        Public Property NumberOfReportedLines As Integer
            Get
                Return Convert.ToInt32(GetValue("NumberOfReportedLines"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("NumberOfReportedLines", Value)
            End Set
        End Property
        Public Property NumberOfObligatedLines As Integer
            Get
                Return Convert.ToInt32(GetValue("NumberOfObligatedLines"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("NumberOfObligatedLines", Value)
            End Set
        End Property
        Public Property RecordCreatedBy As String
            Get
                Return Convert.ToString(GetValue("RecordCreatedBy"))
            End Get
            Set(ByVal Value As String)
                ' Stored upper-cased, so "abc" becomes "ABC"; the value must not be Nothing, since
                ' ToUpper is called on it.
                SetValue("RecordCreatedBy", Value.ToUpper)
            End Set
        End Property
        Public Overrides ReadOnly Property ProcessDetails() As NS_Material.ProcessDetail.Collection
            Get
                ' The collection is created once and cached in mvarProcessDetails, so later reads
                ' return the same instance without filtering again.
                If mvarProcessDetails Is Nothing Then
                    mvarProcessDetails = New Transaction.ProcessDetail.Collection
                    With mvarProcessDetails
                        ' Errors and the dataset come from the collection holding this process.
                        ' ParentObject is set before Filter so the detail collection's
                        ' ParentCriteria can read this process's ProcessID.
                        .Errors = CType(MyParent, BaseCollection).Errors
                        .ParentObject = Me
                        .AssignDataSet(CType(MyParent, BaseCollection).Data)
                        ' Not ImportedData Or Not AddButton is false only when both flags are
                        ' true; in every other case Filter runs. VB's Or evaluates both operands.
                        If Not CType(MyParent, NS_Base.NSBase.NSBaseCollection).ProcessData.ImportedData Or Not CType(MyParent, NS_Base.NSBase.NSBaseCollection).ProcessData.AddButton Then
                            .Filter() 'if not imported, need sql filter -- ImportedData by default will be true for import, but will false for generate.
                        End If
                    End With
                End If
                Return mvarProcessDetails
            End Get
        End Property
        ''' <summary>
        ''' The cast holds when ProcessDetails built the collection itself as a
        ''' Transaction.ProcessDetail.Collection.
        ''' </summary>
        Public ReadOnly Property TransactionProcessDetails As NS_Transaction.Transaction.ProcessDetail.Collection
            Get
                Return CType(ProcessDetails, NS_Transaction.Transaction.ProcessDetail.Collection)
            End Get
        End Property
    End Class

End Namespace
