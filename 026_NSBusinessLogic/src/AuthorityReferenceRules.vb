' Validates pending edits to the authority reference tables held in ADO.NET DataTables, with one
' public Validate method per table. Most of these methods first call CheckForDuplicates with the
' table's key columns and then walk the rows. A deleted row only has its original key read, and
' the address and contact rules refuse to delete key "0". Each kept row runs whatever field rules
' the method has through the inherited helpers. Each failed rule puts the column name in front of
' the text left in errMsg and passes it to WriteError, which records it on that row, so one row
' can collect many errors and the later rules still run. Two private functions add cross-field
' rules for RIS rows, and two private lookups search StaticDataTable by its cl1 column and a
' ReportID table that is loaded once and then cached.
Partial Public Class AuthorityReferenceRules
    Inherits NSBusinessLogic

#Region "Variables"
    ''' <summary>
    ''' Cache for the ReportID table. It stays Nothing until ReportIDTable is first read, and the
    ''' loaded table is then kept for the life of this object.
    ''' </summary>
    Private mvarReportIDTable As DataTable
    ''' <summary>
    ''' Within this class file only ValueDoesNotExistsInReportID reads this property. The table is
    ''' therefore fetched only when a ReportAutoRun row reaches its ReportID lookup, and every later
    ''' row, and every later call on this object, reuses the same copy.
    ''' </summary>
    Private ReadOnly Property ReportIDTable() As DataTable
        Get
            ' If GetTable returns Nothing, the field stays Nothing and the next read calls
            ' GetTable again instead of caching an empty result.
            If mvarReportIDTable Is Nothing Then
                mvarReportIDTable = GetTable("ReportID")
            End If
            Return mvarReportIDTable
        End Get
    End Property
#End Region

#Region "Validations"


    ''' <summary>
    ''' Checks ADDRESS rows. Key "0" may not be deleted. A kept row needs a City that passes
    ''' StringLengthIsWrong with the limits 1 and 40, and a StateCode found in the STATE
    ''' ABBREVIATIONS static data group. ByRef has no effect on the checks, because the errors are
    ''' written to the rows of the same DataTable object either way.
    ''' </summary>
    Public Sub ValidateAddress(ByRef table As DataTable)
        ' One message buffer serves every check and every row of the table and is only ever
        ' reassigned, never reset. Each check relies on its helper to leave fresh text here before
        ' the column name is put in front of it.
        Dim errMsg As String = ""

        ' Duplicate keys are checked once over the whole table before any row rule runs. The key
        ' columns are passed as one comma-separated string.
        CheckForDuplicates(table, "ADDRESSKEY")

        ' table.Rows still holds rows marked for deletion until the changes are accepted. Deleted
        ' rows therefore reach this loop and are sent to their own branch instead of the field
        ' checks.
        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            ' Deleted rows get no field checks. The only thing this branch can do is refuse the
            ' deletion itself.
            If RowDeleted(row) Then
                blnKeyChanged = True
                ' In ADO.NET a deleted DataRow cannot be read through its current version, so the
                ' key is taken from its original value instead.
                strKeyValue = GetOriginalStringValue(row, "ADDRESSKEY")
                ' prevents users from deleting required system generated records
                If (strKeyValue = "0") Then
                    ' Example: deleting the row whose original AddressKey is "0" writes this
                    ' message on that row. A deleted row with any other key gets no error from
                    ' this method.
                    errMsg = "AddressKey - value(0) is a required system generated record. Cannot delete."
                    WriteError(row, errMsg)
                End If
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.

                If KeyHasChanged(row, "ADDRESSKEY") Then blnKeyChanged = True

                ' Whatever text the helper leaves in errMsg becomes the tail of the message. The
                ' column name goes in front so the user sees which field failed, and WriteError
                ' then records the full text on this row without stopping the loop.
                If StringLengthIsWrong(GetStringValue(row, "City"), errMsg, 1, 40) Then
                    errMsg = "City" & errMsg
                    WriteError(row, errMsg)
                End If

                ' Looks up StateCode among the values kept under the STATE ABBREVIATIONS group. A
                ' miss writes a message that starts with StateCode.
                If ValueDoesNotExistsInStaticData("STATE ABBREVIATIONS", GetStringValue(row, "StateCode"), errMsg) Then
                    errMsg = "StateCode" & errMsg
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next

    End Sub


    ''' <summary>
    ''' Checks annex rows keyed by ANNEX, NOTIFICATIONNUMBER and REFERENCE together. The three
    ''' country columns must be found under COUNTRY CODES, and both the shipper and the receiver
    ''' must be existing RIS values. No length rules apply here, and no deletion is refused.
    ''' </summary>
    Public Sub ValidateAnnex(ByRef table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "ANNEX,NOTIFICATIONNUMBER,REFERENCE")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                ' For a deleted annex row only the original ANNEX value is read. The other two key
                ' columns are not read.
                strKeyValue = GetOriginalStringValue(row, "ANNEX")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.

                If KeyHasChanged(row, "ANNEX,NOTIFICATIONNUMBER,REFERENCE") Then blnKeyChanged = True

                ' Country, ShippingCountry and ReceivingCountry are each checked on their own
                ' against the same COUNTRY CODES group. Nothing here requires them to agree with
                ' each other.
                If ValueDoesNotExistsInStaticData("COUNTRY CODES", GetStringValue(row, "Country"), errMsg) Then
                    errMsg = "Country" & errMsg
                    WriteError(row, errMsg)
                End If


                ' Shipper and receiver are looked up the same way. An annex row with an unknown
                ' shipper and an unknown receiver therefore gets two separate errors.
                If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "ShipperRIS"), errMsg) Then
                    errMsg = "ShipperRIS" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "ReceiverRIS"), errMsg) Then
                    errMsg = "ReceiverRIS" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("COUNTRY CODES", GetStringValue(row, "ShippingCountry"), errMsg) Then
                    errMsg = "ShippingCountry" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("COUNTRY CODES", GetStringValue(row, "ReceivingCountry"), errMsg) Then
                    errMsg = "ReceivingCountry" & errMsg
                    WriteError(row, errMsg)
                End If


            End If                  'Row Deleted
        Next


    End Sub

    ''' <summary>
    ''' Checks the rows that authorize a material type for an RIS, keyed by RIS and MaterialType.
    ''' The same method serves several tables. The generic-type rule below applies only when the
    ''' table name is one of the transaction or material balance variants.
    ''' </summary>
    Public Sub ValidateAuthorizedMaterialTypes(ByRef table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "RIS,MATERIALTYPE")

        For Each row As DataRow In table.Rows

            ' A deleted row takes this empty branch, so nothing is read, checked or refused for
            ' it.
            If RowDeleted(row) Then
            Else

                ' The RIS lookup below runs even when this length check fails, so one bad RIS can
                ' raise two errors on the same row.
                If StringLengthIsWrong(GetStringValue(row, "RIS"), errMsg, 1, 4) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If

                ' Searches the RIS values separately from the length test above. The prefix is the
                ' same in both messages, so the row shows RIS twice when both fail.
                If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "RIS"), errMsg) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If

                ' MaterialType is only checked for length here and is not looked up, unlike in
                ' ValidateCompCodeMaterial.
                If StringLengthIsWrong(GetStringValue(row, "MaterialType"), errMsg, 1, 2) Then
                    errMsg = "MaterialType" & errMsg
                    WriteError(row, errMsg)
                End If

                ' And evaluates IsGenericMaterialType on every kept row, but the error needs both
                ' parts: a non-generic type, and a table name that matches after ToUpper. Example:
                ' in a table named RisMaterialTypeTransaction a non-generic type gets the error,
                ' while the same row in any other table does not.
                If Not IsGenericMaterialType(GetStringValue(row, "MaterialType")) And
                      (table.TableName.ToUpper = "RISMATERIALTYPETRANSACTION" Or
                       table.TableName.ToUpper = "RISMATERIALTYPEMATERIALBALANCE") Then
                    errMsg = "Must be a Generic Material Type for Transaction or Material Balance Authorized material types."
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next


    End Sub

    ''' <summary>
    ''' Checks bilateral agreement rows keyed by Country and RIS. The RIS goes through a length
    ''' check with limits 1 and 4, an RIS lookup, and a combined test of the single limit 3 and an R
    ''' prefix. The Country must be found under COUNTRY CODES.
    ''' </summary>
    Public Sub ValidateBilateralAgreements(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "COUNTRY,RIS")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "Country")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.

                If KeyHasChanged(row, "Country,RIS") Then blnKeyChanged = True

                If StringLengthIsWrong(GetStringValue(row, "RIS"), errMsg, 1, 4) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If

                ' The RIS is searched even when the length test above failed, and is then tested
                ' again below. One bad RIS can therefore collect three messages on a single row.
                If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "RIS"), errMsg) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If


                ' Or evaluates both calls before the result is tested, so errMsg holds the text
                ' from whichever helper wrote to it last. The error is written when
                ' StringLengthIsWrong with the single limit 3 reports a problem, or when
                ' StringDoesNotStartWith, given a list holding only "R", returns False.
                If StringLengthIsWrong(GetStringValue(row, "RIS"), errMsg, 3) Or
                   Not (StringDoesNotStartWith(GetStringValue(row, "RIS"), New List(Of String)(New String() {"R"}), errMsg)) Then

                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If


                ' Same COUNTRY CODES group as the annex rows, looked up after all the RIS checks.
                If ValueDoesNotExistsInStaticData("COUNTRY CODES", GetStringValue(row, "Country"), errMsg) Then
                    errMsg = "Country" & errMsg
                    WriteError(row, errMsg)
                End If


            End If                  'Row Deleted
        Next


    End Sub


    ''' <summary>
    ''' Checks composition code rows keyed by CompCode. It applies length rules to CompCode,
    ''' Description and OldDescription, and looks up two restrict codes, each in its own static data
    ''' group. CompCode itself is limited by length only and is not searched for.
    ''' </summary>
    Public Sub ValidateCompCode(ByRef table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "CompCode")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "CompCode")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.

                If KeyHasChanged(row, "CompCode") Then blnKeyChanged = True

                If StringLengthIsWrong(GetStringValue(row, "CompCode"), errMsg, 1, 4) Then
                    errMsg = "CompCode" & errMsg
                    WriteError(row, errMsg)
                End If

                ' Description uses the limits 1 and 47.
                If StringLengthIsWrong(GetStringValue(row, "Description"), errMsg, 1, 47) Then
                    errMsg = "Description" & errMsg
                    WriteError(row, errMsg)
                End If

                ' OldDescription gets 0 as its first limit where Description gets 1. That is the
                ' only difference between the two checks.
                If StringLengthIsWrong(GetStringValue(row, "OldDescription"), errMsg, 0, 47) Then
                    errMsg = "OldDescription" & errMsg
                    WriteError(row, errMsg)
                End If

                ' The transaction and inventory restrict codes come from two different static data
                ' groups. A code accepted for one column can therefore be rejected for the other.
                If ValueDoesNotExistsInStaticData("RESTRICT CODE", GetStringValue(row, "TransactionRestrictCode"), errMsg) Then
                    errMsg = "Transaction Restrict Code " & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("INV DATA RESTICT", GetStringValue(row, "InventoryRestrictCode"), errMsg) Then
                    errMsg = "Inventory Restrict Code " & errMsg
                    WriteError(row, errMsg)
                End If
            End If                  'Row Deleted
        Next


    End Sub

    ''' <summary>
    ''' Checks composition-code and material-type pairs. It tests CompCode length, a MaterialType
    ''' that must pass both its length rule and the material type lookup, and inventory and
    ''' transaction applicability codes from two static data groups.
    ''' </summary>
    Public Sub ValidateCompCodeMaterial(ByRef table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "CompCode,MaterialType")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "CompCode")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.

                If KeyHasChanged(row, "CompCode") Then blnKeyChanged = True

                If StringLengthIsWrong(GetStringValue(row, "CompCode"), errMsg, 1, 4) Then
                    errMsg = "CompCode" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "MaterialType"), errMsg, 1, 2) Then
                    errMsg = "MaterialType" & errMsg
                    WriteError(row, errMsg)
                End If

                ' The length test and the lookup both run. A MaterialType that is too long and
                ' also unknown produces two messages.
                If ValueDoesNotExistsInMaterialType("MaterialType", GetStringValue(row, "MaterialType"), errMsg) Then
                    errMsg = " MaterialType" & errMsg
                    WriteError(row, errMsg)
                End If

                ' The inventory and transaction applicability codes are looked up in separate
                ' groups, each checked on its own.
                If ValueDoesNotExistsInStaticData("INV MAT ACCEPTANCE", GetStringValue(row, "InventoryApplicability"), errMsg) Then
                    errMsg = "Inventory Applicability Code " & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("TRAN MAT ACCEPTANCE", GetStringValue(row, "TransactionApplicability"), errMsg) Then
                    errMsg = "Transaction Applicability Code " & errMsg
                    WriteError(row, errMsg)
                End If
            End If                  'Row Deleted
        Next


    End Sub

    ''' <summary>
    ''' Checks contact rows. Contact key 0 may not be deleted. Kept rows run length rules on the
    ''' name, phone, title, fax and email columns. The name columns are given two limits and the
    ''' others a single limit, and nothing is looked up in other tables.
    ''' </summary>
    Public Sub ValidateContact(ByVal table As DataTable)
        Dim errMsg As String = ""


        CheckForDuplicates(table, "CONTACTKEY")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "ContactKey")
                ' prevents users from deleting required system generated records
                If (strKeyValue = "0") Then
                    ' Example: deleting the row whose original ContactKey is "0" writes this
                    ' message and leaves the row flagged. Other contact keys can be deleted
                    ' without any message.
                    errMsg = "ContactKey - value(0) is a required system generated record. Cannot delete."
                    WriteError(row, errMsg)
                End If
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.

                If KeyHasChanged(row, "ContactKey") Then blnKeyChanged = True

                ' LastName and FirstName share the limits 1 and 30, while MiddleInitial gets the
                ' single limit 1.
                If StringLengthIsWrong(GetStringValue(row, "LastName"), errMsg, 1, 30) Then
                    errMsg = "LastName" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "FirstName"), errMsg, 1, 30) Then
                    errMsg = "FirstName" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "MiddleInitial"), errMsg, 1) Then
                    errMsg = "MiddleInitial" & errMsg
                    WriteError(row, errMsg)
                End If

                ' The phone, job title, fax and email columns pass one limit each, in order 30,
                ' 30, 40, 22 and 40, and none of them is looked up.
                If StringLengthIsWrong(GetStringValue(row, "CommercialPhone"), errMsg, 30) Then
                    errMsg = "CommercialPhone" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "FTSPhone"), errMsg, 30) Then
                    errMsg = "FTSPhone" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "JobTitle"), errMsg, 40) Then
                    errMsg = "JobTitle" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "Fax"), errMsg, 22) Then
                    errMsg = "Fax" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "Email"), errMsg, 40) Then
                    errMsg = "Email" & errMsg
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next


    End Sub

    ''' <summary>
    ''' Checks contract rows keyed by Contract. It applies length rules, looks up PowerCeiling and
    ''' Status in static data, and checks that the authorized date is not after the expiration date.
    ''' </summary>
    Public Sub ValidateContract(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "CONTRACT")


        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "Contract")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.

                If KeyHasChanged(row, "Contract") Then blnKeyChanged = True

                ' Contract uses the limits 1 and 17, the same as the Contract column of the detail
                ' lines.
                If StringLengthIsWrong(GetStringValue(row, "Contract"), errMsg, 1, 17) Then
                    errMsg = "Contract" & errMsg
                    WriteError(row, errMsg)
                End If


                ' PowerCeiling is tested for length and then looked up under CON POWER CEILING.
                ' Both checks run, so one bad value can leave two messages.
                If StringLengthIsWrong(GetStringValue(row, "PowerCeiling"), errMsg, 1) Then
                    errMsg = "PowerCeiling" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("CON POWER CEILING", GetStringValue(row, "PowerCeiling"), errMsg) Then
                    errMsg = "PowerCeiling" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("CON STATUS", GetStringValue(row, "Status"), errMsg) Then
                    errMsg = "Status" & errMsg
                    WriteError(row, errMsg)
                End If

                ' The date order is only tested when ExpirationDate is not the MELBERIA default date,
                ' so a contract still holding that default is never rejected for date order.
                If IsNotMELBERIADefaultDate(GetDateValue(row, "ExpirationDate")) Then
                    ' The comparison is strictly greater. Example: authorized on the 10th and
                    ' expiring on the 9th of the same month fails, while the same date for both
                    ' passes.
                    If GetDateValue(row, "AuthorizedDate") > GetDateValue(row, "ExpirationDate") Then
                        ' This is complete text, not a suffix, because no helper supplies text for
                        ' the date comparison.
                        errMsg = "Contract - AuthorizedDate must be prior to ExpirationDate."
                        WriteError(row, errMsg)
                    End If
                End If


                ' The Status length check runs after the Status lookup. A long, unknown Status
                ' therefore has its lookup message written first.
                If StringLengthIsWrong(GetStringValue(row, "Status"), errMsg, 1) Then
                    errMsg = "Status" & errMsg
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next


    End Sub

    ''' <summary>
    ''' Checks contract detail lines keyed by their own line ID. It tests Contract length, a
    ''' MaterialType that must exist, UnitMeasure and PurposeCode from static data, and an EndUser
    ''' that must be an existing RIS.
    ''' </summary>
    Public Sub ValidateContractDetailLines(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "CONTRACTDETAILLINESID")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "ContractDetailLinesID")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.

                If KeyHasChanged(row, "ContractDetailLinesID") Then blnKeyChanged = True

                If StringLengthIsWrong(GetStringValue(row, "Contract"), errMsg, 1, 17) Then
                    errMsg = "Contract" & errMsg
                    WriteError(row, errMsg)
                End If

                ' Throughout this method a single-limit length check is paired with a lookup on
                ' the same column, and both always run.
                If StringLengthIsWrong(GetStringValue(row, "MaterialType"), errMsg, 2) Then
                    errMsg = "MaterialType" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInMaterialType("MaterialType", GetStringValue(row, "MaterialType"), errMsg) Then
                    errMsg = "MaterialType" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "UnitMeasure"), errMsg, 2) Then
                    errMsg = "UnitMeasure" & errMsg
                    WriteError(row, errMsg)
                End If

                ' The prefix here is UNITMEASURE in capitals, unlike the length message above,
                ' although both refer to the same column.
                If ValueDoesNotExistsInStaticData("CON UNIT MEAS", GetStringValue(row, "UnitMeasure"), errMsg) Then
                    errMsg = "UNITMEASURE" & errMsg
                    WriteError(row, errMsg)
                End If

                ' EndUser is tested with the single limit 4 and then looked up among RIS values,
                ' not among contacts.
                If StringLengthIsWrong(GetStringValue(row, "EndUser"), errMsg, 4) Then
                    errMsg = "ENDUSER" & errMsg
                    WriteError(row, errMsg)
                End If


                If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "EndUser"), errMsg) Then
                    errMsg = "EndUser" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "PurposeCode"), errMsg, 2) Then
                    errMsg = "PurposeCode" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("PURPOSE CODE", GetStringValue(row, "PurposeCode"), errMsg) Then
                    errMsg = "PurposeCode" & errMsg
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next


    End Sub


    ''' <summary>
    ''' Checks contractor directory rows keyed by RIS. The RIS must pass its length rule before it
    ''' is looked up. Each contact or address key column that is set above 0 must name an existing
    ''' row in CONTACT or ADDRESS.
    ''' </summary>
    Public Sub ValidateContractorDirectory(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "RIS")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "RIS")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.

                If KeyHasChanged(row, "RIS") Then blnKeyChanged = True

                ' The lookup sits in the Else branch. An RIS of the wrong length gets one length
                ' message and is not searched for.
                If StringLengthIsWrong(GetStringValue(row, "RIS"), errMsg, 1, 4) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                Else
                    If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "RIS"), errMsg) Then
                        errMsg = "RIS" & errMsg
                        WriteError(row, errMsg)
                    End If
                End If

                ' A value of 0 or below is treated as unset and skips the lookup. Example:
                ' KeyAlternate1 = 57 with no ContactKey 57 in CONTACT writes "KeyAlternate1 (57)
                ' is invalid."
                If GetIntValue(row, "KeyNuclearMaterialRepresentitive") > 0 Then
                    If Not ValueExistsInTable("CONTACT", "ContactKey", GetIntValue(row, "KeyNuclearMaterialRepresentitive")) Then
                        ' The message is built here from the number itself, because
                        ' ValueExistsInTable is given no message buffer.
                        errMsg = "KeyNuclearMaterialRepresentitive (" & GetIntValue(row, "KeyNuclearMaterialRepresentitive") & ") is invalid."
                        WriteError(row, errMsg)
                    End If

                End If


                If GetIntValue(row, "KeyAlternate1") > 0 Then
                    If Not ValueExistsInTable("CONTACT", "ContactKey", GetIntValue(row, "KeyAlternate1")) Then
                        errMsg = "KeyAlternate1 (" & GetIntValue(row, "KeyAlternate1") & ") is invalid."
                        WriteError(row, errMsg)
                    End If

                End If

                If GetIntValue(row, "KeyAlternate2") > 0 Then
                    If Not ValueExistsInTable("CONTACT", "ContactKey", GetIntValue(row, "KeyAlternate2")) Then
                        errMsg = "KeyAlternate2 (" & GetIntValue(row, "KeyAlternate2") & ") is invalid."
                        WriteError(row, errMsg)
                    End If

                End If

                If GetIntValue(row, "KeyAlternate3") > 0 Then
                    If Not ValueExistsInTable("CONTACT", "ContactKey", GetIntValue(row, "KeyAlternate3")) Then
                        errMsg = "KeyAlternate3 (" & GetIntValue(row, "KeyAlternate3") & ") is invalid."
                        WriteError(row, errMsg)
                    End If

                End If

                If GetIntValue(row, "KeyAlternate4") > 0 Then
                    If Not ValueExistsInTable("CONTACT", "ContactKey", GetIntValue(row, "KeyAlternate4")) Then
                        errMsg = "KeyAlternate4 (" & GetIntValue(row, "KeyAlternate4") & ") is invalid."
                        WriteError(row, errMsg)
                    End If

                End If

                If GetIntValue(row, "KeyFinancial") > 0 Then
                    If Not ValueExistsInTable("CONTACT", "ContactKey", GetIntValue(row, "KeyFinancial")) Then
                        errMsg = "KeyFinancial (" & GetIntValue(row, "KeyFinancial") & ") is invalid."
                        WriteError(row, errMsg)
                    End If

                End If

                If GetIntValue(row, "KeyClassifiedContact") > 0 Then
                    If Not ValueExistsInTable("CONTACT", "ContactKey", GetIntValue(row, "KeyClassifiedContact")) Then
                        errMsg = "KeyClassifiedContact (" & GetIntValue(row, "KeyClassifiedContact") & ") is invalid."
                        WriteError(row, errMsg)
                    End If

                End If


                ' Address columns are checked against the AddressKey column of ADDRESS, and
                ' contact columns against the ContactKey column of CONTACT. The pairing follows
                ' the column, not its position in the row.
                If GetIntValue(row, "KeyClassifiedAddress") > 0 Then
                    If Not ValueExistsInTable("ADDRESS", "AddressKey", GetIntValue(row, "KeyClassifiedAddress")) Then
                        errMsg = "KeyClassifiedAddress (" & GetIntValue(row, "KeyClassifiedAddress") & ") is invalid."
                        WriteError(row, errMsg)
                    End If
                End If


                If GetIntValue(row, "KeyUnclassifiedContact") > 0 Then
                    If Not ValueExistsInTable("CONTACT", "ContactKey", GetIntValue(row, "KeyUnclassifiedContact")) Then
                        errMsg = "KeyUnclassifiedContact (" & GetIntValue(row, "KeyUnclassifiedContact") & ") is invalid."
                        WriteError(row, errMsg)
                    End If

                End If

                If GetIntValue(row, "KeyUnclassifiedAddress") > 0 Then
                    If Not ValueExistsInTable("ADDRESS", "AddressKey", GetIntValue(row, "KeyUnclassifiedAddress")) Then
                        errMsg = "KeyUnclassifiedAddress (" & GetIntValue(row, "KeyUnclassifiedAddress") & ") is invalid."
                        WriteError(row, errMsg)
                    End If
                End If

                If GetIntValue(row, "ClassifiedDocumentContact") > 0 Then
                    If Not ValueExistsInTable("CONTACT", "ContactKey", GetIntValue(row, "ClassifiedDocumentContact")) Then
                        errMsg = "ClassifiedDocumentContact (" & GetIntValue(row, "ClassifiedDocumentContact") & ") is invalid."
                        WriteError(row, errMsg)
                    End If

                End If


                If GetIntValue(row, "ClassifiedDocumentAddress") > 0 Then
                    If Not ValueExistsInTable("ADDRESS", "AddressKey", GetIntValue(row, "ClassifiedDocumentAddress")) Then
                        errMsg = "ClassifiedDocumentAddress (" & GetIntValue(row, "ClassifiedDocumentAddress") & ") is invalid."
                        WriteError(row, errMsg)
                    End If
                End If


                If GetIntValue(row, "UnclassifiedDocumentContact") > 0 Then
                    If Not ValueExistsInTable("CONTACT", "ContactKey", GetIntValue(row, "UnclassifiedDocumentContact")) Then
                        errMsg = "UnclassifiedDocumentContact (" & GetIntValue(row, "UnclassifiedDocumentContact") & ") is invalid."
                        WriteError(row, errMsg)
                    End If

                End If


                If GetIntValue(row, "UnclassifiedDocumentAddress") > 0 Then
                    If Not ValueExistsInTable("ADDRESS", "AddressKey", GetIntValue(row, "UnclassifiedDocumentAddress")) Then
                        errMsg = "UnclassifiedDocumentAddress (" & GetIntValue(row, "UnclassifiedDocumentAddress") & ") is invalid."
                        WriteError(row, errMsg)

                    End If
                End If


                If GetIntValue(row, "ClassifiedVoucherContact") > 0 Then
                    If Not ValueExistsInTable("CONTACT", "ContactKey", GetIntValue(row, "ClassifiedVoucherContact")) Then
                        errMsg = "ClassifiedVoucherContact (" & GetIntValue(row, "ClassifiedVoucherContact") & ") is invalid."
                        WriteError(row, errMsg)
                    End If

                End If


                If GetIntValue(row, "ClassifiedVoucherAddress") > 0 Then
                    If Not ValueExistsInTable("ADDRESS", "AddressKey", GetIntValue(row, "ClassifiedVoucherAddress")) Then
                        errMsg = "ClassifiedVoucherAddress (" & GetIntValue(row, "ClassifiedVoucherAddress") & ") is invalid."
                        WriteError(row, errMsg)
                    End If
                End If


                If GetIntValue(row, "UnclassifiedVoucherContact") > 0 Then
                    If Not ValueExistsInTable("CONTACT", "ContactKey", GetIntValue(row, "UnclassifiedVoucherContact")) Then
                        errMsg = "UnclassifiedVoucherContact (" & GetIntValue(row, "UnclassifiedVoucherContact") & ") is invalid."
                        WriteError(row, errMsg)
                    End If

                End If


                If GetIntValue(row, "UnclassifiedVoucherAddress") > 0 Then
                    If Not ValueExistsInTable("ADDRESS", "AddressKey", GetIntValue(row, "UnclassifiedVoucherAddress")) Then
                        errMsg = "UnclassifiedVoucherAddress (" & GetIntValue(row, "UnclassifiedVoucherAddress") & ") is invalid."
                        WriteError(row, errMsg)
                    End If
                End If


                If GetIntValue(row, "ClassifiedShippingContact") > 0 Then
                    If Not ValueExistsInTable("CONTACT", "ContactKey", GetIntValue(row, "ClassifiedShippingContact")) Then
                        errMsg = "ClassifiedShippingContact (" & GetIntValue(row, "ClassifiedShippingContact") & ") is invalid."
                        WriteError(row, errMsg)
                    End If

                End If


                If GetIntValue(row, "ClassifiedShippingAddress") > 0 Then
                    If Not ValueExistsInTable("ADDRESS", "AddressKey", GetIntValue(row, "ClassifiedShippingAddress")) Then
                        errMsg = "ClassifiedShippingAddress (" & GetIntValue(row, "ClassifiedShippingAddress") & ") is invalid."
                        WriteError(row, errMsg)
                    End If
                End If


                If GetIntValue(row, "UnclassifiedShippingContact") > 0 Then
                    If Not ValueExistsInTable("CONTACT", "ContactKey", GetIntValue(row, "UnclassifiedShippingContact")) Then
                        errMsg = "UnclassifiedShippingContact (" & GetIntValue(row, "UnclassifiedShippingContact") & ") is invalid."
                        WriteError(row, errMsg)
                    End If

                End If


                If GetIntValue(row, "UnclassifiedShippingAddress") > 0 Then
                    If Not ValueExistsInTable("ADDRESS", "AddressKey", GetIntValue(row, "UnclassifiedShippingAddress")) Then
                        errMsg = "UnclassifiedShippingAddress (" & GetIntValue(row, "UnclassifiedShippingAddress") & ") is invalid."
                        WriteError(row, errMsg)
                    End If
                End If

                ' Both fax classifications use the FAX CLASS group, and each is checked on its
                ' own.
                If ValueDoesNotExistsInStaticData("FAX CLASS", GetStringValue(row, "Fax1Classification"), errMsg) Then
                    errMsg = "Fax1Classification" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("FAX CLASS", GetStringValue(row, "Fax2Classification"), errMsg) Then
                    errMsg = "Fax2Classification" & errMsg
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next


    End Sub

    ''' <summary>
    ''' Checks field office rows keyed by FieldOfficeID. The RIS must pass its length rule and the
    ''' lookup, and three classification levels must be found under CLASSIFICATION NEW.
    ''' </summary>
    Public Sub ValidateFieldOffice(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "FieldOfficeID")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "FieldOfficeID")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.

                If KeyHasChanged(row, "FieldOfficeID") Then blnKeyChanged = True

                If StringLengthIsWrong(GetStringValue(row, "RIS"), errMsg, 1, 4) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If

                ' Unlike the directory rules, this lookup runs even after a failed length check.
                If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "RIS"), errMsg) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("CLASSIFICATION NEW", GetStringValue(row, "ClassificationLevelTransaction"), errMsg) Then
                    errMsg = "ClassificationLevelTransaction" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("CLASSIFICATION NEW", GetStringValue(row, "ClassificationLevelInventory"), errMsg) Then
                    errMsg = "ClassificationLevelInventory" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("CLASSIFICATION NEW", GetStringValue(row, "ClassificationLevelMaterialBalance"), errMsg) Then
                    errMsg = "ClassificationLevelMaterialBalance" & errMsg
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next
    End Sub


    ''' <summary>
    ''' Checks government notification rows keyed by GovernmentNotification and NotificationNumber.
    ''' It applies two length rules, matches Country against the cl1 column of static data, looks up
    ''' the shipper and receiver RIS, and checks an ActionCode, a GeneratedFlag prefix rule and a
    ''' ProcessDate in YYYYMM form.
    ''' </summary>
    Public Sub ValidateGovernmentNotification(ByVal table As DataTable)
        Dim errMsg As String = ""
        CheckForDuplicates(table, "GOVERNMENTNOTIFICATION,NOTIFICATIONNUMBER")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "GovernmentNotification")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.

                If KeyHasChanged(row, "GovernmentNotification,NotificationNumber") Then blnKeyChanged = True

                If StringLengthIsWrong(GetStringValue(row, "GovernmentNotification"), errMsg, 1, 10) Then
                    errMsg = "GovernmentNotification" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "NotificationNumber"), errMsg, 1, 17) Then
                    errMsg = "NotificationNumber" & errMsg
                    WriteError(row, errMsg)
                End If


                ' This is the only Country rule that goes through
                ' ValueDoesNotExistsInStaticDataCl1. The value is matched against cl1 of the OBLGD
                ' COUNTRY RIS rows rather than through ValueDoesNotExistsInStaticData.
                If ValueDoesNotExistsInStaticDataCl1("OBLGD COUNTRY RIS", GetStringValue(row, "Country"), errMsg) Then
                    errMsg = "Country" & errMsg
                    WriteError(row, errMsg)
                End If


                If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "ShipperRIS"), errMsg) Then
                    errMsg = "ShipperRIS" & errMsg
                    WriteError(row, errMsg)
                End If


                If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "ReceiverRIS"), errMsg) Then
                    errMsg = "ReceiverRIS" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("ACTION CODES", GetStringValue(row, "ActionCode"), errMsg) Then
                    errMsg = "ActionCode" & errMsg
                    WriteError(row, errMsg)
                End If

                ' The allowed prefixes are "G" and a single space. When StringMustStartWith
                ' returns True, the GeneratedFlag error is written.
                If StringMustStartWith(GetStringValue(row, "GeneratedFlag"), New List(Of String)(New String() {"G", " "}), errMsg) Then
                    errMsg = "GeneratedFlag" & errMsg
                    WriteError(row, errMsg)
                End If

                ' The value's text must be exactly six characters long. OrElse skips the character
                ' tests when it is not, so Chars never indexes past the end. Inside the
                ' parentheses Or tests all six characters, which cannot go out of range once the
                ' length is known to be 6. A negative number fails because its sign is not a
                ' digit.
                If GetIntValue(row, "ProcessDate").ToString.Length <> 6 OrElse
                   (Not Char.IsDigit(GetIntValue(row, "ProcessDate").ToString.Chars(0)) Or
                   Not Char.IsDigit(GetIntValue(row, "ProcessDate").ToString.Chars(1)) Or
                   Not Char.IsDigit(GetIntValue(row, "ProcessDate").ToString.Chars(2)) Or
                   Not Char.IsDigit(GetIntValue(row, "ProcessDate").ToString.Chars(3)) Or
                   Not Char.IsDigit(GetIntValue(row, "ProcessDate").ToString.Chars(4)) Or
                   Not Char.IsDigit(GetIntValue(row, "ProcessDate").ToString.Chars(5))) Then
                    ' Example: 2024 has four characters and gets this message. -20241 has six
                    ' characters but fails on its leading sign.
                    errMsg = "ProcessDate must contain 6 digits (YYYYMM)."
                    WriteError(row, errMsg)
                Else
                    ' Reached only for six digits. The first four characters are the year.
                    ' Example: 202413 gives 2024, which lies inside 1900 to 2200, so this test
                    ' passes.
                    If CInt(GetIntValue(row, "ProcessDate").ToString.Substring(0, 4)) < 1900 OrElse
                    CInt(GetIntValue(row, "ProcessDate").ToString.Substring(0, 4)) > 2200 Then
                        errMsg = "Year portion of ProcessDate must be between 1900 and 2200 (YYYYMM)."
                        WriteError(row, errMsg)
                    End If

                    ' The fifth and sixth characters are the month. Example: 202413 gives 13 and
                    ' fails, 202400 gives 0 and fails, and 202401 passes. The year and month tests
                    ' are separate, so 180013 gets both messages.
                    If CInt(GetIntValue(row, "ProcessDate").ToString.Substring(4, 2)) < 1 OrElse
                        CInt(GetIntValue(row, "ProcessDate").ToString.Substring(4, 2)) > 12 Then
                        errMsg = "Month portion of ProcessDate must be between 01 and 12 (YYYYMM)."
                        WriteError(row, errMsg)
                    End If
                End If


            End If 'Row Deleted
        Next
    End Sub

    ''' <summary>
    ''' Checks headquarters division rows keyed by FiscalYear, Division and KeyValue. It requires a
    ''' FiscalYear from 1 to 9999 and a Division of up to three digits, applies length rules to the
    ''' names and the key, requires StartPosition and KeyLength from 1 to 10, and requires a
    ''' HeadquarterRis found in static data.
    ''' </summary>
    Public Sub ValidateHeadQuatersDivision(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "FISCALYEAR,DIVISION,KEYVALUE")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "FiscalYear")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "[dependent_field]") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.

                If KeyHasChanged(row, "FiscalYear,Division,KeyValue") Then blnKeyChanged = True

                ' Accepts 1 to 9999 inclusive and rejects anything outside that range.
                If GetIntValue(row, "FiscalYear") > 9999 Or GetIntValue(row, "FiscalYear") < 1 Then
                    ' One message covers both a year below 1 and a year above 9999. Example: 0 and
                    ' 10000 both fail, and 2024 passes.
                    errMsg = "FiscalYear must be entered."
                    WriteError(row, errMsg)
                End If

                ' OrElse stops at the first failing part, so the Chars calls run only after the
                ' length check has passed. Chars(1) is read only when the trimmed text is at least
                ' two characters long, and Chars(2) only when it is exactly three. Example, given
                ' a passing length check: "7" passes, "A1" fails on the first character, "4A"
                ' fails on the second and "12X" fails on the third.
                If StringLengthIsWrong(GetStringValue(row, "Division"), errMsg, 1, 3) OrElse
                    Not Char.IsDigit(GetStringValue(row, "Division").Chars(0)) OrElse
                    Not ((GetStringValue(row, "Division").TrimEnd().Length < 2) OrElse
                         Char.IsDigit(GetStringValue(row, "Division").Chars(1))) OrElse
                    (GetStringValue(row, "Division").TrimEnd().Length = 3 AndAlso
                     Not Char.IsDigit(GetStringValue(row, "Division").Chars(2))) Then

                    ' One fixed message serves every way Division can fail, and it replaces
                    ' whatever text the length helper left.
                    errMsg = "Division must be entered and be no more than 3 numeric characters in length."
                    WriteError(row, errMsg)
                End If
                'AD ShortName has changed to varchar 7, NAME varchar 33
                If StringLengthIsWrong(GetStringValue(row, "NAME"), errMsg, 33) Then
                    errMsg = "NAME" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "ShortName"), errMsg, 7) Then
                    errMsg = "ShortName" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "KeyValue"), errMsg, 1, 10) Then
                    errMsg = "KeyValue" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "SortOrder"), errMsg, 1) Then
                    errMsg = "SortOrder" & errMsg
                    WriteError(row, errMsg)
                End If

                ' HeadquarterRis is tested for length here and looked up further down. Both checks
                ' always run.
                If StringLengthIsWrong(GetStringValue(row, "HeadquarterRis"), errMsg, 7) Then
                    errMsg = "HeadquarterRis" & errMsg
                    WriteError(row, errMsg)
                End If

                ' StartPosition text that is not a whole number is read as 0, so it fails this
                ' range check. The accepted range is 1 to 10.
                Dim intStartPosition As Integer = 0
                Integer.TryParse(GetStringValue(row, "StartPosition"), intStartPosition)
                If Not IntegerIsBetween(intStartPosition, errMsg, 1, 10) Then
                    errMsg = "Start Position" & errMsg
                    WriteError(row, errMsg)
                End If
                ' KeyLength is read as a number directly, while StartPosition is parsed from text
                ' above. Both use the same bounds of 1 and 10.
                If Not IntegerIsBetween(GetIntValue(row, "KeyLength"), errMsg, 1, 10) Then
                    errMsg = "Key Length" & errMsg
                    WriteError(row, errMsg)
                End If


                If ValueDoesNotExistsInStaticData("HEADQUARTERS DIVISION RIS", GetStringValue(row, "HeadquarterRis"), errMsg) Then
                    errMsg = "HeadquarterRis" & errMsg
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next


    End Sub

    ''' <summary>
    ''' Checks attached-and-selected rows keyed by their own ID. It tests RIS length and lookup, a
    ''' start date not after the end date, a CompCodeType from static data, and a one-character
    ''' limit on the reporting type.
    ''' </summary>
    Public Sub ValidateIAEAAttachedSelected(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "IAEAATTACHEDSELECTED")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String
            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "IAEAAttachedSelected")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.
                If KeyHasChanged(row, "IAEAAttachedSelected") Then blnKeyChanged = True

                If StringLengthIsWrong(GetStringValue(row, "RIS"), errMsg, 1, 4) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "RIS"), errMsg) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If

                ' The helper's text sits between the two column names, so the finished message
                ' names both dates.
                If Date1IsGreaterThanDate2(GetDateValue(row, "Startdate"), GetDateValue(row, "EndDate"), errMsg) Then
                    errMsg = "StartDate" & errMsg & "EndDate"
                    WriteError(row, errMsg)
                End If


                If ValueDoesNotExistsInStaticData("IAEA COMP APPLIES TO", GetStringValue(row, "CompCodeType"), errMsg) Then
                    errMsg = "CompCodeType" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "IAEAReportingType"), errMsg, 1) Then
                    errMsg = "IAEA Reporting Type" & errMsg
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next


    End Sub

    ''' <summary>
    ''' Checks code rows keyed by IAEACompCode. The code must pass a length rule with limits 1 and 4
    ''' and must contain only letters and digits. Description has the limits 1 and 70.
    ''' </summary>
    Public Sub ValidateIAEACompCode(ByVal table As DataTable)
        Dim errMsg As String = ""


        CheckForDuplicates(table, "IAEACOMPCODE")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String
            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "IAEACompCode")
            Else

                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.
                If KeyHasChanged(row, "IAEACompCode") Then blnKeyChanged = True

                If StringLengthIsWrong(GetStringValue(row, "IAEACompCode"), errMsg, 1, 4) Then
                    errMsg = "IAEACompCode" & errMsg
                    WriteError(row, errMsg)
                End If

                ' The alphanumeric test runs even when the length test failed. A long code that
                ' also contains symbols gets two messages.
                If Not StringIsAlphaNumericOnly(GetStringValue(row, "IAEACompCode"), errMsg) Then
                    errMsg = "IAEACompCode" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "Description"), errMsg, 1, 70) Then
                    errMsg = "Description" & errMsg
                    WriteError(row, errMsg)
                End If


            End If                  'Row Deleted
        Next


    End Sub


    ''' <summary>
    ''' Checks facility attachment rows, the largest rule set in this class. The RIS, material type,
    ''' composition code and IAEA code must each exist. Four start and end date pairs must be in
    ''' order. Key measurement point and measurement method codes come from static data.
    ''' </summary>
    Public Sub ValidateIAEAFacilityAttachment(ByVal table As DataTable)
        Dim errMsg As String = ""


        CheckForDuplicates(table, "IAEAFACILITYATTACHMENTID")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String
            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "IAEAFacilityAttachmentID")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.
                If KeyHasChanged(row, "IAEAFacilityAttachmentID") Then blnKeyChanged = True

                If StringLengthIsWrong(GetStringValue(row, "RIS"), errMsg, 1, 4) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If


                If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "RIS"), errMsg) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "MaterialType"), errMsg, 1, 2) Then
                    errMsg = "MaterialType" & errMsg
                    WriteError(row, errMsg)
                End If


                If ValueDoesNotExistsInMaterialType("MaterialType", GetStringValue(row, "MaterialType"), errMsg) Then
                    errMsg = "MaterialType" & errMsg
                    WriteError(row, errMsg)
                End If
                ' Each of the four date pairs is compared on its own, so a row can collect one
                ' message per pair.
                If Date1IsGreaterThanDate2(GetDateValue(row, "MaterialTypeStartDate"), GetDateValue(row, "MaterialTypeEndDate"), errMsg) Then
                    errMsg = "MaterialTypeStartDate" & errMsg & "MaterialTypeEndDate"
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "CompCode"), errMsg, 4) Then
                    errMsg = "CompCode" & errMsg
                    WriteError(row, errMsg)
                End If
                ' Searches the composition codes. The helper is given no column name, so the
                ' prefix here is what names the field.
                If ValueDoesNotExistsInCompCode(GetStringValue(row, "CompCode"), errMsg) Then
                    errMsg = "CompCode" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "IAEACompCode"), errMsg, 1, 4) Then
                    errMsg = "IAEACompCode" & errMsg
                    WriteError(row, errMsg)
                End If
                If ValueDoesNotExistsInIAEACompCode(GetStringValue(row, "IAEACompCode"), errMsg) Then
                    errMsg = "IAEACompCode" & errMsg
                    WriteError(row, errMsg)
                End If

                ' Like with the pattern *0* matches any text that contains the digit 0 anywhere.
                ' Example: "A0B1" fails and "AB12" passes. The error is written even when the code
                ' has already failed its lookup.
                If GetStringValue(row, "IAEACompCode") Like "*0*" Then
                    errMsg = "IAEACompCode cannot contain numeric 0"
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "FacCompCode"), errMsg, 4) Then
                    errMsg = "FacCompCode" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("IAEA COMP APPLIES TO", GetStringValue(row, "Applicability"), errMsg) Then
                    errMsg = "Applicability" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "Description"), errMsg, 1, 70) Then
                    errMsg = "Description" & errMsg
                    WriteError(row, errMsg)
                End If

                If Date1IsGreaterThanDate2(GetDateValue(row, "CompCodeStartDate"), GetDateValue(row, "CompCodeEndDate"), errMsg) Then
                    errMsg = "CompCodeStartDate" & errMsg & "CompCodeEndDate."
                    WriteError(row, errMsg)
                End If

                ' KeyMeasurementPoint gets 0 as its first limit, unlike the other code columns in
                ' this method.
                If StringLengthIsWrong(GetStringValue(row, "KeyMeasurementPoint"), errMsg, 0, 2) Then
                    errMsg = "KeyMeasurementPoint" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("KEY MEASUREMENT POIN", GetStringValue(row, "KeyMeasurementPoint"), errMsg) Then
                    errMsg = "Key Measurement Point " & errMsg
                    WriteError(row, errMsg)
                End If

                If Date1IsGreaterThanDate2(GetDateValue(row, "KeyMeasurementPointStartDate"), GetDateValue(row, "KeyMeasurementPointEndDate"), errMsg) Then
                    errMsg = "KeyMeasurementPointStartDate " & errMsg & " KeyMeasurementPointEndDate."
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "MeasurementMethod"), errMsg, 1) Then
                    errMsg = "MeasurementMethod" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("MEASUREMENT BASIS", GetStringValue(row, "MeasurementMethod"), errMsg) Then
                    errMsg = "MeasurementMethod" & errMsg
                    WriteError(row, errMsg)
                End If

                If Date1IsGreaterThanDate2(GetDateValue(row, "MeasurementMethodStartDate"), GetDateValue(row, "MeasurementMethodEndDate"), errMsg) Then
                    errMsg = "MeasurementMethodStartDate" & errMsg & "MeasurementMethodEndDate."
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next


    End Sub

    ''' <summary>
    ''' Checks history rows keyed by their own ID. It tests RIS length and lookup, a CompCodeType
    ''' with limits 0 and 1 that must also be found in static data, and an EditFlag with the same
    ''' limits.
    ''' </summary>
    Public Sub ValidateIAEAHistory(ByVal table As DataTable)
        Dim errMsg As String = ""


        CheckForDuplicates(table, "IAEAHISTORYID")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String
            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "IAEAHistoryID")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the columns collection.

                If KeyHasChanged(row, "IAEAHistoryID") Then blnKeyChanged = True

                If StringLengthIsWrong(GetStringValue(row, "RIS"), errMsg, 1, 4) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "RIS"), errMsg) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "CompCodeType"), errMsg, 0, 1) Then
                    errMsg = "CompCodeType" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("IAEA COMP APPLIES TO", GetStringValue(row, "CompCodeType"), errMsg) Then
                    errMsg = "CompCodeType" & errMsg
                    WriteError(row, errMsg)
                End If


                If StringLengthIsWrong(GetStringValue(row, "EditFlag"), errMsg, 0, 1) Then
                    errMsg = "EditFlag" & errMsg
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next


    End Sub
    ''' <summary>
    ''' Checks tracking material rows. AuthorityIdentity must pass its length rule, MaterialType
    ''' must pass its length rule and exist, and PurposeCode must come from static data.
    ''' </summary>
    Public Sub ValidateINMITSMaterial(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "INMTSMaterialID")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String
            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "INMTSMaterialID")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.
                If KeyHasChanged(row, "INMTSMaterialID") Then blnKeyChanged = True

                ' AuthorityIdentity uses the limits 1 and 17 in all three tracking methods.
                If StringLengthIsWrong(GetStringValue(row, "AuthorityIdentity"), errMsg, 1, 17) Then
                    errMsg = "AuthorityIdentity" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "MaterialType"), errMsg, 1, 2) Then
                    errMsg = "MaterialType" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInMaterialType("MaterialType", GetStringValue(row, "MaterialType"), errMsg) Then
                    errMsg = "MaterialType" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("PURPOSE CODE", GetStringValue(row, "PurposeCode"), errMsg) Then
                    errMsg = "PurposeCode" & errMsg
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next


    End Sub
    ''' <summary>
    ''' Checks origination and intermediate RIS rows. It tests AuthorityIdentity length, RIS length
    ''' and lookup, and requires a one-character Type found under INMTS RIS TYPE.
    ''' </summary>
    Public Sub ValidateINMTSOriginationIntermediateRis(ByVal table As DataTable)
        Dim errMsg As String = ""


        CheckForDuplicates(table, "INMTSOriginationIntermediateRISID")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "INMTSOriginationIntermediateRISID")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.
                If KeyHasChanged(row, "INMTSOriginationIntermediateRISID") Then blnKeyChanged = True

                If StringLengthIsWrong(GetStringValue(row, "AuthorityIdentity"), errMsg, 1, 17) Then
                    errMsg = "AuthorityIdentity" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "RIS"), errMsg, 1, 4) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "RIS"), errMsg) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "Type"), errMsg, 1) Then
                    errMsg = "Type" & errMsg
                    WriteError(row, errMsg)
                End If

                ' The Type is tested for length above and looked up here. Both checks run.
                If ValueDoesNotExistsInStaticData("INMTS RIS TYPE", GetStringValue(row, "Type"), errMsg) Then
                    errMsg = "Type" & errMsg
                    WriteError(row, errMsg)
                End If


            End If                  'Row Deleted
        Next


    End Sub
    ''' <summary>
    ''' Checks the main tracking record keyed by AuthorityIdentity. It tests AuthorityIdentity
    ''' length, the order of the start and end dates, Status from static data, a single limit on the
    ''' reference number, and the two country columns.
    ''' </summary>
    Public Sub ValidateInternationalNuclearMaterialTracking(ByVal table As DataTable)
        Dim errMsg As String = ""


        CheckForDuplicates(table, "AUTHORITYIDENTITY")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "AuthorityIdentity")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.
                If KeyHasChanged(row, "AuthorityIdentity") Then blnKeyChanged = True

                If StringLengthIsWrong(GetStringValue(row, "AuthorityIdentity"), errMsg, 1, 17) Then
                    errMsg = "AuthorityIdentity" & errMsg
                    WriteError(row, errMsg)
                End If

                ' The helper's text sits between the two date column names.
                If Date1IsGreaterThanDate2(GetDateValue(row, "StartDate"), GetDateValue(row, "EndDate"), errMsg) Then
                    errMsg = "Startdate" & errMsg & "EndDate"
                    WriteError(row, errMsg)
                End If


                If ValueDoesNotExistsInStaticData("INMTS STATUS", GetStringValue(row, "Status"), errMsg) Then
                    errMsg = "Status" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "OtherReferenceNumber"), errMsg, 17) Then
                    errMsg = "OtherReferenceNumber" & errMsg
                    WriteError(row, errMsg)
                End If


                'length 3
                If Not GetStringValue(row, "ReceivingCountry") = "USA" Then
                    ' A ReceivingCountry of exactly USA skips both checks below. Any other value
                    ' must pass the length and prefix test and be found among RIS values. Or runs
                    ' both helpers, and the error is written when either returns True.
                    If StringLengthIsWrong(GetStringValue(row, "ReceivingCountry"), errMsg, 3) Or
                    StringMustStartWith(GetStringValue(row, "ReceivingCountry"), "R", errMsg) Then
                        errMsg = "ReceivingCountry" & errMsg
                        WriteError(row, errMsg)
                    End If

                    If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "ReceivingCountry"), errMsg) Then
                        errMsg = "Receiving Country" & errMsg
                        WriteError(row, errMsg)
                    End If
                End If

                ' CountryofOrigin is only length-checked and is never looked up.
                If StringLengthIsWrong(GetStringValue(row, "CountryofOrigin"), errMsg, 3) Then
                    errMsg = "CountryOfOrgin" & errMsg
                    WriteError(row, errMsg)
                End If


            End If 'Row Deleted
        Next


    End Sub

    ''' <summary>
    ''' Checks licensee directory rows keyed by RIS. The RIS must pass its length rule before the
    ''' lookup, every contact and address column is looked up, and each attention line has a single
    ''' limit of 30.
    ''' </summary>
    Public Sub ValidateLicenseeDirectory(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "RIS")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "RIS")
            Else
                If KeyHasChanged(row, "RIS") Then blnKeyChanged = True

                ' As in ContractorDirectory, the RIS lookup runs only after the length test
                ' passes.
                If StringLengthIsWrong(GetStringValue(row, "RIS"), errMsg, 1, 4) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                Else
                    If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "RIS"), errMsg) Then
                        errMsg = "RIS" & errMsg
                        WriteError(row, errMsg)
                    End If
                End If

                'BusinessContact
                If ValueDoesNotExistsInContact(GetIntValue(row, "BusinessContact"), errMsg) Then
                    ' Unlike ContractorDirectory, no test for 0 comes before these lookups.
                    ' Whether an unset contact or address key passes is decided by
                    ' ValueDoesNotExistsInContact and ValueDoesNotExistsInAddress.
                    errMsg = "BusinessContact" & errMsg
                    WriteError(row, errMsg)
                End If

                'PrimaryTech
                If ValueDoesNotExistsInContact(GetIntValue(row, "PrimaryTechnician"), errMsg) Then
                    errMsg = "PrimaryTechnician" & errMsg
                    WriteError(row, errMsg)
                End If

                'AlternateTech
                If ValueDoesNotExistsInContact(GetIntValue(row, "AlternateTechnician"), errMsg) Then
                    errMsg = "AlternateTechnician" & errMsg
                    WriteError(row, errMsg)
                End If

                'Cont1
                If ValueDoesNotExistsInContact(GetIntValue(row, "Contact1"), errMsg) Then
                    errMsg = "Contact1" & errMsg
                    WriteError(row, errMsg)
                End If


                'Addr1
                If ValueDoesNotExistsInAddress(GetIntValue(row, "Address1"), errMsg) Then
                    ' Each numbered contact, address and attention column is checked separately.
                    ' Nothing ties Contact1 to Address1.
                    errMsg = "Address1" & errMsg
                    WriteError(row, errMsg)
                End If

                'AttnAddr1
                If StringLengthIsWrong(GetStringValue(row, "AttentionAddress1"), errMsg, 30) Then
                    ' Attention lines are free text with a single limit of 30 and no lookup.
                    errMsg = "AttentionAddress1" & errMsg
                    WriteError(row, errMsg)
                End If


                'Cont2
                If ValueDoesNotExistsInContact(GetIntValue(row, "Contact2"), errMsg) Then
                    errMsg = "Contact2" & errMsg
                    WriteError(row, errMsg)
                End If


                'Addr2
                If ValueDoesNotExistsInAddress(GetIntValue(row, "Address2"), errMsg) Then
                    errMsg = "Address2" & errMsg
                    WriteError(row, errMsg)
                End If


                'AttnAddr2
                If StringLengthIsWrong(GetStringValue(row, "AttentionAddress2"), errMsg, 30) Then
                    errMsg = "AttentionAddress2" & errMsg
                    WriteError(row, errMsg)
                End If

                'Cont3
                If ValueDoesNotExistsInContact(GetIntValue(row, "Contact3"), errMsg) Then
                    errMsg = "Contact3" & errMsg
                    WriteError(row, errMsg)
                End If

                'Addr3
                If ValueDoesNotExistsInAddress(GetIntValue(row, "Address3"), errMsg) Then
                    errMsg = "Address3" & errMsg
                    WriteError(row, errMsg)
                End If

                'AttnAddr3
                If StringLengthIsWrong(GetStringValue(row, "AttentionAddress3"), errMsg, 30) Then
                    errMsg = "AttentionAddress3" & errMsg
                    WriteError(row, errMsg)
                End If

                'ShippingCont
                If ValueDoesNotExistsInContact(GetIntValue(row, "ContactShippingContact"), errMsg) Then
                    errMsg = "ContactShippingContact" & errMsg
                    WriteError(row, errMsg)
                End If

                'ShippingAddr
                If ValueDoesNotExistsInAddress(GetIntValue(row, "ContactShippingAddress"), errMsg) Then
                    errMsg = "ContactShippingAddress" & errMsg
                    WriteError(row, errMsg)
                End If

                'AttnShippingAddr
                If StringLengthIsWrong(GetStringValue(row, "AttentionShippingAddress"), errMsg, 30) Then
                    errMsg = "AttentionShippingAddress" & errMsg
                    WriteError(row, errMsg)
                End If


            End If                  'Row Deleted
        Next

    End Sub

    ''' <summary>
    ''' Checks contact-to-address link rows. The ContactKey must be non-zero and must exist, and the
    ''' AddressKey must exist.
    ''' </summary>
    Public Sub ValidateLinkContactAddress(ByVal table As DataTable)
        Dim errMsg As String = ""


        CheckForDuplicates(table, "LINKCONTACTADDRESSID")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String
            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "LinkContactAddressID")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the columns "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the columns collection.
                If KeyHasChanged(row, "LinkContactAddressID") Then blnKeyChanged = True

                ' This zero test and the lookup below both run, so a ContactKey of 0 can collect
                ' two messages.
                If DoesKeyValueEqualZero(GetIntValue(row, "ContactKey"), errMsg) Then
                    errMsg = "ContactKey" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInContact(GetIntValue(row, "ContactKey"), errMsg) Then
                    errMsg = "ContactKey" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInAddress(GetIntValue(row, "AddressKey"), errMsg) Then
                    errMsg = "AddressKey" & errMsg
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next

    End Sub


    ''' <summary>
    ''' Checks contact, RIS and address link rows. It tests RIS length and lookup, requires the
    ''' optional contact and address keys to exist when set, and requires a DirectoryFlag from
    ''' static data.
    ''' </summary>
    Public Sub ValidateLinkContactRISAddress(ByVal table As DataTable)

        Dim errMsg As String = ""

        CheckForDuplicates(table, "LINKCONTACTRISADDRESSID")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "LinkContactRISAddressID")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.

                If KeyHasChanged(row, "LinkContactRISAddressID") Then blnKeyChanged = True


                If StringLengthIsWrong(GetStringValue(row, "RIS"), errMsg, 1, 4) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "RIS"), errMsg) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If

                ' A zero key is allowed. The error needs DoesKeyValueEqualZero to return False and
                ' the lookup to report a miss. And evaluates both calls even for a zero key, so
                ' errMsg can be changed without any error being written.
                If Not DoesKeyValueEqualZero(GetIntValue(row, "ContactKey"), errMsg) And
                    ValueDoesNotExistsInContact(GetIntValue(row, "ContactKey"), errMsg) Then
                    errMsg = "ContactKey" & errMsg
                    WriteError(row, errMsg)
                End If

                If Not DoesKeyValueEqualZero(GetIntValue(row, "ClassifiedAddressKey"), errMsg) And
                    ValueDoesNotExistsInAddress(GetIntValue(row, "ClassifiedAddressKey"), errMsg) Then
                    errMsg = "ClassifiedAddressKey" & errMsg
                    WriteError(row, errMsg)
                End If

                If Not DoesKeyValueEqualZero(GetIntValue(row, "UnClassifiedAddressKey"), errMsg) And
                    ValueDoesNotExistsInAddress(GetIntValue(row, "UnClassifiedAddressKey"), errMsg) Then
                    errMsg = "UnClassifiedAddressKey" & errMsg
                    WriteError(row, errMsg)
                End If

                ' DirectoryFlag is the only static data code in this method.
                If ValueDoesNotExistsInStaticData("DIRECTORY FLAG", GetStringValue(row, "DirectoryFlag"), errMsg) Then
                    errMsg = "DirectoryFlag" & errMsg
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next

    End Sub


    ''' <summary>
    ''' Checks RIS-to-address link rows keyed by RIS and AddressKey. The RIS must pass its length
    ''' rule and the lookup, and the AddressKey must exist.
    ''' </summary>
    Public Sub ValidateLinkRISAddress(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "RIS,ADDRESSKEY")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "RIS")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.

                If KeyHasChanged(row, "RIS,AddressKey") Then blnKeyChanged = True


                If StringLengthIsWrong(GetStringValue(row, "RIS"), errMsg, 1, 4) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "RIS"), errMsg) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInAddress(GetIntValue(row, "AddressKey"), errMsg) Then
                    errMsg = "AddressKey" & errMsg
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next

    End Sub

    ''' <summary>
    ''' Checks material type rows keyed by MaterialType. Besides the length rules and static data
    ''' lookups, the GenericMaterialType column depends on the row's own type. A generic type must
    ''' leave it blank, and any other type must name an existing material type.
    ''' </summary>
    Public Sub ValidateMaterialType(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "MATERIALTYPE")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String
            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "MaterialType")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.
                If KeyHasChanged(row, "MaterialType") Then blnKeyChanged = True

                If StringLengthIsWrong(GetStringValue(row, "MaterialType"), errMsg, 1, 2) Then
                    errMsg = "MaterialType" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "Name"), errMsg, 30) Then
                    errMsg = "Name" & errMsg
                    WriteError(row, errMsg)
                End If


                ' ClassificationName uses the same CLASSIFICATION NEW group as the classification
                ' levels in ValidateRIS and ValidateFieldOffice.
                If ValueDoesNotExistsInStaticData("CLASSIFICATION NEW", GetStringValue(row, "ClassificationName"), errMsg) Then
                    errMsg = "ClassificationName" & errMsg
                    WriteError(row, errMsg)
                End If


                ' The test reads this row's own MaterialType. Example: if IsGenericMaterialType
                ' accepts the code, GenericMaterialType must equal String.Empty. If it does not,
                ' GenericMaterialType must pass the single limit 2 and be found by
                ' ValueDoesNotExistsInMaterialType.
                If IsGenericMaterialType(GetStringValue(row, "MaterialType")) Then
                    ' GenericMaterialType must be blank when material is a generic type
                    If Not GetStringValue(row, "GenericMaterialType") = String.Empty Then
                        ' A complete message replaces whatever errMsg held, because no helper ran
                        ' for this test.
                        errMsg = "GenericMaterialType must be blank for records that are marked as Generic Material Types."
                        WriteError(row, errMsg)
                    End If

                Else
                    ' GenericMaterialType is required when material is not a Generic Type
                    If StringLengthIsWrong(GetStringValue(row, "GenericMaterialType"), errMsg, 2) Then
                        errMsg = "GenericMaterialType" & errMsg
                        WriteError(row, errMsg)
                    End If

                    If ValueDoesNotExistsInMaterialType("GenericMaterialType", GetStringValue(row, "GenericMaterialType"), errMsg) Then
                        errMsg = "GenericMaterialType" & errMsg
                        WriteError(row, errMsg)
                    End If

                End If

                ' TransactionApplicable, InventoryApplicable and the two weight columns share the
                ' DATA APPLICABILITY group, while both assay columns use ASSAY APPLICABILITY.
                If ValueDoesNotExistsInStaticData("DATA APPLICABILITY", GetStringValue(row, "TransactionApplicable"), errMsg) Then
                    errMsg = "TransactionApplicable" & errMsg
                    WriteError(row, errMsg)
                End If


                If ValueDoesNotExistsInStaticData("DATA APPLICABILITY", GetStringValue(row, "InventoryApplicable"), errMsg) Then
                    errMsg = "InventoryApplicable" & errMsg
                    WriteError(row, errMsg)
                End If


                If ValueDoesNotExistsInStaticData("ASSAY APPLICABILITY", GetStringValue(row, "InventoryAssayApplicable"), errMsg) Then
                    errMsg = "InventoryAssayApplicable" & errMsg
                    WriteError(row, errMsg)
                End If


                ' The remaining text columns each get one length limit and no lookup.
                If StringLengthIsWrong(GetStringValue(row, "AssayRange"), errMsg, 18) Then
                    errMsg = "AssayRange" & errMsg
                    WriteError(row, errMsg)
                End If


                If StringLengthIsWrong(GetStringValue(row, "ElementName"), errMsg, 11) Then
                    errMsg = "ElementName" & errMsg
                    WriteError(row, errMsg)
                End If


                If StringLengthIsWrong(GetStringValue(row, "IsotopeName"), errMsg, 11) Then
                    errMsg = "IsotopeName" & errMsg
                    WriteError(row, errMsg)
                End If


                If StringLengthIsWrong(GetStringValue(row, "ElementWeightTitle"), errMsg, 11) Then
                    errMsg = "ElementWeightTitle" & errMsg
                    WriteError(row, errMsg)
                End If


                If StringLengthIsWrong(GetStringValue(row, "IsotopeWeightTitle"), errMsg, 11) Then
                    errMsg = "IsotopeWeightTitle" & errMsg
                    WriteError(row, errMsg)
                End If


                If StringLengthIsWrong(GetStringValue(row, "AssayWeightTitle"), errMsg, 11) Then
                    errMsg = "AssayWeightTitle" & errMsg
                    WriteError(row, errMsg)
                End If


                If StringLengthIsWrong(GetStringValue(row, "InventoryReportHeading"), errMsg, 24) Then
                    errMsg = "InventoryReportHeading" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "COEISpecialUse"), errMsg, 4) Then
                    errMsg = "COEISpecialUse" & errMsg
                    WriteError(row, errMsg)
                End If


                If StringLengthIsWrong(GetStringValue(row, "AssetType"), errMsg, 3) Then
                    errMsg = "AssetType" & errMsg
                    WriteError(row, errMsg)
                End If


                If ValueDoesNotExistsInStaticData("DATA APPLICABILITY", GetStringValue(row, "ElementWeightApplicable"), errMsg) Then
                    errMsg = "ElementWeightApplicable" & errMsg
                    WriteError(row, errMsg)
                End If


                If ValueDoesNotExistsInStaticData("DATA APPLICABILITY", GetStringValue(row, "IsotopeWeightApplicable"), errMsg) Then
                    errMsg = "IsotopeWeightApplicable" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("ASSAY APPLICABILITY", GetStringValue(row, "TransactionAssayApplicable"), errMsg) Then
                    errMsg = "TransactionAssayApplicable" & errMsg
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next


    End Sub

    ''' <summary>
    ''' Checks MBR category rows keyed by MBRLine, Applicability and Line742. It requires a positive
    ''' line number, looks up four codes in static data, and applies length rules to the titles and
    ''' to Line742.
    ''' </summary>
    Public Sub ValidateMBRCategory(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "MBRLINE,APPLICABILITY,LINE742")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "MBRLine")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.

                If KeyHasChanged(row, "MBRLine,Applicability,Line742") Then blnKeyChanged = True

                'MBRLine must be numeric, cannot be zero or negative
                If Not GetIntValue(row, "MBRLine") > 0 Then
                    ' Any value not above 0 fails. Example: 0 and -3 fail, and 1 passes.
                    errMsg = "MBRLine must be a number greater than 0."
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("MBR MAT APPL", GetStringValue(row, "Applicability"), errMsg) Then
                    errMsg = "Applicability" & errMsg
                    WriteError(row, errMsg)
                End If

                ' RestrictCode and TransactionRestrictCode share the MBR RESTRICT CODE group, and
                ' each is checked on its own.
                If ValueDoesNotExistsInStaticData("MBR RESTRICT CODE", GetStringValue(row, "RestrictCode"), errMsg) Then
                    errMsg = "RestrictCode" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("MBR RESTRICT CODE", GetStringValue(row, "TransactionRestrictCode"), errMsg) Then
                    errMsg = "TransactionRestrictCode" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("MBR RCPT RMV", GetStringValue(row, "ReceiptRemovalCode"), errMsg) Then
                    errMsg = "ReceiptRemovalCode" & errMsg
                    WriteError(row, errMsg)
                End If


                If StringLengthIsWrong(GetStringValue(row, "Title"), errMsg, 52) Then
                    errMsg = "Title" & errMsg
                    WriteError(row, errMsg)
                End If


                If StringLengthIsWrong(GetStringValue(row, "ShortTitle"), errMsg, 16) Then
                    errMsg = "ShortTitle" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "Line742"), errMsg, 1, 3) Then
                    errMsg = "Line742" & errMsg
                    WriteError(row, errMsg)
                End If


            End If                  'Row Deleted
        Next

    End Sub

    ''' <summary>
    ''' Checks personnel rows only through the duplicate check on PERSONNELID and the key-change
    ''' test. No field rule runs for a kept row.
    ''' </summary>
    Public Sub ValidatePersonnel(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "PERSONNELID")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String
            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "PersonnelID")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the columns "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the columns collection.
                If KeyHasChanged(row, "PersonnelID") Then blnKeyChanged = True
            End If                  'Row Deleted
        Next

    End Sub


    ''' <summary>
    ''' Checks possession limit rows keyed by PossessionLimits. Only the RIS is validated, by length
    ''' and by lookup.
    ''' </summary>
    Public Sub ValidatePossessionLimits(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "POSSESSIONLIMITS")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "PossessionLimits")
            Else

                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.

                If KeyHasChanged(row, "PossessionLimits") Then blnKeyChanged = True


                If StringLengthIsWrong(GetStringValue(row, "RIS"), errMsg, 1, 4) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "RIS"), errMsg) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next


    End Sub


    ''' <summary>
    ''' Checks previous project rows keyed by Project, ValidDate and PreviousProject. Project must
    ''' pass its length rule, and PreviousProject must be found as a project.
    ''' </summary>
    Public Sub ValidatePreviousProjectNumber(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "PROJECT,VALIDDATE,PREVIOUSPROJECT")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "PreviousProject")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent fields collection.

                If KeyHasChanged(row, "Project,ValidDate,PreviousProject") Then blnKeyChanged = True

                If StringLengthIsWrong(GetStringValue(row, "Project"), errMsg, 1, 10) Then
                    errMsg = "Project" & errMsg
                    WriteError(row, errMsg)
                End If

                'Lookup on Project - lookup on current table
                If ValueDoesNotExistsInProjectNumber("PROJECT", GetStringValue(row, "PreviousProject"), errMsg) Then
                    errMsg = "PreviousProject" & errMsg
                    WriteError(row, errMsg)
                End If


            End If                  'Row Deleted
        Next

    End Sub


    ''' <summary>
    ''' Checks project rows keyed by Project and ValidDate. It applies length rules, requires
    ''' ValidDate not to be after DeactivatedDate, looks up three classifications, requires a
    ''' ProgrammaticRis that exists as an RIS, and looks up an allotment code.
    ''' </summary>
    Public Sub ValidateProjectNumber(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "PROJECT,VALIDDATE")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "Project")
            Else
                If KeyHasChanged(row, "Project,ValidDate") Then blnKeyChanged = True

                If StringLengthIsWrong(GetStringValue(row, "Project"), errMsg, 1, 10) Then
                    errMsg = "Project" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "Title"), errMsg, 40) Then
                    errMsg = "Title" & errMsg
                    WriteError(row, errMsg)
                End If

                ' The helper's text sits between ValidDate and DeactivatedDate in the finished
                ' message.
                If Date1IsGreaterThanDate2(GetDateValue(row, "ValidDate"), GetDateValue(row, "DeactivatedDate"), errMsg) Then
                    errMsg = "ValidDate" & errMsg & "DeactivatedDate"
                    WriteError(row, errMsg)
                End If


                If ValueDoesNotExistsInStaticData("CLASSIFICATION NEW", GetStringValue(row, "ProjectClassification"), errMsg) Then
                    errMsg = "ProjectClassification" & errMsg
                    WriteError(row, errMsg)
                End If


                If ValueDoesNotExistsInStaticData("CLASSIFICATION NEW", GetStringValue(row, "TitleClassification"), errMsg) Then
                    errMsg = "TitleClassification" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("CLASSIFICATION NEW", GetStringValue(row, "QuantitiesClassification"), errMsg) Then
                    errMsg = "QuantitiesClassification" & errMsg
                    WriteError(row, errMsg)
                End If

                ' ProgrammaticRis is tested with the single limit 4 and then looked up. Both
                ' checks run.
                If StringLengthIsWrong(GetStringValue(row, "ProgrammaticRis"), errMsg, 4) Then
                    errMsg = "ProgrammaticRis" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "ProgrammaticRis"), errMsg) Then
                    errMsg = "ProgrammaticRis" & errMsg
                    WriteError(row, errMsg)
                End If


                If ValueDoesNotExistsInStaticData("PRJ ALLOTMENT", GetStringValue(row, "AllotmentCode"), errMsg) Then
                    errMsg = "AllotmentCode" & errMsg
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next


    End Sub


    ''' <summary>
    ''' Checks automatic report run rows. The duplicate check is given seven columns together, and
    ''' every column rule then runs on each kept row.
    ''' </summary>
    Public Sub ValidateReportAutoRun(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "REPORTID,RESPONSIBLERIS,DESTINATIONCODE,RECEIVERRIS,RECEIVERID,FREQUENCY,RISSTRING")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = True
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = False
                strKeyValue = GetOriginalStringValue(row, "REPORTAUTORUNID")
            Else

                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.
                If KeyHasChanged(row, "ReportAutoRunID") Then blnKeyChanged = True

                If StringLengthIsWrong(GetStringValue(row, "ReportID"), errMsg, 1, 17) Then
                    errMsg = "ReportID" & errMsg
                    WriteError(row, errMsg)
                End If

                'If value does not exist in Report ID Table
                If ValueDoesNotExistsInReportID("ReportID", GetStringValue(row, "ReportID"), errMsg) Then
                    ' The first ReportID lookup loads the ReportID table through ReportIDTable.
                    ' Later rows and later calls on this object reuse that copy, so rows added to
                    ' the stored table afterwards are not seen by this object.
                    errMsg = "ReportID" & errMsg
                    WriteError(row, errMsg)
                End If


                If StringLengthIsWrong(GetStringValue(row, "ResponsibleRIS"), errMsg, 1, 4) Then
                    errMsg = "ResponsibleRIS" & errMsg
                    WriteError(row, errMsg)
                End If


                'If value does not exist in RIS Table
                If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "ResponsibleRIS"), errMsg) Then
                    ' ResponsibleRIS and ReceiverRIS are each tested with the limits 1 and 4 and
                    ' then looked up among RIS values.
                    errMsg = "ResponsibleRIS" & errMsg
                    WriteError(row, errMsg)
                End If


                If StringLengthIsWrong(GetStringValue(row, "ReceiverRIS"), errMsg, 1, 4) Then
                    errMsg = "ReceiverRIS" & errMsg
                    WriteError(row, errMsg)
                End If


                'If value does not exist in RIS Table
                If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "ReceiverRIS"), errMsg) Then
                    errMsg = "ReceiverRIS" & errMsg
                    WriteError(row, errMsg)
                End If

                'If value does not exist in Contact Table
                If DoesKeyValueEqualZero(GetIntValue(row, "ReceiverID"), errMsg) Or
                   ValueDoesNotExistsInContact(GetIntValue(row, "ReceiverID"), errMsg) Then

                    ' Or runs both calls, so a ReceiverID of 0 is rejected here, while
                    ' LinkContactRISAddress lets a zero contact key pass.
                    errMsg = "ReceiverID" & errMsg
                    WriteError(row, errMsg)
                End If
                ' The remaining codes each come from their own static data group, and
                ' Classification reuses CLASSIFICATION NEW.
                If ValueDoesNotExistsInStaticData("REPORT DESTINATION", GetStringValue(row, "DestinationCode"), errMsg) Then
                    errMsg = "DestinationCode" & errMsg
                    WriteError(row, errMsg)
                End If
                If ValueDoesNotExistsInStaticData("REPORT LEVEL", GetStringValue(row, "ReportLevel"), errMsg) Then
                    errMsg = "ReportLevel" & errMsg
                    WriteError(row, errMsg)
                End If
                If ValueDoesNotExistsInStaticData("CLASSIFICATION NEW", GetStringValue(row, "Classification"), errMsg) Then
                    errMsg = "Classification" & errMsg
                    WriteError(row, errMsg)
                End If
                If ValueDoesNotExistsInStaticData("REPORT FREQUENCY", GetStringValue(row, "Frequency"), errMsg) Then
                    errMsg = "Frequency" & errMsg
                    WriteError(row, errMsg)
                End If
                If ValueDoesNotExistsInStaticData("AGENCY CATEGORY", GetStringValue(row, "AgencyCategory"), errMsg) Then
                    errMsg = "AgencyCategory" & errMsg
                    WriteError(row, errMsg)
                End If
                ' At least one copy is required. Example: 0 fails and 1 passes.
                If GetIntValue(row, "NumberOfCopies") < 1 Then
                    errMsg = "NumberOfCopies-must be 1 or more"
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next

    End Sub


    ''' <summary>
    ''' Checks report ID rows. Only the ReportID length is tested, with limits 1 and 17, and
    ''' KeyHasChanged is not called for kept rows.
    ''' </summary>
    Public Sub ValidateReportID(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "REPORTID")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "ReportID")
            Else

                If StringLengthIsWrong(GetStringValue(row, "ReportID"), errMsg, 1, 17) Then
                    errMsg = "ReportID" & errMsg
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next


    End Sub

    ''' <summary>
    ''' Checks report parameter rows. Only DataType and ReportUse are validated, each against its
    ''' own static data group.
    ''' </summary>
    Public Sub ValidateReportIDParameters(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "REPORTIDPARAMETERSID")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "ReportIDParametersID")
            Else

                '' data type - required
                If ValueDoesNotExistsInStaticData("REPORTID DATATYPE", GetStringValue(row, "DataType"), errMsg) Then
                    errMsg = "DataType" & errMsg
                    WriteError(row, errMsg)
                End If

                ' report usage
                If ValueDoesNotExistsInStaticData("REPORTID USE", GetStringValue(row, "ReportUse"), errMsg) Then
                    errMsg = "ReportUse" & errMsg
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next


    End Sub
    ''' <summary>
    ''' Checks report RIS rows keyed by RIS with a length rule only. The RIS is not looked up.
    ''' </summary>
    Public Sub ValidateReportRIS(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "RIS")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "RIS")
            Else

                If KeyHasChanged(row, "RIS") Then blnKeyChanged = True


                If StringLengthIsWrong(GetStringValue(row, "RIS"), errMsg, 1, 4) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next

    End Sub

    ''' <summary>
    ''' Checks the RIS rows themselves. It applies length rules to the code, the names, the city and
    ''' the zip, and looks up several static data groups. It then runs the category rules of
    ''' ValidateRISCategory and the IAEA pairing rules of ValidateIAEA, each guarded by a minimum
    ''' RIS length.
    ''' </summary>
    Public Sub ValidateRIS(ByVal table As DataTable)

        Dim errMsg As String = ""

        CheckForDuplicates(table, "RIS")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "RIS")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.
                If KeyHasChanged(row, "RIS") Then blnKeyChanged = True

                If StringLengthIsWrong(GetStringValue(row, "RIS"), errMsg, 1, 4) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If


                If StringLengthIsWrong(GetStringValue(row, "Name"), errMsg, 1, 36) Then
                    errMsg = "Name" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("CLASSIFICATION NEW", GetStringValue(row, "ClassificationLevelTransaction"), errMsg) Then
                    errMsg = "ClassificationLevelTransaction" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("CLASSIFICATION NEW", GetStringValue(row, "ClassificationLevelInventory"), errMsg) Then
                    errMsg = "ClassificationLevelInventory" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("CLASSIFICATION NEW", GetStringValue(row, "ClassificationLevelMaterialBalance"), errMsg) Then
                    errMsg = "ClassificationLevelMaterialBalance" & errMsg
                    WriteError(row, errMsg)
                End If


                If ValueDoesNotExistsInStaticData("FACILITY OPERATION", GetStringValue(row, "OperationType"), errMsg) Then
                    errMsg = "OperationType" & errMsg
                    WriteError(row, errMsg)
                End If


                ' Category is first checked against the RIS CATEGORY group and then against the
                ' rules that tie it to the RIS code. A wrong category can therefore collect both
                ' kinds of message.
                If ValueDoesNotExistsInStaticData("RIS CATEGORY", GetStringValue(row, "Category"), errMsg) Then
                    errMsg = "Category" & errMsg
                    WriteError(row, errMsg)
                End If


                ' The category rules read Substring on the RIS, so they run only when the RIS is
                ' at least three characters long. The return value is not used, because the errors
                ' are already on the row.
                If GetStringValue(row, "RIS").Length >= 3 Then
                    ValidateRISCategory(row, GetStringValue(row, "RIS"), GetStringValue(row, "Category"), errMsg)
                End If

                If ValueDoesNotExistsInStaticData("COEI_MSR RPT STATUS", GetStringValue(row, "StatusInventory"), errMsg) Then
                    errMsg = "StatusInventory" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("TRANSACT RPT STATUS", GetStringValue(row, "StatusTransaction"), errMsg) Then
                    errMsg = "StatusTransaction" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "ShortName"), errMsg, 1, 17) Then
                    errMsg = "ShortName" & errMsg
                    WriteError(row, errMsg)
                End If


                ' City gets the limits 1 and 20 here, while ValidateAddress uses 1 and 40.
                If StringLengthIsWrong(GetStringValue(row, "City"), errMsg, 1, 20) Then
                    errMsg = "City" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("STATE ABBREVIATIONS", GetStringValue(row, "StateCode"), errMsg) Then
                    errMsg = "StateCode" & errMsg
                    WriteError(row, errMsg)
                End If


                If StringLengthIsWrong(GetStringValue(row, "Zip"), errMsg, 1, 19) Then
                    errMsg = "Zip" & errMsg
                    WriteError(row, errMsg)
                End If

                ' IAEAMBA gets a single limit here and is tested again, together with IAEACountry,
                ' in ValidateIAEA.
                If StringLengthIsWrong(GetStringValue(row, "IAEAMBA"), errMsg, 4) Then
                    errMsg = "IAEAMBA" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("IAEA COUNTRY CODES", GetStringValue(row, "IAEACountry"), errMsg) Then
                    errMsg = "IAEACountry" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("COUNTRY CODES", GetStringValue(row, "Country"), errMsg) Then
                    errMsg = "Country" & errMsg
                    WriteError(row, errMsg)
                End If

                ' ValidateIAEA reads the first character of the RIS, so an empty RIS skips it. Its
                ' result is not used, because any errors are already on the row.
                If GetStringValue(row, "RIS").Length > 0 Then
                    ValidateIAEA(row, GetStringValue(row, "RIS"), GetStringValue(row, "IAEAMBA"), GetStringValue(row, "IAEACountry"), errMsg)
                End If
            End If                  'Row Deleted
        Next
    End Sub

    ''' <summary>
    ''' Sets the category rules for one RIS. Each If block below runs on its own, so a RIS that
    ''' matches several blocks is checked against each of them. Each failed block writes its own row
    ''' error, and errmsg ends up holding the last message written. RIS must be at least three
    ''' characters long. Substring(0, 3) and Substring(2, 1) throw ArgumentOutOfRangeException on
    ''' anything shorter, so ValidateRIS calls this only for a RIS of at least three characters.
    ''' The function always returns True, so the result can only be read from the row errors.
    ''' </summary>
    Private Function ValidateRISCategory(ByRef row As DataRow, ByVal RIS As String, ByVal Category As String, ByRef errmsg As String) As Boolean

        ' When the first letter is A to P and the first three characters are not among the listed
        ' prefixes, Category must be C. InStr searches the comma list as plain text. Example: ACB1
        ' with Category L fails, while BAA1 skips this rule and falls to the T rule below.
        If InStr("A,B,C,D,E,F,G,H,I,J,K,L,M,N,O,P", RIS.Substring(0, 1)) > 0 And
            (InStr("BAA,BAB,BWD,BXA,BYC,BWB,BXB,BYB,CSQ", RIS.Substring(0, 3)) = 0 Or
            InStr("QFA,QGA", RIS.Substring(0, 3)) > 0) Then

            If Not Category = "C" Then
                errmsg = "Category must be 'C' when reporting Contractor (A-Q series & Symbol RAA) excluding all DOD and Uranium enrichment Plants."
                WriteError(row, errmsg)
            End If
        End If

        ' RAA is named outright because R lies outside the A to P range above.
        If RIS.TrimEnd() = "RAA" Then
            If Not Category = "C" Then
                errmsg = "Category must be 'C' when reporting Contractor (A-Q series & Symbol RAA) excluding all DOD and Uranium enrichment Plants."
                WriteError(row, errmsg)
            End If
        End If

        ' Q codes whose second character is not Z, L, N, R or S and whose third character is not A
        ' to E need C. Example: QFX needs C, while QFA, QLX and QZB are left to other rules or to
        ' none.
        If RIS.Substring(0, 1) = "Q" And
            Not RIS.Substring(1, 1) = "Z" And
            InStr("A,B,C,D,E", RIS.Substring(2, 1)) = 0 And
            InStr("L,N,R,S", RIS.Substring(1, 1)) = 0 Then

            If Not Category = "C" Then
                errmsg = "Category must be 'C' when reporting Contractor (A-Q series & Symbol RAA) excluding all DOD and Uranium enrichment Plants."
                WriteError(row, errmsg)
            End If
        End If

        ' A first letter of X, Y, Z or T allows either L or Z as the Category. Example: X123 with
        ' Category Z passes, and with Category C fails.
        If Not InStr("X,Y,Z,T", RIS.Substring(0, 1)) = 0 Then

            If Not Category = "L" And Not Category = "Z" Then
                errmsg = "Category must be 'L' or 'Z'  when reporting Domestic/Commercial Licensees Accounts (X,Y, Z series excluding financial only accounts) and Supply Agreement (T series)"
                WriteError(row, errmsg)
            End If
        End If

        ' QZ followed by A to E needs D. Example: QZB1 needs D, while QZF falls to the 9 rule
        ' instead.
        If RIS.Substring(0, 2) = "QZ" And Not InStr("A,B,C,D,E", RIS.Substring(2, 1)) = 0 Then

            If Not Category = "D" Then
                errmsg = "Category must be 'D' when reporting Major branches of DOD (QZ RIS’s with third character A-E)"
                WriteError(row, errmsg)
            End If
        End If

        ' These five prefixes need T. They are also excluded from the C rule above, so such an RIS
        ' gets no C message.
        If Not InStr("BAA,BAB,BWD,BXA,BYC", RIS.Substring(0, 3)) = 0 Then

            If Not Category = "T" Then
                errmsg = "Category must be 'T' when reporting Uranium Enrichment activity"
                WriteError(row, errmsg)
            End If
        End If

        ' BWB, BXB and BYB need U and are also excluded from the C rule. CSQ is excluded there too
        ' but has no rule of its own.
        If Not InStr("BWB,BXB,BYB", RIS.Substring(0, 3)) = 0 Then

            If Not Category = "U" Then
                errmsg = "Category must be 'U' when reporting International Account Uranium Enrichment sites (no longer used)"
                WriteError(row, errmsg)
            End If
        End If

        ' Length is measured after TrimEnd, so trailing spaces do not count. Example: R123 needs R
        ' or I, while R12 followed by a space counts as three characters and falls to the F rule.
        If RIS.Substring(0, 1) = "R" And RIS.TrimEnd().Length = 4 Then

            If Not Category = "I" And Not Category = "R" Then
                errmsg = "Category must be 'R' or 'I' when reporting Foreign sites ( four character R RIS’s)"
                WriteError(row, errmsg)
            End If
        End If

        ' Both V rules read the third character. Example: VXB needs V, and VXM needs W.
        If RIS.Substring(0, 1) = "V" And Not InStr("A,B,C,D,E,F,G,H,I,J,K", RIS.Substring(2, 1)) = 0 Then

            If Not Category = "V" Then
                errmsg = "Category must be 'V' when reporting Contractor Operated Burial Sites ( V RIS with last character A-K)"
                WriteError(row, errmsg)
            End If
        End If

        If RIS.Substring(0, 1) = "V" And Not InStr("L,M,N,O,P,Q,R,S,T,U,V,W,X,Y,Z", RIS.Substring(2, 1)) = 0 Then

            If Not Category = "W" Then
                errmsg = "Category must be 'W' when reporting Commercial Licensee Operated Burial Sites ( V RIS with last character L-Z)"
                WriteError(row, errmsg)
            End If
        End If

        ' Any RIS that starts with S needs S.
        If RIS.Substring(0, 1) = "S" Then

            If Not Category = "S" Then
                errmsg = "Category must be 'S' when reporting Foreign Storage Control Accounts ( S RIS’s)"
                WriteError(row, errmsg)
            End If
        End If

        ' Q with a second character of L, N, R or S needs M. Example: QLA1 needs M and is excluded
        ' from the Q rule that needs C.
        If RIS.Substring(0, 1) = "Q" And Not InStr("L,N,R,S", RIS.Substring(1, 1)) = 0 Then

            If Not Category = "M" Then
                errmsg = "Category must be 'M' when reporting Specific Military Installation Sites – (Q RIS with second character of L)"
                WriteError(row, errmsg)
            End If
        End If

        ' QZF and QZG need 9. The QZ rule for D does not catch them, because F and G lie outside A
        ' to E.
        If Not InStr("QZF,QZG", RIS.Substring(0, 3)) = 0 Then

            If Not Category = "9" Then
                errmsg = "Category must be '9' when reporting Mutual Defense RIS ( QZF, QZG, Section 91 C Material)"
                WriteError(row, errmsg)
            End If
        End If

        ' A three-character R code or QTB needs F. Example: R12 needs F, and QTB, which none of
        ' the Q rules above catches, also needs F.
        If (RIS.Substring(0, 1) = "R" And RIS.TrimEnd().Length = 3) Or
            RIS.TrimEnd() = "QTB" Then

            If Not Category = "F" Then
                errmsg = "Category must be 'F' when reporting Foregn Country RIS(s)"
                WriteError(row, errmsg)
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Checks RIS pair rows keyed by RIS1 and RIS2 together. Each side gets the single limit 4 and
    ''' must be found among RIS values, and the two sides are checked independently.
    ''' </summary>
    Public Sub ValidateRISPairs(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "RIS1,RIS2")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String
            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "RIS1")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.
                If KeyHasChanged(row, "RIS1,RIS2") Then blnKeyChanged = True

                If StringLengthIsWrong(GetStringValue(row, "RIS1"), errMsg, 4) Then
                    errMsg = "RIS1" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "RIS1"), errMsg) Then
                    errMsg = "RIS1" & errMsg
                    WriteError(row, errMsg)
                End If


                If StringLengthIsWrong(GetStringValue(row, "RIS2"), errMsg, 4) Then
                    errMsg = "RIS2" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "RIS2"), errMsg) Then
                    errMsg = "RIS2" & errMsg
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next

    End Sub


    ''' <summary>
    ''' Checks distribution rows keyed by ContactKey, RIS and AddressKey. It tests RIS length and
    ''' lookup, and requires the contact and address keys to exist in CONTACT and ADDRESS when they
    ''' are above 0.
    ''' </summary>
    Public Sub ValidateSAMSDistribution(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "CONTACTKEY,RIS,ADDRESSKEY")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "ContactKey")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the Columns "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the Columns collection.

                If KeyHasChanged(row, "ContactKey,RIS,AddressKey") Then blnKeyChanged = True


                If StringLengthIsWrong(GetStringValue(row, "RIS"), errMsg, 4) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInRIS("RIS", GetStringValue(row, "RIS"), errMsg) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If


                ' A key of 0 or below skips the lookup. The message carries the number, for
                ' example "ContactKey (12) is invalid."
                If GetIntValue(row, "ContactKey") > 0 Then
                    If Not ValueExistsInTable("CONTACT", "ContactKey", GetIntValue(row, "ContactKey")) Then
                        errMsg = "ContactKey (" & GetIntValue(row, "ContactKey") & ") is invalid."
                        WriteError(row, errMsg)
                    End If

                End If

                If GetIntValue(row, "AddressKey") > 0 Then
                    If Not ValueExistsInTable("ADDRESS", "AddressKey", GetIntValue(row, "AddressKey")) Then
                        errMsg = "AddressKey (" & GetIntValue(row, "AddressKey") & ") is invalid."
                        WriteError(row, errMsg)
                    End If
                End If


            End If                  'Row Deleted
        Next

    End Sub


    ''' <summary>
    ''' Checks RIS address rows with a single length rule on RIS. This is the one Validate method
    ''' here that does not call CheckForDuplicates first.
    ''' </summary>
    Public Sub ValidateSAMSRISAddress(ByVal table As DataTable)
        Dim errMsg As String = ""

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "RIS")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.

                If KeyHasChanged(row, "RIS") Then blnKeyChanged = True

                If StringLengthIsWrong(GetStringValue(row, "RIS"), errMsg, 4) Then
                    errMsg = "RIS" & errMsg
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next

    End Sub

    ''' <summary>
    ''' Checks scrap code rows keyed by ScrapCode, Usage, CompCode and StartDate. It tests ScrapCode
    ''' and Description lengths, looks up Usage in static data, and requires a CompCode that passes
    ''' both its length rule and the lookup. StartDate is part of the key but has no rule of its
    ''' own.
    ''' </summary>
    Public Sub ValidateScrapCode(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "SCRAPCODE,USAGE,COMPCODE,STARTDATE")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean = False
            Dim strKeyValue As String

            If RowDeleted(row) Then
                blnKeyChanged = True
                strKeyValue = GetOriginalStringValue(row, "ScrapCode")
            Else
                'Pay attention to this one line of code - it validates whether a key field has changed. In cases where you have multiple
                'key fields, you must add the fields "Or KeyHasChanged(row, "dependent_field") to the expression that sets blnKeyChanged = True.
                'You must also create and fill the dependent field collection.

                If KeyHasChanged(row, "ScrapCode,Usage,CompCode,StartDate") Then blnKeyChanged = True

                If StringLengthIsWrong(GetStringValue(row, "ScrapCode"), errMsg, 1, 3) Then
                    errMsg = "ScrapCode" & errMsg
                    WriteError(row, errMsg)
                End If

                If ValueDoesNotExistsInStaticData("SCRAP APPLICABILITY", GetStringValue(row, "Usage"), errMsg) Then
                    errMsg = "Usage" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "CompCode"), errMsg, 1, 4) Then
                    errMsg = "CompCode" & errMsg
                    WriteError(row, errMsg)
                End If
                ' The lookup runs even when the length test above failed, so one bad CompCode can
                ' leave two messages.
                If ValueDoesNotExistsInCompCode(GetStringValue(row, "CompCode"), errMsg) Then
                    errMsg = "CompCode" & errMsg
                    WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "Description"), errMsg, 1, 50) Then
                    errMsg = "Description" & errMsg
                    WriteError(row, errMsg)
                End If

            End If                  'Row Deleted
        Next

    End Sub


    ''' <summary>
    ''' Checks static data rows keyed by StaticDataID. Only the Description length is tested, with
    ''' the limits 0 and 255.
    ''' </summary>
    Public Sub ValidateStaticData(ByVal table As DataTable)
        Dim errMsg As String = ""

        CheckForDuplicates(table, "STATICDATAID")

        For Each row As DataRow In table.Rows
            Dim blnKeyChanged As Boolean
            Dim strKeyValue As String
            If RowDeleted(row) Then
                blnKeyChanged = False
                strKeyValue = GetOriginalStringValue(row, "StaticDataID")
            Else
                If KeyHasChanged(row, "StaticDataID") Then blnKeyChanged = True

                If StringLengthIsWrong(GetStringValue(row, "Description"), errMsg, 0, 255) Then
                    errMsg = "Description" & errMsg
                    WriteError(row, errMsg)
                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Pairs IAEAMBA with IAEACountry for RIS codes that do not start with R, while R codes skip
    ''' all three rules. The branches are exclusive, so a row gets at most one of these messages.
    ''' Example: MBA set and Country blank fails the first; MBA blank and Country set fails the
    ''' second; both set with a Country other than U fails the third. Both blank also reaches the
    ''' third, because blank is not U.
    ''' </summary>
    Private Function ValidateIAEA(ByRef row As DataRow, ByVal Ris As String, ByVal IAEAMBA As String, ByVal IAEACountry As String, ByRef errMsg As String) As Boolean

        ' Substring(0, 1) needs at least one character, which ValidateRIS ensures before calling
        ' this function.
        If Not Ris.Substring(0, 1) = "R" Then
            If Not IAEAMBA = "" And IAEACountry = "" Then
                errMsg = "When IAEAMBA has a value then IAEACountry must have a value."
                WriteError(row, errMsg)
            ElseIf IAEAMBA = "" And Not IAEACountry = "" Then
                errMsg = "When IAEACountry has a value then IAEAMBA must have a value."
                WriteError(row, errMsg)
            ElseIf Not IAEACountry = "U" Then
                errMsg = "For non-Foreign RIS's the IAEACountry must be U"
                WriteError(row, errMsg)
            End If

        End If

    End Function



    ''' <summary>
    ''' Searches StaticDataTable for a row whose FieldName is the group and whose cl1 column equals
    ''' the value. Single quotes in the value are doubled so the filter stays valid, for example O'B
    ''' becomes O''B. The group name is used as given.
    ''' </summary>
    Private Function ValueDoesNotExistsInStaticDataCl1(ByVal fieldName As String, ByVal value As String, ByRef errMsg As String) As Boolean
        Dim dr() As DataRow = StaticDataTable.Select("FieldName = '" & fieldName & "' and cl1 = '" & Replace(value, "'", "''") & "'")

        ' DataTable.Select returns an empty array when nothing matches, so the length test is what
        ' detects a miss.
        If dr Is Nothing OrElse dr.Length = 0 Then
            ' The message shows the value trimmed, but the filter compared the untrimmed value.
            ' The caller puts the column name in front, giving for example "Country-value(AB) was
            ' not found in the Static Data Table."
            errMsg = "-value(" & value.Trim & ") was not found in the Static Data Table."
            Return True
        Else
            Return False
        End If

    End Function


    ''' <summary>
    ''' Searches the cached ReportID table with a filter built from the column name and the quoted
    ''' value. On a miss it returns True and leaves a suffix in errMsg, so ValidateReportAutoRun can
    ''' put ReportID in front.
    ''' </summary>
    Private Function ValueDoesNotExistsInReportID(ByVal Fieldname As String, ByVal Value As String, ByRef errMsg As String) As Boolean

        ' Example: Fieldname ReportID and value AB give the filter ReportID = 'AB'. Quotes in the
        ' value are doubled, and the column name is used as given.
        Dim dr() As DataRow = ReportIDTable.Select(Fieldname & " = '" & Replace(Value, "'", "''") & "'")

        If dr Is Nothing OrElse dr.Length = 0 Then
            errMsg = "-value(" & Value.Trim & ") was not found in the ReportID Table."
            Return True
        Else
            Return False
        End If

    End Function
#End Region

End Class
