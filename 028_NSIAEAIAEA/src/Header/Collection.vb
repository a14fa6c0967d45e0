' Abstract collection whose elements are read back as Header.Obj. It registers the twenty header
' field names with the inherited property-mapping table and exposes elements through a typed
' default indexer. Construction is left to derived classes, which reach the base constructor
' through the protected New.
Imports GalnoNix.Utility
Imports ObvoTix.Base
Imports CyviLio.Exceptions
Imports NS_Base.NSBase

Namespace Header

    Public MustInherit Class Collection : Inherits NSBaseCollection

        Protected Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' This is the default property, so coll(i) returns the element cast to Obj. An element
        ''' that is not an Obj subclass makes CType throw InvalidCastException.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Return CType(MyBase.BaseItem(index), Obj)
            End Get
        End Property

        Protected Overrides Sub InitPropertyMappings()
            ' The base mappings are registered first and these names are added after them. Each
            ' entry pairs a name with itself, and every one matches a GetValue key used in Obj.
            MyBase.InitPropertyMappings()
            With PropertyMappings
                .Add("SeriesID", "SeriesID")
                .Add("VersionID", "VersionID")
                .Add("IAEAVersionID", "IAEAVersionID")
                .Add("RIS", "RIS")
                .Add("ReportNumber", "ReportNumber")
                .Add("ShipperRIS", "ShipperRIS")
                .Add("ReceiverRIS", "ReceiverRIS")
                .Add("TransferNumber", "TransferNumber")
                .Add("CorrectionNumber", "CorrectionNumber")
                .Add("ProcessCode", "ProcessCode")
                .Add("ActionCode", "ActionCode")
                .Add("IAEACorrectionNumber", "IAEACorrectionNumber")
                .Add("IAEAActionCode", "IAEAActionCode")
                .Add("ActivityDate", "ActivityDate")
                .Add("CaptureDate", "CaptureDate")
                .Add("GeneratedData", "GeneratedData")
                .Add("NumberOfLines", "NumberOfLines")
                .Add("ProcessPeriod", "ProcessPeriod")
                .Add("ConciseNoteFlag", "ConciseNoteFlag")
                .Add("ExclusionProcessPeriod", "ExclusionProcessPeriod")
            End With
        End Sub

        Public Overrides Sub Refresh()
            'reset the collection
            Refresh(False)
        End Sub

    End Class

End Namespace
