' Turns the data service's raw DataSets into named, keyed tables and validates them. The data
' service is found once per instance: over .NET Remoting when a business-logic configuration file
' registers a matching client type, otherwise from a DLL loaded in-process. Each Find method calls
' the matching data-service method, renames the positional result sets, calls AddTableIndex on
' them and tags them with key and extended-field metadata. Lookup tables such as StaticData, RIS,
' MaterialType and CompCode are loaded once through GetTable and cached, and the
' ValueDoesNotExists, Get...Value and IAEA helpers query those caches with DataTable.Select.
' Validate sends each non-empty table to a rules object created on first use and chosen by table
' name, and status messages from the inventory rules go to a callback registered through
' AddStatusMessageHandler.
Imports System.Reflection
Imports System.Runtime.Remoting
Imports LSBusinessLogic
Imports CyviLio.CyviLio
Imports NS_Interface
Imports NS_Utility.Utility
Imports NS_DataLogic

''' <summary>
''' Specialises the shared BusinessLogic base for the NS data. It overrides DataService,
''' SetExtendedProperties and Validate, and adds the lookup and formatting helpers used by the rule
''' classes. State is held per instance: the data service, each cached lookup table and each rules
''' object are created at most once and then reused on every later call.
''' </summary>
Public Class NSBusinessLogic
	Inherits LSBusinessLogic.BusinessLogic
	Implements INSBusinessLogic

    ''' <summary>
    ''' Raised by the InventoryRules instance once the InventoryRules property has assigned the
    ''' WithEvents field, so no message can arrive before the first inventory validation creates
    ''' that object. When no callback has been registered for "I", the message is dropped and
    ''' nothing is raised further.
    ''' </summary>
    Private Sub mvarInventoryRules_StatusMessage(ByVal message As String) Handles mvarInventoryRules.InventoryStatusMessage
        ' The null test matters because the event can fire before any caller has registered a
        ' callback, or after one was cleared by registering Nothing.
        If inventoryMessageHandler IsNot Nothing Then
            inventoryMessageHandler.Invoke(message)
        End If
    End Sub

    ''' <summary>
    ''' Holds a single callback, so a later registration replaces the earlier one rather than adding
    ''' a second listener.
    ''' </summary>
    Private inventoryMessageHandler As INSBusinessLogic.StatusMessage

    ''' <summary>
    ''' Only the operation code "I" is recognised. Any other code returns without error and
    ''' registers nothing. Passing Nothing together with "I" clears the slot, after which inventory
    ''' status messages are ignored.
    ''' </summary>
    Public Sub AddStatusMessageHandler(operationType As String, methodToCall As INSBusinessLogic.StatusMessage) Implements INSBusinessLogic.AddStatusMessageHandler
        If operationType = "I" Then
            inventoryMessageHandler = methodToCall
        End If
    End Sub

    ''' <summary>
    ''' Resolves the data service on first access and stores it in the inherited mvarDataService.
    ''' The field is assigned only after the Try block finishes without an exception, so a failed
    ''' attempt leaves it Nothing and the next access runs the whole discovery again. A service
    ''' found once is reused for the life of this instance.
    ''' </summary>
    Protected Overrides ReadOnly Property DataService() As LSInterface.IDataLogic
        Get
            If mvarDataService Is Nothing Then
                Dim NSDataService As INSDataLogic
                Dim DataServiceFound As Boolean
                Dim dataLogicAssembly As Assembly
                NSDataService = Nothing
                Try
                    ' The remoting path is tried only when a business-logic configuration file is
                    ' set. When none is set, DataServiceFound stays False and control goes
                    ' straight to the in-process load below.
                    If GalnoNix.Utility.BUSINESSLOGICCONFIG IsNot Nothing Then
                        ' Remoting configuration applies to the whole application domain, so the
                        ' file is applied only while INSDataLogic is not yet registered as a
                        ' well-known client type. An earlier instance of this class may already
                        ' have registered it, and applying the same registrations again would be
                        ' refused by the remoting runtime.
                        If RemotingConfiguration.IsWellKnownClientType(GetType(INSDataLogic)) Is Nothing Then
                            RemotingConfiguration.Configure(GalnoNix.Utility.BUSINESSLOGICCONFIG, False)
                        End If

                        Dim clienttypes As WellKnownClientTypeEntry()
                        ' Reads back every client type known to the application domain, including
                        ' entries registered earlier or by other code, not only those from this
                        ' configuration file.
                        clienttypes = RemotingConfiguration.GetRegisteredWellKnownClientTypes()
                        For Each DiscoveredClientEntry As WellKnownClientTypeEntry In clienttypes
                            With DiscoveredClientEntry
                                ' The type name is compared without regard to case. The first
                                ' matching entry wins and its ObjectUrl is used to create the
                                ' proxy. If no entry matches, DataServiceFound stays False and the
                                ' local service is used instead.
                                If String.Compare(.TypeName, "NS_Interface.INSDataLogic", True) = 0 Then
                                    ' The proxy is created for the base IDataLogic interface and
                                    ' then cast to INSDataLogic, so the NS-specific Find methods
                                    ' can be called on it through MyDataService.
                                    NSDataService = CType(RemotingServices.Connect(GetType(LSInterface.IDataLogic), .ObjectUrl), NS_Interface.INSDataLogic)
                                    DataServiceFound = True
                                    Exit For
                                End If
                            End With
                        Next
                    End If

                    If DataServiceFound = False Then
                        ' Fallback when remoting is not configured or lists no INSDataLogic entry.
                        ' NS_DataLogic.dll is loaded from the application's own folder, and the
                        ' service object returned by NSDataLogic.GetNSDataLogic then runs in this
                        ' process.
                        dataLogicAssembly = Assembly.LoadFrom(My.Application.Info.DirectoryPath & "\NS_DataLogic.dll")
                        NSDataService = NSDataLogic.GetNSDataLogic()
                    End If

                Catch Rex As System.Runtime.Remoting.RemotingException
                    ' A remoting failure is rethrown as the application's Obj exception. It
                    ' carries this assembly, class and method name, a fixed message and the
                    ' Err.Description of the caught error, so the failure reaches callers in the
                    ' same form as other errors.
                    Dim dataServiceError As Obj

                    dataServiceError = New Obj(Assembly.GetExecutingAssembly().GetName().Name, _
                                  MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, _
                                  "Error has occured while trying to get DataService", _
                                  Err.Description)
                    Throw dataServiceError
                Catch LSE As Obj
                    ' An Obj thrown further down is not wrapped again. This method's routing is
                    ' added to it and the same object is rethrown, keeping its original message.
                    LSE.AddRouting(Assembly.GetExecutingAssembly().GetName().Name, _
                        MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)

                    Throw LSE
                Catch Ex As Exception
                    ' Any other exception becomes a new Obj carrying only its description text,
                    ' not the original exception object.
                    Throw New Obj(Assembly.GetExecutingAssembly().GetName().Name, _
                        MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "Inventory ValidateIsotopeWeight Error:", Err.Description)
                End Try

                ' Reached only when no exception escaped the Try block. Caching here means later
                ' accesses skip both the remoting scan and the assembly load.
                mvarDataService = NSDataService
            End If
            Return mvarDataService
        End Get
    End Property

    ''' <summary>
    ''' Fetches IAEA data and names the result sets. The first set always takes the caller's
    ''' TableName. For IAEA207Header or IAEA288Header, three sets are expected: header, materials
    ''' and notes. The header is keyed on IAEAVersionID and the other two are renamed for the 207 or
    ''' 288 variant. For any other table name, Table1 and later sets keep their default names.
    ''' </summary>
    Public Function FindIAEA(ByVal dataSelectCriteria As NS_Interface.IAEASelectionCriteria) As System.Data.DataSet Implements NS_Interface.INSBusinessLogic.FindIAEA
        'We will not need to extend the fields of IAEA data in order to have master-detail form workings
        'We only will need to extend the detailed IAEA data not the header row.
        Dim data As System.Data.DataSet = MyDataService.FindIAEA(dataSelectCriteria)

        Dim EPPostFlag As ExtendedProperty_Struct = New ExtendedProperty_Struct
        ' The data service returns result sets named Table, Table1, Table2 and so on, in the order
        ' the query produced them, so every rename here depends on that fixed order.
        ' DataTableCollection.Item returns Nothing for an unknown name, so a result set that is
        ' not there appears as a NullReferenceException on the TableName assignment.
        With data.Tables()
            ' The rename must come before AddTableIndex and before any lookup by the new name,
            ' because Item is then called with that name.
            .Item("Table").TableName = dataSelectCriteria.TableName
            AddTableIndex(.Item(dataSelectCriteria.TableName))
            If dataSelectCriteria.TableName = "IAEA207Header" OrElse dataSelectCriteria.TableName = "IAEA288Header" Then
                ' A new instance per table keeps each table's entry separate, whether the stored
                ' value is a copy or a shared reference.
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ' ReDim with upper bound 0 gives a one-element key list. Later ReDim calls with 1
                ' or 2 give two and three elements.
                ReDim EPPostFlag.EPValues(0)
                EPPostFlag.EPValues(0) = "IAEAVersionID"

                ' Slot 0 of ExtendedProperties holds the key description. Here it is a struct
                ' whose EPName marks it as a primary-key list. SetExtendedProperties uses the same
                ' slot numbers but stores plain column names.
                .Item(dataSelectCriteria.TableName).ExtendedProperties(0) = EPPostFlag
                ' The material table gets a plain column-name string in slot 0 instead of a
                ' struct. ExtendedProperties belongs to the DataTable object, so the tag stays in
                ' place through the rename on the next lines.
                .Item("Table1").ExtendedProperties(0) = "IAEAMaterialID"
                ' Only the two header names can reach this point, so the Else branch is always the
                ' 288 variant.
                If dataSelectCriteria.TableName = "IAEA207Header" Then
                    .Item("Table1").TableName = "IAEA207Material"
                    AddTableIndex(.Item("IAEA207Material"))
                Else
                    .Item("Table1").TableName = "IAEA288Material"
                    AddTableIndex(.Item("IAEA288Material"))
                End If

                ' The notes table is the third result set in both header variants and gets the
                ' same name in both.
                .Item("Table2").TableName = "TransactionConciseNotes"
                AddTableIndex(.Item("TransactionConciseNotes"))
            End If
        End With

        Return data
    End Function

    ''' <summary>
    ''' Same pattern as FindIAEA, for the IAEA data forms. For IAEA207Data or IAEA288Data, two
    ''' result sets are expected: the data, keyed on IAEAVersionID, then the notes, renamed
    ''' TransactionConciseNotes. Any other table name renames only the first set, and further sets
    ''' keep Table1 and later names.
    ''' </summary>
    Public Function FindIAEAData(ByVal dataSelectCriteria As NS_Interface.IAEADataSelectionCriteria) As System.Data.DataSet Implements INSBusinessLogic.FindIAEAData
        'Do not need to extend the fields
        Dim data As System.Data.DataSet = MyDataService.FindIAEAData(dataSelectCriteria)
        Dim EPPostFlag As ExtendedProperty_Struct = New ExtendedProperty_Struct
        With data.Tables()
            .Item("Table").TableName = dataSelectCriteria.TableName
            AddTableIndex(.Item(dataSelectCriteria.TableName))
            If dataSelectCriteria.TableName = "IAEA207Data" OrElse dataSelectCriteria.TableName = "IAEA288Data" Then
                EPPostFlag = New ExtendedProperty_Struct

                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ReDim EPPostFlag.EPValues(0)
                EPPostFlag.EPValues(0) = "IAEAVersionID"
                .Item(dataSelectCriteria.TableName).ExtendedProperties(0) = EPPostFlag

                .Item("Table1").TableName = "TransactionConciseNotes"
                AddTableIndex(.Item("TransactionConciseNotes"))
            End If
        End With

        Return data
    End Function

    ''' <summary>
    ''' Names and tags the inventory result sets. The layout depends on Context. The value
    ''' "EditCheck" expects seven sets without element or isotope tables and with CLRErrors last.
    ''' Any other value, including Nothing, expects eight sets with element and isotope after
    ''' material. Keyed tables get a primary-key struct in ExtendedProperties(0). Material and
    ''' process tables may also get an extended-field struct in slot 1.
    ''' </summary>
    Public Function FindInventory(ByVal dataSelectCriteria As NS_Interface.InventorySelectionCriteria) As System.Data.DataSet Implements INSBusinessLogic.FindInventory
        Dim data As System.Data.DataSet = MyDataService.FindInventory(dataSelectCriteria)
        Dim EPPostFlag As New ExtendedProperty_Struct
        Dim EPExtFields As New ExtendedProperty_Struct
        ' A plain string comparison. Everything that is not equal to "EditCheck" takes the
        ' eight-set layout, which reads different result-set positions.
        If dataSelectCriteria.Context = "EditCheck" Then
            'All required extended properties are set here.
            With data.Tables
                ' Positions in this branch: Table is the report date, Table1 material, Table2
                ' notes, Table3 process, Table4 process detail, Table5 error codes and Table6
                ' CLRErrors.
                .Item("Table").TableName = "InventoryReportDate"
                AddTableIndex(.Item("InventoryReportDate"))
                'InventoryPeriodID Post Flagged
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ReDim EPPostFlag.EPValues(0)
                EPPostFlag.EPValues(0) = "InventoryPeriodID"
                .Item("InventoryReportDate").ExtendedProperties(0) = EPPostFlag

                .Item("Table1").TableName = "InventoryMaterial"
                AddTableIndex(.Item("InventoryMaterial"))
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ' Two-column key: an inventory material row is identified by InventoryPeriodID
                ' together with MaterialID, so the list holds both names in that order.
                ReDim EPPostFlag.EPValues(1)
                EPPostFlag.EPValues(0) = "InventoryPeriodID"
                EPPostFlag.EPValues(1) = "MaterialID"
                .Item("InventoryMaterial").ExtendedProperties(0) = EPPostFlag

                .Item("Table2").TableName = "InventoryConciseNotes"
                AddTableIndex(.Item("InventoryConciseNotes"))
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ReDim EPPostFlag.EPValues(0)
                EPPostFlag.EPValues(0) = "ConciseNotesID"
                .Item("InventoryConciseNotes").ExtendedProperties(0) = EPPostFlag

                .Item("Table3").TableName = "InventoryProcess"
                AddTableIndex(.Item("InventoryProcess"))
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ' Process rows carry a three-part key of period, material and process, one level
                ' below the material key.
                ReDim EPPostFlag.EPValues(2)
                EPPostFlag.EPValues(0) = "InventoryPeriodID"
                EPPostFlag.EPValues(1) = "MaterialID"
                EPPostFlag.EPValues(2) = "ProcessID"
                .Item("InventoryProcess").ExtendedProperties(0) = EPPostFlag

                .Item("Table4").TableName = "InventoryProcessDetail"
                AddTableIndex(.Item("InventoryProcessDetail"))
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ReDim EPPostFlag.EPValues(2)
                ' Process detail is keyed by ProcessID, ErrorID and LineNumber. This is the same
                ' triple the Log...Error methods use to skip duplicate error rows.
                EPPostFlag.EPValues(0) = "ProcessID"
                EPPostFlag.EPValues(1) = "ErrorID"
                EPPostFlag.EPValues(2) = "LineNumber"
                .Item("InventoryProcessDetail").ExtendedProperties(0) = EPPostFlag

                ' The error-code and CLRErrors tables are only renamed and indexed. They get no
                ' key or extended-field metadata.
                .Item("Table5").TableName = "InventoryErrorCode"
                AddTableIndex(.Item("InventoryErrorCode"))

                .Item("Table6").TableName = "CLRErrors"
                AddTableIndex(.Item("CLRErrors"))
            End With
        Else
            With data.Tables
                ' Positions in this branch: Table is the report date, Table1 material, Table2
                ' element, Table3 isotope, Table4 notes, Table5 process, Table6 process detail and
                ' Table7 error codes.
                .Item("Table").TableName = "InventoryReportDate"
                AddTableIndex(.Item("InventoryReportDate"))
                'InventoryPeriodID Post Flagged
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ReDim EPPostFlag.EPValues(0)
                EPPostFlag.EPValues(0) = "InventoryPeriodID"
                .Item("InventoryReportDate").ExtendedProperties(0) = EPPostFlag
                .Item("Table1").TableName = "InventoryMaterial"
                AddTableIndex(.Item("InventoryMaterial"))

                'InventoryPeriodID Is Post flagged
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ReDim EPPostFlag.EPValues(1)
                EPPostFlag.EPValues(0) = "InventoryPeriodID"
                EPPostFlag.EPValues(1) = "MaterialID"
                .Item("InventoryMaterial").ExtendedProperties(0) = EPPostFlag
                'HasErrors Is extended field
                EPExtFields = New ExtendedProperty_Struct
                EPExtFields.EPName = ExtendedProperty_Struct.Key_ExtendedFields
                ReDim EPExtFields.EPValues(0)
                EPExtFields.EPValues(0) = ExtendedProperty_Struct.ExtendedField_HasErrors
                .Item("InventoryMaterial").ExtendedProperties(1) = EPExtFields

                .Item("Table2").TableName = "InventoryElement"
                AddTableIndex(.Item("InventoryElement"))
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ' Element rows are keyed by the parent MaterialID and their own ElementID, linking
                ' them to the material rows above.
                ReDim EPPostFlag.EPValues(1)
                EPPostFlag.EPValues(0) = "MaterialID"
                EPPostFlag.EPValues(1) = "ElementID"
                .Item("InventoryElement").ExtendedProperties(0) = EPPostFlag

                .Item("Table3").TableName = "InventoryIsotope"
                AddTableIndex(.Item("InventoryIsotope"))

                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ' Isotope rows continue the chain one level down, keyed by ElementID and
                ' IsotopeID.
                ReDim EPPostFlag.EPValues(1)
                EPPostFlag.EPValues(0) = "ElementID"
                EPPostFlag.EPValues(1) = "IsotopeID"
                .Item("InventoryIsotope").ExtendedProperties(0) = EPPostFlag

                .Item("Table4").TableName = "InventoryConciseNotes"
                AddTableIndex(.Item("InventoryConciseNotes"))
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ReDim EPPostFlag.EPValues(1)
                EPPostFlag.EPValues(0) = "ConciseNotesID"
                .Item("InventoryConciseNotes").ExtendedProperties(0) = EPPostFlag

                .Item("Table5").TableName = "InventoryProcess"
                AddTableIndex(.Item("InventoryProcess"))
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ReDim EPPostFlag.EPValues(2)
                EPPostFlag.EPValues(0) = "InventoryPeriodID"
                EPPostFlag.EPValues(1) = "MaterialID"
                EPPostFlag.EPValues(2) = "ProcessID"
                .Item("InventoryProcess").ExtendedProperties(0) = EPPostFlag

                ' ChangedByUserId is tagged as an extended field only when the result set contains
                ' that column. Otherwise slot 1 of the process table is not set at all.
                If .Item("InventoryProcess").Columns.Contains("ChangedByUserId") = True Then
                    EPExtFields = New ExtendedProperty_Struct
                    EPExtFields.EPName = ExtendedProperty_Struct.Key_ExtendedFields
                    ReDim EPExtFields.EPValues(0)
                    EPExtFields.EPValues(0) = ExtendedProperty_Struct.ExtendedField_ChangedByUserId
                    .Item("InventoryProcess").ExtendedProperties(1) = EPExtFields
                End If

                .Item("Table6").TableName = "InventoryProcessDetail"
                AddTableIndex(.Item("InventoryProcessDetail"))
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ReDim EPPostFlag.EPValues(2)
                EPPostFlag.EPValues(0) = "ProcessID"
                EPPostFlag.EPValues(1) = "ErrorID"
                EPPostFlag.EPValues(2) = "LineNumber"
                .Item("InventoryProcessDetail").ExtendedProperties(0) = EPPostFlag

                .Item("Table7").TableName = "InventoryErrorCode"
                AddTableIndex(.Item("InventoryErrorCode"))
                'Should not need extended properties because there are no updates to these tables

            End With
        End If

        Return data

    End Function

    ''' <summary>
    ''' Audit form of the inventory fetch. It always uses the non-EditCheck layout whatever the
    ''' criteria hold, but names only seven sets, Table through Table6, ending at process detail.
    ''' Any error-code set that follows keeps its default name.
    ''' </summary>
    Public Function FindAuditInventory(ByVal dataSelectCriteria As NS_Interface.AuditInventorySelectionCriteria) As System.Data.DataSet Implements NS_Interface.INSBusinessLogic.FindAuditInventory
        Dim data As System.Data.DataSet = MyDataService.FindAuditInventory(dataSelectCriteria)
        Dim EPPostFlag As New ExtendedProperty_Struct
        Dim EPExtFields As New ExtendedProperty_Struct

        With data.Tables
            .Item("Table").TableName = "InventoryReportDate"
            AddTableIndex(.Item("InventoryReportDate"))
            'InventoryPeriodID Post Flagged
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(0)
            EPPostFlag.EPValues(0) = "InventoryPeriodID"
            .Item("InventoryReportDate").ExtendedProperties(0) = EPPostFlag

            .Item("Table1").TableName = "InventoryMaterial"
            AddTableIndex(.Item("InventoryMaterial"))

            'InventoryPeriodID Is Post flagged
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "InventoryPeriodID"
            EPPostFlag.EPValues(1) = "MaterialID"
            .Item("InventoryMaterial").ExtendedProperties(0) = EPPostFlag
            'HasErrors Is extended field
            EPExtFields = New ExtendedProperty_Struct
            EPExtFields.EPName = ExtendedProperty_Struct.Key_ExtendedFields
            ReDim EPExtFields.EPValues(0)
            EPExtFields.EPValues(0) = ExtendedProperty_Struct.ExtendedField_HasErrors
            .Item("InventoryMaterial").ExtendedProperties(1) = EPExtFields

            .Item("Table2").TableName = "InventoryElement"
            ' Element and isotope tables use the same parent-child keys as the live inventory
            ' layout.
            AddTableIndex(.Item("InventoryElement"))

            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "MaterialID"
            EPPostFlag.EPValues(1) = "ElementID"
            .Item("InventoryElement").ExtendedProperties(0) = EPPostFlag

            .Item("Table3").TableName = "InventoryIsotope"
            AddTableIndex(.Item("InventoryIsotope"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "ElementID"
            EPPostFlag.EPValues(1) = "IsotopeID"
            .Item("InventoryIsotope").ExtendedProperties(0) = EPPostFlag

            .Item("Table4").TableName = "InventoryConciseNotes"
            AddTableIndex(.Item("InventoryConciseNotes"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "ConciseNotesID"
            .Item("InventoryConciseNotes").ExtendedProperties(0) = EPPostFlag

            .Item("Table5").TableName = "InventoryProcess"
            AddTableIndex(.Item("InventoryProcess"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(2)
            EPPostFlag.EPValues(0) = "InventoryPeriodID"
            EPPostFlag.EPValues(1) = "MaterialID"
            EPPostFlag.EPValues(2) = "ProcessID"
            .Item("InventoryProcess").ExtendedProperties(0) = EPPostFlag

            ' As in the live fetch, ChangedByUserId becomes an extended field only when the audit
            ' result actually contains that column.
            If .Item("InventoryProcess").Columns.Contains("ChangedByUserId") = True Then
                EPExtFields = New ExtendedProperty_Struct
                EPExtFields.EPName = ExtendedProperty_Struct.Key_ExtendedFields
                ReDim EPExtFields.EPValues(0)
                EPExtFields.EPValues(0) = ExtendedProperty_Struct.ExtendedField_ChangedByUserId
                .Item("InventoryProcess").ExtendedProperties(1) = EPExtFields
            End If

            .Item("Table6").TableName = "InventoryProcessDetail"
            AddTableIndex(.Item("InventoryProcessDetail"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(2)
            EPPostFlag.EPValues(0) = "ProcessID"
            EPPostFlag.EPValues(1) = "ErrorID"
            EPPostFlag.EPValues(2) = "LineNumber"
            .Item("InventoryProcessDetail").ExtendedProperties(0) = EPPostFlag

        End With

        Return data

    End Function

    ''' <summary>
    ''' Names and tags the material balance result sets. Unlike inventory, both layouts include
    ''' element and isotope tables. Context "EditCheck" expects nine sets, Table through Table8,
    ''' with MBTotalErrors last. Any other context expects eight, ending with the error codes. Keys
    ''' follow the same period, material, element and isotope chain as inventory.
    ''' </summary>
    Public Function FindMaterialBalance(ByVal dataSelectCriteria As NS_Interface.MaterialBalanceSelectionCriteria) As System.Data.DataSet Implements INSBusinessLogic.FindMaterialBalance
        Dim data As System.Data.DataSet = MyDataService.FindMaterialBalance(dataSelectCriteria)
        Dim EPPostFlag As New ExtendedProperty_Struct
        Dim EPExtFields As New ExtendedProperty_Struct
        If dataSelectCriteria.Context = "EditCheck" Then
            'All required extended properties are set here.
            With data.Tables
                ' Positions in the EditCheck branch: Table is the report date, Table1 material,
                ' Table2 element, Table3 isotope, Table4 notes, Table5 process, Table6 process
                ' detail, Table7 error codes and Table8 MBTotalErrors.
                .Item("Table").TableName = "MaterialBalanceReportDate"
                AddTableIndex(.Item("MaterialBalanceReportDate"))
                'MaterialBalancePeriodID Post Flagged
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ReDim EPPostFlag.EPValues(0)
                EPPostFlag.EPValues(0) = "MaterialBalancePeriodID"
                .Item("MaterialBalanceReportDate").ExtendedProperties(0) = EPPostFlag

                .Item("Table1").TableName = "MaterialBalanceMaterial"
                AddTableIndex(.Item("MaterialBalanceMaterial"))
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ReDim EPPostFlag.EPValues(1)
                ' Material balance rows are keyed by their own period id, MaterialBalancePeriodID,
                ' plus MaterialID.
                EPPostFlag.EPValues(0) = "MaterialBalancePeriodID"
                EPPostFlag.EPValues(1) = "MaterialID"
                .Item("MaterialBalanceMaterial").ExtendedProperties(0) = EPPostFlag

                .Item("Table2").TableName = "MaterialBalanceElement"
                AddTableIndex(.Item("MaterialBalanceElement"))
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ReDim EPPostFlag.EPValues(1)
                EPPostFlag.EPValues(0) = "MaterialID"
                EPPostFlag.EPValues(1) = "ElementID"
                .Item("MaterialBalanceElement").ExtendedProperties(0) = EPPostFlag

                .Item("Table3").TableName = "MaterialBalanceIsotope"
                AddTableIndex(.Item("MaterialBalanceIsotope"))
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ReDim EPPostFlag.EPValues(1)
                EPPostFlag.EPValues(0) = "ElementID"
                EPPostFlag.EPValues(1) = "IsotopeID"
                .Item("MaterialBalanceIsotope").ExtendedProperties(0) = EPPostFlag

                .Item("Table4").TableName = "MaterialBalanceConciseNotes"
                AddTableIndex(.Item("MaterialBalanceConciseNotes"))
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ReDim EPPostFlag.EPValues(0)
                EPPostFlag.EPValues(0) = "ConciseNotesID"
                .Item("MaterialBalanceConciseNotes").ExtendedProperties(0) = EPPostFlag

                .Item("Table5").TableName = "MaterialBalanceProcess"
                AddTableIndex(.Item("MaterialBalanceProcess"))
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ReDim EPPostFlag.EPValues(2)
                EPPostFlag.EPValues(0) = "MaterialBalancePeriodID"
                EPPostFlag.EPValues(1) = "MaterialID"
                EPPostFlag.EPValues(2) = "ProcessID"
                .Item("MaterialBalanceProcess").ExtendedProperties(0) = EPPostFlag

                ' ChangedByUserId gets extended-field metadata only when the process result set
                ' includes the column.
                If .Item("MaterialBalanceProcess").Columns.Contains("ChangedByUserId") = True Then
                    EPExtFields = New ExtendedProperty_Struct
                    EPExtFields.EPName = ExtendedProperty_Struct.Key_ExtendedFields
                    ReDim EPExtFields.EPValues(0)
                    EPExtFields.EPValues(0) = ExtendedProperty_Struct.ExtendedField_ChangedByUserId
                    .Item("MaterialBalanceProcess").ExtendedProperties(1) = EPExtFields
                End If

                .Item("Table6").TableName = "MaterialBalanceProcessDetail"
                AddTableIndex(.Item("MaterialBalanceProcessDetail"))
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ReDim EPPostFlag.EPValues(2)
                EPPostFlag.EPValues(0) = "ProcessID"
                EPPostFlag.EPValues(1) = "ErrorID"
                EPPostFlag.EPValues(2) = "LineNumber"
                .Item("MaterialBalanceProcessDetail").ExtendedProperties(0) = EPPostFlag
                'Should not need extended properties because there are no updates to these tables
                .Item("Table7").TableName = "MaterialBalanceErrorCode"
                AddTableIndex(.Item("MaterialBalanceErrorCode"))

                ' Only the EditCheck layout has this ninth result set. It is renamed and indexed
                ' without key metadata.
                .Item("Table8").TableName = "MBTotalErrors"
                AddTableIndex(.Item("MBTotalErrors"))

            End With
        Else
            With data.Tables
                ' Same names and keys as the EditCheck branch up to Table7. No MBTotalErrors set
                ' is read here.
                .Item("Table").TableName = "MaterialBalanceReportDate"
                AddTableIndex(.Item("MaterialBalanceReportDate"))
                'MaterialBalancePeriodID Post Flagged
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ReDim EPPostFlag.EPValues(0)
                EPPostFlag.EPValues(0) = "MaterialBalancePeriodID"
                .Item("MaterialBalanceReportDate").ExtendedProperties(0) = EPPostFlag

                .Item("Table1").TableName = "MaterialBalanceMaterial"
                AddTableIndex(.Item("MaterialBalanceMaterial"))
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ReDim EPPostFlag.EPValues(1)
                EPPostFlag.EPValues(0) = "MaterialBalancePeriodID"
                EPPostFlag.EPValues(1) = "MaterialID"
                .Item("MaterialBalanceMaterial").ExtendedProperties(0) = EPPostFlag

                .Item("Table2").TableName = "MaterialBalanceElement"
                AddTableIndex(.Item("MaterialBalanceElement"))
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ReDim EPPostFlag.EPValues(1)
                EPPostFlag.EPValues(0) = "MaterialID"
                EPPostFlag.EPValues(1) = "ElementID"
                .Item("MaterialBalanceElement").ExtendedProperties(0) = EPPostFlag

                .Item("Table3").TableName = "MaterialBalanceIsotope"
                AddTableIndex(.Item("MaterialBalanceIsotope"))
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ReDim EPPostFlag.EPValues(1)
                EPPostFlag.EPValues(0) = "ElementID"
                EPPostFlag.EPValues(1) = "IsotopeID"
                .Item("MaterialBalanceIsotope").ExtendedProperties(0) = EPPostFlag

                .Item("Table4").TableName = "MaterialBalanceConciseNotes"
                AddTableIndex(.Item("MaterialBalanceConciseNotes"))
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ReDim EPPostFlag.EPValues(0)
                EPPostFlag.EPValues(0) = "ConciseNotesID"
                .Item("MaterialBalanceConciseNotes").ExtendedProperties(0) = EPPostFlag

                .Item("Table5").TableName = "MaterialBalanceProcess"
                AddTableIndex(.Item("MaterialBalanceProcess"))
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ReDim EPPostFlag.EPValues(2)
                EPPostFlag.EPValues(0) = "MaterialBalancePeriodID"
                EPPostFlag.EPValues(1) = "MaterialID"
                EPPostFlag.EPValues(2) = "ProcessID"
                .Item("MaterialBalanceProcess").ExtendedProperties(0) = EPPostFlag

                If .Item("MaterialBalanceProcess").Columns.Contains("ChangedByUserId") = True Then
                    EPExtFields = New ExtendedProperty_Struct
                    EPExtFields.EPName = ExtendedProperty_Struct.Key_ExtendedFields
                    ReDim EPExtFields.EPValues(0)
                    EPExtFields.EPValues(0) = ExtendedProperty_Struct.ExtendedField_ChangedByUserId
                    .Item("MaterialBalanceProcess").ExtendedProperties(1) = EPExtFields
                End If

                .Item("Table6").TableName = "MaterialBalanceProcessDetail"
                AddTableIndex(.Item("MaterialBalanceProcessDetail"))
                EPPostFlag = New ExtendedProperty_Struct
                EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
                ReDim EPPostFlag.EPValues(2)
                EPPostFlag.EPValues(0) = "ProcessID"
                EPPostFlag.EPValues(1) = "ErrorID"
                EPPostFlag.EPValues(2) = "LineNumber"
                .Item("MaterialBalanceProcessDetail").ExtendedProperties(0) = EPPostFlag
                'Should not need extended properties because there are no updates to these tables
                .Item("Table7").TableName = "MaterialBalanceErrorCode"
                AddTableIndex(.Item("MaterialBalanceErrorCode"))

            End With
        End If

        Return data
    End Function

    ''' <summary>
    ''' Audit form of the material balance fetch. It always uses the eight-set non-EditCheck layout,
    ''' Table through Table7, with the same keys and the conditional ChangedByUserId tag on the
    ''' process table.
    ''' </summary>
    Public Function FindAuditMaterialBalance(ByVal dataSelectCriteria As NS_Interface.MaterialBalanceAuditSelectionCriteria) As System.Data.DataSet Implements NS_Interface.INSBusinessLogic.FindAuditMaterialBalance
        Dim data As System.Data.DataSet = MyDataService.FindAuditMaterialBalance(dataSelectCriteria)
        Dim EPPostFlag As New ExtendedProperty_Struct
        Dim EPExtFields As New ExtendedProperty_Struct
        With data.Tables
            .Item("Table").TableName = "MaterialBalanceReportDate"
            AddTableIndex(.Item("MaterialBalanceReportDate"))
            'MaterialBalancePeriodID Post Flagged
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(0)
            EPPostFlag.EPValues(0) = "MaterialBalancePeriodID"
            .Item("MaterialBalanceReportDate").ExtendedProperties(0) = EPPostFlag

            .Item("Table1").TableName = "MaterialBalanceMaterial"
            AddTableIndex(.Item("MaterialBalanceMaterial"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "MaterialBalancePeriodID"
            EPPostFlag.EPValues(1) = "MaterialID"
            .Item("MaterialBalanceMaterial").ExtendedProperties(0) = EPPostFlag

            .Item("Table2").TableName = "MaterialBalanceElement"
            AddTableIndex(.Item("MaterialBalanceElement"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "MaterialID"
            EPPostFlag.EPValues(1) = "ElementID"
            .Item("MaterialBalanceElement").ExtendedProperties(0) = EPPostFlag

            .Item("Table3").TableName = "MaterialBalanceIsotope"
            AddTableIndex(.Item("MaterialBalanceIsotope"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "ElementID"
            EPPostFlag.EPValues(1) = "IsotopeID"
            .Item("MaterialBalanceIsotope").ExtendedProperties(0) = EPPostFlag

            .Item("Table4").TableName = "MaterialBalanceConciseNotes"
            AddTableIndex(.Item("MaterialBalanceConciseNotes"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(0)
            EPPostFlag.EPValues(0) = "ConciseNotesID"
            .Item("MaterialBalanceConciseNotes").ExtendedProperties(0) = EPPostFlag

            .Item("Table5").TableName = "MaterialBalanceProcess"
            AddTableIndex(.Item("MaterialBalanceProcess"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(2)
            EPPostFlag.EPValues(0) = "MaterialBalancePeriodID"
            EPPostFlag.EPValues(1) = "MaterialID"
            EPPostFlag.EPValues(2) = "ProcessID"
            .Item("MaterialBalanceProcess").ExtendedProperties(0) = EPPostFlag

            If .Item("MaterialBalanceProcess").Columns.Contains("ChangedByUserId") = True Then
                EPExtFields = New ExtendedProperty_Struct
                EPExtFields.EPName = ExtendedProperty_Struct.Key_ExtendedFields
                ReDim EPExtFields.EPValues(0)
                EPExtFields.EPValues(0) = ExtendedProperty_Struct.ExtendedField_ChangedByUserId
                .Item("MaterialBalanceProcess").ExtendedProperties(1) = EPExtFields
            End If

            .Item("Table6").TableName = "MaterialBalanceProcessDetail"
            AddTableIndex(.Item("MaterialBalanceProcessDetail"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(2)
            EPPostFlag.EPValues(0) = "ProcessID"
            EPPostFlag.EPValues(1) = "ErrorID"
            EPPostFlag.EPValues(2) = "LineNumber"
            .Item("MaterialBalanceProcessDetail").ExtendedProperties(0) = EPPostFlag
            'Should not need extended properties because there are no updates to these tables
            .Item("Table7").TableName = "MaterialBalanceErrorCode"
            AddTableIndex(.Item("MaterialBalanceErrorCode"))

        End With
        Return data
    End Function

    ''' <summary>
    ''' Names the twelve transaction result sets, Table through Table11: series, header, material,
    ''' element, isotope, notes, process, process detail, the three obligation levels and error
    ''' codes. Keys chain downward: series by SeriesID, header by SeriesID and VersionID, material
    ''' by VersionID and MaterialID, element by MaterialID and ElementID, isotope by ElementID and
    ''' IsotopeID.
    ''' </summary>
    Public Function FindTransaction(ByVal dataSelectCriteria As NS_Interface.TransactionSelectionCriteria) As System.Data.DataSet Implements INSBusinessLogic.FindTransaction
        Dim data As System.Data.DataSet = MyDataService.FindTransaction(dataSelectCriteria)
        Dim EPPostFlag As New ExtendedProperty_Struct
        Dim EPExtFields As New ExtendedProperty_Struct
        With data.Tables
            .Item("Table").TableName = "TransferSeries"
            AddTableIndex(.Item("TransferSeries"))
            EPPostFlag = New ExtendedProperty_Struct
            'SeriesID is Post Flagged by nature of the sp. Also a PrimaryKey
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(0)
            EPPostFlag.EPValues(0) = "SeriesID"
            .Item("TransferSeries").ExtendedProperties(0) = EPPostFlag

            .Item("Table1").TableName = "TransactionHeader"
            AddTableIndex(.Item("TransactionHeader"))
            'SeriesID is PostFlagged by nature of the SP, and is a PrimaryKey
            'VersionID is Post Flagged by nature of the sp
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "SeriesID"
            EPPostFlag.EPValues(1) = "VersionID"
            .Item("TransactionHeader").ExtendedProperties(0) = EPPostFlag

            .Item("Table2").TableName = "TransactionMaterial"
            AddTableIndex(.Item("TransactionMaterial"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "VersionID"
            EPPostFlag.EPValues(1) = "MaterialID"
            .Item("TransactionMaterial").ExtendedProperties(0) = EPPostFlag

            .Item("Table3").TableName = "TransactionElement"
            AddTableIndex(.Item("TransactionElement"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "MaterialID"
            EPPostFlag.EPValues(1) = "ElementID"
            .Item("TransactionElement").ExtendedProperties(0) = EPPostFlag

            .Item("Table4").TableName = "TransactionIsotope"
            AddTableIndex(.Item("TransactionIsotope"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "ElementID"
            EPPostFlag.EPValues(1) = "IsotopeID"
            .Item("TransactionIsotope").ExtendedProperties(0) = EPPostFlag

            .Item("Table5").TableName = "TransactionConciseNotes"
            AddTableIndex(.Item("TransactionConciseNotes"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(0)
            EPPostFlag.EPValues(0) = "ConciseNotesID"
            .Item("TransactionConciseNotes").ExtendedProperties(0) = EPPostFlag

            ' Transaction process rows are keyed by ProcessID and VersionID. Inventory and
            ' material balance instead key their process rows by period, material and process.
            .Item("Table6").TableName = "TransactionProcess"
            AddTableIndex(.Item("TransactionProcess"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "ProcessID"
            EPPostFlag.EPValues(1) = "VersionID"
            .Item("TransactionProcess").ExtendedProperties(0) = EPPostFlag
            If .Item("TransactionProcess").Columns.Contains("ChangedByUserId") = True Then
                EPExtFields = New ExtendedProperty_Struct
                EPExtFields.EPName = ExtendedProperty_Struct.Key_ExtendedFields
                ReDim EPExtFields.EPValues(0)
                EPExtFields.EPValues(0) = ExtendedProperty_Struct.ExtendedField_ChangedByUserId
                .Item("TransactionProcess").ExtendedProperties(1) = EPExtFields
            End If

            ' Process detail here has the single key DetailID, not the ProcessID, ErrorID and
            ' LineNumber triple used by the inventory and material balance layouts.
            .Item("Table7").TableName = "TransactionProcessDetail"
            AddTableIndex(.Item("TransactionProcessDetail"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(0)
            EPPostFlag.EPValues(0) = "DetailID"
            .Item("TransactionProcessDetail").ExtendedProperties(0) = EPPostFlag

            ' The obligation tables follow the same pattern as the material chain. They are keyed
            ' by VersionID and ObligationID, then ObligationID and ElementID, then ElementID and
            ' IsotopeID.
            .Item("Table8").TableName = "TransactionObligationMaterial"
            AddTableIndex(.Item("TransactionObligationMaterial"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "VersionID"
            EPPostFlag.EPValues(1) = "ObligationID"
            .Item("TransactionObligationMaterial").ExtendedProperties(0) = EPPostFlag

            .Item("Table9").TableName = "TransactionObligationElement"
            AddTableIndex(.Item("TransactionObligationElement"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "ObligationID"
            EPPostFlag.EPValues(1) = "ElementID"
            .Item("TransactionObligationElement").ExtendedProperties(0) = EPPostFlag

            .Item("Table10").TableName = "TransactionObligationIsotope"
            AddTableIndex(.Item("TransactionObligationIsotope"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "ElementID"
            EPPostFlag.EPValues(1) = "IsotopeID"
            .Item("TransactionObligationIsotope").ExtendedProperties(0) = EPPostFlag

            ' The twelfth set holds error codes and is only renamed and indexed.
            .Item("Table11").TableName = "TransactionErrorCode"
            AddTableIndex(.Item("TransactionErrorCode"))
            'Should not need extended properties because there are no updates to these tables
        End With

        Return data

    End Function

    ''' <summary>
    ''' Names the ten communications result sets, Table through Table9: header, link to other
    ''' communications, 741 link header, 741 link material, 741 link obligation, batch, material and
    ''' three transit-match tables. Key column names here are mixed case, such as HeaderId and
    ''' SeriesId, and are stored exactly as written.
    ''' </summary>
    Public Function FindCommunications(ByVal dataSelectCriteria As NS_Interface.CommunicationsSelectionCriteria) As System.Data.DataSet Implements NS_Interface.INSBusinessLogic.FindCommunications
        Dim data As System.Data.DataSet = MyDataService.FindCommunications(dataSelectCriteria)
        Dim EPPostFlag As New ExtendedProperty_Struct
        Dim EPExtFields As New ExtendedProperty_Struct
        With data.Tables
            ' The header is the first result set and is keyed by HeaderId alone. Most child tables
            ' below include HeaderId in their keys.
            .Item("Table").TableName = "ComHeader"
            AddTableIndex(.Item("ComHeader"))
            EPPostFlag = New ExtendedProperty_Struct
            'HeaderID is Post Flagged by nature of the sp. Also a PrimaryKey
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(0)
            EPPostFlag.EPValues(0) = "HeaderId"
            .Item("ComHeader").ExtendedProperties(0) = EPPostFlag

            .Item("Table1").TableName = "ComLinkCom"
            AddTableIndex(.Item("ComLinkCom"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "HeaderId"
            ' ComLinkCom pairs a header with a ParentID, so its key is both columns.
            EPPostFlag.EPValues(1) = "ParentID"
            .Item("ComLinkCom").ExtendedProperties(0) = EPPostFlag

            .Item("Table2").TableName = "ComLink741Header"
            AddTableIndex(.Item("ComLink741Header"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(0)
            EPPostFlag.EPValues(0) = "Link741HeaderID"
            .Item("ComLink741Header").ExtendedProperties(0) = EPPostFlag

            .Item("Table3").TableName = "ComLink741Material"
            AddTableIndex(.Item("ComLink741Material"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "VersionID"
            EPPostFlag.EPValues(1) = "MaterialID"
            .Item("ComLink741Material").ExtendedProperties(0) = EPPostFlag

            .Item("Table4").TableName = "ComLink741Obligation"
            AddTableIndex(.Item("ComLink741Obligation"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "HeaderId"
            EPPostFlag.EPValues(1) = "ObligationID"
            .Item("ComLink741Obligation").ExtendedProperties(0) = EPPostFlag

            .Item("Table5").TableName = "ComBatch"
            AddTableIndex(.Item("ComBatch"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(0)
            EPPostFlag.EPValues(0) = "ComBatchId"
            .Item("ComBatch").ExtendedProperties(0) = EPPostFlag

            .Item("Table6").TableName = "ComMaterial"
            AddTableIndex(.Item("ComMaterial"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "HeaderId"
            EPPostFlag.EPValues(1) = "MaterialID"
            .Item("ComMaterial").ExtendedProperties(0) = EPPostFlag

            ' All three transit-match tables share the key SeriesId and VersionID.
            .Item("Table7").TableName = "ComTransitMatchMass"
            AddTableIndex(.Item("ComTransitMatchMass"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "SeriesId"
            EPPostFlag.EPValues(1) = "VersionID"
            .Item("ComTransitMatchMass").ExtendedProperties(0) = EPPostFlag

            .Item("Table8").TableName = "ComTransitMatchBatch"
            AddTableIndex(.Item("ComTransitMatchBatch"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "SeriesId"
            EPPostFlag.EPValues(1) = "VersionID"
            .Item("ComTransitMatchBatch").ExtendedProperties(0) = EPPostFlag

            .Item("Table9").TableName = "ComTransitMatchObl"
            AddTableIndex(.Item("ComTransitMatchObl"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "SeriesId"
            EPPostFlag.EPValues(1) = "VersionID"
            .Item("ComTransitMatchObl").ExtendedProperties(0) = EPPostFlag

        End With

        Return data
    End Function

    ''' <summary>
    ''' Same twelve-set layout, names and keys as FindTransaction, applied to the audit result. It
    ''' includes the conditional ChangedByUserId tag on the process table.
    ''' </summary>
    Public Function FindAuditTransaction(ByVal dataSelectCriteria As NS_Interface.AuditTransactionSelectionCriteria) As System.Data.DataSet Implements NS_Interface.INSBusinessLogic.FindAuditTransaction
        Dim data As System.Data.DataSet = MyDataService.FindAuditTransaction(dataSelectCriteria)
        Dim EPPostFlag As New ExtendedProperty_Struct
        Dim EPExtFields As New ExtendedProperty_Struct
        With data.Tables
            .Item("Table").TableName = "TransferSeries"
            AddTableIndex(.Item("TransferSeries"))
            EPPostFlag = New ExtendedProperty_Struct
            'SeriesID is Post Flagged by nature of the sp. Also a PrimaryKey
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(0)
            EPPostFlag.EPValues(0) = "SeriesID"
            .Item("TransferSeries").ExtendedProperties(0) = EPPostFlag

            .Item("Table1").TableName = "TransactionHeader"
            AddTableIndex(.Item("TransactionHeader"))
            'SeriesID is PostFlagged by nature of the SP, and is a PrimaryKey
            'VersionID is Post Flagged by nature of the sp
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "SeriesID"
            EPPostFlag.EPValues(1) = "VersionID"
            .Item("TransactionHeader").ExtendedProperties(0) = EPPostFlag

            .Item("Table2").TableName = "TransactionMaterial"
            AddTableIndex(.Item("TransactionMaterial"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "VersionID"
            EPPostFlag.EPValues(1) = "MaterialID"
            .Item("TransactionMaterial").ExtendedProperties(0) = EPPostFlag

            .Item("Table3").TableName = "TransactionElement"
            AddTableIndex(.Item("TransactionElement"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "MaterialID"
            EPPostFlag.EPValues(1) = "ElementID"
            .Item("TransactionElement").ExtendedProperties(0) = EPPostFlag

            .Item("Table4").TableName = "TransactionIsotope"
            AddTableIndex(.Item("TransactionIsotope"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "ElementID"
            EPPostFlag.EPValues(1) = "IsotopeID"
            .Item("TransactionIsotope").ExtendedProperties(0) = EPPostFlag

            .Item("Table5").TableName = "TransactionConciseNotes"
            AddTableIndex(.Item("TransactionConciseNotes"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(0)
            EPPostFlag.EPValues(0) = "ConciseNotesID"
            .Item("TransactionConciseNotes").ExtendedProperties(0) = EPPostFlag

            .Item("Table6").TableName = "TransactionProcess"
            AddTableIndex(.Item("TransactionProcess"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "ProcessID"
            EPPostFlag.EPValues(1) = "VersionID"
            .Item("TransactionProcess").ExtendedProperties(0) = EPPostFlag
            If .Item("TransactionProcess").Columns.Contains("ChangedByUserId") = True Then
                EPExtFields = New ExtendedProperty_Struct
                EPExtFields.EPName = ExtendedProperty_Struct.Key_ExtendedFields
                ReDim EPExtFields.EPValues(0)
                EPExtFields.EPValues(0) = ExtendedProperty_Struct.ExtendedField_ChangedByUserId
                .Item("TransactionProcess").ExtendedProperties(1) = EPExtFields
            End If

            .Item("Table7").TableName = "TransactionProcessDetail"
            AddTableIndex(.Item("TransactionProcessDetail"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(0)
            EPPostFlag.EPValues(0) = "DetailID"
            .Item("TransactionProcessDetail").ExtendedProperties(0) = EPPostFlag

            .Item("Table8").TableName = "TransactionObligationMaterial"
            AddTableIndex(.Item("TransactionObligationMaterial"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "VersionID"
            EPPostFlag.EPValues(1) = "ObligationID"
            .Item("TransactionObligationMaterial").ExtendedProperties(0) = EPPostFlag

            .Item("Table9").TableName = "TransactionObligationElement"
            AddTableIndex(.Item("TransactionObligationElement"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "ObligationID"
            EPPostFlag.EPValues(1) = "ElementID"
            .Item("TransactionObligationElement").ExtendedProperties(0) = EPPostFlag

            .Item("Table10").TableName = "TransactionObligationIsotope"
            AddTableIndex(.Item("TransactionObligationIsotope"))
            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(1)
            EPPostFlag.EPValues(0) = "ElementID"
            EPPostFlag.EPValues(1) = "IsotopeID"
            .Item("TransactionObligationIsotope").ExtendedProperties(0) = EPPostFlag

            .Item("Table11").TableName = "TransactionErrorCode"
            AddTableIndex(.Item("TransactionErrorCode"))
            'Should not need extended properties because there are no updates to these tables
        End With

        Return data

    End Function

    ''' <summary>
    ''' Fetches one audited reference table under the caller's TableName. For the listed parent
    ''' tables, the detail set Table1 (and, for the tracking table, also Table2) gets the child name
    ''' that SetExtendedProperties and Validate recognise. No key structs are attached here. Tables
    ''' not listed keep any extra sets under default names.
    ''' </summary>
    Public Function FindAuditedData(ByVal dataSelectCriteria As NS_Interface.AuditedDataSelectionCriteria) As System.Data.DataSet Implements INSBusinessLogic.FindAuditedData
        Dim data As System.Data.DataSet = MyDataService.FindAuditedData(dataSelectCriteria)
        With data.Tables
            .Item("Table").TableName = dataSelectCriteria.TableName
            AddTableIndex(.Item(dataSelectCriteria.TableName))

            ' UCase makes the branch choice independent of case, so "compcode" and "CompCode" take
            ' the same branch. The first table still keeps the caller's own spelling from the
            ' rename above.
            Select Case UCase(dataSelectCriteria.TableName)
                Case "COMPCODE"
                    .Item("Table1").TableName = "CompCodeMaterial"
                    AddTableIndex(.Item("CompCodeMaterial"))

                Case "CONTRACT"
                    .Item("Table1").TableName = "ContractDetailLines"
                    AddTableIndex(.Item("ContractDetailLines"))

                Case "PROJECTNUMBER"
                    .Item("Table1").TableName = "PreviousProjectNumber"
                    AddTableIndex(.Item("PreviousProjectNumber"))

                Case "REPORTAUTORUN"
                    .Item("Table1").TableName = "ReportAutoRunParameters"
                    AddTableIndex(.Item("ReportAutoRunParameters"))

                Case "REPORTID"
                    .Item("Table1").TableName = "ReportIDParameters"
                    AddTableIndex(.Item("ReportIDParameters"))

                ' The only case with two detail sets. Materials come in Table1 and origination or
                ' intermediate RIS rows in Table2.
                Case "INTERNATIONALNUCLEARMATERIALTRACKING"
                    .Item("Table1").TableName = "INMTSMaterial"
                    AddTableIndex(.Item("INMTSMaterial"))
                    .Item("Table2").TableName = "INMTSOriginationIntermediateRIS"
                    AddTableIndex(.Item("INMTSOriginationIntermediateRIS"))

                ' Tables without detail sets fall through with only the first set renamed.
                Case Else

            End Select

        End With

        Return data
    End Function

    ''' <summary>
    ''' Renames the single result set to the caller's TableName, gives the table named ReportLog a
    ''' ReportLogID key, then indexes the renamed table. The key step looks the table up by the name
    ''' ReportLog, so it expects TableName to name that table.
    ''' </summary>
    Public Function FindBatchReporting(ByVal dataSelectCriteria As NS_Interface.BatchReportingSelectionCriteria) As System.Data.DataSet Implements INSBusinessLogic.FindBatchReporting
        Dim data As System.Data.DataSet = MyDataService.FindBatchReporting(dataSelectCriteria)
        Dim EPPostFlag As New ExtendedProperty_Struct
        With data.Tables
            .Item("Table").TableName = dataSelectCriteria.TableName

            EPPostFlag = New ExtendedProperty_Struct
            EPPostFlag.EPName = ExtendedProperty_Struct.Key_PrimaryKeys
            ReDim EPPostFlag.EPValues(0)
            EPPostFlag.EPValues(0) = "ReportLogID"
            .Item("ReportLog").ExtendedProperties(0) = EPPostFlag

            AddTableIndex(.Item(dataSelectCriteria.TableName))

        End With

        Return data
    End Function

#Region "Override of Master Data Service and Direct Access to Data Service"

    ''' <summary>
    ''' Returns DataService as INSDataLogic so the Find methods and outside callers can reach
    ''' NS-specific operations. Every call goes through DataService, which runs discovery only the
    ''' first time.
    ''' </summary>
    Public ReadOnly Property MyDataService() As INSDataLogic Implements INSBusinessLogic.MyDataService
        Get
            Return DataService
        End Get
    End Property

    ''' <summary>
    ''' Forwards the command unchanged and returns the data service's integer result. No table
    ''' renaming or validation happens on this path.
    ''' </summary>
    Public Function RunStoredProcedure(ByVal sqlCommand As System.Data.SqlClient.SqlCommand) As Integer Implements INSBusinessLogic.RunStoredProcedure
        Return MyDataService.RunStoredProcedure(sqlCommand)
    End Function

    ''' <summary>
    ''' Saving goes straight to the data service. Validate is not called on the way, so any edits a
    ''' caller needs must be run before this.
    ''' </summary>
    Public Sub SaveDataSet(ByRef ds As System.Data.DataSet) Implements INSBusinessLogic.SaveDataSet
        MyDataService.SaveDataSet(ds)
    End Sub

#End Region

#Region "Preset Extended Properties for all tables"

    ''' <summary>
    ''' Declared WithEvents so that assigning it in the InventoryRules property connects
    ''' InventoryStatusMessage to mvarInventoryRules_StatusMessage. An instance created any other
    ''' way would not be wired.
    ''' </summary>
    Private WithEvents mvarInventoryRules As InventoryRules

    ''' <summary>
    ''' Overrides the base hook that tags reference tables with their key columns. Names are stored
    ''' as plain strings in ExtendedProperties slots 0, 1 and 2, in order. The switch uses the
    ''' upper-cased table name, so any casing matches. Unlisted tables are left untouched. For
    ''' example, SAMSDistribution gets ContactKey, RIS and AddressKey in slots 0 to 2.
    ''' </summary>
    Protected Overrides Sub SetExtendedProperties(ByRef TempTable As DataTable)
        Select Case TempTable.TableName.ToUpper
            Case "ADDRESS"
                TempTable.ExtendedProperties(0) = "AddressKey"
            Case "ANNEX"
                ' Composite keys fill consecutive slots. Annex is identified by Annex,
                ' NotificationNumber and Reference together.
                TempTable.ExtendedProperties(0) = "Annex"
                TempTable.ExtendedProperties(1) = "NotificationNumber"
                TempTable.ExtendedProperties(2) = "Reference"
            Case "BILATERALAGREEMENTS"
                TempTable.ExtendedProperties(0) = "BiLateralAgreeId"
            Case "COMPCODE"
                TempTable.ExtendedProperties(0) = "CompCodeID"
            Case "COMPCODEMATERIAL"
                TempTable.ExtendedProperties(0) = "CompCodeMaterialID"
            Case "CONTACT"
                TempTable.ExtendedProperties(0) = "ContactKey"
            Case "CONTRACT"
                TempTable.ExtendedProperties(0) = "ContractID"
            Case "CONTRACTDETAILLINES"
                TempTable.ExtendedProperties(0) = "ContractDetailLinesID"
            Case "CONTRACTORDIRECTORY"
                TempTable.ExtendedProperties(0) = "ContractDirID"
            Case "COST"
                TempTable.ExtendedProperties(0) = "CostID"
            Case "FIELDOFFICE"
                TempTable.ExtendedProperties(0) = "FieldID"
            Case "GLOBALPARAMETERS"
                ' GlobalParameters rows are keyed by KeyField plus SequenceNumber, so one KeyField
                ' can have several numbered rows.
                TempTable.ExtendedProperties(0) = "KeyField"
                TempTable.ExtendedProperties(1) = "SequenceNumber"
            Case "GOVERNMENTNOTIFICATION"
                TempTable.ExtendedProperties(0) = "GovernmentNotification"
                TempTable.ExtendedProperties(1) = "NotificationNumber"
            Case "HEADQUARTERSDIVISION"
                TempTable.ExtendedProperties(0) = "HeadQrtDivID"
            Case "IAEAATTACHEDSELECTED"
                TempTable.ExtendedProperties(0) = "RIS"
                TempTable.ExtendedProperties(1) = "IAEAReportingType"
            Case "IAEACOMPCODE"
                TempTable.ExtendedProperties(0) = "IAEACompCodeId"
            Case "IAEAFACILITYATTACHMENT"
                TempTable.ExtendedProperties(0) = "IAEAFacilityAttachmentID"
            Case "IAEAHISTORY"
                TempTable.ExtendedProperties(0) = "IAEAHistoryID"
            Case "INMTSMATERIAL"
                TempTable.ExtendedProperties(0) = "INMTSMaterialID"
            Case "INMTSORIGINATIONINTERMEDIATERIS"
                TempTable.ExtendedProperties(0) = "INMTSOriginationIntermediateRISID"
            Case "INTERNATIONALNUCLEARMATERIALTRACKING"
                TempTable.ExtendedProperties(0) = "INMTSID"
            Case "LICENSEEDIRECTORY"
                TempTable.ExtendedProperties(0) = "LicenseeDirID"
            Case "LINKCONTACTADDRESS"
                TempTable.ExtendedProperties(0) = "LinkContactAddressID"
            Case "LINKCONTACTRISADDRESS"
                TempTable.ExtendedProperties(0) = "LinkContactRISAddressID"
            Case "LINKRISADDRESS"
                TempTable.ExtendedProperties(0) = "LinkRISAddressID"
            Case "MATERIALTYPE"
                TempTable.ExtendedProperties(0) = "MaterialTypeID"
            Case "MBRCATEGORY"
                TempTable.ExtendedProperties(0) = "MBRCategoryID"
            Case "PERSONNEL"
                TempTable.ExtendedProperties(0) = "PersonnelID"
            Case "POSSESSIONLIMITS"
                TempTable.ExtendedProperties(0) = "PossessionLimitsID"
            Case "PREVIOUSPROJECTNUMBER"
                TempTable.ExtendedProperties(0) = "PreviousProjectNumberID"
            Case "PROJECTNUMBER"
                TempTable.ExtendedProperties(0) = "ProjectNumberID"
            Case "REPORTAUTORUN"
                TempTable.ExtendedProperties(0) = "ReportAutoRunID"
            Case "REPORTAUTORUNPARAMETERS"
                ' ReportAutoRunParameters uses the pair ReportAutoRunID and ReportIDParametersID
                ' as its key, the first being the same key column as ReportAutoRun.
                TempTable.ExtendedProperties(0) = "ReportAutoRunID"
                TempTable.ExtendedProperties(1) = "ReportIDParametersID"
            Case "REPORTID"
                TempTable.ExtendedProperties(0) = "ReportKeyID"
            Case "REPORTIDPARAMETERS"
                TempTable.ExtendedProperties(0) = "ReportIDParametersID"
            Case "REPORTLOG"
                TempTable.ExtendedProperties(0) = "ReportLogID"
            Case "REPORTRIS"
                TempTable.ExtendedProperties(0) = "ReportRISId"
            Case "RIS"
                ' RIS lists RIS in slot 0 and RISId in slot 1. Other tables refer to it through
                ' the RIS code column.
                TempTable.ExtendedProperties(0) = "RIS"
                TempTable.ExtendedProperties(1) = "RISId"
            Case "RISREPORTINGUNITS"
                TempTable.ExtendedProperties(0) = "RIS"
                TempTable.ExtendedProperties(1) = "MaterialType"
            Case "RISPAIRS"
                TempTable.ExtendedProperties(0) = "RISPairsID"
            Case "SAMSDISTRIBUTION"
                TempTable.ExtendedProperties(0) = "ContactKey"
                TempTable.ExtendedProperties(1) = "RIS"
                TempTable.ExtendedProperties(2) = "AddressKey"
            Case "SAMSRISADDRESS"
                TempTable.ExtendedProperties(0) = "SAMSRISAddressID"
            Case "SCRAPCODE"
                TempTable.ExtendedProperties(0) = "ScrapCodeID"
            Case "STATICDATA"
                TempTable.ExtendedProperties(0) = "StaticDataID"
        End Select

    End Sub

#End Region

#Region "Data Verification"

    ''' <summary>
    ''' Returns True when no StaticData row has this FieldName and IDCode, and fills errMsg in that
    ''' case. False means the code exists, and errMsg is then left as it was passed. The negative
    ''' sense lets the result be tested directly as an error condition.
    ''' </summary>
    Protected Function ValueDoesNotExistsInStaticData(ByVal fieldName As String, ByVal value As String, Optional ByRef errMsg As String = "") As Boolean
        Dim rows As DataRow()

        ' The first access to StaticDataTable loads and caches the table. The filter needs both
        ' the field name and the code to match on the same row.
        rows = StaticDataTable.Select("FieldName = '" & fieldName & "' and IDCode = '" & value & "'")

        If rows Is Nothing OrElse rows.Length = 0 Then
            ' Trim affects only the message. The lookup above used the untrimmed value, so
            ' trailing spaces must match the stored code exactly.
            errMsg = "-value(" & value.Trim & ") was not found in the Static Data Table."
            Return True
        End If

        Return False
    End Function

    Protected Function ValueDoesNotExistsInCompCodeMaterial(ByVal CompCode As String, ByVal MaterialType As String) As Boolean
        Dim rows As DataRow()
		' A CompCode and MaterialType pair counts as present only when its InventoryApplicability
		' is a single space, X, P or W. A row with any other applicability counts as missing. No
		' message is produced.
		rows = CompCodeMaterialTable.Select("CompCode = '" & CompCode & "' and MaterialType = '" & MaterialType & "' and InventoryApplicability in (' ', 'X', 'P', 'W')")

        If rows Is Nothing OrElse rows.Length = 0 Then
            Return True
        End If

        Return False
    End Function

    Protected Function ValueDoesNotExistsInRIS(ByVal Fieldname As String, ByVal value As String, Optional ByRef errMsg As String = "") As Boolean
        Dim rows() As DataRow

        ' Fieldname is inserted as the column name in the filter, so it must name a column of the
        ' RIS table. The value is compared as a quoted string literal.
        rows = RISTable.Select(Fieldname & " = '" & value & "'")

        If rows Is Nothing OrElse rows.Length = 0 Then
            errMsg = "-value(" & value.Trim & ") was not found in the RIS Table."
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Unlike the RIS and MaterialType checks, errMsg here must be supplied.
    ''' </summary>
    Protected Function ValueDoesNotExistsInProjectNumber(ByVal Fieldname As String, ByVal Value As String, ByRef errMsg As String) As Boolean
        Dim rows() As DataRow

        rows = ProjectNumberTable.Select(Fieldname & " = '" & Value & "'")

        If rows Is Nothing OrElse rows.Length = 0 Then
            errMsg = "-value(" & Value.Trim & ") was not found in the ProjectNumber Table."
            Return True
        End If

        Return False
    End Function

    Protected Function ValueDoesNotExistsInMaterialType(ByVal Fieldname As String, ByVal Value As String, Optional ByRef errMsg As String = "") As Boolean
        Dim rows() As DataRow

        rows = MaterialTypeTable.Select(Fieldname & " = '" & Value & "'")

        If rows Is Nothing OrElse rows.Length = 0 Then
            errMsg = "-value(" & Value.Trim & ") was not found in the MaterialType Table."
            Return True
        End If

        Return False
    End Function

    Protected Function ValueDoesNotExistsInCompCode(ByVal CompCode As String, ByRef errMsg As String) As Boolean
        Dim rows() As DataRow

        ' The comp code is matched only on the CompCode column. The message repeats the trimmed
        ' code.
        rows = CompCodeTable.Select("CompCode = '" & CompCode & "'")

        If rows Is Nothing OrElse rows.Length = 0 Then
            errMsg = "-value(" & CompCode.Trim & ") was not found in the CompCode Table."
            Return True
        End If

        Return False
    End Function

    Public Function ValueDoesNotExistsInScrapCode(ByVal ScrapCode As String, ByRef errMsg As String) As Boolean
        Dim rows() As DataRow

        rows = ScrapCodeTable.Select("ScrapCode = '" & ScrapCode & "'")

        If rows Is Nothing OrElse rows.Length = 0 Then
            errMsg = "-value(" & ScrapCode.Trim & ") was not found in the ScrapCode Table."
            Return True
        End If

        Return False
    End Function

	''' <summary>
	''' Overload without a message. A scrap code counts only when its Usage matches and its
	''' StartDate to EndDate window contains InventoryDate, both ends inclusive. The date is written
	''' with ToShortDateString, so the filter follows the current culture's short date pattern.
	''' </summary>
	Public Function ValueDoesNotExistsInScrapCode(ByVal ScrapCode As String, ByVal Usage As String, ByVal InventoryDate As Date) As Boolean
		Dim rows() As DataRow
		rows = ScrapCodeTable.Select("ScrapCode = '" & ScrapCode & "' and Usage = '" & Usage & "' and StartDate <= '" & InventoryDate.ToShortDateString() & "' and EndDate >= '" & InventoryDate.ToShortDateString() & "'")

		If rows Is Nothing OrElse rows.Length = 0 Then
			Return True
		End If

		Return False
	End Function

	Protected Function ValueDoesNotExistsInIAEACompCode(ByVal IAEACompCode As String, ByRef errMsg As String) As Boolean
		Dim rows() As DataRow


		rows = IAEACompCodeTable.Select("IAEACompCode = '" & IAEACompCode & "'")

		If rows Is Nothing OrElse rows.Length = 0 Then
			errMsg = "-value(" & IAEACompCode.Trim & ") was not found in the IAEACompCode Table."
			Return True
		End If

		Return False
	End Function

	Protected Function ValueDoesNotExistsInContact(ByVal ContactKey As Integer, ByRef errMsg As String) As Boolean
		Dim rows() As DataRow

		' ContactKey is an Integer but is written into the filter as a quoted literal, leaving
		' Select to convert the text to the column's type.
		rows = ContactTable.Select("ContactKey = '" & ContactKey & "'")

		If rows Is Nothing OrElse rows.Length = 0 Then
			errMsg = "-value(" & ContactKey.ToString & ") was not found in the Contact Table."
			Return True
		End If

		Return False
	End Function
    Protected Function ValueDoesNotExistsInContract(ByVal ContractKey As String, ByRef errMsg As String) As Boolean
        Dim rows() As DataRow

        rows = ContractTable.Select("Contract = '" & ContractKey & "'")

        If rows Is Nothing OrElse rows.Length = 0 Then
            errMsg = "-value(" & ContractKey.ToString & ") was not found in the Contact Table."
            Return True
        End If

        Return False
    End Function
    Protected Function ValueDoesNotExistsInAddress(ByVal AddressKey As Integer, ByRef errMsg As String) As Boolean
		Dim rows() As DataRow

		' Same pattern as the contact check: the integer key is quoted, and the message shows its
		' ToString form.
		rows = AddressTable.Select("AddressKey = '" & AddressKey & "'")

		If rows Is Nothing OrElse rows.Length = 0 Then
			errMsg = "-value(" & AddressKey.ToString & ") was not found in the Address Table."
			Return True
		End If

		Return False
	End Function

	Protected Function ValueDoesNotExistsInRISPairs(ByVal RIS1 As String, ByVal RIS2 As String) As Boolean
		Dim rows() As DataRow

		' Pairs are matched in either direction. For RIS1=A and RIS2=B the first query looks for
		' the pair A,B. If that finds nothing, the second looks for B,A. True comes back only when
		' both are absent.
		rows = RISPairsTable.Select("RIS1 = '" & RIS1 & "' and RIS2 = '" & RIS2 & "'")

		If rows Is Nothing OrElse rows.Length = 0 Then
			rows = RISPairsTable.Select("RIS1 = '" & RIS2 & "' and RIS2 = '" & RIS1 & "'")
			If rows Is Nothing OrElse rows.Length = 0 Then
				Return True
			End If
		End If

		Return False
	End Function

	Protected Function ValueDoesNotExistsInProjectNumber(ByVal Project As String) As Boolean
		Dim rows() As DataRow

		' Existence check on the Project column with no message and no date window.
		rows = ProjectNumberTable.Select("Project = '" & Project & "'")

		If rows Is Nothing OrElse rows.Length = 0 Then
			Return True
		End If

		Return False
	End Function

    ''' <summary>
    ''' Positive-sense check, unlike the ValueDoesNotExists family. True when the project exists and
    ''' ActivityDate lies within ValidDate to DeactivatedDate, both inclusive. The date literal is
    ''' on the left of each comparison, which DataTable filter expressions accept.
    ''' </summary>
    Protected Function IsProjectNumberValid(ByVal Project As String, ByVal ActivityDate As Date) As Boolean
        Dim rows() As DataRow

        rows = ProjectNumberTable.Select("Project = '" & Project & "' and '" & _
                                         ActivityDate.ToShortDateString & "' >= ValidDate and '" & _
                                         ActivityDate.ToShortDateString & "' <= DeactivatedDate")

        If rows Is Nothing OrElse rows.Length = 0 Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Existence only, with no date window. It gives the opposite of
    ''' ValueDoesNotExistsInProjectNumber(Project).
    ''' </summary>
    Protected Function IsProjectNumberValid(ByVal Project As String) As Boolean
        Dim rows() As DataRow

        rows = ProjectNumberTable.Select("Project = '" & Project & "'")

        If rows Is Nothing OrElse rows.Length = 0 Then
            Return False
        End If

        Return True
    End Function

    Protected Function ValueDoesNotExistsInMBRCategory(ByVal MBRCategory As Integer) As Boolean
        Dim rows() As DataRow

        ' Line742 is matched as text padded to two characters for values below 10: 5 becomes '05'
        ' and 12 stays '12'.
        rows = MBRCategoryTable.Select("Line742 = '" & IIf(MBRCategory < 10, "0", "").ToString & MBRCategory.ToString & "'")

        If rows Is Nothing OrElse rows.Length = 0 Then
            Return True
        End If

        Return False
    End Function

    Protected Function ValueDoesNotExistsInMBRCategory(ByVal MBRCategory As String) As Boolean
        Dim rows() As DataRow

        ' The string overload pads only one-character input: "7" becomes "07" and "12" is
        ' unchanged. Nothing makes the Length call throw.
        rows = MBRCategoryTable.Select("Line742 = '" & IIf(MBRCategory.Length = 1, "0", "").ToString & MBRCategory & "'")

        If rows Is Nothing OrElse rows.Length = 0 Then
            Return True
        End If

        Return False
    End Function

    Protected Function ValueDoesNotExistsInINMTS(ByVal LicenseNumber As String, ByVal ActivityDate As Date) As Boolean
        Dim rows() As DataRow

        ' Date.MinValue stands for 'no date', and only the authority identity is matched.
        If ActivityDate = Date.MinValue Then
            rows = INMTSTable.Select("AuthorityIdentity = '" & LicenseNumber & "'")
        Else
            ' With a real date, the tracking record must also cover it, with StartDate and EndDate
            ' both inclusive.
            rows = INMTSTable.Select("AuthorityIdentity = '" & LicenseNumber & "' And StartDate <= '" & ActivityDate.ToShortDateString & "' and EndDate >= '" & ActivityDate.ToShortDateString & "'")
        End If


        If rows Is Nothing OrElse rows.Length = 0 Then
            Return True
        End If

        Return False
    End Function

#End Region

#Region "DataDescriptions"

    ''' <summary>
    ''' Reads the field as text through GetStringValue and converts that text to Decimal. An empty
    ''' result gives 0. Text that is not numeric makes Convert.ToDecimal throw FormatException,
    ''' which is not caught here.
    ''' </summary>
    Protected Function GetNumericValue(ByVal row As System.Data.DataRow, ByVal FieldName As String) As Decimal
        Dim DataFromDB As String = GetStringValue(row, FieldName)
        If DataFromDB.Length > 0 Then
            Return Convert.ToDecimal(GetStringValue(row, FieldName))
        Else
            Return Convert.ToDecimal(0)
        End If
    End Function

    ''' <summary>
    ''' Only exactly 0 is rejected, so negative keys pass this check.
    ''' </summary>
    Protected Function DoesKeyValueEqualZero(ByVal Key As Integer, ByRef errmsg As String) As Boolean
        If Key = 0 Then
            errmsg = "-value must be greater than 0"
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Returns False only for midnight of 1 January 1900. The same day with a time part gives True.
    ''' </summary>
    Protected Function IsNotMELBERIADefaultDate(ByVal data As Date) As Boolean
        ' Default date in melberia.
        If data <> New Date(1900, 1, 1) Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' The CompCode argument is matched against the ScrapCode column. True when at least one row
    ''' for that code has a StartDate to EndDate window containing ActivityDate, both ends
    ''' inclusive.
    ''' </summary>
    Protected Function IsValidScrapCodeDate(ByVal CompCode As String, ByVal ActivityDate As Date) As Boolean
        Dim rows() As DataRow

        rows = ScrapCodeTable.Select("ScrapCode = '" & CompCode & "' And StartDate <= '" & ActivityDate.ToShortDateString & "' And EndDate >= '" & ActivityDate.ToShortDateString & "'")

        If rows.Length = 0 OrElse rows Is Nothing Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' A strict comparison, so equal dates return False. errMsg receives only the fragment " must
    ''' be prior to ", with no field names or dates.
    ''' </summary>
    Protected Function Date1IsGreaterThanDate2(ByVal date1 As Date, ByVal date2 As Date, ByRef errMsg As String) As Boolean
        If date1 > date2 Then
            errMsg = " must be prior to "
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Equal dates also return False here. The message is again only a fragment, with no field
    ''' names.
    ''' </summary>
    Protected Function Date1IsLessThanDate2(ByVal date1 As Date, ByVal date2 As Date, ByRef errMsg As String) As Boolean
        If date1 < date2 Then
            errMsg = " must be after  "
            Return True
        End If

        Return False
    End Function

#End Region

#Region "DataValidation"

    ''' <summary>
    ''' An empty string passes, because the loop never runs. Char.IsLetter accepts any Unicode
    ''' letter, not only A to Z. The first non-letter stops the scan and sets the message.
    ''' </summary>
    Protected Function StringIsAlphaOnly(ByVal data As String, ByRef errmsg As String) As Boolean
        For ctr As Integer = 0 To data.Length - 1
            If Not Char.IsLetter(data.Chars(ctr)) Then
                errmsg = "- value must only contain alphabetic characters."
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Char.IsDigit accepts Unicode decimal digits only, so "-1", "1.5" and " 1" all fail at their
    ''' first non-digit character, and an empty string passes.
    ''' </summary>
    Protected Function StringIsNumericOnly(ByVal data As String, ByRef errmsg As String) As Boolean
        For ctr As Integer = 0 To data.Length - 1
            If Not Char.IsDigit(data.Chars(ctr)) Then
                errmsg = "- value must only contain numeric characters."
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Letters and digits only: "AB-1" fails at the hyphen and "AB 1" at the space. An empty string
    ''' passes.
    ''' </summary>
    Protected Function StringIsAlphaNumericOnly(ByVal data As String, ByRef errmsg As String) As Boolean
        For ctr As Integer = 0 To data.Length - 1
            If Not Char.IsLetterOrDigit(data.Chars(ctr)) Then
                errmsg = "- value must only contain alpha-numeric characters."
                Return False
            End If
        Next

        Return True
    End Function

    Protected Function StringDoesNotStartWith(ByVal data As String, ByVal characterlist As List(Of String), ByRef errMsg As String) As Boolean
        Dim ctr As Integer
        Dim characters As String = ""
        Dim foundcharacter As Boolean = False

        For ctr = 0 To characterlist.Count - 1
            If Not data.StartsWith(characterlist(ctr).ToString) Then
                foundcharacter = True
            End If
            ' Builds the readable list used in the message. Element 0 starts it, middle elements
            ' are joined with a comma and the last with "or". For A, B, C this gives "A, B or C".
            ' A single-element list gives just "A", because Case 0 is tested first.
            Select Case ctr
                Case 0
                    characters = characterlist(ctr).ToString
                Case characterlist.Count - 1
                    characters = characters & " or " & characterlist(ctr).ToString
                Case Else
                    characters = characters & ", " & characterlist(ctr).ToString
            End Select
        Next

        If foundcharacter Then
            errMsg = "- value cannot begin with the following " & characters
            Return False
        End If

        Return True
    End Function

	Protected Function StringDoesNotStartWith(ByVal data As String, ByVal character As String, ByRef errmsg As String) As Boolean
		' String.StartsWith treats an empty prefix as matching any string, so an empty character
		' always returns False here.
		If data.StartsWith(character) Then
			errmsg = "-value cannot begin with " & character
			Return False
		End If

		Return True
	End Function

    ''' <summary>
    ''' Returns True at the first candidate that prefixes data, so the message is built only when
    ''' none match, and by then it lists every candidate, for example "X, Y or Z". An empty list
    ''' returns False, with the message ending in "following ".
    ''' </summary>
    Protected Function StringMustStartWith(ByVal data As String, ByVal characterlist As List(Of String), ByRef errMsg As String) As Boolean
        Dim ctr As Integer
        Dim characters As String = ""

        For ctr = 0 To characterlist.Count - 1
            If data.StartsWith(characterlist(ctr).ToString) Then
                Return True
            End If
            Select Case ctr
                Case 0
                    characters = characterlist(ctr).ToString
                Case characterlist.Count - 1
                    characters = characters & " or " & characterlist(ctr).ToString
                Case Else
                    characters = characters & ", " & characterlist(ctr).ToString
            End Select
        Next

        errMsg = "- value must begin with the following " & characters
        Return False
    End Function

	Protected Function StringMustStartWith(ByVal data As String, ByVal character As String, ByRef errMsg As String) As Boolean
		If data.StartsWith(character) Then
			Return False
		Else
			errMsg = "-value must begin with " & character
			Return True
		End If
	End Function

    Protected Function StringIsBetween(ByVal data As String, ByRef errmsg As String, ByVal item1 As String, ByVal item2 As String) As Boolean
        ' Inclusive range test using Visual Basic string comparison, so the result follows the
        ' project's Option Compare setting. With binary comparison, "AB" lies between "A" and "B"
        ' because "AB" sorts before "B". Both sides of the And are always evaluated.
        If data >= item1 And data <= item2 Then
            Return True
        End If

        errmsg = "-value is not between " & item1 & " and " & item2
        Return False
    End Function

    Protected Function IntegerIsBetween(ByVal data As Integer, ByRef errmsg As String, ByVal item1 As Integer, ByVal item2 As Integer) As Boolean
        ' Inclusive at both ends: 5 with bounds 1 and 5 passes, and 6 fails.
        If data >= item1 And data <= item2 Then
            Return True
        End If

        errmsg = "-value is not between " & item1.ToString & " and " & item2
        Return False
    End Function

    ''' <summary>
    ''' A type counts as generic in two ways: its code appears in the fixed list checked through
    ''' StrIndexOf, or it has a MaterialType row whose GenericMaterialType is empty. A type in
    ''' neither place returns False.
    ''' </summary>
    Protected Function IsGenericMaterialType(ByVal MaterialType As String) As Boolean
        Dim rows() As DataRow

        ' StrIndexOf searches inside the comma-separated text rather than comparing whole items.
        ' For example, "45" is found at position 3 and counts as generic.
        If StrIndexOf(MaterialType, "44,45,46,47,48,81,82,83,84,85,86,87,88,89") <> -1 Then
            Return True
        Else
            ' Only reached for codes outside the fixed list. An empty GenericMaterialType column
            ' marks a type with no parent as generic itself.
            rows = MaterialTypeTable.Select("MaterialType = '" & MaterialType & "' and len(GenericMaterialType) = 0 ")
            If rows Is Nothing OrElse rows.Length = 0 Then
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' ProcessPeriod is YYYYMM. 200006 gives month 6 and year 2000, read as 30 June 2000. A month
    ''' with fewer than 30 days gives its last day, so 200002 gives 29 February 2000.
    ''' </summary>
    Protected Function PeriodToDate(ByVal ProcessPeriod As Integer) As Date
        ' A month part outside 1 to 12, such as 200013, makes DaysInMonth throw
        ' ArgumentOutOfRangeException. Integer division and Mod split the period without rounding.
        Return New Date(ProcessPeriod \ 100, ProcessPeriod Mod 100, Math.Min(30, Date.DaysInMonth(ProcessPeriod \ 100, ProcessPeriod Mod 100)))
    End Function

#End Region

#Region "RetrieveTableValues"

    ''' <summary>
    ''' Returns the IDCode of the first matching row, taken from the table rather than from the
    ''' argument, or an empty string when nothing matches.
    ''' </summary>
    Protected Function GetStaticDataValue(ByVal FieldName As String, ByVal Value As String) As String
        Dim rows() As DataRow

        rows = StaticDataTable.Select("FieldName = '" & FieldName & "' And IDCode = '" & Value & "'")
        If rows Is Nothing OrElse rows.Length = 0 Then
            Return ""
        Else
            Return GetStringValue(rows(0), "IDCode")
        End If
    End Function

    Protected Function GetStaticDataValue(ByVal FieldName As String, ByVal Value As String, ByVal ReturnFieldName As String) As String
        Dim rows() As DataRow

        rows = StaticDataTable.Select("FieldName = '" & FieldName & "' And IDCode = '" & Value & "'")
        If rows Is Nothing OrElse rows.Length = 0 Then
            Return ""
        Else
            ' The return field name is upper-cased first, so "description" and "Description" both
            ' work. Unknown names return an empty string, just like a missing row.
            Select Case ReturnFieldName.ToUpper
                Case "IDCODE"
                    Return GetStringValue(rows(0), "IDCode")
                Case "DESCRIPTION"
                    Return GetStringValue(rows(0), "Description")
                Case "CL1"
                    Return GetStringValue(rows(0), "cl1")
                Case "CL2"
                    Return GetStringValue(rows(0), "cl2")
                Case Else
                    Return ""
            End Select
        End If
    End Function

    ''' <summary>
    ''' Without OtherValue, the first row for the scrap code is used whatever its Usage. With
    ''' OtherValue, Usage must match too. FieldName is compared exactly as written, unlike
    ''' GetStaticDataValue, which upper-cases it.
    ''' </summary>
    Public Function GetScrapCodeValue(ByVal FieldName As String, ByVal Value As String, Optional ByVal OtherValue As String = "") As String
        Dim rows() As DataRow

        If String.IsNullOrEmpty(OtherValue) Then
            rows = ScrapCodeTable.Select("ScrapCode = '" & Value & "'")
        Else
            rows = ScrapCodeTable.Select("ScrapCode = '" & Value & "' And Usage = '" & OtherValue & "'")
        End If

        If rows Is Nothing OrElse rows.Length = 0 Then
            Return ""
        Else
            Select Case FieldName
                Case "ScrapCode"
                    Return GetStringValue(rows(0), "ScrapCode")
                Case "Usage"
                    Return GetStringValue(rows(0), "Usage")
                Case "CompCode"
                    Return GetStringValue(rows(0), "CompCode")
                Case "Description"
                    Return GetStringValue(rows(0), "Description")
                Case Else
                    Return ""
            End Select
        End If
    End Function

    ''' <summary>
    ''' Like GetScrapCodeValue, but the row must also be valid on InventoryDate, with StartDate and
    ''' EndDate inclusive. An expired code therefore returns an empty string rather than a value.
    ''' </summary>
    Public Function GetValidScrapCodeValue(ByVal FieldName As String, ByVal Value As String, ByVal InventoryDate As Date, Optional ByVal OtherValue As String = "") As String
        Dim rows() As DataRow

        If String.IsNullOrEmpty(OtherValue) Then
            rows = ScrapCodeTable.Select("ScrapCode = '" & Value & "' And '" & InventoryDate.ToShortDateString() & _
                                                 "' >= StartDate and '" & InventoryDate.ToShortDateString() & _
                                                 "' <=  EndDate")
        Else
            rows = ScrapCodeTable.Select("ScrapCode = '" & Value & "' And Usage = '" & OtherValue & _
                                                 "' And '" & InventoryDate.ToShortDateString() & _
                                                 "' >= StartDate and '" & InventoryDate.ToShortDateString() & _
                                                 "' <=  EndDate")
        End If

        If rows Is Nothing OrElse rows.Length = 0 Then
            Return ""
        Else
            Select Case FieldName
                Case "ScrapCode"
                    Return GetStringValue(rows(0), "ScrapCode")
                Case "Usage"
                    Return GetStringValue(rows(0), "Usage")
                Case "CompCode"
                    Return GetStringValue(rows(0), "CompCode")
                Case "Description"
                    Return GetStringValue(rows(0), "Description")
                Case Else
                    Return ""
            End Select
        End If
    End Function


#End Region

#Region "RIS"

    ''' <summary>
    ''' Reads one column from the first RIS row with this code. A missing code, an unknown field
    ''' name and an empty column all give an empty string. The field name must match a Case label
    ''' exactly, including case.
    ''' </summary>
    Protected Function GetRISValue(ByVal RIS As String, ByVal fieldName As String) As String
        Dim rows() As DataRow
        rows = RISTable.Select("RIS = '" & RIS & "'")

        If rows Is Nothing OrElse rows.Length = 0 Then
            Return ""
        Else
            Select Case fieldName
                Case "RIS"
                    Return GetStringValue(rows(0), "RIS")
                Case "RISType"
                    Return GetStringValue(rows(0), "RISType")
                Case "Name"
                    Return GetStringValue(rows(0), "Name")
                Case "OperationType"
                    Return GetStringValue(rows(0), "OperationType")
                Case "Category"
                    Return GetStringValue(rows(0), "Category")
                Case "XAssociatedFieldOffice"
                    Return GetStringValue(rows(0), "XAssociatedFieldOffice")
                Case "StatusInventory"
                    Return GetStringValue(rows(0), "StatusInventory")
                Case "StatusTransaction"
                    Return GetStringValue(rows(0), "StatusTransaction")
                Case "XFinancialOrginazation"
                    Return GetStringValue(rows(0), "XFinancialOrginazation")
                Case "XFieldBurialSite"
                    Return GetStringValue(rows(0), "XFieldBurialSite")
                Case "ShortName"
                    Return GetStringValue(rows(0), "ShortName")
                Case "City"
                    Return GetStringValue(rows(0), "City")
                Case "StateCode"
                    Return GetStringValue(rows(0), "StateCode")
                Case "Zip"
                    Return GetStringValue(rows(0), "Zip")
                Case "XLiscenseCode"
                    'R18.033
                    Return GetStringValue(rows(0), "XLiscenseCode")
                Case "IAEAMBA"
                    'R18.033
                    Return GetStringValue(rows(0), "IAEAMBA")
                Case "IAEACountry"
                    'R18.033
                    Return GetStringValue(rows(0), "IAEACountry")
                Case "XCostRIS"
                    'R18.033
                    Return GetStringValue(rows(0), "XCostRIS")
                Case "Xlongitude"
                    'R18.033
                    Return GetStringValue(rows(0), "Xlongitude")
                Case "Xlatitude"
                    'R18.033
                    Return GetStringValue(rows(0), "Xlatitude")
                Case "Country"
                    Return GetStringValue(rows(0), "Country")
                Case "Xyearinoperation"
                    'R18.033
                    Return GetStringValue(rows(0), "Xyearinoperation")
                Case "Xstatus"
                    'R18.033
                    Return GetStringValue(rows(0), "Xstatus")
                Case "Xoutputcapacity"
                    'R18.033
                    Return GetStringValue(rows(0), "Xoutputcapacity")
                Case "Xdimensioncode"
                    'R18.033
                    Return GetStringValue(rows(0), "Xdimensioncode")
                Case "Xplanttype"
                    'R18.033
                    Return GetStringValue(rows(0), "Xplanttype")
                Case "GeneralNotes"
                    'R18.033
                    Return GetStringValue(rows(0), "GeneralNotes")
                Case Else
                    Return ""
            End Select
        End If
    End Function

#End Region

#Region "RISReportingUnits"

    ''' <summary>
    ''' Returns one column of the reporting-unit row for a RIS, material type and date. The date is
    ''' joined into the filter with its default ToString, which includes the time of day, unlike the
    ''' ToShortDateString used elsewhere. The row's StartDate to EndDate window must contain
    ''' lActivityDate, both ends inclusive.
    ''' </summary>
    Protected Function GetRISReportingUnitsValue(ByVal RIS As String, _
                                         ByVal MaterialType As String, _
                                         ByVal lActivityDate As Date, _
                                         ByVal fieldName As String) As String
        Dim rows() As DataRow

        rows = RISReportingUnits.Select("RIS = '" & RIS & "' and " & _
                                        "MaterialType = '" & MaterialType & "'  " & _
                                         " and StartDate <= '" & lActivityDate & "'  " & _
                                         " and EndDate >= '" & lActivityDate & "' ")

        If rows Is Nothing OrElse rows.Length = 0 Then
            Return ""
        Else
            Select Case fieldName
                Case "RIS"
                    Return GetStringValue(rows(0), "RIS")
                Case "MaterialType"
                    Return GetStringValue(rows(0), "MaterialType")
                Case "ReportingUnit"
                    Return GetStringValue(rows(0), "ReportingUnit")
                Case "ApplicableToElementWt"
                    Return GetStringValue(rows(0), "ApplicableToElementWt")
                Case "ApplicableToIsotopeWt"
                    Return GetStringValue(rows(0), "ApplicableToIsotopeWt")
                Case "AllowWtPercent"
                    Return GetStringValue(rows(0), "AllowWtPercent")
                Case "TransactionApplicability"
                    Return GetStringValue(rows(0), "TransactionApplicability")
                Case "InventoryApplicability"
                    Return GetStringValue(rows(0), "InventoryApplicability")
                Case "MaterialApplicability"
                    Return GetStringValue(rows(0), "MaterialApplicability")
                Case "StartDate"
                    Return GetStringValue(rows(0), "StartDate")
                Case "EndDate"
                    Return GetStringValue(rows(0), "EndDate")
                Case Else
                    Return ""
            End Select
        End If
    End Function

#End Region

#Region "MBRCategory"

    ''' <summary>
    ''' Unlike the string overloads, this one does not zero-pad. A value of 5 looks up Line742 =
    ''' '5', and a missing row or unknown field returns 0.
    ''' </summary>
    Protected Function GetMBRCategoryIntValue(ByVal FieldName As String, ByVal Value As Integer) As Integer
        Dim rows() As DataRow

        rows = MBRCategoryTable.Select("Line742 = '" & Value.ToString & "'")
        If rows Is Nothing OrElse rows.Length = 0 Then
            Return 0
        Else
            Select Case FieldName
                Case "MBRLine"
                    Return GetIntValue(rows(0), "MBRLine")
                Case "Applicability"
                    Return GetIntValue(rows(0), "Applicability")
                Case "Line742"
                    Return GetIntValue(rows(0), "Line742")
                Case Else
                    Return 0
            End Select
        End If
    End Function

    Protected Function GetMBRCategoryStringValue(ByVal FieldName As String, ByVal Value As Integer) As String
        Dim rows() As DataRow

        ' Pads one-digit values to two characters before the lookup, so 5 is searched as '05'. The
        ' result is text, and a missing row gives an empty string.
        rows = MBRCategoryTable.Select("Line742 = '" & CStr(IIf(Value.ToString.Length = 1, "0" & Value.ToString, Value.ToString)) & "'")
        If rows Is Nothing OrElse rows.Length = 0 Then
            Return ""
        Else
            Select Case FieldName
                Case "RestrictCode"
                    Return GetStringValue(rows(0), "RestrictCode")
                Case "TransactionRestrictCode"
                    Return GetStringValue(rows(0), "TransactionRestrictCode")
                Case "ReceiptRemovalCode"
                    Return GetStringValue(rows(0), "ReceiptRemovalCode")
                Case "Title"
                    Return GetStringValue(rows(0), "Title")
                Case "ShortTitle"
                    Return GetStringValue(rows(0), "ShortTitle")
                Case "OtherRISApplicable"
                    Return GetStringValue(rows(0), "OtherRISApplicable")
                Case Else
                    Return ""
            End Select
        End If
    End Function

    Protected Function GetMBRCategoryStringValue(ByVal FieldName As String, ByVal Value As String) As String
        Dim rows() As DataRow

        ' String form of the same padded lookup: "3" becomes "03", while longer input is used as
        ' given.
        rows = MBRCategoryTable.Select("Line742 = '" & CStr(IIf(Value.Length = 1, "0" & Value, Value)) & "'")
        If rows Is Nothing OrElse rows.Length = 0 Then
            Return ""
        Else
            Select Case FieldName
                Case "RestrictCode"
                    Return GetStringValue(rows(0), "RestrictCode")
                Case "TransactionRestrictCode"
                    Return GetStringValue(rows(0), "TransactionRestrictCode")
                Case "ReceiptRemovalCode"
                    Return GetStringValue(rows(0), "ReceiptRemovalCode")
                Case "Title"
                    Return GetStringValue(rows(0), "Title")
                Case "ShortTitle"
                    Return GetStringValue(rows(0), "ShortTitle")
                Case "OtherRISApplicable"
                    Return GetStringValue(rows(0), "OtherRISApplicable")
                Case Else
                    Return ""
            End Select
        End If
    End Function

#End Region

#Region "CompCode"

    ''' <summary>
    ''' Reads one CompCode column by exact field name. A missing code or an unknown name gives an
    ''' empty string.
    ''' </summary>
    Protected Function GetCompCodeValue(ByVal FieldName As String, ByVal Value As String) As String
        Dim rows() As DataRow

        rows = CompCodeTable.Select("CompCode = '" & Value & "'")

        If rows Is Nothing OrElse rows.Length = 0 Then
            Return ""
        Else
            Select Case FieldName
                Case "CompCode"
                    Return GetStringValue(rows(0), "CompCode")
                Case "Description"
                    Return GetStringValue(rows(0), "Description")
                Case "OldDescription"
                    Return GetStringValue(rows(0), "OldDescription")
                Case "TransactionRestrictCode"
                    Return GetStringValue(rows(0), "TransactionRestrictCode")
                Case "XCCODE_APP"
                    Return GetStringValue(rows(0), "XCCODE_APP")
                Case "XCWEAPONS"
                    Return GetStringValue(rows(0), "XCWEAPONS")
                Case "XCIN_LN_TYP"
                    Return GetStringValue(rows(0), "XCIN_LN_TYP")
                Case "InventoryRestrictCode"
                    Return GetStringValue(rows(0), "InventoryRestrictCode")
                Case "XCTOT_FWD_L"
                    Return GetStringValue(rows(0), "XCTOT_FWD_L")
                Case "AdditionalDescription"
                    Return GetStringValue(rows(0), "AdditionalDescription")
                Case Else
                    Return ""
            End Select
        End If
    End Function

    Protected Function GetCompCodeMaterialValue(ByVal FieldName As String, ByVal CompCode As String, ByVal MaterialType As String) As String
        Dim rows() As DataRow
        ' Unlike ValueDoesNotExistsInCompCodeMaterial, this lookup does not filter on
        ' InventoryApplicability, so a row with any applicability can be returned.
        rows = CompCodeMaterialTable.Select("CompCode = '" & CompCode & "' and MaterialType = '" & MaterialType & "'")

        If rows Is Nothing OrElse rows.Length = 0 Then
            Return ""
        Else
            Select Case FieldName
                Case "CompCode"
                    Return GetStringValue(rows(0), "CompCode")
                Case "MaterialType"
                    Return GetStringValue(rows(0), "MaterialType")
                Case "InventoryApplicability"
                    Return GetStringValue(rows(0), "InventoryApplicability")
                Case "TransactionApplicability"
                    Return GetStringValue(rows(0), "TransactionApplicability")
                Case Else
                    Return ""
            End Select
        End If
    End Function

#End Region

#Region "MaterialType"

    ''' <summary>
    ''' Reads a text column of the MaterialType row for this code. An unknown code or field name
    ''' gives an empty string.
    ''' </summary>
    Protected Function GetMaterialTypeStringValue(ByVal MaterialType As String, ByVal FieldName As String) As String
        Dim rows() As DataRow

        rows = MaterialTypeTable.Select("MaterialType = '" & MaterialType & "'")
        If rows Is Nothing OrElse rows.Length = 0 Then
            Return ""
        Else
            Select Case FieldName
                Case "MaterialType"
                    Return GetStringValue(rows(0), "MaterialType")
                Case "Name"
                    Return GetStringValue(rows(0), "Name")
                Case "GenericMaterialType"
                    Return GetStringValue(rows(0), "GenericMaterialType")
                Case "TransactionApplicable"
                    Return GetStringValue(rows(0), "TransactionApplicable")
                Case "InventoryApplicable"
                    Return GetStringValue(rows(0), "InventoryApplicable")
                Case "InventoryAssayApplicable"
                    Return GetStringValue(rows(0), "InventoryAssayApplicable")
                Case "AssayRange"
                    Return GetStringValue(rows(0), "AssayRange")
                Case "ElementWeightTitle"
                    Return GetStringValue(rows(0), "ElementWeightTitle")
                Case "IsotopeWeightTitle"
                    Return GetStringValue(rows(0), "IsotopeWeightTitle")
                Case "AssayWeightTitle"
                    Return GetStringValue(rows(0), "AssayWeightTitle")
                Case "InventoryReportHeading"
                    Return GetStringValue(rows(0), "InventoryReportHeading")
                Case "COEISpecialUse"
                    Return GetStringValue(rows(0), "COEISpecialUse")
                Case "AssetType"
                    Return GetStringValue(rows(0), "AssetType")
                Case "TransactionAssayApplicable"
                    Return GetStringValue(rows(0), "TransactionAssayApplicable")
                Case "ElementName"
                    Return GetStringValue(rows(0), "ElementName")
                Case "IsotopeName"
                    Return GetStringValue(rows(0), "IsotopeName")
                Case "ElementWeightApplicable"
                    Return GetStringValue(rows(0), "ElementWeightApplicable")
                Case "IsotopeWeightApplicable"
                    Return GetStringValue(rows(0), "IsotopeWeightApplicable")
                Case "IsGenericMaterialType"
                    Return GetStringValue(rows(0), "IsGenericMaterialType")
                Case Else
                    Return ""
            End Select
        End If
    End Function

    ''' <summary>
    ''' Integer columns of the MaterialType row. A missing row or unknown field name gives 0, the
    ''' same as a stored zero.
    ''' </summary>
    Protected Function GetMaterialTypeIntValue(ByVal MaterialType As String, ByVal FieldName As String) As Integer
        Dim rows() As DataRow

        rows = MaterialTypeTable.Select("MaterialType = '" & MaterialType & "'")
        If rows Is Nothing OrElse rows.Length = 0 Then
            Return 0
        Else
            Select Case FieldName
                Case "ClassificationName"
                    Return GetIntValue(rows(0), "ClassificationName")
                Case "XNTR_EL_WT"
                    'R18.033
                    Return GetIntValue(rows(0), "XNTR_EL_WT")
                Case "XNTR_ISO_WT"
                    'R18.033
                    Return GetIntValue(rows(0), "XNTR_ISO_WT")
                Case "XNIN_EL_WT"
                    'R18.033
                    Return GetIntValue(rows(0), "XNIN_EL_WT")
                Case "XNIN_ISO_WT"
                    'R18.033
                    Return GetIntValue(rows(0), "XNIN_ISO_WT")
                Case "XNMB_EL_WT"
                    'R18.033
                    Return GetIntValue(rows(0), "XNMB_EL_WT")
                Case "XNMB_ISO_WT"
                    'R18.033
                    Return GetIntValue(rows(0), "XNMB_ISO_WT")
                Case "XNTR_EL_DP"
                    'R18.033
                    Return GetIntValue(rows(0), "XNTR_EL_DP")
                Case "XNTR_ISO_DP"
                    'R18.033
                    Return GetIntValue(rows(0), "XNTR_ISO_DP")
                Case "XNIN_EL_DP"
                    'R18.033
                    Return GetIntValue(rows(0), "XNIN_EL_DP")
                Case "XNIN_ISO_DP"
                    'R18.033
                    Return GetIntValue(rows(0), "XNIN_ISO_DP")
                Case "XNMB_EL_DP"
                    'R18.033
                    Return GetIntValue(rows(0), "XNMB_EL_DP")
                Case "XNMB_ISO_DP"
                    'R18.033
                    Return GetIntValue(rows(0), "XNMB_ISO_DP")
                Case "ReferenceNumber"
                    Return GetIntValue(rows(0), "ReferenceNumber")
                Case Else
                    Return 0
            End Select
        End If
    End Function

    Protected Function GetMaterialTypeDecimalValue(ByVal MaterialType As String, ByVal FieldName As String) As Decimal
        Dim rows() As DataRow

        rows = MaterialTypeTable.Select("MaterialType = '" & MaterialType & "'")
        If rows Is Nothing OrElse rows.Length = 0 Then
            ' Nothing converts to 0 for a Decimal return, so a missing type and a zero limit look
            ' the same to the caller.
            Return Nothing
        Else
            Select Case FieldName
                Case "LowerAssayLimit"
                    Return GetNumericValue(rows(0), "LowerAssayLimit")
                Case "UpperAssayLimit"
                    ' For a type flagged "T" as generic, the upper limit is the highest among the
                    ' type itself and every type naming it in GenericMaterialType. With member
                    ' limits 20 and 93 the result is 93. The descending sort puts that highest
                    ' value in rows(0).
                    If String.Equals(GetMaterialTypeStringValue(MaterialType, "IsGenericMaterialType"), "T") Then
                        rows = MaterialTypeTable.Select("GenericMaterialType = '" & MaterialType & "' or MaterialType = '" & MaterialType & "'", "UpperAssayLimit DESC")
                        Return GetNumericValue(rows(0), "UpperAssayLimit")
                    Else
                        ' A non-generic type uses its own row from the first lookup.
                        Return GetNumericValue(rows(0), "UpperAssayLimit")
                    End If
                Case "XAverageLowerAssay"
                    Return GetNumericValue(rows(0), "XAverageLowerAssay")
                Case Else
                    Return 0
            End Select
        End If
    End Function


#End Region

#Region "INMTS"
    ''' <summary>
    ''' Drops the cached tracking table so that the next INMTSTable access reloads it through
    ''' GetTable. No other lookup cache in this class has such a reset.
    ''' </summary>
    Public Sub ClearmINMTSTable()
        mvarINMTSTable = Nothing
    End Sub
#End Region

#Region "String Parsing"

    ''' <summary>
    ''' Returns the index of the first part that begins source, or -1 when none does. For source
    ''' "Abc" and parts "X" and "ab", the result is -1 when case-sensitive and 1 otherwise. An empty
    ''' part matches any source.
    ''' </summary>
    Public Function StartsWith(ByVal source As String, ByVal caseSensitive As Boolean, ByVal ParamArray parts() As String) As Integer
        Dim ctr As Integer

        For ctr = 0 To parts.Length - 1
            Dim part As String = parts(ctr)
            If caseSensitive Then
                If source.StartsWith(part) Then Return ctr
            Else
                If source.ToLower.StartsWith(part.ToLower) Then Return ctr
            End If
        Next
        Return -1
    End Function

    Public Function StrIndexOf(str As String, searchstr As String) As Integer
        ' Looks for str inside searchstr after trimming both. PadRight(1) turns an empty str into
        ' a single space. Blank input is therefore searched as " " and not found in a list without
        ' spaces, where an empty string would match at position 0.
        Return Trim(searchstr).IndexOf(Trim(str).PadRight(1))
    End Function

#End Region

#Region "Validation Specifications Diagram"

#Region "R-R-1 Compatability Check"

    ''' <summary>
    ''' Nothing is ignored. Otherwise every argument goes to the TransactionCompatabilityEdit object
    ''' created on first use.
    ''' </summary>
    Public Sub ValidateCompatability(ByRef data As DataSet, ByVal ProcessPeriod As Integer, ByVal RunNumber As Integer, ByVal WorkDate As Date, ByVal IsActualClosing As Boolean) Implements INSBusinessLogic.ValidateCompatability
        If data Is Nothing Then Exit Sub
        TransactionCompatabilityEdit.ValidateCompatability(data, ProcessPeriod, RunNumber, WorkDate, IsActualClosing)
    End Sub

#End Region

#Region "R-R-2 Back Reference Check"

    ''' <summary>
    ''' Nothing is ignored. Otherwise the DataSet goes to the back-reference edit created on first
    ''' use.
    ''' </summary>
    Public Sub ValidateBackReference(ByRef data As DataSet) Implements INSBusinessLogic.ValidateBackReference
        If data Is Nothing Then Exit Sub
        TransactionBackReferenceEdit.BackReference(data)
    End Sub

#End Region

#Region "R-R-3 TR Edits"

    ''' <summary>
    ''' Nothing is ignored. Otherwise the DataSet goes to the TR edits object created on first use.
    ''' </summary>
    Public Sub ValidateTRED(ByRef data As DataSet, ByVal TRed As String) Implements INSBusinessLogic.ValidateTRED
        If data Is Nothing Then Exit Sub
        TransactionTREdits.TredEdits(data)
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Sends each non-empty table to its rules object, chosen by the trimmed, upper-cased table
    ''' name. TransferSeries, InventoryReportDate and MaterialBalanceReportDate start checks that
    ''' receive the whole DataSet together with RunNumber and WorkDate. The result is read from
    ''' data.HasErrors after all tables are visited, so it reflects every row error on the DataSet,
    ''' including any set before this call.
    ''' </summary>
    Public Overrides Function Validate(ByRef data As System.Data.DataSet, Optional ByVal RunNumber As Integer = 0, Optional WorkDate As Date = Nothing) As Boolean

        ' A missing DataSet counts as valid.
        If data Is Nothing Then Return True

        For Each table As DataTable In data.Tables
            ' Empty tables are skipped entirely, reference tables included.
            If table.Rows.Count > 0 Then
                ' Trim and ToUpper let table names with stray spaces or any casing still reach
                ' their case.
                Select Case table.TableName.ToUpper.Trim
                    Case "ADDRESS"
                        AuthorityReferenceRules.ValidateAddress(table)
                    Case "ANNEX"
                        AuthorityReferenceRules.ValidateAnnex(table)
                    Case "BILATERALAGREEMENTS"
                        AuthorityReferenceRules.ValidateBilateralAgreements(table)
                    Case "COMPCODE"
                        AuthorityReferenceRules.ValidateCompCode(table)
                    Case "COMPCODEMATERIAL"
                        AuthorityReferenceRules.ValidateCompCodeMaterial(table)
                    Case "CONTACT"
                        AuthorityReferenceRules.ValidateContact(table)
                    Case "CONTRACT"
                        AuthorityReferenceRules.ValidateContract(table)
                    Case "CONTRACTDETAILLINES"
                        AuthorityReferenceRules.ValidateContractDetailLines(table)
                    Case "CONTRACTORDIRECTORY"
                        AuthorityReferenceRules.ValidateContractorDirectory(table)
                    Case "FIELDOFFICE"
                        AuthorityReferenceRules.ValidateFieldOffice(table)
                    Case "GOVERNMENTNOTIFICATION"
                        AuthorityReferenceRules.ValidateGovernmentNotification(table)
                    Case "HEADQUARTERSDIVISION"
                        AuthorityReferenceRules.ValidateHeadQuatersDivision(table)
                    Case "IAEAATTACHEDSELECTED"
                        AuthorityReferenceRules.ValidateIAEAAttachedSelected(table)
                    Case "IAEACOMPCODE"
                        AuthorityReferenceRules.ValidateIAEACompCode(table)
                    Case "IAEAFACILITYATTACHMENT"
                        AuthorityReferenceRules.ValidateIAEAFacilityAttachment(table)
                    Case "IAEAHISTORY"
                        AuthorityReferenceRules.ValidateIAEAHistory(table)
                    Case "INMTSMATERIAL"
                        AuthorityReferenceRules.ValidateINMITSMaterial(table)
                    Case "INMTSORIGINATIONINTERMEDIATERIS"
                        AuthorityReferenceRules.ValidateINMTSOriginationIntermediateRis(table)
                    Case "INTERNATIONALNUCLEARMATERIALTRACKING"
                        AuthorityReferenceRules.ValidateInternationalNuclearMaterialTracking(table)
                    Case "LICENSEEDIRECTORY"
                        AuthorityReferenceRules.ValidateLicenseeDirectory(table)
                    Case "LINKCONTACTADDRESS"
                        AuthorityReferenceRules.ValidateLinkContactAddress(table)
                    Case "LINKCONTACTRISADDRESS"
                        AuthorityReferenceRules.ValidateLinkContactRISAddress(table)
                    Case "LINKRISADDRESS"
                        AuthorityReferenceRules.ValidateLinkRISAddress(table)
                    Case "MATERIALTYPE"
                        AuthorityReferenceRules.ValidateMaterialType(table)
                    Case "MBRCATEGORY"
                        AuthorityReferenceRules.ValidateMBRCategory(table)
                    Case "PERSONNEL"
                        AuthorityReferenceRules.ValidatePersonnel(table)
                    Case "POSSESSIONLIMITS"
                        AuthorityReferenceRules.ValidatePossessionLimits(table)
                    Case "PREVIOUSPROJECTNUMBER"
                        AuthorityReferenceRules.ValidatePreviousProjectNumber(table)
                    Case "PROJECTNUMBER"
                        AuthorityReferenceRules.ValidateProjectNumber(table)
                    Case "REPORTAUTORUN"
                        AuthorityReferenceRules.ValidateReportAutoRun(table)
                    Case "REPORTID"
                        AuthorityReferenceRules.ValidateReportID(table)
                    Case "REPORTIDPARAMETERS"
                        AuthorityReferenceRules.ValidateReportIDParameters(table)
                    Case "REPORTLOG"
                        ' ReportLog is checked by SystemLevelRules, not by
                        ' AuthorityReferenceRules.
                        SystemLevelRules.ValidateBatchReportLog(table)
                    Case "REPORTRIS"
                        AuthorityReferenceRules.ValidateReportRIS(table)
                    Case "RIS"
                        AuthorityReferenceRules.ValidateRIS(table)
                    Case "RISPAIRS"
                        AuthorityReferenceRules.ValidateRISPairs(table)
                    Case "SAMSDISTRIBUTION"
                        AuthorityReferenceRules.ValidateSAMSDistribution(table)
                    Case "SAMSRISADDRESS"
                        AuthorityReferenceRules.ValidateSAMSRISAddress(table)
                    Case "SCRAPCODE"
                        AuthorityReferenceRules.ValidateScrapCode(table)
                    Case "STATICDATA"
                        AuthorityReferenceRules.ValidateStaticData(table)
                    ' Account location and accounting period are recognised names with no checks.
                    Case "ACCOUNTLOCATION"
                        'do nothing
                    Case "ACCTPERIOD"
                        'do nothing
                    Case "TRANSFERSERIES"
                        ' Transaction checks receive the whole DataSet rather than just
                        ' TransferSeries, so they can reach the child tables renamed by
                        ' FindTransaction.
                        TransactionEditCheck.ValidateTransactionMaterial(data, RunNumber, WorkDate)
                    Case "INVENTORYREPORTDATE"
                        ' Inventory checks get both the DataSet and the report-date table that
                        ' triggered them. Creating the rules object here is also what connects its
                        ' status messages to this class.
                        InventoryRules.ValidateInventory(data, table, RunNumber, WorkDate)
                    Case "MATERIALBALANCEREPORTDATE"
                        MaterialBalanceRules.ValidateMaterialBalance(data, table, RunNumber, WorkDate)
                End Select

            End If
        Next table

        Return Not data.HasErrors

    End Function

#Region "Inventory Edit Checks"


    ''' <summary>
    ''' Adds one error row to TableName with ExcludeError set to "F" and TableIndex set to the row
    ''' count before adding, so three existing rows give TableIndex 3. When a row with the same
    ''' ProcessID, ErrorID and LineNumber already exists, nothing is added.
    ''' </summary>
    Protected Sub LogInventoryError(ByRef Data As DataSet, ByVal TableName As String, ByVal ProcessID As Integer, ByVal ErrorID As Integer, ByVal LineNumber As Integer)
        Dim LogTable As DataRow

        ' NewRow only builds a detached row with the table's columns. The row joins the table only
        ' at Rows.Add further down.
        LogTable = Data.Tables(TableName).NewRow
        With LogTable
            .Item("ProcessID") = ProcessID
            .Item("ErrorID") = ErrorID
            .Item("LineNumber") = LineNumber
            .Item("ExcludeError") = "F"
            .Item("TableIndex") = Data.Tables(TableName).Rows.Count
        End With

        ' Duplicate test on the three key columns. Returning here leaves the detached row unused
        ' and the table unchanged.
        If Data.Tables(TableName).Select("ProcessID = " & ProcessID.ToString & " And ErrorID = " & ErrorID.ToString & " And LineNumber = " & LineNumber.ToString).Length <> 0 Then
            Return
        End If

        ' An Obj from Rows.Add gets this method's routing added before it is rethrown. Any other
        ' exception, such as a constraint violation, is wrapped in a new Obj carrying its message.
        Try
            Data.Tables(TableName).Rows.Add(LogTable)
        Catch LSE As Obj
            LSE.AddRouting(Assembly.GetExecutingAssembly().GetName().Name, _
                MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw LSE
        Catch Ex As Exception
            Throw New Obj(Assembly.GetExecutingAssembly().GetName().Name, _
                MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, _
                "Fatal error has occured during LogInventoryError.", Ex.Message)
        End Try

    End Sub

#End Region

#Region "MaterialBalance Edit Checks"

    ''' <summary>
    ''' Same steps as LogInventoryError, aimed at a material balance error table. The target table
    ''' must have ProcessID, ErrorID, LineNumber, ExcludeError and TableIndex columns, or the Item
    ''' assignments throw.
    ''' </summary>
    Protected Sub LogMaterialBalanceError(ByRef Data As DataSet, ByVal TableName As String, ByVal ProcessID As Integer, ByVal ErrorID As Integer, ByVal LineNumber As Integer)
        Dim LogTable As DataRow

        LogTable = Data.Tables(TableName).NewRow
        With LogTable
            .Item("ProcessID") = ProcessID
            .Item("ErrorID") = ErrorID
            .Item("LineNumber") = LineNumber
            .Item("ExcludeError") = "F"
            .Item("TableIndex") = Data.Tables(TableName).Rows.Count
        End With

        If Data.Tables(TableName).Select("ProcessID = " & ProcessID.ToString & " And ErrorID = " & ErrorID.ToString & " And LineNumber = " & LineNumber.ToString).Length <> 0 Then
            Return
        End If

        Try
            Data.Tables(TableName).Rows.Add(LogTable)
        Catch LSE As Obj
            LSE.AddRouting(Assembly.GetExecutingAssembly().GetName().Name, _
                MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw LSE
        Catch Ex As Exception
            Throw New Obj(Assembly.GetExecutingAssembly().GetName().Name, _
                MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, _
                "Fatal error has occured during LogMaterialBalanceError.", Ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Also records MaterialID and ObligationID, but the duplicate test still uses only ProcessID,
    ''' ErrorID and LineNumber. Two errors that differ only in material or obligation therefore keep
    ''' only the first.
    ''' </summary>
    Protected Sub xLogError(ByRef Data As DataSet, ByVal TableName As String, ByVal ProcessID As Integer, ByVal ErrorID As Integer, ByVal LineNumber As Integer, ByVal MaterialID As Integer, ByVal ObligationID As Integer, ByVal lErrorCode As String)
        Dim LogTable As DataRow

        LogTable = Data.Tables(TableName).NewRow

        With LogTable
            .Item("ProcessID") = ProcessID
            .Item("ErrorID") = ErrorID
            .Item("LineNumber") = LineNumber
            .Item("MaterialID") = MaterialID
            .Item("ObligationID") = ObligationID
            .Item("ExcludeError") = "F" ' Don't enable exclude
            .Item("TableIndex") = Data.Tables(TableName).Rows.Count ' To avoid duplicate error listing error when 2 activity with the same date.
        End With

        If Data.Tables(TableName).Select("ProcessID = " & ProcessID.ToString & " And ErrorID = " & ErrorID.ToString & " And LineNumber = " & LineNumber.ToString).Length <> 0 Then
            Return
        End If

        Try
            Data.Tables(TableName).Rows.Add(LogTable)
        Catch LSE As Obj
            LSE.AddRouting(Assembly.GetExecutingAssembly().GetName().Name, _
                MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw LSE
        Catch Ex As Exception
            Throw New Obj(Assembly.GetExecutingAssembly().GetName().Name, _
                MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, _
                      "Fatal error has occured during xLogError.", Ex.Message)
        End Try

    End Sub

#End Region

#Region "IAEA Gatherers"

    ''' <summary>
    ''' Cache behind INMTSTable. ClearmINMTSTable resets it to Nothing so that the next access
    ''' reloads it.
    ''' </summary>
    Private mvarINMTSTable As DataTable

    ''' <summary>
    ''' The IAEA lookup tables follow the same pattern as the other caches: loaded through GetTable
    ''' on first access, then reused.
    ''' </summary>
    Protected ReadOnly Property IAEAFacilityAttachmentTable() As DataTable
        Get
            If mvarIAEAFacilityAttachmentTable Is Nothing Then
                mvarIAEAFacilityAttachmentTable = GetTable("IAEAFacilityAttachment")
            End If
            Return mvarIAEAFacilityAttachmentTable
        End Get
    End Property

    Private mvarIAEAFacilityAttachmentTable As DataTable

    Protected ReadOnly Property IAEAAttachedSelectedTable() As DataTable
        Get
            If mvarIAEAAttachedSelectedTable Is Nothing Then
                mvarIAEAAttachedSelectedTable = GetTable("IAEAAttachedSelected")
            End If
            Return mvarIAEAAttachedSelectedTable
        End Get
    End Property

    Private mvarIAEAAttachedSelectedTable As DataTable

    Protected ReadOnly Property IAEAHistoryTable() As DataTable
        Get
            If mvarIAEAhistory Is Nothing Then
                mvarIAEAhistory = GetTable("IAEAHistory")
            End If
            Return mvarIAEAhistory
        End Get
    End Property

    Private mvarIAEAhistory As DataTable

    ''' <summary>
    ''' True only when the RIS is selected on that date, through the two-argument overload, and a
    ''' facility-attachment row for this material type has a window containing the date. The loop
    ''' returns on its first row, so it is an any-row test.
    ''' </summary>
    Protected Function IAEASelected(ByVal lRIS As String, ByVal lMaterialType As String, ByVal lActivityDate As Date) As Boolean
        Dim rows() As DataRow

        If IAEASelected(lRIS, lActivityDate) Then
            rows = IAEAFacilityAttachmentTable.Select("RIS = '" & lRIS & "' " & _
                                                      " and MaterialType = '" & lMaterialType & "' " & _
                                                      " and MaterialTypeStartDate <= '" & lActivityDate & "' " & _
                                                      " and MaterialTypeEndDate >= '" & lActivityDate & "' ")

            For Each row As DataRow In rows
                Return True
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Takes history rows whose selection window contains the date, newest StartDate first, and
    ''' looks only at the first one. If that newest row has Selected "T" the result is True. An
    ''' older "T" row behind a newer "F" row is never reached.
    ''' </summary>
    Protected Function IAEASelected(ByVal lRIS As String, ByVal lActivityDate As Date) As Boolean
        Dim rows() As DataRow

        rows = IAEAHistoryTable.Select("RIS = '" & lRIS & "' " & _
                                       " and SelectionBeginDate <= '" & lActivityDate & "' " & _
                                       " and SelectionEndDate >= '" & lActivityDate & "' ", "StartDate desc")

        For Each row As DataRow In rows
            If row.Item("Selected").ToString() = "T" Then
                Return True
            End If
            ' Exit For limits the test to the newest matching row.
            Exit For
        Next
        Return False
    End Function

    ''' <summary>
    ''' Same test as the overload taking lRIS, lMaterialType and lActivityDate. Only the parameter
    ''' order differs.
    ''' </summary>
    Protected Function IAEASelected(ByVal lRIS As String, ByVal lActivityDate As Date, ByVal lMaterialType As String) As Boolean
        Dim rows() As DataRow

        If IAEASelected(lRIS, lActivityDate) Then
            rows = IAEAFacilityAttachmentTable.Select("RIS = '" & lRIS & "' " & _
                                       " and MaterialType = '" & lMaterialType & "' " & _
                                       " and MaterialTypeStartDate <= '" & lActivityDate & "' " & _
                                       " and MaterialTypeEndDate >= '" & lActivityDate & "' ")
            For Each row As DataRow In rows
                Return True
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Works like the two-argument IAEASelected but uses the attachment window and the
    ''' FacilityAttachment flag. Only the newest covering row, by StartDate, decides the result.
    ''' </summary>
    Protected Function IAEAAttached(ByVal lRIS As String, ByVal lActivityDate As Date) As Boolean
        Dim rows() As DataRow

        rows = IAEAHistoryTable.Select("RIS = '" & lRIS & "' " & _
                 " and AttachmentBeginDate <= '" & lActivityDate & "' " & _
                 " and AttachmentEndDate >= '" & lActivityDate & "' ", "StartDate desc")

        For Each row As DataRow In rows
            If row.Item("FacilityAttachment").ToString() = "T" Then
                Return True
            End If
            Exit For
        Next
        Return False
    End Function

    ''' <summary>
    ''' True when the RIS is attached on that date and a facility-attachment row for this material
    ''' type covers the date.
    ''' </summary>
    Protected Function IAEAAttached(ByVal lRIS As String, ByVal lActivityDate As Date, ByVal lMaterialType As String) As Boolean
        Dim rows() As DataRow

        If IAEAAttached(lRIS, lActivityDate) Then

            rows = IAEAFacilityAttachmentTable.Select("RIS = '" & lRIS & "' " & _
                 " and MaterialType = '" & lMaterialType & "' " & _
                 " and MaterialTypeStartDate <= '" & lActivityDate & "' " & _
                 " and MaterialTypeEndDate >= '" & lActivityDate & "' ")

            For Each row As DataRow In rows
                Return True
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Same test as the overload taking lRIS, lActivityDate and lMaterialType. Only the parameter
    ''' order differs.
    ''' </summary>
    Protected Function IAEAAttached(ByVal lRIS As String, ByVal lMaterialType As String, ByVal lActivityDate As Date) As Boolean
        Dim rows() As DataRow

        If IAEAAttached(lRIS, lActivityDate) Then

            rows = IAEAFacilityAttachmentTable.Select("RIS = '" & lRIS & "' " & _
                 " and MaterialType = '" & lMaterialType & "' " & _
                 " and MaterialTypeStartDate <= '" & lActivityDate & "' " & _
                 " and MaterialTypeEndDate >= '" & lActivityDate & "' ")

            For Each row As DataRow In rows
                Return True
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Follows the same newest-row rule as IAEASelected. It returns CompCodeType from the newest
    ''' history row covering the date, but only when that row is selected. Otherwise the result is
    ''' an empty string.
    ''' </summary>
    Protected Function IAEACompCodeType(ByVal lRIS As String, ByVal lActivityDate As Date) As String
        ' R19.002
        Dim rows() As DataRow

        rows = IAEAHistoryTable.Select("RIS = '" & lRIS & "' " & _
                                       " and SelectionBeginDate <= '" & lActivityDate & "' " & _
                                       " and SelectionEndDate >= '" & lActivityDate & "' ", "StartDate desc")

        For Each row As DataRow In rows
            If row.Item("Selected").ToString() = "T" Then
                Return GetStringValue(row, "CompCodeType")
            End If
            Exit For
        Next
		Return ""
	End Function

#End Region

#Region "Rules classes"

	''' <summary>
	''' Rules objects are created on first use and kept for the life of this instance, so any state
	''' they hold carries over from one Validate call to the next.
	''' </summary>
	Private ReadOnly Property AuthorityReferenceRules() As AuthorityReferenceRules
		Get
			If mvarAuthorityReferenceRules Is Nothing Then
				mvarAuthorityReferenceRules = New AuthorityReferenceRules
			End If
			Return mvarAuthorityReferenceRules
		End Get
	End Property

    Private mvarAuthorityReferenceRules As AuthorityReferenceRules

    ''' <summary>
    ''' Assigning the WithEvents field inside this getter is what connects InventoryStatusMessage to
    ''' the forwarding handler.
    ''' </summary>
    Private ReadOnly Property InventoryRules() As InventoryRules
		Get
            If mvarInventoryRules Is Nothing Then
                mvarInventoryRules = New InventoryRules
            End If
			Return mvarInventoryRules
		End Get
	End Property


    Private ReadOnly Property MaterialBalanceRules() As MaterialBalanceRules
        Get
            If mvarMaterialBalanceRules Is Nothing Then
                mvarMaterialBalanceRules = New MaterialBalanceRules
            End If
            Return mvarMaterialBalanceRules
        End Get
    End Property

    Private mvarMaterialBalanceRules As MaterialBalanceRules

    Private ReadOnly Property SystemLevelRules() As SystemLevelRules
        Get
            If mvarSystemLevelRules Is Nothing Then
                mvarSystemLevelRules = New SystemLevelRules
            End If
            Return mvarSystemLevelRules
        End Get
    End Property

    Private mvarSystemLevelRules As SystemLevelRules

    Private mvarTransactionRules As TransactionRulesBase

    ''' <summary>
    ''' The three transaction edit objects are also created once per instance and reused by the
    ''' Validate... entry points.
    ''' </summary>
    Private ReadOnly Property TransactionCompatabilityEdit() As TransactionCompatabilityEdit
        Get
            If mvarTransactionCompatabilityEdit Is Nothing Then
                mvarTransactionCompatabilityEdit = New TransactionCompatabilityEdit
            End If
            Return mvarTransactionCompatabilityEdit
        End Get
    End Property

    Private mvarTransactionCompatabilityEdit As TransactionCompatabilityEdit

    Private ReadOnly Property TransactionBackReferenceEdit() As TransactionBackReferenceEdit
        Get
            If mvarTransactionBackReferenceEdit Is Nothing Then
                mvarTransactionBackReferenceEdit = New TransactionBackReferenceEdit
            End If
            Return mvarTransactionBackReferenceEdit
        End Get
    End Property

    Private mvarTransactionBackReferenceEdit As TransactionBackReferenceEdit

    Private ReadOnly Property TransactionTREdits() As TransactionTREdits
        Get
            If mvarTransactionTREdits Is Nothing Then
                mvarTransactionTREdits = New TransactionTREdits
            End If
            Return mvarTransactionTREdits
        End Get
    End Property

    Private mvarTransactionTREdits As TransactionTREdits

    Private ReadOnly Property TransactionEditCheck() As TransactionEditCheck
        Get
            If mvarTransactionEditCheck Is Nothing Then
                mvarTransactionEditCheck = New TransactionEditCheck
            End If
            Return mvarTransactionEditCheck
        End Get
    End Property

    Private mvarTransactionEditCheck As TransactionEditCheck

#End Region
#Region "DataTables"
    ''' <summary>
    ''' Loaded on first access through the inherited GetTable and then reused, so later changes to
    ''' the stored data are not seen by this instance.
    ''' </summary>
    Protected ReadOnly Property StaticDataTable() As DataTable
        Get
            If mvarStaticDataTable Is Nothing Then
                mvarStaticDataTable = GetTable("StaticData")
            End If
            Return mvarStaticDataTable
        End Get
    End Property

    Protected ReadOnly Property RISTable() As DataTable
        Get
            If mvarRISTable Is Nothing Then
                mvarRISTable = GetTable("RIS")
            End If
            Return mvarRISTable
        End Get
    End Property

    Private ReadOnly Property ProjectNumberTable() As DataTable
        Get
            If mvarProjectNumberTable Is Nothing Then
                mvarProjectNumberTable = GetTable("ProjectNumber")
            End If
            Return mvarProjectNumberTable
        End Get
    End Property

    ''' <summary>
    ''' Table names are passed to GetTable in the spelling shown, some upper case and some mixed.
    ''' </summary>
    Protected ReadOnly Property MaterialTypeTable() As DataTable
        Get
            If mvarMaterialTypeTable Is Nothing Then
                mvarMaterialTypeTable = GetTable("MATERIALTYPE")
            End If
            Return mvarMaterialTypeTable
        End Get
    End Property

    Protected ReadOnly Property CompCodeTable() As DataTable
        Get
            If mvarCompCodeTable Is Nothing Then
                mvarCompCodeTable = GetTable("COMPCODE")
            End If
            Return mvarCompCodeTable
        End Get
    End Property

    Private ReadOnly Property CompCodeMaterialTable() As DataTable
        Get
            If mvarCompCodeMaterialTable Is Nothing Then
                mvarCompCodeMaterialTable = GetTable("COMPCODEMATERIAL")
            End If
            Return mvarCompCodeMaterialTable
        End Get
    End Property

    Private ReadOnly Property ScrapCodeTable() As DataTable
        Get
            If mvarScrapCodeTable Is Nothing Then
                mvarScrapCodeTable = GetTable("ScrapCode")
            End If
            Return mvarScrapCodeTable
        End Get
    End Property

    Private ReadOnly Property IAEACompCodeTable() As DataTable
        Get
            If mvarIAEACompCodeTable Is Nothing Then
                mvarIAEACompCodeTable = GetTable("IAEACOMPCODE")
            End If
            Return mvarIAEACompCodeTable
        End Get
    End Property

    Private ReadOnly Property ContactTable() As DataTable
        Get
            If mvarContactTable Is Nothing Then
                mvarContactTable = GetTable("CONTACT")
            End If
            Return mvarContactTable
        End Get
    End Property

    Private ReadOnly Property ContractTable() As DataTable
        Get
            If mvarContractTable Is Nothing Then
                mvarContractTable = GetTable("CONTRACT")
            End If
            Return mvarContractTable
        End Get
    End Property

    Private ReadOnly Property AddressTable() As DataTable
        Get
            If mvarAddressTable Is Nothing Then
                mvarAddressTable = GetTable("ADDRESS")
            End If
            Return mvarAddressTable
        End Get
    End Property

    Private ReadOnly Property RISReportingUnits() As DataTable
        Get
            If mvarRISReportingUnitsTable Is Nothing Then
                mvarRISReportingUnitsTable = GetTable("RISReportingUnits")
            End If
            Return mvarRISReportingUnitsTable
        End Get
    End Property

    Private ReadOnly Property RISPairsTable() As DataTable
        Get
            If mvarRISPairsTable Is Nothing Then
                mvarRISPairsTable = GetTable("RISPairs")
            End If
            Return mvarRISPairsTable
        End Get
    End Property

    Private ReadOnly Property MBRCategoryTable() As DataTable
        Get
            If mvarMBRCategoryTable Is Nothing Then
                mvarMBRCategoryTable = GetTable("MBRCategory")
            End If
            Return mvarMBRCategoryTable
        End Get
    End Property

    ''' <summary>
    ''' Backed by mvarINMTSTable, declared with the IAEA fields. It is the only cache here that
    ''' ClearmINMTSTable can reset.
    ''' </summary>
    Private ReadOnly Property INMTSTable() As DataTable
        Get
            If mvarINMTSTable Is Nothing Then
                mvarINMTSTable = GetTable("InternationalNuclearMaterialTracking")
            End If
            Return mvarINMTSTable
        End Get
    End Property

    Private ReadOnly Property TransactionErrorCodeTable() As DataTable
        Get
            If mvarTransactionErrorCodeTable Is Nothing Then
                mvarTransactionErrorCodeTable = GetTable("TransactionErrorCode")
            End If
            Return mvarTransactionErrorCodeTable
        End Get
    End Property

#End Region
    ''' <summary>
    ''' Backing fields for the DataTables properties. Each starts as Nothing and is filled the first
    ''' time its property is read.
    ''' </summary>
    Private mvarStaticDataTable As DataTable
    Private mvarRISTable As DataTable
    Private mvarProjectNumberTable As DataTable
    Private mvarMaterialTypeTable As DataTable
    Private mvarCompCodeTable As DataTable
    Private mvarInternationalNuclearMaterialTracking As DataTable
    Private mvarCompCodeMaterialTable As DataTable
    Private mvarScrapCodeTable As DataTable
    Private mvarIAEACompCodeTable As DataTable
    Private mvarContactTable As DataTable
    Private mvarContractTable As DataTable
    Private mvarAddressTable As DataTable
    Private mvarRISPairsTable As DataTable
    Private mvarRISReportingUnitsTable As DataTable
    Private mvarMBRCategoryTable As DataTable
    Private mvarTransactionErrorCodeTable As DataTable

End Class
