Option Strict Off
Option Explicit On

' Rebuilt part of the typed DataSet rptTJ741DataSet: its .xsd and the generated code below were
' missing from the first commit, so this file gives what the other pieces use: the DataSet's
' constructor, InitClass and table properties, and the table, row and event members they lack.
' Columns come from the pieces' own column lists; tables from what the report forms merge in.

Partial Public Class rptTJ741DataSet
    Inherits Global.System.Data.DataSet

    Private tableMAINREPORT As MAINREPORTDataTable
    Private tableREPORTDATA As REPORTDATADataTable
    Private tableParameters As ParametersDataTable
    Private tableTable As TableDataTable
    Private tableTable2 As Table2DataTable
    Private tableTable3 As Table3DataTable

    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    Public ReadOnly Property MAINREPORT() As MAINREPORTDataTable
        Get
            Return Me.tableMAINREPORT
        End Get
    End Property

    Public ReadOnly Property REPORTDATA() As REPORTDATADataTable
        Get
            Return Me.tableREPORTDATA
        End Get
    End Property

    Public ReadOnly Property Parameters() As ParametersDataTable
        Get
            Return Me.tableParameters
        End Get
    End Property

    Public ReadOnly Property Table() As TableDataTable
        Get
            Return Me.tableTable
        End Get
    End Property

    Public ReadOnly Property Table2() As Table2DataTable
        Get
            Return Me.tableTable2
        End Get
    End Property

    Public ReadOnly Property Table3() As Table3DataTable
        Get
            Return Me.tableTable3
        End Get
    End Property

    Private Sub InitClass()
        Me.DataSetName = "rptTJ741DataSet"
        Me.tableMAINREPORT = New MAINREPORTDataTable()
        MyBase.Tables.Add(Me.tableMAINREPORT)
        Me.tableREPORTDATA = New REPORTDATADataTable()
        MyBase.Tables.Add(Me.tableREPORTDATA)
        Me.tableParameters = New ParametersDataTable()
        MyBase.Tables.Add(Me.tableParameters)
        Me.tableTable = New TableDataTable()
        MyBase.Tables.Add(Me.tableTable)
        Me.tableTable2 = New Table2DataTable()
        MyBase.Tables.Add(Me.tableTable2)
        Me.tableTable3 = New Table3DataTable()
        MyBase.Tables.Add(Me.tableTable3)
    End Sub

    Partial Public Class MAINREPORTDataTable

        Private columnSeriesID As Global.System.Data.DataColumn
        Private columnNoData As Global.System.Data.DataColumn
        Private columnVersionID As Global.System.Data.DataColumn
        Private columnReportingSide As Global.System.Data.DataColumn
        Private columnSHIPPERRIS As Global.System.Data.DataColumn
        Private columnRECEIVERRIS As Global.System.Data.DataColumn
        Private columnTRANSFERNUMBER As Global.System.Data.DataColumn
        Private columnACTIONCODE As Global.System.Data.DataColumn
        Private columnCORRECTIONNUMBER As Global.System.Data.DataColumn
        Private columnPairKey As Global.System.Data.DataColumn
        Private columnActivityDate As Global.System.Data.DataColumn
        Private columnClassifyByRIS As Global.System.Data.DataColumn
        Private columnACTIONDATE As Global.System.Data.DataColumn
        Private columnCORRECTIONDATE As Global.System.Data.DataColumn
        Private columnMEASUREMENTDATE As Global.System.Data.DataColumn
        Private columnNATUREOFTRANSACTION As Global.System.Data.DataColumn
        Private columnTRANSFERAUTHORITY As Global.System.Data.DataColumn
        Private columnEXPORTIMPORTLICENSE As Global.System.Data.DataColumn
        Private columnUKFLAG As Global.System.Data.DataColumn
        Private columnSHIPPEDTORIS As Global.System.Data.DataColumn
        Private columnSHIPPEDFORRIS As Global.System.Data.DataColumn
        Private columnUSPORTEXITENTRY As Global.System.Data.DataColumn
        Private columnMATERIALDESCRIPTION As Global.System.Data.DataColumn
        Private columnXFERCOMMENT As Global.System.Data.DataColumn
        Private columnTOTALGROSSWEIGHT As Global.System.Data.DataColumn
        Private columnTOTALVOLUME As Global.System.Data.DataColumn
        Private columnNUMBEROFLINES As Global.System.Data.DataColumn
        Private columnCONCISENOTEFLAG As Global.System.Data.DataColumn
        Private columnCHANGECOMMENT As Global.System.Data.DataColumn
        Private columnSHIPPERNAME As Global.System.Data.DataColumn
        Private columnRECEIVERLICENSENO As Global.System.Data.DataColumn
        Private columnRECEIVERNAME As Global.System.Data.DataColumn
        Private columnRECEIVERLICENSENO1 As Global.System.Data.DataColumn
        Private columnSHIPPEDTONAME As Global.System.Data.DataColumn
        Private columnInternal_ID As Global.System.Data.DataColumn
        Private columnSHIPPEDFORNAME As Global.System.Data.DataColumn
        Private columnInventoryChangeType As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "MAINREPORT"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Public ReadOnly Property SeriesIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSeriesID
            End Get
        End Property
        Public ReadOnly Property NoDataColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNoData
            End Get
        End Property
        Public ReadOnly Property VersionIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVersionID
            End Get
        End Property
        Public ReadOnly Property ReportingSideColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportingSide
            End Get
        End Property
        Public ReadOnly Property SHIPPERRISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSHIPPERRIS
            End Get
        End Property
        Public ReadOnly Property RECEIVERRISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRECEIVERRIS
            End Get
        End Property
        Public ReadOnly Property TRANSFERNUMBERColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTRANSFERNUMBER
            End Get
        End Property
        Public ReadOnly Property ACTIONCODEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnACTIONCODE
            End Get
        End Property
        Public ReadOnly Property CORRECTIONNUMBERColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCORRECTIONNUMBER
            End Get
        End Property
        Public ReadOnly Property PairKeyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPairKey
            End Get
        End Property
        Public ReadOnly Property ActivityDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnActivityDate
            End Get
        End Property
        Public ReadOnly Property ClassifyByRISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnClassifyByRIS
            End Get
        End Property
        Public ReadOnly Property ACTIONDATEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnACTIONDATE
            End Get
        End Property
        Public ReadOnly Property CORRECTIONDATEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCORRECTIONDATE
            End Get
        End Property
        Public ReadOnly Property MEASUREMENTDATEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMEASUREMENTDATE
            End Get
        End Property
        Public ReadOnly Property NATUREOFTRANSACTIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNATUREOFTRANSACTION
            End Get
        End Property
        Public ReadOnly Property TRANSFERAUTHORITYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTRANSFERAUTHORITY
            End Get
        End Property
        Public ReadOnly Property EXPORTIMPORTLICENSEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEXPORTIMPORTLICENSE
            End Get
        End Property
        Public ReadOnly Property UKFLAGColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUKFLAG
            End Get
        End Property
        Public ReadOnly Property USPORTEXITENTRYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUSPORTEXITENTRY
            End Get
        End Property
        Public ReadOnly Property MATERIALDESCRIPTIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMATERIALDESCRIPTION
            End Get
        End Property
    End Class

    Partial Public Class MAINREPORTRow

        Public Function IsVersionIDNull() As Boolean
            Return Me.IsNull(Me.tableMAINREPORT.VersionIDColumn)
        End Function

    End Class

    Public Class MAINREPORTRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As MAINREPORTRow
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As MAINREPORTRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As MAINREPORTRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Public Delegate Sub MAINREPORTRowChangeEventHandler(ByVal sender As Object, ByVal e As MAINREPORTRowChangeEvent)

    Partial Public Class REPORTDATADataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New
            Me.TableName = "REPORTDATA"
        End Sub

    End Class

    Partial Public Class ParametersDataTable

        Public Sub New()
            MyBase.New
            Me.TableName = "Parameters"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Public Event ParametersRowChanging As ParametersRowChangeEventHandler

    End Class

    Partial Public Class ParametersRow
        Inherits Global.System.Data.DataRow

        Private tableParameters As ParametersDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableParameters = CType(Me.Table, ParametersDataTable)
        End Sub

    End Class

    Public Class ParametersRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As ParametersRow
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As ParametersRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As ParametersRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Public Delegate Sub ParametersRowChangeEventHandler(ByVal sender As Object, ByVal e As ParametersRowChangeEvent)

    Partial Public Class TableDataTable

        Private columnSeriesID As Global.System.Data.DataColumn
        Private columnShipperRIS As Global.System.Data.DataColumn
        Private columnReceiverRIS As Global.System.Data.DataColumn
        Private columnTransferNumber As Global.System.Data.DataColumn
        Private columnVersionIDShip As Global.System.Data.DataColumn
        Private columnVersionIDRec As Global.System.Data.DataColumn
        Private _columnSHIPPERRIS As Global.System.Data.DataColumn
        Private _columnRECEIVERRIS As Global.System.Data.DataColumn
        Private _columnTRANSFERNUMBER As Global.System.Data.DataColumn
        Private columnACTIONCODE_SHIP As Global.System.Data.DataColumn
        Private columnACTIONCODE_REC As Global.System.Data.DataColumn
        Private columnMaxPages As Global.System.Data.DataColumn
        Private columnSHIPPERNAME As Global.System.Data.DataColumn
        Private columnRECEIVERNAME As Global.System.Data.DataColumn
        Private columnNUMBEROFLINES As Global.System.Data.DataColumn
        Private columnCORRECTIONNUMBER As Global.System.Data.DataColumn
        Private columnNATUREOFTRANSACTION As Global.System.Data.DataColumn
        Private columnSHIPPEDTONAME As Global.System.Data.DataColumn
        Private columnTRANSFERAUTHORITY As Global.System.Data.DataColumn
        Private columnUKFLAG As Global.System.Data.DataColumn
        Private columnCONCISENOTEFLAG As Global.System.Data.DataColumn
        Private columnEXPORTIMPORTLICENSE As Global.System.Data.DataColumn
        Private columnTOTALGROSSWEIGHT As Global.System.Data.DataColumn
        Private columnTOTALVOLUME As Global.System.Data.DataColumn
        Private columnACTIONDATE_SHIP As Global.System.Data.DataColumn
        Private columnACTIONDATE_REC As Global.System.Data.DataColumn
        Private columnSHIPPEDTORIS As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "Table"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Public ReadOnly Property SeriesIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSeriesID
            End Get
        End Property
        Public ReadOnly Property ShipperRISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShipperRIS
            End Get
        End Property
        Public ReadOnly Property ReceiverRISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceiverRIS
            End Get
        End Property
        Public ReadOnly Property TransferNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTransferNumber
            End Get
        End Property
        Public ReadOnly Property VersionIDShipColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVersionIDShip
            End Get
        End Property
        Public ReadOnly Property VersionIDRecColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVersionIDRec
            End Get
        End Property
        Public ReadOnly Property m_SHIPPERRISColumn() As Global.System.Data.DataColumn
            Get
                Return Me._columnSHIPPERRIS
            End Get
        End Property
        Public ReadOnly Property m_RECEIVERRISColumn() As Global.System.Data.DataColumn
            Get
                Return Me._columnRECEIVERRIS
            End Get
        End Property
        Public ReadOnly Property m_TRANSFERNUMBERColumn() As Global.System.Data.DataColumn
            Get
                Return Me._columnTRANSFERNUMBER
            End Get
        End Property
        Public ReadOnly Property ACTIONCODE_SHIPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnACTIONCODE_SHIP
            End Get
        End Property
        Public ReadOnly Property ACTIONCODE_RECColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnACTIONCODE_REC
            End Get
        End Property
        Public ReadOnly Property MaxPagesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaxPages
            End Get
        End Property
        Public ReadOnly Property SHIPPERNAMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSHIPPERNAME
            End Get
        End Property
        Public ReadOnly Property RECEIVERNAMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRECEIVERNAME
            End Get
        End Property
        Public ReadOnly Property NUMBEROFLINESColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNUMBEROFLINES
            End Get
        End Property
        Public ReadOnly Property CORRECTIONNUMBERColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCORRECTIONNUMBER
            End Get
        End Property
        Public ReadOnly Property NATUREOFTRANSACTIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNATUREOFTRANSACTION
            End Get
        End Property
        Public ReadOnly Property SHIPPEDTONAMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSHIPPEDTONAME
            End Get
        End Property
        Public ReadOnly Property TRANSFERAUTHORITYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTRANSFERAUTHORITY
            End Get
        End Property
        Public ReadOnly Property UKFLAGColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUKFLAG
            End Get
        End Property
        Public ReadOnly Property CONCISENOTEFLAGColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCONCISENOTEFLAG
            End Get
        End Property
        Public ReadOnly Property EXPORTIMPORTLICENSEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEXPORTIMPORTLICENSE
            End Get
        End Property
        Public ReadOnly Property TOTALGROSSWEIGHTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTOTALGROSSWEIGHT
            End Get
        End Property
        Public ReadOnly Property TOTALVOLUMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTOTALVOLUME
            End Get
        End Property
        Public Event TableRowChanging As TableRowChangeEventHandler

        Public Event TableRowChanged As TableRowChangeEventHandler

        Public Event TableRowDeleting As TableRowChangeEventHandler

        Public Event TableRowDeleted As TableRowChangeEventHandler

        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

    End Class

    Partial Public Class TableRow

        Public Function IsSHIPPERNAMENull() As Boolean
            Return Me.IsNull(Me.tableTable.SHIPPERNAMEColumn)
        End Function

        Public Function IsRECEIVERNAMENull() As Boolean
            Return Me.IsNull(Me.tableTable.RECEIVERNAMEColumn)
        End Function

        Public Function IsNUMBEROFLINESNull() As Boolean
            Return Me.IsNull(Me.tableTable.NUMBEROFLINESColumn)
        End Function

        Public Function IsSHIPPEDTONAMENull() As Boolean
            Return Me.IsNull(Me.tableTable.SHIPPEDTONAMEColumn)
        End Function

        Public Function IsCONCISENOTEFLAGNull() As Boolean
            Return Me.IsNull(Me.tableTable.CONCISENOTEFLAGColumn)
        End Function

        Public Function IsTOTALGROSSWEIGHTNull() As Boolean
            Return Me.IsNull(Me.tableTable.TOTALGROSSWEIGHTColumn)
        End Function

        Public Function IsTOTALVOLUMENull() As Boolean
            Return Me.IsNull(Me.tableTable.TOTALVOLUMEColumn)
        End Function

    End Class

    Public Class TableRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As TableRow
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As TableRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As TableRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Public Delegate Sub TableRowChangeEventHandler(ByVal sender As Object, ByVal e As TableRowChangeEvent)

    Partial Public Class Table2Row

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTable2 = CType(Me.Table, Table2DataTable)
        End Sub

        Public Function IsInternal_IDNull() As Boolean
            Return Me.IsNull(Me.tableTable2.Internal_IDColumn)
        End Function

    End Class

    Public Class Table2RowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As Table2Row
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As Table2Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As Table2Row
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Public Delegate Sub Table2RowChangeEventHandler(ByVal sender As Object, ByVal e As Table2RowChangeEvent)

    Partial Public Class Table3DataTable

        Public ReadOnly Property ISOTOPEWEIGHTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnISOTOPEWEIGHT
            End Get
        End Property
        Public ReadOnly Property NMMSSPRECISIONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNMMSSPRECISION
            End Get
        End Property
        Private Sub InitClass()
            Me.columnVersionID = New Global.System.Data.DataColumn("VersionID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVersionID)
            Me.columnLINENUMBER = New Global.System.Data.DataColumn("LINENUMBER", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLINENUMBER)
            Me.columnCOUNTRYCODE = New Global.System.Data.DataColumn("COUNTRYCODE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOUNTRYCODE)
            Me.columnSUMMARYMATERIALTYPE = New Global.System.Data.DataColumn("SUMMARYMATERIALTYPE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSUMMARYMATERIALTYPE)
            Me.columnELEMENTWEIGHT = New Global.System.Data.DataColumn("ELEMENTWEIGHT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnELEMENTWEIGHT)
            Me.columnISOTOPEWEIGHT = New Global.System.Data.DataColumn("ISOTOPEWEIGHT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnISOTOPEWEIGHT)
            Me.columnNMMSSPRECISION = New Global.System.Data.DataColumn("NMMSSPRECISION", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNMMSSPRECISION)
        End Sub

        Friend Sub InitVars()
            Me.columnVersionID = MyBase.Columns("VersionID")
            Me.columnLINENUMBER = MyBase.Columns("LINENUMBER")
            Me.columnCOUNTRYCODE = MyBase.Columns("COUNTRYCODE")
            Me.columnSUMMARYMATERIALTYPE = MyBase.Columns("SUMMARYMATERIALTYPE")
            Me.columnELEMENTWEIGHT = MyBase.Columns("ELEMENTWEIGHT")
            Me.columnISOTOPEWEIGHT = MyBase.Columns("ISOTOPEWEIGHT")
            Me.columnNMMSSPRECISION = MyBase.Columns("NMMSSPRECISION")
        End Sub

        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

    End Class

End Class
