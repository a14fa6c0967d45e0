''' <summary>
''' Inventory error IDs that InventoryRules logs with LogInventoryError. Each value is the ErrorID
''' of the InventoryErrorCode row whose ShortDescription is the member's name.
''' </summary>
Public Enum ILEX
    ''' <summary>
    ''' Each value is set explicitly, and they run from 1 to 46 with no gaps, so each number must
    ''' stay equal to its row's ErrorID. Moving or re-sorting members leaves the values unchanged.
    ''' No member has 0, the default of an unset ILEX variable, so 0 names no error here.
    ''' </summary>
    Facility_AE_Ansi_Scrap_Code_Invalid = 1
    Facility_AE_Check_Element_Isotope_Weights = 2
    Facility_AE_Comp_Code_DOE_873_Reportable = 3
    Facility_AE_Comp_Code_For_IAEA_Not_Allowed = 4
    Facility_AE_Comp_Code_Material_Conflict = 5
    Facility_AE_Comp_Code_Not_Direct_Entry = 6
    Facility_AE_Comp_Code_Not_In_Scrap_Code = 7
    Facility_AE_Concise_Note_Required_Missing = 8
    Facility_AE_Data_Not_Allowed_Facility_Code = 9
    Facility_AE_Disp_Not_Authrz_IAEA_NRC_Date = 10
    Facility_AE_Element_Weight_Invalid = 11
    Facility_AE_Iso_Weight_Percent_Invalid_899 = 12
    Facility_AE_Iso_Wt_Greater_Than_Element_Wt = 13
    Facility_AE_Isotope_Weight_Percent_Invalid = 14
    Facility_AE_Key_Measurement_Point_Missing_IAEA = 15
    Facility_AE_Material_Conflicts_with_Project = 16
    Facility_AE_Material_Project_No_Longer_Valid = 17
    Facility_AE_Material_Project_Required = 18
    Facility_AE_Material_Type_Conflicts_With_Generic = 19
    Facility_AE_Material_Type_Invalid = 20
    Facility_AE_Material_Type_Not_Applicable = 21
    Facility_AE_Material_Type_Type_Check_899 = 22
    Facility_AE_Measure_Method_Invalid = 23
    Facility_AE_Measure_Method_Material_Conflict = 24
    Facility_AE_Measurement_Meth_Basis_Invalid = 25
    Facility_AE_Other_Key_Meas_Point_Invalid_Chars = 26
    Facility_AE_Other_Key_Measure_Point_Invalid = 27
    Facility_AE_Other_Owner_Not_Allowed = 28
    Facility_AE_Project_Requires_Owner_G = 29
    Facility_AE_Ueaact_Product_Code_Invalid = 30
    Facility_AE_Whole_Enriched_Elements = 31
    Facility_AE_Whole_Enriched_Isotopes = 32
    ''' <summary>
    ''' The Facility_Inventory members hold 33 to 40. Within each prefix group the names are in
    ''' alphabetical order, so a member inserted by name must still be given an unused number.
    ''' </summary>
    Facility_Inventory_899_Summary_Repeat = 33
    Facility_Inventory_Concise_Note_Line_Not_Found = 34
    Facility_Inventory_Future_Date = 35
    Facility_Inventory_Sequence_Duplicate = 36
    Facility_Inventory_Sequence_Required = 37
    Facility_Inventory_Sum_Excess_Nine_99 = 38
    Facility_Inventory_Sum_Nine_99 = 39
    Facility_Inventory_Weight_Missing_Invalid = 40
    ''' <summary>
    ''' The Facility_Reporting_Unit members hold 41 to 44.
    ''' </summary>
    Facility_Reporting_Unit_Invalid_Month = 41
    Facility_Reporting_Unit_Iso_Wt_Missing_Invalid = 42
    Facility_Reporting_Unit_Iso_Wt_Perc_Invalid = 43
    Facility_Reporting_Unit_RIS_Invalid = 44
    ''' <summary>
    ''' The two Other members end the list at 45 and 46, which is the highest value in use.
    ''' </summary>
    Other_Cannot_Locate_First_Concise_Note_Line_For_MT_Page_One = 45
    Other_Not_On_RIS_File = 46
End Enum
