' Typed collection of the materials recorded in one material-balance report period. Its parent is
' a ReportDate.Obj, which supplies the period ID used both to filter the shared data and to stamp
' newly added rows. The same parent supplies the RIS copied to new processes and, through its own
' collection, the reference lookup. TableNames covers the material, element and isotope tables so
' that child collections can bind to the same data.
Namespace Material
    Public Class Collection
        Inherits NS_Material.Material.Collection

        Public Overrides ReadOnly Property ParentCriteria() As String
            Get
                ' Filter example: period 42 gives the mapped MaterialBalancePeriodID column
                ' followed by " = 42".
                If ParentMaterialBalanceReportDate Is Nothing Then
                    Return MyBase.ParentCriteria
                Else
                    With ParentMaterialBalanceReportDate
                        Return DataFieldName("MaterialBalancePeriodID") & " = " & .MaterialBalancePeriodID
                    End With
                End If
            End Get
        End Property

        Friend Property ParentMaterialBalanceReportDate() As ReportDate.Obj
            Get
                Return DirectCast(Me.ParentObject, ReportDate.Obj)
            End Get
            Set(ByVal Value As ReportDate.Obj)
                Me.ParentObject = Value
            End Set
        End Property

        Public Overrides ReadOnly Property ReferenceLookup() As RalraLor.ReferenceLookup
            Get
                ' Uses the report-date collection's lookup when the chain up to it is complete.
                ' Otherwise it builds a lookup that reports into this collection's Errors.
                If Not ParentMaterialBalanceReportDate Is Nothing AndAlso Not ParentMaterialBalanceReportDate.MyParent Is Nothing Then
                    Return ParentMaterialBalanceReportDate.MyParent.ReferenceLookup
                Else
                    Dim result As New RalraLor.ReferenceLookup()
                    With result
                        .Errors = Me.Errors
                    End With
                    Return result
                End If
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Return DirectCast(NSBaseItem(index), Obj)
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "MaterialBalanceMaterial"
            End Get
        End Property

        Public Overrides ReadOnly Property TableNames() As String
            Get
                Return "MaterialBalanceMaterial, MaterialBalanceElement, MaterialBalanceIsotope"
            End Get
        End Property

        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New Obj(row))
        End Sub

        Public Overrides Sub AddDefault()
            MyBase.AddDefault()
            ' The base call appends the new row last, so Count - 1 addresses it. SequenceNumber
            ' becomes the row's 1-based position, so the third material added gets 3. The parent
            ' report date must already be set before this runs.
            With Me.Item(Me.Count - 1)
                .MaterialBalancePeriodID = ParentMaterialBalanceReportDate.MaterialBalancePeriodID
                .SequenceNumber = New ObvoTix.Base.NullableInt32(Me.Count)
                ' The new material gets a starting process only for imported data or an explicit
                ' add. That process then receives the report date's RIS.
                If ProcessData.ImportedData Or ProcessData.AddButton Then
                    .MaterialBalanceProcesses.AddDefault()
                    .SetProcessRis()
                End If
            End With
        End Sub

        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With Me.PropertyMappings
                .Add("MaterialBalancePeriodID", "MaterialBalancePeriodID")
                .Add("TypeCode", "TypeCode")
                .Add("MaterialBalanceCategory", "MaterialBalanceCategory")
                .Add("OtherRIS", "OtherRIS")
                .Add("InventoryChangeType", "InventoryChangeType")
                .Add("InternalLineNumber", "InternalLineNumber")
                .Add("InternalTransfer", "InternalTransfer")
                .Add("ES", "ES")
                .Add("ProductionCode", "ProductionCode")
                .Add("SequenceNumber", "SequenceNumber")
            End With
        End Sub
    End Class
End Namespace
