' Builds government notification rows for the transfers in a transaction DataSet and saves them in
' one batch. FindNotificationType copies the stored GovernmentNotification table and drops the
' rows of the current process period. It then walks transfer series, header versions, material,
' element and isotope rows, and for each isotope row calls at most one of the annex builders GNI
' to GNIV, chosen by action code, RIS static data and obligation codes; GNV is built once per
' version from obligation rows. The builders share the class-level accumulators (weights, Mass,
' MaterialCategory, ChemicalForm, ThirdParty, previous type and country, Skip) and the values
' loaded by the Set...Values calls, so each Set call must come before whatever reads those values.
' Every builder ends with ResetGovernmentValues, so each call starts from empty accumulators.
Imports System.Reflection


Imports Microsoft.VisualBasic


Imports CyviLio.CyviLio


''' <summary>
''' The transaction values read throughout (ActionCode, VersionID, GenericMaterialType, ShipperRIS,
''' the weights, ProcessPeriod and others) and loop variables such as tsrow, headerRow and MatlRow
''' are not declared in this class. The loops assign rows to those variables, and the Set...Values
''' call after each assignment is what makes the row's values current.
''' </summary>
Public Class TransactionGovernmentNotification : Inherits TransactionRulesBase
#Region " Class Data Members "

    ''' <summary>
    ''' Working DataSet that receives a copy of the GovernmentNotification table. All deletes and
    ''' added rows go into it, and it is handed to SaveData once, at the end of
    ''' FindNotificationType.
    ''' </summary>
    Private gnData As DataSet
    ''' <summary>
    ''' Rebuilt on each FindNotificationType call with one row per matching static-data entry: CL1
    ''' is stored as ObligationCode, IDCODE as ShortName and CL2 as OriginalCode. The test
    ''' ObligationCode = OriginalCode therefore picks a RIS whose CL1 and CL2 agree.
    ''' </summary>
    Private CountryTable As DataTable ' Used to store values read from RISTable that are active and have non-blank Value for ShortName field
    Private mvarAnnex As String
    ''' <summary>
    ''' Comma-separated mass text of the form "ElementName weightUnit", with an isotope part in
    ''' parentheses for the "20,70" types. It is extended when the material type changes and once
    ''' more for the last open type.
    ''' </summary>
    Private mvarMass As String
    Private mvarElementName As String
    ''' <summary>
    ''' Running sum of element weight for the type held in PreviousMaterialType. It is zeroed after
    ''' each flush into Mass or ThirdParty and before the obligation pass.
    ''' </summary>
    Private mvarElementWt As Double
    Private mvarIsotopeName As String
    Private mvarIsotopeWt As Double
    ''' <summary>
    ''' Material type whose weights are currently being summed; a line with a different type flushes
    ''' the sums and becomes the new running type.
    ''' </summary>
    Private mvarPreviousMaterialType As String
    ''' <summary>
    ''' Obligation country code written to the Country column and used inside the notification
    ''' number. It comes from the CL1 static value of the shipper or receiver short name, or from
    ''' CountryOfObligation when that value is empty.
    ''' </summary>
    Private mvarPreviousCountry As String
    ''' <summary>
    ''' This builder and the next two are cleared in place by ResetGovernmentValues, so the same
    ''' instances are reused across notifications.
    ''' </summary>
    Private mvarMaterialCategory As New System.Text.StringBuilder()
    Private mvarBatchNumber As String
    Private mvarChemicalForm As New System.Text.StringBuilder()
    ''' <summary>
    ''' Lists obligation weights whose material type or country differs from the running group; each
    ''' entry ends with its weight and unit.
    ''' </summary>
    Private mvarThirdParty As New System.Text.StringBuilder()
    Private mvarCountry As String
    Private mvarNotification As String

    ''' <summary>
    ''' Loop variable for the other versions found by GNI and GNIII. SetNextHeaderValues reads
    ''' VersionID and ActionCode from it, so it must hold a row before that call.
    ''' </summary>
    Private OtherHeaderRow As DataRow
    Private IAEAShipper, IAEAReceiver As Boolean
    Private NRCReceiverRIS, NRCShipperRIS As Boolean
    Private ForReceiverRIS, ForShipperRIS As Boolean

    ''' <summary>
    ''' Filled by the GovernmentNotificationTable property on its first access.
    ''' </summary>
    Private mvarGovernmentNotificationTable As DataTable
    ''' <summary>
    ''' Result of the last getRISTableValues lookup; every call overwrites it.
    ''' </summary>
    Private rows() As DataRow
    Private mvarUnit As String

    ''' <summary>
    ''' Decides whether a builder adds its row; ResetGovernmentValues sets it back to False.
    ''' </summary>
    Private mvarSkip As Boolean
    Private ShipperRISShortName As String
    Private ReceiverRISShortName As String

    ''' <summary>
    ''' Assigned only by SetNextHeaderValues, from OtherHeaderRow.
    ''' </summary>
    Private OtherVersionID As Integer
    Private OtherActionCode As String

#End Region

#Region " Private Properties "


    Private Property Annex As String
        Get
            Return mvarAnnex
        End Get
        Set(ByVal Value As String)
            mvarAnnex = Value
        End Set
    End Property

    Private Property Mass As String
        Get
            Return mvarMass
        End Get
        Set(ByVal Value As String)
            mvarMass = Value
        End Set
    End Property
    Private Property ElementName As String
        Get
            Return mvarElementName
        End Get
        Set(ByVal Value As String)
            mvarElementName = Value
        End Set
    End Property
    Private Property ElementWt As Double
        Get
            Return mvarElementWt
        End Get
        Set(ByVal Value As Double)
            mvarElementWt = Value
        End Set
    End Property
    Private Property IsotopeName As String
        Get
            Return mvarIsotopeName
        End Get
        Set(ByVal Value As String)
            mvarIsotopeName = Value
        End Set
    End Property
    Private Property IsotopeWt As Double
        Get
            Return mvarIsotopeWt
        End Get
        Set(ByVal Value As Double)
            mvarIsotopeWt = Value
        End Set
    End Property
    Private Property PreviousMaterialType As String
        Get
            Return mvarPreviousMaterialType
        End Get
        Set(ByVal Value As String)
            mvarPreviousMaterialType = Value
        End Set
    End Property
    Private Property PreviousCountry As String
        Get
            Return mvarPreviousCountry
        End Get
        Set(ByVal Value As String)
            mvarPreviousCountry = Value
        End Set
    End Property
    Private Property MaterialCategory As System.Text.StringBuilder
        Get
            Return mvarMaterialCategory
        End Get
        Set(ByVal Value As System.Text.StringBuilder)
            mvarMaterialCategory = Value
        End Set
    End Property
    Private Property GvtBatchNumber As String
        Get
            Return mvarBatchNumber
        End Get
        Set(ByVal Value As String)
            mvarBatchNumber = Value
        End Set
    End Property
    Private Property ChemicalForm As System.Text.StringBuilder
        Get
            Return mvarChemicalForm
        End Get
        Set(ByVal Value As System.Text.StringBuilder)
            mvarChemicalForm = Value
        End Set
    End Property
    Private Property ThirdParty As System.Text.StringBuilder
        Get
            Return mvarThirdParty
        End Get
        Set(ByVal Value As System.Text.StringBuilder)
            mvarThirdParty = Value
        End Set
    End Property
    Private Property Country As String
        Get
            Return mvarCountry
        End Get
        Set(ByVal Value As String)
            mvarCountry = Value
        End Set
    End Property
    Private Property Notification As String
        Get
            Return mvarNotification
        End Get
        Set(ByVal Value As String)
            mvarNotification = Value
        End Set
    End Property
    ''' <summary>
    ''' Loads the GovernmentNotification table through GetTable on first access and returns the same
    ''' cached instance afterwards. FindNotificationType works on a Copy of it, so the rows this run
    ''' adds and deletes land on the copy.
    ''' </summary>
    Private ReadOnly Property GovernmentNotificationTable() As DataTable
        Get
            If mvarGovernmentNotificationTable Is Nothing Then
                mvarGovernmentNotificationTable = GetTable("GovernmentNotification")
            End If
            Return mvarGovernmentNotificationTable
        End Get
    End Property
    ''' <summary>
    ''' Chooses the weight unit by searching for the material type inside the text "10,81,88". For
    ''' "81", IndexOf returns 3, giving "kg"; "20" is not found, giving "g".
    ''' </summary>
    Private ReadOnly Property Unit() As String
        Get
            If "10,81,88".IndexOf(GenericMaterialType) <> -1 Then
                Return "kg"
            Else
                Return "g"
            End If
        End Get
    End Property


    ''' <summary>
    ''' GNI and GNIII set it to True when another version of the series carries action B or E. GNII
    ''' starts True and clears it only if its entry test passes. GNV starts True and clears it on
    ''' the first qualifying obligation line.
    ''' </summary>
    Private Property Skip() As Boolean ' Set based on shipperris - skip if not IAEA/IAEA, NRC/NRC, FOR/FOR
        Get
            Return mvarSkip
        End Get
        Set(ByVal Value As Boolean)
            mvarSkip = Value
        End Set
    End Property

    ''' <summary>
    ''' Copies VersionID and ActionCode from OtherHeaderRow into OtherVersionID and OtherActionCode,
    ''' so OtherHeaderRow has to be assigned first.
    ''' </summary>
    Private Sub SetNextHeaderValues()
        OtherVersionID = GetIntValue(OtherHeaderRow, "VersionID")
        OtherActionCode = GetStringValue(OtherHeaderRow, "ActionCode")
    End Sub


    ''' <summary>
    ''' Empties every accumulator so the next notification starts clean. It runs at the start of
    ''' each transfer series and at the end of each builder's normal path, including builders that
    ''' skipped their row. The StringBuilders are emptied with Remove and reused, and Append("")
    ''' adds nothing. Notification is not cleared here; every builder rebuilds it before writing it.
    ''' </summary>
    Private Sub ResetGovernmentValues()

        mvarAnnex = ""
        mvarMass = ""
        mvarElementName = ""
        mvarElementWt = 0
        mvarIsotopeName = ""
        mvarIsotopeWt = 0
        mvarPreviousMaterialType = ""
        mvarPreviousCountry = ""
        mvarCountry = ""
        If mvarMaterialCategory.Length > 0 Then
            mvarMaterialCategory.Remove(0, mvarMaterialCategory.Length)
        End If
        mvarMaterialCategory.Append("")
        mvarBatchNumber = ""
        If mvarChemicalForm.Length > 0 Then
            mvarChemicalForm.Remove(0, mvarChemicalForm.Length)
        End If
        mvarChemicalForm.Append("")
        If mvarThirdParty.Length > 0 Then
            mvarThirdParty.Remove(0, mvarThirdParty.Length)
        End If
        Skip = False
    End Sub

    ''' <summary>
    ''' Returns the named field of the first RISTable row whose RIS equals the argument, or an empty
    ''' string when no row matches. The RIS value is placed inside single quotes in the filter, so
    ''' it must not itself contain a quote. The matches are kept in the shared rows field.
    ''' </summary>
    Protected Function getRISTableValues(ByVal RIS As String, ByVal FieldName As String) As String

        rows = RISTable.Select("RIS = '" & RIS & "'")
        ' DataTable.Select returns an empty array, not Nothing, when nothing matches, so the
        ' length test is what decides the empty case.
        If rows.Length = 0 OrElse rows Is Nothing Then
            Return ""
        Else
            Return GetStringValue(rows(0), FieldName)
        End If

    End Function

#End Region
#Region " Public Methods "

    ''' <summary>
    ''' Entry point for one run. Data is the transaction DataSet, also held as trData, and RunNumber
    ''' and WorkDate are stamped onto the latest process row of each version visited. Those stamps
    ''' land in the caller's DataSet. Notification rows go to gnData and are saved by SaveData only
    ''' after every series has been handled.
    ''' </summary>
    Public Sub FindNotificationType(ByRef Data As DataSet, ByVal RunNumber As Integer, ByVal WorkDate As Date)


        gnData = New DataSet()
        trData = New DataSet()
        ' trData refers to the caller's DataSet itself rather than a copy, so changes made through
        ' trData are visible to the caller.
        trData = Data
        ' Rebuilt from scratch on each call, so it reflects RISTable and StaticDataTable as they
        ' stand when the run starts.
        CountryTable = New DataTable()
        CountryTable.Columns.Add("RIS", Type.GetType("System.String"))
        CountryTable.Columns.Add("ObligationCode", Type.GetType("System.String"))
        CountryTable.Columns.Add("ShortName", Type.GetType("System.String"))
        CountryTable.Columns.Add("OriginalCode", Type.GetType("System.String"))
        CountryTable.Columns.Add("Description", Type.GetType("System.String"))

        Dim ris As DataRow
        Dim process As Boolean
        Dim sdrows() As DataRow
        Dim sdrow As DataRow

        ' Only RIS rows with StatusTransaction 'A' and a non-blank ShortName feed the table. Each
        ' static row with FieldName 'OBLGD COUNTRY RIS' and an IDCODE equal to that ShortName adds
        ' one row, so a ShortName that matches two static rows yields two rows for the same RIS.
        For Each ris In RISTable.Select("StatusTransaction = 'A'")
            If ris("ShortName").ToString().Trim().Length > 0 Then
                sdrows = StaticDataTable.Select("FieldName = 'OBLGD COUNTRY RIS' And IDCODE = '" & ris("ShortName").ToString() & "'")
                For Each sdrow In sdrows
                    CountryTable.Rows.Add(ris("RIS").ToString(), sdrow("CL1").ToString(), sdrow("IDCODE").ToString(), sdrow("CL2").ToString(), sdrow("Description").ToString())
                Next
            End If
        Next

        process = True
        ' The table is copied, then AcceptChanges marks every copied row Unchanged. The only
        ' pending changes SaveData sees are therefore the deletes below and the rows the builders
        ' add.
        gnData.Tables.Add(GovernmentNotificationTable.Copy())
        gnData.Tables("GovernmentNotification").AcceptChanges()


        Dim selrows() As DataRow
        Dim rejproc As DataRow

        ' Rerunning a process period replaces its notifications: rows whose ProcessDate equals the
        ' first header's ProcessPeriod are marked Deleted. The value goes into the filter without
        ' quotes, so it must be in a form the filter parser can compare with ProcessDate. With no
        ' header rows or a blank ProcessPeriod, nothing is deleted.
        If Data.Tables("TransactionHeader").Rows.Count > 0 Then
            If Data.Tables("TransactionHeader").Rows(0)("ProcessPeriod").ToString().Trim().Length > 0 Then
                selrows = gnData.Tables("GovernmentNotification").Select("ProcessDate = " & Data.Tables("TransactionHeader").Rows(0)("ProcessPeriod").ToString())
                For Each rejproc In selrows
                    rejproc.Delete()
                Next
            End If
        End If


        ' Each transfer series is handled on its own. Rows that RowDeleted reports as deleted are
        ' passed over; for the rest, the transfer values are loaded and the accumulators reset
        ' before their versions are read.
        For Each tsrow In trData.Tables("TransferSeries").Rows
            process = True
            If RowDeleted(tsrow) Then
                ' do nothing for a deleted row
            Else
                SetTransferValues()
                ResetGovernmentValues()

                Dim headers() As DataRow
                ' Versions of the series come in ascending VersionID order; each one runs the
                ' material walk and then GNV.
                headers = trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString(), "SeriesID, VersionID")
                For Each headerRow In headers
                    ' The Selects below filter on VersionID, so the header values must be loaded
                    ' before them.
                    SetheaderValues()

                    Dim tmprows() As DataRow
                    ' Sorting by RunNumber and WorkDate descending puts the latest process row
                    ' first. Only that row is overwritten with this run's number and date; a
                    ' version with no process rows is left as it is.
                    tmprows = trData.Tables("TRANSACTIONPROCESS").Select("VersionID = " & VersionID.ToString(), "RunNumber Desc, WorkDate Desc")
                    If tmprows.Length > 0 Then
                        Dim trprocrow As DataRow
                        trprocrow = tmprows(0)
                        trprocrow("RunNumber") = RunNumber
                        trprocrow("WorkDate") = WorkDate
                    End If

                    ' Counts the material lines of the version and is passed to the builders as
                    ' Counter. It rises only after all elements and isotopes of a material line,
                    ' so every isotope row of the first material line is handled with Counter 0.
                    Dim LineCounter As Integer = 0

                    ' The block selects with the same filter and sort again; this first Select
                    ' only tests whether the version has material lines.
                    If trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & VersionID.ToString(), "VersionID, LineNumber").Length > 0 Then
                        Dim matlrows() As DataRow
                        Dim elemrows() As DataRow
                        Dim isorows() As DataRow

                        matlrows = trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & VersionID.ToString(), "VersionID, LineNumber")
                        For Each MatlRow In matlrows
                            ' MaterialID and ElementID in the nested filters are read only after
                            ' SetMatlValues and SetElemValues have run for the current rows, so
                            ' each Set call must stay ahead of its Select.
                            SetMatlValues()
                            elemrows = trData.Tables("TRANSACTIONELEMENT").Select("MaterialID = " & MaterialID.ToString(), "MaterialID, ElementID")
                            For Each ElemRow In elemrows
                                SetElemValues()
                                isorows = trData.Tables("TRANSACTIONISOTOPE").Select("ElementID = " & ElementID.ToString(), "ElementID, IsotopeID")
                                For Each IsoRow In isorows
                                    SetIsoValues()
                                    ' For each isotope row, the If/ElseIf chain calls at most one
                                    ' builder, tried in the order GNI, GNII, GNIII, GNIV. GNIII
                                    ' needs a shipper RIS starting with R, and GNIV needs an A or
                                    ' C action. Both also need the obligation country and the
                                    ' shipper (GNIII) or receiver (GNIV) RIS in CountryTable with
                                    ' different ObligationCode values. PadRight(1) turns an empty
                                    ' ActionCode into one space, which none of the code lists
                                    ' contain. Parts joined with And rather than AndAlso are
                                    ' evaluated even when the earlier part is False.
                                    If ("ACXYMR".IndexOf(ActionCode.PadRight(1)) = -1 _
                                        AndAlso GetStaticDataValue("OBLGD COUNTRY RIS", ShipperRISShortName) <> "" _
                                        AndAlso String.Equals(GeneratedData, "")) And GetStaticDataValue("OBLG MATERIAL TYPE", GenericMaterialType).Length > 0 _
                                        AndAlso CountryTable.Select("RIS = '" & ShipperRIS & "' And ObligationCode = OriginalCode").Length > 0 Then ' Run Condition  for Type 1
                                        ' GNI runs when all of these hold: the action's first
                                        ' character is not A, C, X, Y, M or R; GeneratedData is
                                        ' empty; the shipper short name and the generic material
                                        ' type both have static entries; and ShipperRIS has a
                                        ' CountryTable row whose ObligationCode equals its
                                        ' OriginalCode. Each qualifying isotope row adds its own
                                        ' GNI row unless GNI skips it.
                                        RunNotificationType1(gnData.Tables("GovernmentNotification"), LineCounter)
                                    ElseIf ("A,C".IndexOf(ActionCode.PadRight(1)) <> -1 _
                                        AndAlso GetStaticDataValue("OBLGD COUNTRY RIS", ReceiverRISShortName, "CL1").Length <> 0 _
                                        AndAlso String.Equals(GeneratedData, "")) _
                                        AndAlso GetStaticDataValue("OBLG MATERIAL TYPE", GenericMaterialType).Length > 0 _
                                        AndAlso CountryTable.Select("RIS = '" & ReceiverRIS & "' And ObligationCode = OriginalCode").Length > 0 Then ' Run Condition  for Type 2
                                        ' GNII runs for A or C actions with empty GeneratedData
                                        ' when all of these hold: the receiver short name has a
                                        ' CL1 static value; the material type has an 'OBLG
                                        ' MATERIAL TYPE' entry; and ReceiverRIS has a CountryTable
                                        ' row whose ObligationCode equals its OriginalCode.
                                        RunNotificationType2(gnData.Tables("GovernmentNotification"), LineCounter)
                                    ElseIf ("ACXYMR".IndexOf(ActionCode.PadRight(1)) = -1 _
                                         AndAlso ShipperRIS.Substring(0, 1) = "R" _
                                        AndAlso GetStaticDataValue("OBLGD COUNTRY RIS", ShipperRISShortName).Length > 0 _
                                         AndAlso String.Equals(GeneratedData, "")) And GetStaticDataValue("OBLG MATERIAL TYPE", GenericMaterialType).Length > 0 _
                                        AndAlso CountryTable.Select("RIS = '" & ShipperRIS & "'").Length > 0 _
                                        AndAlso CountryTable.Select("OriginalCode = '" & CountryOfObligation & "'").Length > 0 _
                                        AndAlso CountryTable.Select("RIS = '" & ShipperRIS & "'")(0)("ObligationCode").ToString() <> CountryTable.Select("OriginalCode = '" & CountryOfObligation & "'")(0)("ObligationCode").ToString() Then  ' Run Condition  for Type 3
                                        ' This branch is reached only when the Type 1 and Type 2
                                        ' conditions failed. The condition indexes its Select
                                        ' results with (0) only after checking that ShipperRIS and
                                        ' CountryOfObligation each have a row in CountryTable.
                                        ' ShipperRIS.Substring(0, 1) throws on an empty ShipperRIS
                                        ' whenever it is evaluated, and that exception ends the
                                        ' whole run before SaveData.
                                        RunNotificationType3(gnData.Tables("GovernmentNotification"), LineCounter)
                                    ElseIf ("A,C".IndexOf(ActionCode.PadRight(1)) <> -1 _
                                         AndAlso GetStaticDataValue("OBLGD COUNTRY RIS", ReceiverRISShortName, "CL1").Length <> 0 _
                                         AndAlso String.Equals(GeneratedData, "")) _
                                        AndAlso GetStaticDataValue("OBLG MATERIAL TYPE", GenericMaterialType).Length > 0 _
                                        AndAlso CountryTable.Select("RIS = '" & ReceiverRIS & "'").Length > 0 _
                                        AndAlso CountryTable.Select("OriginalCode = '" & CountryOfObligation & "'").Length > 0 _
                                        AndAlso CountryTable.Select("RIS = '" & ReceiverRIS & "'")(0)("ObligationCode").ToString() <> CountryTable.Select("OriginalCode = '" & CountryOfObligation & "'")(0)("ObligationCode").ToString() Then ' Run Condition  for Type 4
                                        ' The (0) indexing here is reached only when ReceiverRIS
                                        ' and CountryOfObligation each have a CountryTable
                                        ' row.
                                        RunNotificationType4(gnData.Tables("GovernmentNotification"), LineCounter)
                                    End If ' End Of Condition Check

                                Next
                            Next
                            ' Advanced once per material line, after all of that line's elements
                            ' and isotopes, so the builders treat later material lines as not the
                            ' first.
                            LineCounter = LineCounter + 1
                        Next
                    End If
                    ' GNV is checked once per version, over its obligation lines alone.
                    RunNotificationType5(gnData.Tables("GovernmentNotification"))
                Next
            End If
        Next

        ' Saving happens once, after all series; an exception anywhere above leaves gnData unsaved
        ' for the whole run.
        SaveData(gnData, "")

    End Sub


    ''' <summary>
    ''' Builds one GNI notification row for the current isotope line of a shipper-side transfer. It
    ''' sums the line's element and isotope weights into Mass and adds the category and chemical
    ''' form. It then walks the version's obligation material, element and isotope rows, summing
    ''' lines of the same type and country and listing the others in ThirdParty. The row is numbered
    ''' "US&lt;country&gt;-1-&lt;period&gt;&lt;index&gt;", and all accumulators are reset
    ''' afterwards. GNTable is the gnData copy, so the added row reaches SaveData.
    ''' </summary>
    Private Sub RunNotificationType1(ByRef GNTable As DataTable, ByVal Counter As Integer)
        Try

            ' Each call starts unskipped; only the B/E check below can suppress the row.
            Skip = False
            Annex = "GNI"
            Dim NotificationIndex As Integer = 1
            Dim LineCounter As Integer = Counter

            ' The shipper short name's CL1 static value becomes the notification country. If it is
            ' empty, the first obligation line's CountryOfObligation fills it later.
            PreviousCountry = GetStaticDataValue("OBLGD COUNTRY RIS", ShipperRISShortName, "CL1")
            If PreviousCountry = Nothing AndAlso PreviousCountry <> GetStaticDataValue("OBLGD COUNTRY RIS", ShipperRISShortName) Then
                NotificationIndex = 1
            End If
            ' For J, N, T or U actions, the row is suppressed when any other version of the same
            ' series has action B or E. The loop sets Skip once per such version, so a single
            ' match is enough.
            If "JNTU".IndexOf(ActionCode.PadRight(1)) <> -1 Then

                Dim OtherHeaders() As DataRow
                OtherHeaders = trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString() & " And VersionID <> " & VersionID.ToString() & " And ActionCode in ('B','E')", "SeriesID, VersionID")

                For Each OtherHeaderRow In OtherHeaders
                    Skip = True
                Next
            End If


            If Skip = False Then
                ' Each builder call ends with ResetGovernmentValues, so PreviousMaterialType is
                ' empty on entry. With Counter 0 it is set to the current type and the weights are
                ' summed. With a higher Counter, the else branch runs with zero sums, flushes
                ' nothing and loads this line's weights. Either way, the call starts from this
                ' line alone.
                If LineCounter = 0 Then
                    PreviousMaterialType = GenericMaterialType
                End If

                If PreviousMaterialType = GenericMaterialType Then
                    ElementName = GetMaterialTypeStringValue(GenericMaterialType, "ElementName")
                    ElementWt = ElementWt + Convert.ToDouble(ElementWeight)
                    IsotopeName = GetMaterialTypeStringValue(GenericMaterialType, "IsotopeName")
                    IsotopeWt = IsotopeWt + Convert.ToDouble(IsotopeWeight)
                Else


                    ' On a type change, the previous type's sums are flushed into Mass only when
                    ' either sum is non-zero; the new line's weights then replace the sums.
                    If (ElementWt <> 0 OrElse IsotopeWt <> 0) Then
                        If Mass.Length() > 0 Then
                            Mass = Mass & ", "
                        End If
                        Mass = Mass & ElementName.TrimEnd() & " " & ElementWt.ToString() & Unit
                        If StrIndexOf(GenericMaterialType, "20,70") <> -1 Then
                            Mass = Mass & " (" & IsotopeName.TrimEnd() & " " & IsotopeWt.ToString() & Unit & ")"
                        End If
                    End If

                    ElementName = GetMaterialTypeStringValue(GenericMaterialType, "ElementName")
                    ElementWt = Convert.ToDouble(ElementWeight)
                    IsotopeName = GetMaterialTypeStringValue(GenericMaterialType, "IsotopeName")
                    IsotopeWt = Convert.ToDouble(IsotopeWeight)

                    PreviousMaterialType = GenericMaterialType
                End If
                If MaterialCategory.Length = 0 _
                   OrElse Trim(MaterialCategory.ToString()).IndexOf(GetMaterialTypeStringValue(GenericMaterialType, "Name") & "-") <> -1 Then
                    If MaterialCategory.Length > 0 Then
                        MaterialCategory.Append(", ")
                    End If
                    MaterialCategory.Append(GetMaterialTypeStringValue(GenericMaterialType, "NAME"))
                End If

                If GvtBatchNumber.IndexOf(BatchNumber & "-") <> -1 Then
                    If GvtBatchNumber.Length > 0 Then
                        BatchNumber &= ", "
                    End If
                    GvtBatchNumber = BatchNumber.TrimEnd()
                End If
                ' Adds "CompCode-Description" once per component code. The entry is skipped when
                ' "CompCode-" already appears in the text or when CompCode is empty.
                If (ChemicalForm.Length = 0 OrElse Trim(ChemicalForm.ToString).IndexOf(CompCode & "-") = -1) AndAlso _
                    CompCode.Length > 0 Then
                    If ChemicalForm.Length > 0 Then
                        ChemicalForm.Append(", ")
                    End If
                    ChemicalForm.Append(CompCode.TrimEnd() & "-" & GetCompCodeValue("Description", CompCode))
                End If
            End If
            If Skip = False Then
                ' Writes the sums still open after the line into Mass. With ElementWt 10.5, Unit
                ' "g" and a type that StrIndexOf matches against "20,70", the text becomes
                ' "<ElementName> 10.5g (<IsotopeName> 0.3g)".
                If (ElementWt <> 0 OrElse IsotopeWt <> 0) Then
                    If Mass.Length() > 0 Then
                        Mass = Mass & ", "
                    End If
                    Mass = Mass & GetMaterialTypeStringValue(GenericMaterialType, "ElementName") & " " & ElementWt.ToString() & Unit
                    If StrIndexOf(GenericMaterialType, "20,70") <> -1 Then
                        Mass = Mass & " (" & GetMaterialTypeStringValue(GenericMaterialType, "IsotopeName") & " " & IsotopeWt.ToString() & Unit & ")"
                    End If
                End If
            End If
            ' The sums are zeroed before the obligation pass so obligation weights are counted
            ' separately, and LineCounter is reused to count obligation lines.
            ElementWt = 0
            IsotopeWt = 0
            LineCounter = 0 ' Set Count to 0 for the material line items in the Obligation Tables

            Dim oblMatlRows() As DataRow
            Dim oblElemRows() As DataRow
            Dim oblIsoRows() As DataRow

            ' Obligation rows are walked in the same material, element, isotope order as the
            ' transaction rows, filtered by VersionID, ObligationID and ElementID in turn.
            If trData.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select("VersionID = " & VersionID.ToString(), "VersionID, LineNumber").Length > 0 Then

                oblMatlRows = trData.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select("VersionID = " & VersionID.ToString(), "VersionID, LineNumber")
                For Each oblMatlRow In oblMatlRows
                    ' ObligationID and ElementID in the next filters are read only after these Set
                    ' calls, so their order must be kept.
                    SetOblMatlValues()

                    oblElemRows = trData.Tables("TRANSACTIONOBLIGATIONELEMENT").Select("ObligationID = " & ObligationID.ToString(), "ObligationID, ElementID")
                    For Each oblElemRow In oblElemRows
                        SetOblElemValues()

                        oblIsoRows = trData.Tables("TRANSACTIONOBLIGATIONISOTOPE").Select("ElementID = " & ElementID.ToString(), "ElementID, IsotopeID")
                        For Each oblIsoRow In oblIsoRows
                            SetOblIsoValues()
                            If PreviousCountry = Nothing AndAlso PreviousCountry <> GetStaticDataValue("OBLGD COUNTRY RIS", ShipperRISShortName) Then
                                NotificationIndex = 1
                            End If
                            If Skip = False Then
                                ' On the first obligation line, the running type is taken from
                                ' that line; the country is taken only if PreviousCountry is still
                                ' empty.
                                If LineCounter = 0 Then
                                    PreviousMaterialType = GenericMaterialType
                                    If String.IsNullOrEmpty(PreviousCountry) Then
                                        PreviousCountry = CountryOfObligation
                                    End If
                                End If
                                ' Lines whose CountryOfObligation is "WR" add nothing, though they
                                ' still advance LineCounter below.
                                If CountryOfObligation = "WR" Then
                                ElseIf PreviousMaterialType = GenericMaterialType AndAlso PreviousCountry = CountryOfObligation Then
                                    '	Mass
                                    ElementName = GetMaterialTypeStringValue(GenericMaterialType, "ElementName")
                                    ' A line that matches both the running type and the running
                                    ' country adds its obligation weights to the sums.
                                    ElementWt = ElementWt + Convert.ToDouble(OblElementWeight)
                                    IsotopeName = GetMaterialTypeStringValue(GenericMaterialType, "IsotopeName")
                                    IsotopeWt = IsotopeWt + Convert.ToDouble(OblIsotopeWeight)

                                Else
                                    ' Third Party Obligations
                                    If ThirdParty.Length > 0 Then
                                        ' Any other line closes the running group as a ThirdParty
                                        ' entry "-type-Name weightUnit", with an isotope part for
                                        ' the "20,70" types. The sums are then zeroed and this
                                        ' line's type becomes the running type.
                                        ThirdParty.Append(", ")
                                    End If
                                    PreviousMaterialType = GenericMaterialType
                                    ' Country is set to the shipper short name's static
                                    ' description, or "UNKNOWN" when that is blank; it prefixes
                                    ' the closing entry after the loop.
                                    Country = GetStaticDataValue("OBLGD COUNTRY RIS", ShipperRISShortName, "Description")
                                    If Country.TrimEnd().Length() = 0 Then
                                        Country = "UNKNOWN"
                                    End If
                                    ThirdParty.Append("-" & GenericMaterialType & "-" & GetMaterialTypeStringValue(GenericMaterialType, "Name") & " ")
                                    ThirdParty.Append(ElementWt.ToString() & Unit & " ")

                                    If "20,70".IndexOf(GenericMaterialType.PadRight(1)) <> -1 Then
                                        ThirdParty.Append("(" & IsotopeName & " " & IsotopeWt.ToString() & Unit & ")")
                                    End If

                                    ElementWt = 0
                                    IsotopeWt = 0

                                End If
                                LineCounter += 1 ' Increment the count for every material line within the obligation table.
                            End If
                        Next
                    Next
                Next
                ' Sums still open after the last obligation line are added as "Country-type-Name",
                ' followed directly by weight and unit. ResetGovernmentValues leaves Country
                ' empty, so unless a third-party entry set it, this entry starts with "-".
                If Skip = False Then
                    If (ElementWt <> 0 OrElse IsotopeWt <> 0) Then
                        If ThirdParty.Length > 0 Then
                            ThirdParty.Append(",")
                        End If
                        ThirdParty.Append(Country & "-" & GenericMaterialType & "-" & GetMaterialTypeStringValue(GenericMaterialType, "Name"))
                        ThirdParty.Append(ElementWt.ToString() & Unit & " ")
                        If StrIndexOf(GenericMaterialType, "20,70") <> -1 Then
                            ThirdParty.Append("(" & IsotopeName & " " & IsotopeWt.ToString() & Unit & ") ")
                        End If
                    End If
                End If
            End If

            If StaticDataTable.Select("FieldName = 'OBLGD COUNTRY RIS' and CL2 = '" & PreviousCountry & "'").Length > 0 Then
                Country = GetStringValue(StaticDataTable.Select("FieldName = 'OBLGD COUNTRY RIS' and CL2 = '" & PreviousCountry & "'")(0), "DESCRIPTION")
            Else
                Country = "UNKNOWN"
            End If

            If Skip = False Then
                ' The index counts the current GNI rows for this country whose number starts with
                ' "US<country>-1-<period>", taken before the new row exists. With no such row the
                ' index is -1 + 1 = 0; with two rows it is 2. DataTable.Select skips rows marked
                ' Deleted, so notifications removed for a rerun period are not counted.
                NotificationIndex = GNTable.Select("GovernmentNotification = '" & Annex & "' AND Country = '" & PreviousCountry & "' AND NotificationNumber like 'US" & PreviousCountry & "-1-" & ProcessPeriod.ToString() & "%'").Length - 1
                ' Rows.Add() appends an empty row. Rows.Count still includes Deleted rows, so
                ' Count - 1 is the index of the new row.
                GNTable.Rows.Add()
                NotificationIndex = NotificationIndex + 1
                LineCounter = GNTable.Rows.Count - 1
                GNTable.Rows(LineCounter)("GovernmentNotification") = Annex
                GNTable.Rows(LineCounter)("Country") = PreviousCountry ' CL-1
                Notification = "US" & Trim(PreviousCountry) & "-1-" & ProcessPeriod.ToString() & NotificationIndex.ToString()
                GNTable.Rows(LineCounter)("NotificationNumber") = Notification.PadRight(17 - Notification.Length(), "0"c)
                GNTable.Rows(LineCounter)("LicenseNumber") = ""
                ' USReference joins shipper RIS, receiver RIS, transfer number, correction number
                ' and action code with single spaces.
                GNTable.Rows(LineCounter)("USReference") = ShipperRIS & " " & ReceiverRIS & " " & TransferNumber & " " & CorrectionNumber & " " & ActionCode
                GNTable.Rows(LineCounter)("ActivityDate") = ActivityDate
                GNTable.Rows(LineCounter)("GovtBatchNumber") = BatchNumber
                GNTable.Rows(LineCounter)("MaterialCategory") = MaterialCategory
                GNTable.Rows(LineCounter)("Mass") = Mass
                GNTable.Rows(LineCounter)("ChemicalForm") = ChemicalForm
                GNTable.Rows(LineCounter)("ThirdfPartyObligations") = ThirdParty
                GNTable.Rows(LineCounter)("CPROC_DATE") = ProcessPeriod
                GNTable.Rows(LineCounter)("ShipperRIS") = ShipperRIS
                GNTable.Rows(LineCounter)("ReceiverRIS") = ReceiverRIS
                GNTable.Rows(LineCounter)("TransferNumber") = TransferNumber
                GNTable.Rows(LineCounter)("CorrectionNumber") = CorrectionNumber
                GNTable.Rows(LineCounter)("ActionCode") = ActionCode
                GNTable.Rows(LineCounter)("GeneratedFlag") = GeneratedData
                GNTable.Rows(LineCounter)("ProcessDate") = ProcessPeriod

            End If

            ' Clears the accumulators whether or not a row was added.
            ResetGovernmentValues()
        Catch ex As CyviLio.CyviLio.Obj
            ' An CyviLio.Obj from deeper calls gets this method added to its routing and is
            ' rethrown. Throw ex restarts the stack trace here, and the routing records the path
            ' instead.
            ex.AddRouting(Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As Exception

            ' Any other exception is wrapped in a new CyviLio.Obj carrying the assembly, class and
            ' method names and a message. Only ex.Message is passed on, not the exception object.
            Throw New CyviLio.CyviLio.Obj(Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "RunNotificationType1 Error: ", ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Builds one GNII notification row for the current isotope line of a receiver-side transfer.
    ''' It rechecks the GNII entry test; unless that test passes, nothing is added and the
    ''' accumulators are simply reset. Otherwise it follows the GNI steps: line weights into Mass,
    ''' then category, batch and chemical form, then the obligation walk for ThirdParty, then a row
    ''' numbered "US&lt;country&gt;-2-&lt;period&gt;&lt;index&gt;".
    ''' </summary>
    Private Sub RunNotificationType2(ByRef GNTable As DataTable, ByVal Counter As Integer)
        Try

            ' Starts skipped, the reverse of GNI; the entry test below is the only place that
            ' clears it.
            Skip = True
            Dim LineCounter As Integer
            Dim NotificationIndex As Integer
            Annex = "GNII"


            ' The receiver short name's CL1 value is the default country; on Counter 0 it is
            ' replaced by CountryOfObligation.
            PreviousCountry = GetStaticDataValue("OBLGD COUNTRY RIS", ReceiverRISShortName, "CL1")
            NotificationIndex = 1
            LineCounter = Counter


            ' This is the same test FindNotificationType used to choose GNII, so with the same
            ' data it passes here too.
            If "A,C".IndexOf(ActionCode.PadRight(1)) <> -1 AndAlso GetStaticDataValue("OBLGD COUNTRY RIS", ReceiverRISShortName, "CL1").Length <> 0 AndAlso String.Equals(GeneratedData, "") AndAlso GetStaticDataValue("OBLG MATERIAL TYPE", GenericMaterialType).Length > 0 AndAlso CountryTable.Select("RIS = '" & ReceiverRIS & "' And ObligationCode = OriginalCode").Length > 0 Then
                ' Match Found Run Logic
                Skip = False
                If LineCounter = 0 Then
                    PreviousMaterialType = GenericMaterialType
                    PreviousCountry = CountryOfObligation
                End If
                If PreviousMaterialType = GenericMaterialType Then
                    ElementName = GetMaterialTypeStringValue(GenericMaterialType, "ElementName")
                    ElementWt += Convert.ToDouble(ElementWeight)
                    IsotopeName = GetMaterialTypeStringValue(GenericMaterialType, "IsotopeName")
                    IsotopeWt += Convert.ToDouble(IsotopeWeight)
                Else
                    ' Unlike GNI, the flush on a type change does not check for zero sums first.
                    If Mass.Length() > 0 Then
                        Mass = Mass & ", "
                    End If
                    Mass = Mass + ElementName.TrimEnd() & " " & ElementWt.ToString() & Unit
                    If StrIndexOf(GenericMaterialType, "20,70") <> -1 Then
                        Mass = Mass + " (" & IsotopeName.TrimEnd() & " " & IsotopeWt.ToString() & Unit & ")"
                    End If
                    ElementWt = Convert.ToDouble(ElementWeight)
                    IsotopeWt = Convert.ToDouble(IsotopeWeight)

                    IsotopeName = IsotopeName
                    ElementName = ElementName

                    PreviousMaterialType = GenericMaterialType

                End If
                If MaterialCategory.Length = 0 _
                   OrElse MaterialCategory.ToString().IndexOf(GetMaterialTypeStringValue(GenericMaterialType, "Name") & "-") = -1 Then
                    If MaterialCategory.Length > 0 Then
                        MaterialCategory.Append(", ")
                    End If
                    MaterialCategory.Append(GetMaterialTypeStringValue(GenericMaterialType, "Name"))
                End If

                ' Builds a comma-separated batch list, adding BatchNumber unless "BatchNumber-"
                ' already occurs in it.
                If GvtBatchNumber.IndexOf(BatchNumber & "-") = -1 Then
                    If GvtBatchNumber.Length > 0 Then
                        GvtBatchNumber = GvtBatchNumber & ", "
                    End If
                    GvtBatchNumber = GvtBatchNumber & BatchNumber
                End If
                ' CompCode.PadRight(1) makes the search text at least one character long before
                ' the "-".
                If (ChemicalForm.Length = 0 OrElse ChemicalForm.ToString().IndexOf(CompCode.PadRight(1) & "-") = -1) AndAlso CompCode.Length > 0 Then
                    If ChemicalForm.Length > 0 Then
                        ChemicalForm.Append(", ")
                    End If
                    ChemicalForm.Append(CompCode & "-" & GetCompCodeValue("Description", CompCode))
                End If

            End If
            ' Writes the open sums into Mass using the stored ElementName; the weight is turned
            ' into text by the & operator.
            If Skip = False Then
                If (ElementWt <> 0 OrElse IsotopeWt <> 0) Then
                    If Mass.Length() > 0 Then
                        Mass = Mass & ", "
                    End If
                    Mass = Mass & ElementName & " " & ElementWt & Unit
                    If StrIndexOf(GenericMaterialType, "20,70") <> -1 Then
                        Mass = Mass + " (" & IsotopeName & " " & IsotopeWt.ToString() & Unit & ")"
                    End If
                End If
            End If
            ElementWt = 0
            IsotopeWt = 0
            LineCounter = 0


            Dim oblMatlRows() As DataRow
            Dim oblElemRows() As DataRow
            Dim oblIsoRows() As DataRow

            If trData.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select("VersionID = " & VersionID.ToString(), "VersionID, LineNumber").Length > 0 Then

                oblMatlRows = trData.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select("VersionID = " & VersionID.ToString(), "VersionID, LineNumber")
                For Each oblMatlRow In oblMatlRows
                    SetOblMatlValues()

                    oblElemRows = trData.Tables("TRANSACTIONOBLIGATIONELEMENT").Select("ObligationID = " & ObligationID.ToString(), "ObligationID, ElementID")
                    For Each oblElemRow In oblElemRows
                        SetOblElemValues()

                        oblIsoRows = trData.Tables("TRANSACTIONOBLIGATIONISOTOPE").Select("ElementID = " & ElementID.ToString(), "ElementID, IsotopeID")
                        For Each oblIsoRow In oblIsoRows

                            SetOblIsoValues()
                            ' LineCounter is never advanced in this loop, so every obligation line
                            ' takes the first-line branch and resets PreviousMaterialType to its
                            ' own type. Apart from "WR" lines, only a CountryOfObligation that
                            ' differs from PreviousCountry sends a line to the third-party branch.
                            If Skip = False Then
                                If LineCounter = 0 Then
                                    PreviousMaterialType = GenericMaterialType
                                    If String.IsNullOrEmpty(PreviousCountry) Then
                                        PreviousCountry = CountryOfObligation
                                    End If
                                End If
                                If CountryOfObligation = "WR" Then

                                ElseIf PreviousMaterialType = GenericMaterialType AndAlso PreviousCountry = CountryOfObligation Then
                                    ElementName = GetMaterialTypeStringValue(GenericMaterialType, "ElementName")
                                    IsotopeName = GetMaterialTypeStringValue(GenericMaterialType, "IsotopeName")
                                    ElementWt = ElementWt + Convert.ToDouble(OblElementWeight)
                                    IsotopeWt = IsotopeWt + Convert.ToDouble(OblIsotopeWeight)
                                Else
                                    ' Third Party Obligations
                                    If ThirdParty.Length > 0 Then
                                        ThirdParty.Append(", ")
                                    End If
                                    PreviousMaterialType = GenericMaterialType
                                    Country = GetStaticDataValue("OBLGD COUNTRY RIS", ShipperRISShortName, "Description")
                                    If Country.TrimEnd().Length() = 0 Then
                                        Country = "UNKNOWN"
                                    End If
                                    ThirdParty.Append("-" & GenericMaterialType & "-" & GetMaterialTypeStringValue(GenericMaterialType, "NAME") & " ")
                                    ThirdParty.Append(ElementWt.ToString() & Unit & " ")
                                    If StrIndexOf(GenericMaterialType, "20,70") <> -1 Then
                                        ThirdParty.Append("(" & IsotopeName & " " & IsotopeWt.ToString() & Unit & ")")
                                    End If
                                    ElementWt = 0
                                    IsotopeWt = 0
                                End If
                            End If
                        Next
                    Next
                Next
                ' Leftover sums become a final ThirdParty entry, separated here by ", " rather
                ' than the "," used in GNI.
                If Skip = False Then
                    If (ElementWt <> 0 OrElse IsotopeWt <> 0) Then
                        If ThirdParty.Length > 0 Then
                            ThirdParty.Append(", ")
                        End If
                        ThirdParty.Append(Country & "-" & GenericMaterialType & "-" & GetMaterialTypeStringValue(GenericMaterialType, "Name"))
                        ThirdParty.Append(ElementWt.ToString() & Unit & " ")
                        If StrIndexOf(GenericMaterialType, "20,70") <> -1 Then
                            ThirdParty.Append("(" & IsotopeName & " " & IsotopeWt.ToString() & Unit & ")")
                        End If
                    End If
                End If

            End If
            If StaticDataTable.Select("FieldName = 'OBLGD COUNTRY RIS' and CL2 = '" & PreviousCountry & "'").Length > 0 Then
                Country = GetStringValue(StaticDataTable.Select("FieldName = 'OBLGD COUNTRY RIS' and CL2 = '" & PreviousCountry & "'")(0), "DESCRIPTION")
            Else
                Country = "UNKNOWN"
            End If

            ' Numbered as in GNI, but with "-2-" and counted among GNII rows only.
            If Skip = False Then
                NotificationIndex = GNTable.Select("GovernmentNotification = '" & Annex & "' And Country = '" & PreviousCountry & "' And NotificationNumber like 'US" & PreviousCountry & "-2-" & ProcessPeriod.ToString() & "%'").Length - 1
                GNTable.Rows.Add()
                NotificationIndex = NotificationIndex + 1
                LineCounter = GNTable.Rows.Count - 1
                GNTable.Rows(LineCounter)("GovernmentNotification") = Annex
                GNTable.Rows(LineCounter)("Country") = PreviousCountry
                Notification = "US" & Trim(PreviousCountry) & "-2-" & ProcessPeriod.ToString() & NotificationIndex.ToString()
                GNTable.Rows(LineCounter)("NotificationNumber") = Notification.PadRight(17 - Notification.Length(), "0"c)
                GNTable.Rows(LineCounter)("LicenseNumber") = ""
                GNTable.Rows(LineCounter)("USReference") = ShipperRIS & " " & ReceiverRIS & " " & TransferNumber & " " & CorrectionNumber & " " & ActionCode
                GNTable.Rows(LineCounter)("ActivityDate") = ActivityDate
                GNTable.Rows(LineCounter)("GovtBatchNumber") = BatchNumber
                GNTable.Rows(LineCounter)("MaterialCategory") = MaterialCategory
                GNTable.Rows(LineCounter)("Mass") = Mass
                GNTable.Rows(LineCounter)("ChemicalForm") = ChemicalForm
                GNTable.Rows(LineCounter)("ThirdfPartyObligations") = ThirdParty
                GNTable.Rows(LineCounter)("CPROC_DATE") = ProcessPeriod

                GNTable.Rows(LineCounter)("ShipperRIS") = ShipperRIS
                GNTable.Rows(LineCounter)("ReceiverRIS") = ReceiverRIS
                GNTable.Rows(LineCounter)("TransferNumber") = TransferNumber
                GNTable.Rows(LineCounter)("CorrectionNumber") = CorrectionNumber
                GNTable.Rows(LineCounter)("ActionCode") = ActionCode

                GNTable.Rows(LineCounter)("GeneratedFlag") = GeneratedData
                GNTable.Rows(LineCounter)("ProcessDate") = ProcessPeriod

            End If

            ResetGovernmentValues()
        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As Exception

            Throw New CyviLio.CyviLio.Obj(Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "RunNotificationType2 Error: ", ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Builds one GNIII notification row for the current isotope line, following the GNI steps: B/E
    ''' suppression for J, N, T and U actions, line sums into Mass, and the obligation walk into
    ''' ThirdParty. The annex is "GNIII" and numbers take the form
    ''' "US&lt;country&gt;-3-&lt;period&gt;&lt;index&gt;". FindNotificationType calls it when the
    ''' shipper RIS starts with R and its obligation code differs from that of the obligation
    ''' country.
    ''' </summary>
    Private Sub RunNotificationType3(ByRef GNTable As DataTable, ByVal counter As Integer)

        Try


            Dim LineCounter As Integer
            Dim NotificationIndex As Integer

            Annex = "GNIII"

            PreviousCountry = GetStaticDataValue("OBLGD COUNTRY RIS", ShipperRISShortName, "CL1")
            ' Starts unskipped; only the B/E check below can suppress the row.
            Skip = False
            NotificationIndex = 1
            LineCounter = counter
            If PreviousCountry = Nothing AndAlso PreviousCountry <> GetStaticDataValue("OBLGD COUNTRY RIS", ShipperRISShortName) Then
                NotificationIndex = 1
            End If
            ' Same suppression as GNI: any other version of the series with action B or E stops a
            ' J, N, T or U transfer.
            If "JNTU".IndexOf(ActionCode.PadRight(1)) <> -1 Then

                Dim OtherHeaders() As DataRow
                OtherHeaders = trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString() & " And VersionID <> " & VersionID.ToString() & " And ActionCode in ('B','E')", "SeriesID, VersionID")

                For Each OtherHeaderRow In OtherHeaders
                    Skip = True
                Next
            End If


            If Skip = False Then
                If LineCounter = 0 Then
                    PreviousMaterialType = GenericMaterialType
                End If

                If PreviousMaterialType = GenericMaterialType Then
                    ElementName = GetMaterialTypeStringValue(GenericMaterialType, "ElementName")
                    ElementWt = ElementWt + Convert.ToDouble(ElementWeight)
                    IsotopeName = GetMaterialTypeStringValue(GenericMaterialType, "IsotopeName")
                    IsotopeWt = IsotopeWt + Convert.ToDouble(IsotopeWeight)

                Else
                    If (ElementWt <> 0 OrElse IsotopeWt <> 0) Then
                        If Mass.Length() > 0 Then
                            Mass = Mass & ", "
                        End If
                        Mass = Mass & ElementName.TrimEnd() & " " & ElementWt.ToString() & Unit
                        If StrIndexOf(GenericMaterialType, "20,70") <> -1 Then
                            Mass = Mass & " (" & IsotopeName.TrimEnd() & " " & IsotopeWt.ToString() & Unit & ")"
                        End If
                    End If

                    ElementName = GetMaterialTypeStringValue(GenericMaterialType, "ElementName")
                    ElementWt = Convert.ToDouble(ElementWeight)
                    IsotopeName = GetMaterialTypeStringValue(GenericMaterialType, "IsotopeName")
                    IsotopeWt = Convert.ToDouble(IsotopeWeight)

                    PreviousMaterialType = GenericMaterialType
                End If
                If MaterialCategory.Length = 0 _
                   OrElse Trim(MaterialCategory.ToString()).IndexOf(GetMaterialTypeStringValue(GenericMaterialType, "Name") & "-") <> -1 Then
                    If MaterialCategory.Length > 0 Then
                        MaterialCategory.Append(", ")
                    End If
                    MaterialCategory.Append(GetMaterialTypeStringValue(GenericMaterialType, "NAME"))
                End If

                If GvtBatchNumber.IndexOf(BatchNumber & "-") <> -1 Then
                    If GvtBatchNumber.Length > 0 Then
                        BatchNumber &= ", "
                    End If
                    GvtBatchNumber = BatchNumber.TrimEnd()
                End If
                If (ChemicalForm.Length = 0 OrElse Trim(ChemicalForm.ToString).IndexOf(CompCode & "-") = -1) AndAlso _
                    CompCode.Length > 0 Then
                    If ChemicalForm.Length > 0 Then
                        ChemicalForm.Append(", ")
                    End If
                    ChemicalForm.Append(CompCode.TrimEnd() & "-" & GetCompCodeValue("Description", CompCode))
                End If
            End If
            If Skip = False Then
                If (ElementWt <> 0 OrElse IsotopeWt <> 0) Then
                    If Mass.Length() > 0 Then
                        Mass = Mass & ", "
                    End If
                    Mass = Mass & GetMaterialTypeStringValue(GenericMaterialType, "ElementName") & " " & ElementWt.ToString() & Unit
                    ' Here the isotope part depends on searching "20,70" for PreviousMaterialType,
                    ' which after the line step always equals the current type.
                    If "20,70".IndexOf(PreviousMaterialType) <> -1 Then
                        Mass = Mass & " (" & GetMaterialTypeStringValue(GenericMaterialType, "IsotopeName") & " " & IsotopeWt.ToString() & Unit & ")"
                    End If
                End If
            End If
            ' The sums are zeroed before the obligation pass, and LineCounter restarts for
            ' obligation lines.
            ElementWt = 0
            IsotopeWt = 0
            LineCounter = 0 ' Set Count to 0 for the material line items in the Obligation Tables

            Dim oblMatlRows() As DataRow
            Dim oblElemRows() As DataRow
            Dim oblIsoRows() As DataRow

            If trData.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select("VersionID = " & VersionID.ToString(), "VersionID, LineNumber").Length > 0 Then

                oblMatlRows = trData.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select("VersionID = " & VersionID.ToString(), "VersionID, LineNumber")
                For Each oblMatlRow In oblMatlRows
                    SetOblMatlValues()

                    oblElemRows = trData.Tables("TRANSACTIONOBLIGATIONELEMENT").Select("ObligationID = " & ObligationID.ToString(), "ObligationID, ElementID")
                    For Each oblElemRow In oblElemRows
                        SetOblElemValues()

                        oblIsoRows = trData.Tables("TRANSACTIONOBLIGATIONISOTOPE").Select("ElementID = " & ElementID.ToString(), "ElementID, IsotopeID")
                        For Each oblIsoRow In oblIsoRows
                            SetOblIsoValues()
                            If PreviousCountry = Nothing AndAlso PreviousCountry <> GetStaticDataValue("OBLGD COUNTRY RIS", ShipperRISShortName) Then
                                NotificationIndex = 1
                            End If
                            If Skip = False Then
                                If LineCounter = 0 Then
                                    PreviousMaterialType = GenericMaterialType
                                    If String.IsNullOrEmpty(PreviousCountry) Then
                                        PreviousCountry = CountryOfObligation
                                    End If
                                End If
                                ' "WR" lines add nothing but are still counted below.
                                If CountryOfObligation = "WR" Then
                                ElseIf PreviousMaterialType = GenericMaterialType AndAlso PreviousCountry = CountryOfObligation Then
                                    '	Mass
                                    ElementName = GetMaterialTypeStringValue(GenericMaterialType, "ElementName")
                                    ElementWt = ElementWt + Convert.ToDouble(OblElementWeight)
                                    IsotopeName = GetMaterialTypeStringValue(GenericMaterialType, "IsotopeName")
                                    IsotopeWt = IsotopeWt + Convert.ToDouble(OblIsotopeWeight)

                                Else
                                    ' Third Party Obligations
                                    If ThirdParty.Length > 0 Then
                                        ThirdParty.Append(", ")
                                    End If
                                    ' Third-party entries here do not set Country; it is set once
                                    ' after the loop.
                                    PreviousMaterialType = GenericMaterialType
                                    ThirdParty.Append("-" & GenericMaterialType & "-" & GetMaterialTypeStringValue(GenericMaterialType, "Name") & " ")
                                    ThirdParty.Append(ElementWt.ToString() & Unit & " ")

                                    If StrIndexOf(GenericMaterialType, "20,70") <> -1 Then
                                        ThirdParty.Append("(" & IsotopeName & " " & IsotopeWt.ToString() & Unit & ")")
                                    End If

                                    ElementWt = 0
                                    IsotopeWt = 0

                                End If
                                LineCounter += 1 ' Increment the count for every material line within the obligation table.
                            End If
                        Next
                    Next
                Next
                ' Country for the closing entry is the shipper short name's description, or
                ' "UNKNOWN" when blank, whether or not any third-party entry was made.
                Country = GetStaticDataValue("OBLGD COUNTRY RIS", ShipperRISShortName, "Description")
                If Country.TrimEnd().Length() = 0 Then
                    Country = "UNKNOWN"
                End If
                If Skip = False Then
                    If (ElementWt <> 0 OrElse IsotopeWt <> 0) Then
                        If ThirdParty.Length > 0 Then
                            ThirdParty.Append(",")
                        End If
                        ThirdParty.Append(Country & "-" & GenericMaterialType & "-" & GetMaterialTypeStringValue(GenericMaterialType, "Name"))
                        ThirdParty.Append(ElementWt.ToString() & Unit & " ")
                        If StrIndexOf(GenericMaterialType, "20,70") <> -1 Then
                            ThirdParty.Append("(" & IsotopeName & " " & IsotopeWt.ToString() & Unit & ") ")
                        End If
                    End If
                End If
            End If


            If StaticDataTable.Select("FieldName = 'OBLGD COUNTRY RIS' and CL2 = '" & PreviousCountry & "'").Length > 0 Then
                Country = GetStringValue(StaticDataTable.Select("FieldName = 'OBLGD COUNTRY RIS' and CL2 = '" & PreviousCountry & "'")(0), "DESCRIPTION")
            Else
                Country = "UNKNOWN"
            End If

            ' Numbered as in GNI, but with "-3-" and counted among GNIII rows only.
            If Skip = False Then
                NotificationIndex = GNTable.Select("GovernmentNotification = '" & Annex & "' And Country = '" & PreviousCountry & "' And NotificationNumber like 'US" & PreviousCountry & "-3-" & ProcessPeriod.ToString() & "%'").Length - 1
                GNTable.Rows.Add()
                NotificationIndex = NotificationIndex + 1
                LineCounter = GNTable.Rows.Count - 1
                GNTable.Rows(LineCounter)("GovernmentNotification") = Annex
                GNTable.Rows(LineCounter)("Country") = PreviousCountry ' CL-1
                Notification = "US" & Trim(PreviousCountry) & "-3-" & ProcessPeriod.ToString() & NotificationIndex.ToString()
                GNTable.Rows(LineCounter)("NotificationNumber") = Notification.PadRight(17 - Notification.Length(), "0"c)
                GNTable.Rows(LineCounter)("LicenseNumber") = ""
                GNTable.Rows(LineCounter)("USReference") = ShipperRIS & " " & ReceiverRIS & " " & TransferNumber & " " & CorrectionNumber & " " & ActionCode
                GNTable.Rows(LineCounter)("ActivityDate") = ActivityDate
                GNTable.Rows(LineCounter)("GovtBatchNumber") = BatchNumber
                GNTable.Rows(LineCounter)("MaterialCategory") = MaterialCategory
                GNTable.Rows(LineCounter)("Mass") = Mass
                GNTable.Rows(LineCounter)("ChemicalForm") = ChemicalForm
                GNTable.Rows(LineCounter)("ThirdfPartyObligations") = ThirdParty
                GNTable.Rows(LineCounter)("CPROC_DATE") = ProcessPeriod
                GNTable.Rows(LineCounter)("ShipperRIS") = ShipperRIS
                GNTable.Rows(LineCounter)("ReceiverRIS") = ReceiverRIS
                GNTable.Rows(LineCounter)("TransferNumber") = TransferNumber
                GNTable.Rows(LineCounter)("CorrectionNumber") = CorrectionNumber
                GNTable.Rows(LineCounter)("ActionCode") = ActionCode
                GNTable.Rows(LineCounter)("GeneratedFlag") = GeneratedData
                GNTable.Rows(LineCounter)("ProcessDate") = ProcessPeriod
            End If
            ResetGovernmentValues()
        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As Exception

            Throw New CyviLio.CyviLio.Obj(Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "RunNotificationType3 Error: ", ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Builds one GNIV notification row for the current isotope line of a receiver-side transfer
    ''' whose receiver RIS and obligation country have different obligation codes. It has no
    ''' suppression or entry test: Skip ends up False, so the normal path always adds a row numbered
    ''' "US&lt;country&gt;-4-&lt;period&gt;&lt;index&gt;". Its steps mirror GNII, except that
    ''' third-party entries are labelled with the receiver short name's description.
    ''' </summary>
    Private Sub RunNotificationType4(ByRef GNTable As DataTable, ByVal counter As Integer)
        Try

            Dim LineCounter As Integer
            Dim NotificationIndex As Integer
            ' The False assigned a few lines below replaces this value before anything reads it.
            Skip = True ' Initially set the line to be skipped
            Annex = "GNIV"

            PreviousCountry = GetStaticDataValue("OBLGD COUNTRY RIS", ReceiverRISShortName, "CL1")
            NotificationIndex = 1
            LineCounter = counter
            Skip = False
            ' Line weights are handled as in GNII, with no Skip check around this step.
            If LineCounter = 0 Then
                PreviousMaterialType = GenericMaterialType
            End If

            If PreviousMaterialType = GenericMaterialType Then
                ElementName = GetMaterialTypeStringValue(GenericMaterialType, "ElementName")
                ElementWt = ElementWt + Convert.ToDouble(ElementWeight)
                IsotopeName = GetMaterialTypeStringValue(GenericMaterialType, "IsotopeName")
                IsotopeWt = IsotopeWt + Convert.ToDouble(IsotopeWeight)
            Else
                ' As in GNII, the flush on a type change does not check for zero sums.
                If Mass.Length() > 0 Then
                    Mass = Mass & ", "
                End If
                Mass = Mass + ElementName.TrimEnd() & " " & ElementWt.ToString() & Unit
                If StrIndexOf(GenericMaterialType, "20,70") <> -1 Then
                    Mass = Mass + " (" & IsotopeName.TrimEnd() & " " & IsotopeWt.ToString() & Unit & ")"
                End If
                ElementWt = Convert.ToDouble(ElementWeight)
                IsotopeWt = Convert.ToDouble(IsotopeWeight)

                IsotopeName = IsotopeName
                ElementName = ElementName

                PreviousMaterialType = GenericMaterialType

            End If
            If MaterialCategory.Length = 0 _
               OrElse MaterialCategory.ToString().IndexOf(GetMaterialTypeStringValue(GenericMaterialType, "Name") & "-") = -1 Then
                If MaterialCategory.Length > 0 Then
                    MaterialCategory.Append(", ")
                End If
                MaterialCategory.Append(GetMaterialTypeStringValue(GenericMaterialType, "Name"))
            End If

            If GvtBatchNumber.IndexOf(BatchNumber & "-") = -1 Then
                If GvtBatchNumber.Length > 0 Then
                    GvtBatchNumber = GvtBatchNumber & ", "
                End If
                GvtBatchNumber = GvtBatchNumber & BatchNumber
            End If
            If (ChemicalForm.Length = 0 OrElse ChemicalForm.ToString().IndexOf(CompCode.PadRight(1) & "-") = -1) AndAlso CompCode.Length > 0 Then
                If ChemicalForm.Length > 0 Then
                    ChemicalForm.Append(", ")
                End If
                ChemicalForm.Append(CompCode & "-" & GetCompCodeValue("Description", CompCode))
            End If

            If Skip = False Then
                If (ElementWt <> 0 OrElse IsotopeWt <> 0) Then
                    If Mass.Length() > 0 Then
                        Mass = Mass & ", "
                    End If
                    Mass = Mass & ElementName & " " & ElementWt & Unit
                    If StrIndexOf(GenericMaterialType, "20,70") <> -1 Then
                        Mass = Mass & " (" & IsotopeName & " " & IsotopeWt.ToString() & Unit & ")"
                    End If
                End If
            End If
            ElementWt = 0
            IsotopeWt = 0
            LineCounter = 0
            Dim oblMatlRows() As DataRow
            Dim oblElemRows() As DataRow
            Dim oblIsoRows() As DataRow

            If trData.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select("VersionID = " & VersionID.ToString(), "VersionID, LineNumber").Length > 0 Then

                oblMatlRows = trData.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select("VersionID = " & VersionID.ToString(), "VersionID, LineNumber")
                For Each oblMatlRow In oblMatlRows
                    SetOblMatlValues()

                    oblElemRows = trData.Tables("TRANSACTIONOBLIGATIONELEMENT").Select("ObligationID = " & ObligationID.ToString(), "ObligationID, ElementID")
                    For Each oblElemRow In oblElemRows
                        SetOblElemValues()

                        oblIsoRows = trData.Tables("TRANSACTIONOBLIGATIONISOTOPE").Select("ElementID = " & ElementID.ToString(), "ElementID, IsotopeID")
                        For Each oblIsoRow In oblIsoRows

                            SetOblIsoValues()
                            ' As in GNII, LineCounter stays 0 here, so each line resets the
                            ' running type and only a country change starts a third-party entry.
                            If Skip = False Then
                                If LineCounter = 0 Then
                                    PreviousMaterialType = GenericMaterialType
                                    If String.IsNullOrEmpty(PreviousCountry) Then
                                        PreviousCountry = CountryOfObligation
                                    End If
                                End If
                                If CountryOfObligation = "WR" Then

                                ElseIf PreviousMaterialType = GenericMaterialType AndAlso PreviousCountry = CountryOfObligation Then
                                    ElementName = GetMaterialTypeStringValue(GenericMaterialType, "ElementName")
                                    IsotopeName = GetMaterialTypeStringValue(GenericMaterialType, "IsotopeName")
                                    ElementWt = ElementWt + Convert.ToDouble(OblElementWeight)
                                    IsotopeWt = IsotopeWt + Convert.ToDouble(OblIsotopeWeight)
                                Else
                                    ' Third Party Obligations
                                    If ThirdParty.Length > 0 Then
                                        ThirdParty.Append(", ")
                                    End If
                                    PreviousMaterialType = GenericMaterialType
                                    ' Third-party entries here take the receiver short name's
                                    ' description, or "UNKNOWN" when blank.
                                    Country = GetStaticDataValue("OBLGD COUNTRY RIS", ReceiverRISShortName, "Description")
                                    If Country.TrimEnd().Length() = 0 Then
                                        Country = "UNKNOWN"
                                    End If
                                    ThirdParty.Append("-" & GenericMaterialType & "-" & GetMaterialTypeStringValue(GenericMaterialType, "NAME") & " ")
                                    ThirdParty.Append(ElementWt.ToString() & Unit & " ")

                                    If StrIndexOf(GenericMaterialType, "20,70") <> -1 Then
                                        ThirdParty.Append("(" & IsotopeName & " " & IsotopeWt.ToString() & Unit & ")")
                                    End If

                                    ElementWt = 0
                                    IsotopeWt = 0
                                End If
                            End If
                        Next
                    Next
                Next
                If Skip = False Then
                    If (ElementWt <> 0 OrElse IsotopeWt <> 0) Then
                        If ThirdParty.Length > 0 Then
                            ThirdParty.Append(", ")
                        End If
                        ThirdParty.Append(Country & "-" & GenericMaterialType & "-" & GetMaterialTypeStringValue(GenericMaterialType, "Name"))
                        ThirdParty.Append(ElementWt.ToString() & Unit & " ")
                        If StrIndexOf(GenericMaterialType, "20,70") <> -1 Then
                            ThirdParty.Append("(" & IsotopeName & " " & IsotopeWt.ToString() & Unit & ")")
                        End If
                    End If
                End If
            End If
            If StaticDataTable.Select("FieldName = 'OBLGD COUNTRY RIS' and CL2 = '" & PreviousCountry & "'").Length > 0 Then
                Country = GetStringValue(StaticDataTable.Select("FieldName = 'OBLGD COUNTRY RIS' and CL2 = '" & PreviousCountry & "'")(0), "DESCRIPTION")
            Else
                Country = "UNKNOWN"
            End If

            ' Numbered as in GNI, but with "-4-" and counted among GNIV rows only.
            If Skip = False Then
                NotificationIndex = GNTable.Select("GovernmentNotification = '" & Annex & "' And Country = '" & PreviousCountry & "' And NotificationNumber like 'US" & PreviousCountry & "-4-" & ProcessPeriod.ToString() & "%'").Length - 1
                GNTable.Rows.Add()
                NotificationIndex = NotificationIndex + 1
                LineCounter = GNTable.Rows.Count - 1
                GNTable.Rows(LineCounter)("GovernmentNotification") = Annex
                GNTable.Rows(LineCounter)("Country") = PreviousCountry
                Notification = "US" & Trim(PreviousCountry) & "-4-" & ProcessPeriod.ToString() & NotificationIndex.ToString()
                GNTable.Rows(LineCounter)("NotificationNumber") = Notification.PadRight(17 - Notification.Length(), "0"c)
                GNTable.Rows(LineCounter)("LicenseNumber") = ""
                GNTable.Rows(LineCounter)("USReference") = ShipperRIS & " " & ReceiverRIS & " " & TransferNumber & " " & CorrectionNumber & " " & ActionCode
                GNTable.Rows(LineCounter)("ActivityDate") = ActivityDate
                GNTable.Rows(LineCounter)("GovtBatchNumber") = BatchNumber
                GNTable.Rows(LineCounter)("MaterialCategory") = MaterialCategory
                GNTable.Rows(LineCounter)("Mass") = Mass
                GNTable.Rows(LineCounter)("ChemicalForm") = ChemicalForm
                GNTable.Rows(LineCounter)("ThirdfPartyObligations") = ThirdParty
                GNTable.Rows(LineCounter)("CPROC_DATE") = ProcessPeriod
                GNTable.Rows(LineCounter)("ShipperRIS") = ShipperRIS
                GNTable.Rows(LineCounter)("ReceiverRIS") = ReceiverRIS
                GNTable.Rows(LineCounter)("TransferNumber") = TransferNumber
                GNTable.Rows(LineCounter)("CorrectionNumber") = CorrectionNumber
                GNTable.Rows(LineCounter)("ActionCode") = ActionCode
                GNTable.Rows(LineCounter)("GeneratedFlag") = GeneratedData
                GNTable.Rows(LineCounter)("ProcessDate") = ProcessPeriod
            End If
            ResetGovernmentValues()
        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As Exception

            Throw New CyviLio.CyviLio.Obj(Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "RunNotificationType4 Error: ", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds at most one GNV notification per version from its obligation rows alone. A first pass
    ''' tests each obligation isotope line: shipper RIS starting with R, blank GeneratedData, action
    ''' X or Y, and the obligation country present in CountryTable. Any passing line clears Skip;
    ''' lines whose type also matches its 'OBLG MATERIAL TYPE' IDCode and OblMaterialType are summed
    ''' into Mass and MaterialCategory. A second pass groups lines by type and country into
    ''' ThirdParty, and the row is numbered "US&lt;country&gt;-5-&lt;period&gt;&lt;index&gt;".
    ''' </summary>
    Private Sub RunNotificationType5(ByRef GNTable As DataTable)
        Try

            ' Stays True when no obligation line passes the test, so a version without qualifying
            ' lines adds nothing.
            Skip = True ' Initially set the line to be skipped
            Annex = "GNV"
            Dim NotificationCounter As Integer = 0 ' To Set the Notification Number Counter initialialize it to Zero
            Dim NotificationIndex As Integer = 0
            Dim LineCounter As Integer
            ' Number of obligation material lines for the version; it also decides whether the
            ' second pass starts from the type and country the first pass left current.
            Dim matlcount As Integer = trData.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select("VersionID = " & VersionID.ToString(), "VersionID, LineNumber").Length
            Dim oblMatlRows() As DataRow
            Dim oblElemRows() As DataRow
            Dim oblIsoRows() As DataRow

            oblMatlRows = trData.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select("VersionID = " & VersionID.ToString(), "VersionID, LineNumber")
            For Each oblMatlRow In oblMatlRows
                SetOblMatlValues()

                oblElemRows = trData.Tables("TRANSACTIONOBLIGATIONELEMENT").Select("ObligationID = " & ObligationID.ToString(), "ObligationID, ElementID")
                For Each oblElemRow In oblElemRows
                    SetOblElemValues()

                    oblIsoRows = trData.Tables("TRANSACTIONOBLIGATIONISOTOPE").Select("ElementID = " & ElementID.ToString(), "ElementID, IsotopeID")
                    For Each oblIsoRow In oblIsoRows

                        SetOblIsoValues()
                        ' The ShipperRIS.Substring(0, 1) call is made once per obligation isotope
                        ' line, so a version with no such lines never evaluates it.
                        If ShipperRIS.Substring(0, 1) = "R" AndAlso Trim(GeneratedData).Length = 0 AndAlso "XY".IndexOf(ActionCode.PadRight(1)) <> -1 AndAlso matlcount > 0 AndAlso CountryTable.Select("OriginalCode = '" & CountryOfObligation & "'").Length > 0 Then
                            Skip = False
                            ' LineCounter stays 0 for the whole pass, so each passing line sets
                            ' the running type and country to its own. The type-change branch
                            ' below is therefore not reached, and every summed line adds into one
                            ' pair of sums: lines with element weights 5 and 7 give ElementWt 12.
                            If LineCounter = 0 Then
                                PreviousMaterialType = GenericMaterialType
                                PreviousCountry = CountryOfObligation
                            End If

                            If GenericMaterialType = GetStaticDataValue("OBLG MATERIAL TYPE", GenericMaterialType, "IDCode") AndAlso GenericMaterialType = OblMaterialType _
                                AndAlso GetStaticDataValue("OBLGD COUNTRY RIS", ShipperRISShortName).Length > 0 Then
                                If PreviousMaterialType = GenericMaterialType Then
                                    ElementName = GetMaterialTypeStringValue(GenericMaterialType, "ElementName")
                                    IsotopeName = GetMaterialTypeStringValue(GenericMaterialType, "IsotopeName")
                                    ElementWt = ElementWt + Convert.ToDouble(OblElementWeight)
                                    IsotopeWt = IsotopeWt + Convert.ToDouble(OblIsotopeWeight)
                                Else
                                    If Mass.Length() > 0 Then
                                        Mass = Mass & ", "
                                    End If
                                    Mass = Mass + ElementName & " " & ElementWt.ToString() & Unit
                                    If StrIndexOf(GenericMaterialType, "20,70") <> -1 Then
                                        Mass = Mass + " (" & IsotopeName & " " & IsotopeWt & Unit & ")"
                                    End If
                                    ElementWt = Convert.ToDouble(OblElementWeight)
                                    IsotopeWt = Convert.ToDouble(OblIsotopeWeight)

                                    ElementName = GetMaterialTypeStringValue(GenericMaterialType, "ElementName")
                                    IsotopeName = GetMaterialTypeStringValue(GenericMaterialType, "IsotopeName")
                                    PreviousMaterialType = GenericMaterialType
                                End If
                                ' MaterialCategory gains the type's Name unless "Name-" already
                                ' appears in it.
                                If MaterialCategory.Length = 0 OrElse MaterialCategory.ToString().IndexOf(GetMaterialTypeStringValue(GenericMaterialType, "Name") & "-") = -1 Then
                                    If MaterialCategory.Length > 0 Then
                                        MaterialCategory.Append(", ")
                                    End If
                                    MaterialCategory.Append(GetMaterialTypeStringValue(GenericMaterialType, "Name"))
                                End If


                            End If
                        End If
                    Next
                Next
            Next

            ' Open sums become the Mass text; here the isotope part has no space before "(".
            If Skip = False Then
                If (ElementWt <> 0 OrElse IsotopeWt <> 0) Then
                    If Mass.Length() > 0 Then
                        Mass = Mass & ", "
                    End If
                    Mass = Mass & ElementName & " " & ElementWt.ToString() & Unit
                    If StrIndexOf(GenericMaterialType, "20,70") <> -1 Then
                        Mass = Mass & "(" & IsotopeName & " " & IsotopeWt.ToString() & Unit & ")"
                    End If
                End If
            End If

            ' The sums are zeroed so the second pass counts obligation weights afresh.
            ElementWt = 0
            IsotopeWt = 0


            ' The second pass starts from the GenericMaterialType and CountryOfObligation values
            ' that are current after the first pass.
            If matlcount > 0 Then
                PreviousMaterialType = GenericMaterialType
                PreviousCountry = CountryOfObligation
            End If
            oblMatlRows = trData.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select("VersionID = " & VersionID.ToString(), "VersionID, LineNumber")
            For Each oblMatlRow In oblMatlRows
                SetOblMatlValues()

                oblElemRows = trData.Tables("TRANSACTIONOBLIGATIONELEMENT").Select("ObligationID = " & ObligationID.ToString(), "ObligationID, ElementID")
                For Each oblElemRow In oblElemRows
                    SetOblElemValues()

                    oblIsoRows = trData.Tables("TRANSACTIONOBLIGATIONISOTOPE").Select("ElementID = " & ElementID.ToString(), "ElementID, IsotopeID")
                    For Each oblIsoRow In oblIsoRows
                        SetOblIsoValues()
                        ' Runs only when the first pass cleared Skip. "WR" lines are ignored,
                        ' matching lines add to the sums, and other lines close the group as a
                        ' ThirdParty entry and become the running type. PreviousCountry is never
                        ' updated in this pass.
                        If Skip = False Then
                            If CountryOfObligation = "WR" Then

                            ElseIf PreviousMaterialType = GenericMaterialType AndAlso PreviousCountry = CountryOfObligation Then
                                ElementName = GetMaterialTypeStringValue(GenericMaterialType, "ElementName")
                                IsotopeName = GetMaterialTypeStringValue(GenericMaterialType, "IsotopeName")
                                ElementWt = ElementWt + Convert.ToDouble(OblElementWeight)
                                IsotopeWt = IsotopeWt + Convert.ToDouble(OblIsotopeWeight)
                            Else
                                ' Third Party Obligations
                                If ThirdParty.Length > 0 Then
                                    ThirdParty.Append(", ")
                                End If
                                PreviousMaterialType = GenericMaterialType
                                ThirdParty.Append("-" & GenericMaterialType & "-" & GetMaterialTypeStringValue(GenericMaterialType, "NAME") & " ")
                                ThirdParty.Append(ElementWt.ToString() & Unit & " ")

                                If StrIndexOf(GenericMaterialType, "20,70") <> -1 Then
                                    ThirdParty.Append("(" & IsotopeName & " " & IsotopeWt.ToString() & Unit & ")")
                                End If

                                ElementWt = 0
                                IsotopeWt = 0

                            End If
                        End If
                    Next
                Next
            Next

            If StaticDataTable.Select("FieldName = 'OBLGD COUNTRY RIS' and CL2 = '" & PreviousCountry & "'").Length > 0 Then
                Country = GetStringValue(StaticDataTable.Select("FieldName = 'OBLGD COUNTRY RIS' and CL2 = '" & PreviousCountry & "'")(0), "DESCRIPTION")
            Else
                Country = "UNKNOWN"
            End If

            ' Leftover sums become the last ThirdParty entry, prefixed by the shipper short name's
            ' description, or "UNKNOWN" when that is empty. Here the emptiness check uses the
            ' length without trimming.
            If Skip = False Then
                If (ElementWt <> 0 OrElse IsotopeWt <> 0) Then
                    If ThirdParty.Length > 0 Then
                        ThirdParty.Append(", ")
                    End If
                    Country = GetStaticDataValue("OBLGD COUNTRY RIS", ShipperRISShortName, "Description")
                    If Country.Length() = 0 Then
                        Country = "UNKNOWN"
                    End If
                    ThirdParty.Append(Country & "-" & GenericMaterialType & "-" & GetMaterialTypeStringValue(GenericMaterialType, "NAME"))
                    ThirdParty.Append(" " & ElementWt.ToString() & Unit & " ")

                    If StrIndexOf(GenericMaterialType, "20,70") <> -1 Then
                        ThirdParty.Append("(" & IsotopeName & " " & IsotopeWt.ToString() & Unit & ")")
                    End If

                End If
            End If

            ' Numbered as in GNI, but with "-5-" and counted among GNV rows only.
            If Skip = False Then

                NotificationIndex = GNTable.Select("GovernmentNotification = '" & Annex & "' And Country = '" & PreviousCountry & "' And NotificationNumber like 'US" & PreviousCountry & "-5-" & ProcessPeriod.ToString() & "%'").Length - 1
                GNTable.Rows.Add()
                NotificationIndex = NotificationIndex + 1
                LineCounter = GNTable.Rows.Count - 1
                GNTable.Rows(LineCounter)("GovernmentNotification") = Annex
                GNTable.Rows(LineCounter)("Country") = PreviousCountry
                Notification = "US" & Trim(PreviousCountry) & "-5-" & ProcessPeriod.ToString() & NotificationIndex.ToString()
                GNTable.Rows(LineCounter)("NotificationNumber") = Notification.PadRight(17 - Notification.Length(), "0"c)
                GNTable.Rows(LineCounter)("LicenseNumber") = ""
                GNTable.Rows(LineCounter)("USReference") = ShipperRIS & " " & ReceiverRIS & " " & TransferNumber & " " & CorrectionNumber & " " & ActionCode
                GNTable.Rows(LineCounter)("ActivityDate") = ActivityDate
                GNTable.Rows(LineCounter)("GovtBatchNumber") = BatchNumber
                GNTable.Rows(LineCounter)("MaterialCategory") = MaterialCategory
                GNTable.Rows(LineCounter)("Mass") = Mass
                GNTable.Rows(LineCounter)("ChemicalForm") = ChemicalForm
                GNTable.Rows(LineCounter)("ThirdfPartyObligations") = ThirdParty
                GNTable.Rows(LineCounter)("CPROC_DATE") = ProcessPeriod
                GNTable.Rows(LineCounter)("ShipperRIS") = ShipperRIS
                GNTable.Rows(LineCounter)("ReceiverRIS") = ReceiverRIS
                GNTable.Rows(LineCounter)("TransferNumber") = TransferNumber
                GNTable.Rows(LineCounter)("CorrectionNumber") = CorrectionNumber
                GNTable.Rows(LineCounter)("ActionCode") = ActionCode
                GNTable.Rows(LineCounter)("GeneratedFlag") = GeneratedData
                GNTable.Rows(LineCounter)("ProcessDate") = ProcessPeriod
            End If

            ' Clears the accumulators whether or not a GNV row was added.
            ResetGovernmentValues()
        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As Exception

            Throw New CyviLio.CyviLio.Obj(Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "RunNotificationType5 Error: ", ex.Message)
        End Try
    End Sub

#End Region
End Class
