' Abstract collection that fills the inherited property-mapping table with the field names a
' material row may carry, and rebuilds itself through the inherited Refresh(False) overload. The
' names cover several groups side by side: fields shared with the header record, line and
' reference numbers, T-prefixed numbered fields, tag and destination values, short location and
' code fields, and short element-like names. Unlike Header.Collection, no typed Item indexer is
' declared here, so this class itself offers no Obj-typed element access.
Imports GalnoNix.Utility
Imports ObvoTix.Base
Imports CyviLio.Exceptions
Imports NS_Base.NSBase

Namespace Material

    Public MustInherit Class Collection : Inherits NSBaseCollection

        ''' <summary>
        ''' The constructor is Protected, so only derived collections can call it. It adds nothing
        ''' beyond the base constructor.
        ''' </summary>
        Protected Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Rebuilds from the lines FindData loaded (as Header.Collection does), so a Refresh after a
        ''' search shows that search's lines.
        ''' </summary>
        Public Overrides Sub Refresh()
            Refresh(False)
        End Sub

        Protected Overrides Sub InitPropertyMappings()
            ' Base mappings are added first, then these. Every entry maps a name to the identical
            ' string, so the exposed name and the mapped field name are the same, and any change
            ' must be made on both sides of the pair.
            MyBase.InitPropertyMappings()
            With PropertyMappings
                ' Thirteen of Header.Collection's twenty names reappear in this list, including
                ' SeriesID, VersionID, the RIS fields and the correction and action codes.
                ' ReportNumber, ProcessCode, the two dates, NumberOfLines, ConciseNoteFlag and
                ' ExclusionProcessPeriod do not appear.
                .Add("SeriesID", "SeriesID")
                .Add("VersionID", "VersionID")
                .Add("MaterialID", "MaterialID")
                .Add("IAEAVersionID", "IAEAVersionID")
                .Add("IAEAMaterialID", "IAEAMaterialID")
                .Add("ShipperRIS", "ShipperRIS")
                .Add("ReceiverRIS", "ReceiverRIS")
                .Add("TransferNumber", "TransferNumber")
                .Add("CorrectionNumber", "CorrectionNumber")
                .Add("ActionCode", "ActionCode")
                .Add("IAEACorrectionNumber", "IAEACorrectionNumber")
                .Add("IAEAActionCode", "IAEAActionCode")
                .Add("GeneratedData", "GeneratedData")
                .Add("UseCode", "UseCode")
                .Add("BatchNumber", "BatchNumber")
                .Add("MaterialType", "MaterialType")
                .Add("CompCode", "CompCode")
                .Add("OwnerCode", "OwnerCode")
                .Add("KeyMeasurementPoint", "KeyMeasurementPoint")
                .Add("MeasurementBasis", "MeasurementBasis")
                .Add("OtherKeyMeasurementPoint", "OtherKeyMeasurementPoint")
                .Add("MeasurementMethod", "MeasurementMethod")
                .Add("IAEACompCode", "IAEACompCode")
                .Add("FacilityCompCode", "FacilityCompCode")
                .Add("NRCCode", "NRCCode")
                .Add("ProcessPeriod", "ProcessPeriod")
                .Add("RIS", "RIS")
                .Add("BackReferenceChangeDigit", "BackReferenceChangeDigit")
                .Add("BackReferenceLineNumber", "BackReferenceLineNumber")
                .Add("NumberOfItems", "NumberOfItems")
                ' Lower-case names such as co_cor_ln, and later cb_was_ln and cb_ref_rpt, are
                ' registered exactly as written, so lookups elsewhere must use the same spelling.
                .Add("co_cor_ln", "co_cor_ln")
                .Add("EntryStatus", "EntryStatus")
                .Add("ElementWeight", "ElementWeight")
                .Add("IsotopeWeight", "IsotopeWeight")
                ' IsotopeWeightPercent, and later IAEAElementWeight and IAEAIsotopeWeight, sit
                ' beside ElementWeight and IsotopeWeight as separate keys, so each weight variant
                ' is mapped independently.
                .Add("IsotopeWeightPercent", "IsotopeWeightPercent")
                .Add("GenericMaterialType", "GenericMaterialType")
                .Add("IAEALineNumber", "IAEALineNumber")
                .Add("IAEAReportNumber", "IAEAReportNumber")
                .Add("cb_was_ln", "cb_was_ln")
                .Add("cb_ref_rpt", "cb_ref_rpt")
                .Add("NewReportLineNumber", "NewReportLineNumber")
                .Add("RefReportNumber", "RefReportNumber")
                .Add("RefLineNumber", "RefLineNumber")
                .Add("ReportLineNumber", "ReportLineNumber")
                .Add("LineNumber", "LineNumber")
                .Add("IAEAElementWeight", "IAEAElementWeight")
                .Add("IAEAIsotopeWeight", "IAEAIsotopeWeight")
                ' The T-prefixed names keep their numeric prefix as part of the key.
                ' T412_ActivityDate is therefore a separate entry from any ActivityDate, and
                ' T390_ConciseNoteFlag from ConciseNoteFlag. The spelling, including
                ' T445_NonLatinAlpahID, is part of the key.
                .Add("T001_IAEAReportNumber", "T001_IAEAReportNumber")
                .Add("T002_IAEALineNumber_TotalEntries", "T002_IAEALineNumber_TotalEntries")
                .Add("T003_IAEAReportDate", "T003_IAEAReportDate")
                .Add("T006_IAEAEncoder", "T006_IAEAEncoder")
                .Add("T010_IAEAReportType", "T010_IAEAReportType")
                .Add("T015_EarliestActDate_LatestActDate", "T015_EarliestActDate_LatestActDate")
                .Add("T207_FacilityCode", "T207_FacilityCode")
                .Add("T307_RIS", "T307_RIS")
                .Add("T309_EntryStatus_RefLine_refreport", "T309_EntryStatus_RefLine_refreport")
                .Add("T310_TransferSeries", "T310_TransferSeries")
                .Add("T370_IAEAShipperRIS", "T370_IAEAShipperRIS")
                .Add("T372_IAEAReceiverRIS", "T372_IAEAReceiverRIS")
                .Add("T390_ConciseNoteFlag", "T390_ConciseNoteFlag")
                .Add("T407_KeyMeasurementPoint", "T407_KeyMeasurementPoint")
                .Add("T411_UseCode", "T411_UseCode")
                .Add("T412_ActivityDate", "T412_ActivityDate")
                .Add("T430_IAEACompCode", "T430_IAEACompCode")
                .Add("T435_CompCode", "T435_CompCode")
                .Add("T436_CompDesc", "T436_CompDesc")
                .Add("T445_NonLatinAlpahID", "T445_NonLatinAlpahID")
                .Add("T446_BatchNumber", "T446_BatchNumber")
                .Add("T447_ShipperBatchName", "T447_ShipperBatchName")
                .Add("T469_MB_OKMP_MM", "T469_MB_OKMP_MM")
                .Add("T470_NumberOfItems", "T470_NumberOfItems")
                ' Mixed casing is kept as written, for example TAGElementunit beside TagElement
                ' and TagIsotopeunit. Whether a lookup ignores case depends on the base table, so
                ' copy names verbatim.
                .Add("TagElement", "TagElement")
                .Add("TagElementWeight", "TagElementWeight")
                .Add("TAGElementunit", "TAGElementunit")
                .Add("TagIsotope", "TagIsotope")
                .Add("TagIsotopeWeight", "TagIsotopeWeight")
                .Add("TagIsotopeunit", "TagIsotopeunit")
                .Add("Textfield", "Textfield")
                .Add("ToBatchNumber", "ToBatchNumber")
                .Add("ToMaterialType", "ToMaterialType")
                .Add("ToElementWeight", "ToElementWeight")
                .Add("ToIsotopeWeight", "ToIsotopeWeight")
                ' The short upper-case names and their From and To variants each stand as their
                ' own key, so CC, FromCC and ToCC are three distinct entries.
                .Add("CC", "CC")
                .Add("FAC", "FAC")
                .Add("MBA", "MBA")
                .Add("RN", "RN")
                .Add("RS", "RS")
                .Add("RepDate", "RepDate")
                .Add("hComment", "hComment")
                .Add("EncoderName", "EncoderName")
                .Add("StartDate", "StartDate")
                .Add("EndDate", "EndDate")
                .Add("EN", "EN")
                .Add("ES", "ES")
                .Add("SARId", "SARId")
                .Add("CorrToRN", "CorrToRN")
                .Add("CorrToEN", "CorrToEN")
                .Add("CorrToSAR", "CorrToSAR")
                .Add("CorrectionPrincipleCodeType", "CorrectionPrincipleCodeType")
                .Add("ICRInventoryChangeCodeType", "ICRInventoryChangeCodeType")
                .Add("EventDate", "EventDate")
                .Add("AccDate", "AccDate")
                .Add("FromCC", "FromCC")
                .Add("FromFAC", "FromFAC")
                .Add("FromMBA", "FromMBA")
                .Add("ToCC", "ToCC")
                .Add("ToFAC", "ToFAC")
                .Add("ToMBA", "ToMBA")
                .Add("KMP", "KMP")
                .Add("Batch", "Batch")
                .Add("ContainerID", "ContainerID")
                .Add("ShipperBN", "ShipperBN")
                .Add("NumItems", "NumItems")
                .Add("MDC", "MDC")
                .Add("OpMDC", "OpMDC")
                .Add("OpMDText", "OpMDText")
                .Add("MeasBasis", "MeasBasis")
                .Add("MeasKMP", "MeasKMP")
                .Add("MeasMethod", "MeasMethod")
                .Add("Burnup", "Burnup")
                .Add("Comment", "Comment")
                ' Short names such as E, U, U235, Pu239 and W are registered as ordinary keys with
                ' no further handling here. No name in the whole list appears twice.
                .Add("E", "E")
                .Add("U", "U")
                .Add("N", "N")
                .Add("D", "D")
                .Add("U233", "U233")
                .Add("U234", "U234")
                .Add("U235", "U235")
                .Add("U236", "U236")
                .Add("U238", "U238")
                .Add("UF", "UF")
                .Add("NF", "NF")
                .Add("DF", "DF")
                .Add("P", "P")
                .Add("Pu238", "Pu238")
                .Add("Pu239", "Pu239")
                .Add("Pu240", "Pu240")
                .Add("Pu241", "Pu241")
                .Add("Pu242", "Pu242")
                .Add("PF", "PF")
                .Add("T", "T")
                .Add("W", "W")
            End With
        End Sub

    End Class

End Namespace
