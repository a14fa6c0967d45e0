' Builds the SAMS 742 report for a material balance entry as XML. BuildXMLSams742Report writes an
' MBR header, which is filled only when this entry's generic material type equals the selected
' one. It then appends a Group1 summary built from the SAMS742 materials of the parent report date
' that have that type. Lookup data sets for report RIS names, addresses and INMTS licences are
' loaded through a lazily created business logic object and cached per Obj. The collection maps
' print and address columns, but Print, StreetAddress, City, StateCode and Zip on Obj keep their
' values in private fields.
Imports ObvoTix.Base
Imports NS_Base.NSBase
Imports NS_Utility.Utility
Imports NS_BusinessLogic.NSBusinessLogic
Imports LSBusinessLogic.BusinessLogic
Imports System.Xml.Serialization
Imports System.Xml
Imports BraroMex.MaterialBalance.Material

Namespace SAMSMaterialBalance742
    Public Class Collection
        Inherits MaterialBalance.Material.Collection

#Region " Public Functions "
        Default Public Shadows ReadOnly Property Item(ByVal Index As Integer) As Obj
            Get
                Return CType(MyBase.BaseItem(Index), Obj)
            End Get
        End Property
#End Region

#Region " Protected Functions "
        Protected Overrides Sub Add(ByVal row As DataRow)
            Add(New Obj(row))
        End Sub

        ''' <summary>
        ''' Runs the base AddNullEntry before adding a local null Obj.
        ''' </summary>
        Public Overrides Sub AddNullEntry()
            MyBase.AddNullEntry()
            Add(New Obj())
        End Sub

        ''' <summary>
        ''' GMaterialType is the only one of these columns that Obj reads from the row. The others
        ''' are mapped, but Obj's matching properties use private fields.
        ''' </summary>
        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With PropertyMappings
                .Add("Print", "Print")
                .Add("StreetAddress", "StreetAddress")
                .Add("City", "City")
                .Add("State", "State")
                .Add("Zip", "Zip")
                .Add("GMaterialType", "GMaterialType")
            End With
        End Sub
#End Region

    End Class


    Public Class Obj
        Inherits MaterialBalance.Material.Obj

        Dim mvarPrint As Boolean = False
        Dim mvarStreetAddress As String
        Dim mvarCity As String
        Dim mvarStateCode As String
        Dim mvarZip As String
        Private lnkBusinessLogic As NS_BusinessLogic.NSBusinessLogic

        Dim mvarReportRISDS As DataSet
        Dim mvarLinkRISAddressDS As DataSet
        Dim mvarAddressDS As DataSet
        Dim mvarINMTSMaterial As DataSet
        Dim mvarINMTSRIS As DataSet

        Dim mvarGMaterialType As String
        Dim mvarSAMSRISAddressDS As DataSet

        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        Public Sub New()
        End Sub

#Region "Public Properties"
        Public ReadOnly Property GMaterialType As String
            Get
                Return Convert.ToString(GetValue("GMaterialType"))
            End Get
        End Property

        Public Property Print() As Boolean
            Get
                Return mvarPrint
            End Get
            Set(ByVal Value As Boolean)
                mvarPrint = Value
            End Set
        End Property
        Public Property StreetAddress() As String
            Get
                Return mvarStreetAddress
            End Get
            Set(ByVal Value As String)
                mvarStreetAddress = Value
            End Set
        End Property
        Public Property City() As String
            Get
                Return mvarCity
            End Get
            Set(ByVal Value As String)
                mvarCity = Value
            End Set
        End Property
        Public Property StateCode() As String
            Get
                Return mvarStateCode
            End Get
            Set(ByVal Value As String)
                mvarStateCode = Value
            End Set
        End Property
        Public Property Zip() As String
            Get
                Return mvarZip
            End Get
            Set(ByVal Value As String)
                mvarZip = Value
            End Set
        End Property

        Public Overrides ReadOnly Property Editable() As Boolean
            Get

                Return True
            End Get
        End Property
#End Region

#Region "Properties for getting the datasets"
        ''' <summary>
        ''' Creates the business logic object on first use and reuses it for every data set this Obj
        ''' fetches.
        ''' </summary>
        Private ReadOnly Property bl() As NS_BusinessLogic.NSBusinessLogic
            Get
                If lnkBusinessLogic Is Nothing Then
                    lnkBusinessLogic = New NS_BusinessLogic.NSBusinessLogic
                End If
                Return lnkBusinessLogic
            End Get
        End Property

        ''' <summary>
        ''' Each of these loaders fetches its whole source with empty criteria on first use. It
        ''' fetches again whenever the cached set has no tables, so an empty result is refetched on
        ''' the next access.
        ''' </summary>
        Private ReadOnly Property ReportRISDataSet() As DataSet
            Get
                If (mvarReportRISDS Is Nothing OrElse mvarReportRISDS.Tables.Count = 0) Then
                    mvarReportRISDS = bl.GetData("ReportRIS", "", "")
                End If
                Return mvarReportRISDS
            End Get
        End Property

        Private ReadOnly Property LinkRISAddressDataSet() As DataSet
            Get
                If (mvarLinkRISAddressDS Is Nothing OrElse mvarLinkRISAddressDS.Tables.Count = 0) Then
                    mvarLinkRISAddressDS = bl.GetData("LinkRISAddress", "", "")
                End If
                Return mvarLinkRISAddressDS
            End Get
        End Property

        Private ReadOnly Property AddressDataSet() As DataSet
            Get
                If (mvarAddressDS Is Nothing OrElse mvarAddressDS.Tables.Count = 0) Then
                    mvarAddressDS = bl.GetData("Address", "", "")
                End If
                Return mvarAddressDS
            End Get
        End Property

        Private ReadOnly Property INMTSMaterial() As DataSet
            Get
                If (mvarINMTSMaterial Is Nothing OrElse mvarINMTSMaterial.Tables.Count = 0) Then
                    mvarINMTSMaterial = bl.GetData("INMTSMaterial", "", "")
                End If
                Return mvarINMTSMaterial
            End Get
        End Property

        Private ReadOnly Property INMTSRIS() As DataSet
            Get
                If (mvarINMTSRIS Is Nothing OrElse mvarINMTSRIS.Tables.Count = 0) Then
                    mvarINMTSRIS = bl.GetData("INMTSOriginationIntermediateRis", "", "")
                End If
                Return mvarINMTSRIS
            End Get
        End Property
#End Region

#Region " Private functions "
        ''' <summary>
        ''' Creates an attribute with no namespace and appends it to the node. Under
        ''' XmlAttributeCollection rules, appending a name already present replaces the earlier
        ''' attribute.
        ''' </summary>
        Private Sub AppendAttributeAndValue(ByVal xmlDoc As XmlDocument, ByRef nodeToEdit As XmlNode, ByVal attributeName As String, ByVal attributeValue As String)
            Dim MBattribute As XmlAttribute
            MBattribute = xmlDoc.CreateAttribute(attributeName, "")
            MBattribute.Value = attributeValue
            nodeToEdit.Attributes.Append(MBattribute)
        End Sub

        ''' <summary>
        ''' Builds Group1 for the selected material type. Group1 gets an SMT attribute only when
        ''' this entry's own generic type matches. It also gets one Group2 child for each SAMS742
        ''' material of the parent report date whose generic type matches. Each Group2 carries the
        ''' category, inventory change type, element and isotope weights and other RIS. With no
        ''' matching material, Group1 is returned without children.
        ''' </summary>
        Private Function BuildSummaryRowsNode(ByRef xmlDoc As XmlDocument, ByVal SelectedMaterialType As String) As XmlNode
            Dim Node, ChildNode As XmlNode
            Node = xmlDoc.CreateNode(XmlNodeType.Element, "Group1", "")
            If GenericMaterialType = SelectedMaterialType Then
                AppendAttributeAndValue(xmlDoc, Node, "SMT", GenericMaterialType)
            End If

            For Each MB As MaterialBalance.Material.Obj In MyParent.ParentMaterialBalanceReportDate.SAMS742Materials
                If (MB.GenericMaterialType = SelectedMaterialType) Then
                    ChildNode = xmlDoc.CreateNode(XmlNodeType.Element, "Group2", "")
                    With MB
                        AppendAttributeAndValue(xmlDoc, ChildNode, "TIC", .MaterialBalanceCategory)
                        AppendAttributeAndValue(xmlDoc, ChildNode, "TIC2", .InventoryChangeType)
                        AppendAttributeAndValue(xmlDoc, ChildNode, "Elewt", .ElementWeight.ToString)
                        AppendAttributeAndValue(xmlDoc, ChildNode, "Isowt", .IsotopeWeight.ToString)
                        AppendAttributeAndValue(xmlDoc, ChildNode, "OtherRIS", .OtherRIS)
                    End With
                    Node.AppendChild(ChildNode)
                End If

            Next
            Return Node

        End Function

        ''' <summary>
        ''' Uses the same lazy fetch and refetch-on-empty rule as the private loaders, but is
        ''' protected so derived classes can reach it.
        ''' </summary>
        Protected ReadOnly Property SAMSRISAddressDataSet() As DataSet
            Get
                If (mvarSAMSRISAddressDS Is Nothing OrElse mvarSAMSRISAddressDS.Tables.Count = 0) Then
                    mvarSAMSRISAddressDS = bl.GetData("SAMSRISAddress", "", "")
                End If
                Return mvarSAMSRISAddressDS
            End Get
        End Property

        ''' <summary>
        ''' Looks up the address row for a RIS and appends a StreetAddress attribute to the given
        ''' node. With no matching row, nothing is appended.
        ''' </summary>
        Protected Sub SAMSReportRISAddress(ByVal RIS As String, ByRef xmlDoc As XmlDocument, ByRef Node As XmlNode)
            Dim bFound As Boolean = False
            Dim strCity As String = ""
            Dim strState As String = ""
            Dim strZip As String = ""
            Dim strAddress As String = ""
            Dim aFoundRows As DataRow()
            ' An exact RIS match is tried first, then a match on the first three characters of the
            ' RIS. That fallback is tried only for a RIS of at least three characters.
            aFoundRows = SAMSRISAddressDataSet.Tables("SAMSRISAddress").Select("RIS = '" + RIS + "'")
            ' For a RIS of 'ABC12' with no exact row, rows with RIS 'ABC' are tried next. A RIS
            ' shorter than three characters keeps the empty first result.
            If aFoundRows.Length = 0 Then 'not found, look for the first 3 digits of the RIS
                If RIS.Length >= 3 Then aFoundRows = SAMSRISAddressDataSet.Tables("SAMSRISAddress").Select("RIS = '" + RIS.Substring(0, 3) + "'")
                If aFoundRows.Length = 0 Then
                    bFound = False
                Else
                    bFound = True
                End If
            Else
                bFound = True
            End If
            If bFound = True Then
                ' Uses the first of AddrLine4 and AddrLine3, in that order, whose last comma lies
                ' past its first character. If neither qualifies, AddrLine2 is used as it stands.
                ' Only the first found row counts. For example, an AddrLine4 of 'X, Y' is used,
                ' while a blank AddrLine4 and a comma-free AddrLine3 lead to AddrLine2.
                Dim iPos As Integer = 0
                strAddress = aFoundRows(0)("AddrLine4").ToString
                iPos = strAddress.LastIndexOf(",")
                If iPos > 0 Then
                Else
                    strAddress = aFoundRows(0)("AddrLine3").ToString
                    iPos = strAddress.LastIndexOf(",")
                    If iPos > 0 Then
                    Else
                        strAddress = aFoundRows(0)("AddrLine2").ToString
                        iPos = strAddress.LastIndexOf(",")
                        If iPos > 0 Then
                        End If
                    End If
                End If
                AppendAttributeAndValue(xmlDoc, Node, "StreetAddress", strAddress)
            End If
        End Sub

#End Region

        ''' <summary>
        ''' Returns a new document whose root is MBR. The header attributes and the License are
        ''' written only when this entry's generic type equals SelectedMaterialType. The Group1
        ''' summary is appended whenever the parent report date has any material balance materials,
        ''' so other entries still yield an MBR root with a summary but no header.
        ''' </summary>
        Public Function BuildXMLSams742Report(ByVal SelectedMaterialType As String) As XmlDocument
            Dim xmlDoc As New XmlDocument
            Dim Node, ChildNode As XmlNode
            Dim strCity As String = ""
            Dim strState As String = ""
            Dim aFoundRows As DataRow()
            Dim License As String = ""
            Node = xmlDoc.CreateNode(XmlNodeType.Element, "MBR", "")
            If GenericMaterialType = SelectedMaterialType Then
                AppendAttributeAndValue(xmlDoc, Node, "RISName", MyParent.ParentMaterialBalanceReportDate.RIS)
                AppendAttributeAndValue(xmlDoc, Node, "ReportPeriodFrom", MyParent.ParentMaterialBalanceReportDate.StartDate.ToShortDateString)
                AppendAttributeAndValue(xmlDoc, Node, "ReportPeriodTo", MyParent.ParentMaterialBalanceReportDate.EndDate.ToShortDateString)
                ' Takes ProcessCode from the first process row of this material. If Select returns
                ' no row, the index (0) throws, so at least one process row for this MaterialID
                ' must be loaded.
                AppendAttributeAndValue(xmlDoc, Node, "ProcessCode", MaterialBalanceProcesses.Data.Tables("MaterialBalanceProcess").Select("MaterialID = " & MaterialID)(0)("ProcessCode").ToString)

                ' The report RIS row supplies NAME and NAME2 as the two title lines. Without such
                ' a row both titles are written empty, so the attributes are always present in the
                ' header.
                If ReportRISDataSet.Tables("ReportRIS").Select("RIS = '" & MyParent.ParentMaterialBalanceReportDate.RIS & "'").Length > 0 Then
                    AppendAttributeAndValue(xmlDoc, Node, "RISTITLE1", ReportRISDataSet.Tables("REPORTRIS").Select("RIS='" & MyParent.ParentMaterialBalanceReportDate.RIS & "'")(0)("NAME").ToString)
                    AppendAttributeAndValue(xmlDoc, Node, "RISTITLE2", ReportRISDataSet.Tables("REPORTRIS").Select("RIS='" & MyParent.ParentMaterialBalanceReportDate.RIS & "'")(0)("NAME2").ToString)
                Else
                    AppendAttributeAndValue(xmlDoc, Node, "RISTITLE1", "")
                    AppendAttributeAndValue(xmlDoc, Node, "RISTITLE2", "")
                End If

                ' The street address is added only when the application name is SAMS.
                If NS_Utility.Utility.APPLICATIONNAME = "SAMS" Then
                    SAMSReportRISAddress(MyParent.ParentMaterialBalanceReportDate.RIS, xmlDoc, Node)
                End If


                Dim r As DataRow
                Dim sINMTSList As String = ""
                Dim aINMTSFoundRows As DataRow()
                ' Collects the INMTSID of each origination or intermediate row for the report RIS
                ' into a comma list such as '4,9,'. The trailing comma is cut before the IN
                ' clause. License becomes the AuthorityIdentity of the first INMTS material row in
                ' that list with this entry's generic type, and stays empty when nothing matches.
                For Each r In INMTSRIS.Tables("INMTSOriginationIntermediateRis").Select("RIS='" & MyParent.ParentMaterialBalanceReportDate.RIS & "'")
                    sINMTSList = sINMTSList & r("INMTSID").ToString & ","
                Next
                If sINMTSList.Length > 1 Then
                    aINMTSFoundRows = INMTSMaterial.Tables("INMTSMaterial").Select("INMTSID in (" & sINMTSList.Substring(0, sINMTSList.Length - 1) & ") and MaterialType = '" & GenericMaterialType & "'")
                    If aINMTSFoundRows.Length > 0 Then
                        License = aINMTSFoundRows(0)("AuthorityIdentity").ToString
                    End If
                End If


                AppendAttributeAndValue(xmlDoc, Node, "License", License)
            End If
            If MyParent.ParentMaterialBalanceReportDate.MaterialBalanceMaterials.Count > 0 Then
                Node.AppendChild(BuildSummaryRowsNode(xmlDoc, SelectedMaterialType))
            End If
            xmlDoc.AppendChild(Node)

            Return xmlDoc
        End Function

    End Class

End Namespace
