<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransactionAuditForm
    Inherits NS_TemplateForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabMaterial = New System.Windows.Forms.TabPage()
        Me.grdIsotope = New LSGrid.Grid()
        Me.grdElement = New LSGrid.Grid()
        Me.grdMaterial = New LSGrid.Grid()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.grdObligationIsotope = New LSGrid.Grid()
        Me.grdObligationElement = New LSGrid.Grid()
        Me.grdObligationMaterial = New LSGrid.Grid()
        Me.tabConciseNotes = New System.Windows.Forms.TabPage()
        Me.grdConciseNotes = New LSGrid.Grid()
        Me.tab742C = New System.Windows.Forms.TabPage()
        Me.grd741 = New LSGrid.Grid()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.lblRIS = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblWorkdate = New System.Windows.Forms.Label()
        Me.lblRunNumber = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblFiscalYear = New System.Windows.Forms.Label()
        Me.lblTransferNumber = New System.Windows.Forms.Label()
        Me.txtFiscalYear = New System.Windows.Forms.TextBox()
        Me.txtTransferNumber = New System.Windows.Forms.TextBox()
        Me.lblProcessPeriod = New System.Windows.Forms.Label()
        Me.txtProcessperiod = New System.Windows.Forms.TextBox()
        Me.grdHeader = New LSGrid.Grid()
        Me.cboReceiverRis = New BriraRel.Combo()
        Me.cboShipperRIS = New BriraRel.Combo()
        Me.grdProcessDetail = New LSGrid.Grid()
        Me.grdProcess = New LSGrid.Grid()
        Me.grdTransferSeries = New LSGrid.Grid()
        Me.btnGetLastUsedTransferNumber = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.tabMaterial.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.tabConciseNotes.SuspendLayout()
        Me.tab742C.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnLoad
        '
        Me.btnLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoad.Location = New System.Drawing.Point(641, 137)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(110, 27)
        Me.btnLoad.TabIndex = 10
        Me.btnLoad.Text = "&Load"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabMaterial)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.tabConciseNotes)
        Me.TabControl1.Controls.Add(Me.tab742C)
        Me.TabControl1.Location = New System.Drawing.Point(5, 265)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(762, 274)
        Me.TabControl1.TabIndex = 26
        '
        'tabMaterial
        '
        Me.tabMaterial.Controls.Add(Me.grdIsotope)
        Me.tabMaterial.Controls.Add(Me.grdElement)
        Me.tabMaterial.Controls.Add(Me.grdMaterial)
        Me.tabMaterial.Location = New System.Drawing.Point(4, 22)
        Me.tabMaterial.Name = "tabMaterial"
        Me.tabMaterial.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMaterial.Size = New System.Drawing.Size(754, 248)
        Me.tabMaterial.TabIndex = 0
        Me.tabMaterial.Text = "Material"
        Me.tabMaterial.UseVisualStyleBackColor = True
        '
        'grdIsotope
        '
        Me.grdIsotope.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdIsotope.ApplicationName = ""
        Me.grdIsotope.DontShowMessage = False
        Me.grdIsotope.EntireGridLocked = False
        Me.grdIsotope.Errors = Nothing
        Me.grdIsotope.ForcedType = Nothing
        Me.grdIsotope.FormName = ""
        Me.grdIsotope.GridName = "Grid"
        Me.grdIsotope.Location = New System.Drawing.Point(5, 172)
        Me.grdIsotope.MyCollection = Nothing
        Me.grdIsotope.Name = "grdIsotope"
        Me.grdIsotope.Size = New System.Drawing.Size(739, 69)
        Me.grdIsotope.TabIndex = 2
        Me.grdIsotope.TabStop = False
        '
        'grdElement
        '
        Me.grdElement.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdElement.ApplicationName = ""
        Me.grdElement.DontShowMessage = False
        Me.grdElement.EntireGridLocked = False
        Me.grdElement.Errors = Nothing
        Me.grdElement.ForcedType = Nothing
        Me.grdElement.FormName = ""
        Me.grdElement.GridName = "Grid"
        Me.grdElement.Location = New System.Drawing.Point(5, 96)
        Me.grdElement.MyCollection = Nothing
        Me.grdElement.Name = "grdElement"
        Me.grdElement.Size = New System.Drawing.Size(739, 69)
        Me.grdElement.TabIndex = 1
        Me.grdElement.TabStop = False
        '
        'grdMaterial
        '
        Me.grdMaterial.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdMaterial.ApplicationName = ""
        Me.grdMaterial.DontShowMessage = False
        Me.grdMaterial.EntireGridLocked = False
        Me.grdMaterial.Errors = Nothing
        Me.grdMaterial.ForcedType = Nothing
        Me.grdMaterial.FormName = ""
        Me.grdMaterial.GridName = "Grid"
        Me.grdMaterial.Location = New System.Drawing.Point(5, 8)
        Me.grdMaterial.MyCollection = Nothing
        Me.grdMaterial.Name = "grdMaterial"
        Me.grdMaterial.Size = New System.Drawing.Size(739, 80)
        Me.grdMaterial.TabIndex = 0
        Me.grdMaterial.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grdObligationIsotope)
        Me.TabPage1.Controls.Add(Me.grdObligationElement)
        Me.TabPage1.Controls.Add(Me.grdObligationMaterial)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(754, 248)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Obligations"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'grdObligationIsotope
        '
        Me.grdObligationIsotope.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdObligationIsotope.ApplicationName = ""
        Me.grdObligationIsotope.DontShowMessage = False
        Me.grdObligationIsotope.EntireGridLocked = False
        Me.grdObligationIsotope.Errors = Nothing
        Me.grdObligationIsotope.ForcedType = Nothing
        Me.grdObligationIsotope.FormName = ""
        Me.grdObligationIsotope.GridName = "Grid"
        Me.grdObligationIsotope.Location = New System.Drawing.Point(5, 172)
        Me.grdObligationIsotope.MyCollection = Nothing
        Me.grdObligationIsotope.Name = "grdObligationIsotope"
        Me.grdObligationIsotope.Size = New System.Drawing.Size(737, 69)
        Me.grdObligationIsotope.TabIndex = 2
        Me.grdObligationIsotope.TabStop = False
        '
        'grdObligationElement
        '
        Me.grdObligationElement.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdObligationElement.ApplicationName = ""
        Me.grdObligationElement.DontShowMessage = False
        Me.grdObligationElement.EntireGridLocked = False
        Me.grdObligationElement.Errors = Nothing
        Me.grdObligationElement.ForcedType = Nothing
        Me.grdObligationElement.FormName = ""
        Me.grdObligationElement.GridName = "Grid"
        Me.grdObligationElement.Location = New System.Drawing.Point(5, 96)
        Me.grdObligationElement.MyCollection = Nothing
        Me.grdObligationElement.Name = "grdObligationElement"
        Me.grdObligationElement.Size = New System.Drawing.Size(737, 69)
        Me.grdObligationElement.TabIndex = 1
        Me.grdObligationElement.TabStop = False
        '
        'grdObligationMaterial
        '
        Me.grdObligationMaterial.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdObligationMaterial.ApplicationName = ""
        Me.grdObligationMaterial.DontShowMessage = False
        Me.grdObligationMaterial.EntireGridLocked = False
        Me.grdObligationMaterial.Errors = Nothing
        Me.grdObligationMaterial.ForcedType = Nothing
        Me.grdObligationMaterial.FormName = ""
        Me.grdObligationMaterial.GridName = "Grid"
        Me.grdObligationMaterial.Location = New System.Drawing.Point(5, 8)
        Me.grdObligationMaterial.MyCollection = Nothing
        Me.grdObligationMaterial.Name = "grdObligationMaterial"
        Me.grdObligationMaterial.Size = New System.Drawing.Size(739, 80)
        Me.grdObligationMaterial.TabIndex = 0
        Me.grdObligationMaterial.TabStop = False
        '
        'tabConciseNotes
        '
        Me.tabConciseNotes.Controls.Add(Me.grdConciseNotes)
        Me.tabConciseNotes.Location = New System.Drawing.Point(4, 22)
        Me.tabConciseNotes.Name = "tabConciseNotes"
        Me.tabConciseNotes.Padding = New System.Windows.Forms.Padding(3)
        Me.tabConciseNotes.Size = New System.Drawing.Size(754, 248)
        Me.tabConciseNotes.TabIndex = 1
        Me.tabConciseNotes.Text = "Concise Notes"
        Me.tabConciseNotes.UseVisualStyleBackColor = True
        '
        'grdConciseNotes
        '
        Me.grdConciseNotes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdConciseNotes.ApplicationName = ""
        Me.grdConciseNotes.DontShowMessage = False
        Me.grdConciseNotes.EntireGridLocked = False
        Me.grdConciseNotes.Errors = Nothing
        Me.grdConciseNotes.ForcedType = Nothing
        Me.grdConciseNotes.FormName = ""
        Me.grdConciseNotes.GridName = "Grid"
        Me.grdConciseNotes.Location = New System.Drawing.Point(5, 8)
        Me.grdConciseNotes.MyCollection = Nothing
        Me.grdConciseNotes.Name = "grdConciseNotes"
        Me.grdConciseNotes.Size = New System.Drawing.Size(746, 234)
        Me.grdConciseNotes.TabIndex = 0
        Me.grdConciseNotes.TabStop = False
        '
        'tab742C
        '
        Me.tab742C.Controls.Add(Me.grd741)
        Me.tab742C.Location = New System.Drawing.Point(4, 22)
        Me.tab742C.Name = "tab742C"
        Me.tab742C.Size = New System.Drawing.Size(754, 248)
        Me.tab742C.TabIndex = 2
        Me.tab742C.Text = "741"
        Me.tab742C.UseVisualStyleBackColor = True
        '
        'grd741
        '
        Me.grd741.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd741.ApplicationName = ""
        Me.grd741.DontShowMessage = False
        Me.grd741.EntireGridLocked = False
        Me.grd741.Errors = Nothing
        Me.grd741.ForcedType = Nothing
        Me.grd741.FormName = ""
        Me.grd741.GridName = "Grid"
        Me.grd741.Location = New System.Drawing.Point(3, 3)
        Me.grd741.MyCollection = Nothing
        Me.grd741.Name = "grd741"
        Me.grd741.Size = New System.Drawing.Size(751, 234)
        Me.grd741.TabIndex = 0
        Me.grd741.TabStop = False
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(326, 684)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(72, 24)
        Me.btnRefresh.TabIndex = 35
        Me.btnRefresh.Text = "&Refresh"
        '
        'btnExit
        '
        Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(426, 684)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 36
        Me.btnExit.Text = "E&xit"
        '
        'lblRIS
        '
        Me.lblRIS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRIS.Location = New System.Drawing.Point(432, 26)
        Me.lblRIS.Name = "lblRIS"
        Me.lblRIS.Size = New System.Drawing.Size(65, 16)
        Me.lblRIS.TabIndex = 0
        Me.lblRIS.Text = "Shipper RIS"
        Me.lblRIS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(9, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label2.Size = New System.Drawing.Size(61, 22)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Work Date"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(61, 15)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Run"
        '
        'lblWorkdate
        '
        Me.lblWorkdate.Location = New System.Drawing.Point(89, 31)
        Me.lblWorkdate.Name = "lblWorkdate"
        Me.lblWorkdate.Size = New System.Drawing.Size(128, 19)
        Me.lblWorkdate.TabIndex = 17
        Me.lblWorkdate.Text = "lblWorkdate"
        '
        'lblRunNumber
        '
        Me.lblRunNumber.Location = New System.Drawing.Point(89, 8)
        Me.lblRunNumber.Name = "lblRunNumber"
        Me.lblRunNumber.Size = New System.Drawing.Size(88, 17)
        Me.lblRunNumber.TabIndex = 15
        Me.lblRunNumber.Text = "0"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Location = New System.Drawing.Point(413, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Receiver RIS"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFiscalYear
        '
        Me.lblFiscalYear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFiscalYear.Location = New System.Drawing.Point(413, 95)
        Me.lblFiscalYear.Name = "lblFiscalYear"
        Me.lblFiscalYear.Size = New System.Drawing.Size(83, 16)
        Me.lblFiscalYear.TabIndex = 6
        Me.lblFiscalYear.Text = "Fiscal Year"
        Me.lblFiscalYear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTransferNumber
        '
        Me.lblTransferNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTransferNumber.Location = New System.Drawing.Point(404, 72)
        Me.lblTransferNumber.Name = "lblTransferNumber"
        Me.lblTransferNumber.Size = New System.Drawing.Size(94, 16)
        Me.lblTransferNumber.TabIndex = 4
        Me.lblTransferNumber.Text = "Transfer Number"
        Me.lblTransferNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFiscalYear
        '
        Me.txtFiscalYear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFiscalYear.Location = New System.Drawing.Point(500, 93)
        Me.txtFiscalYear.Name = "txtFiscalYear"
        Me.txtFiscalYear.Size = New System.Drawing.Size(104, 20)
        Me.txtFiscalYear.TabIndex = 7
        '
        'txtTransferNumber
        '
        Me.txtTransferNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTransferNumber.Location = New System.Drawing.Point(500, 70)
        Me.txtTransferNumber.Name = "txtTransferNumber"
        Me.txtTransferNumber.Size = New System.Drawing.Size(104, 20)
        Me.txtTransferNumber.TabIndex = 5
        '
        'lblProcessPeriod
        '
        Me.lblProcessPeriod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProcessPeriod.Location = New System.Drawing.Point(416, 118)
        Me.lblProcessPeriod.Name = "lblProcessPeriod"
        Me.lblProcessPeriod.Size = New System.Drawing.Size(80, 16)
        Me.lblProcessPeriod.TabIndex = 8
        Me.lblProcessPeriod.Text = "ProcessPeriod"
        Me.lblProcessPeriod.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtProcessperiod
        '
        Me.txtProcessperiod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProcessperiod.Location = New System.Drawing.Point(500, 116)
        Me.txtProcessperiod.Name = "txtProcessperiod"
        Me.txtProcessperiod.Size = New System.Drawing.Size(128, 20)
        Me.txtProcessperiod.TabIndex = 9
        '
        'grdHeader
        '
        Me.grdHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdHeader.ApplicationName = ""
        Me.grdHeader.DontShowMessage = False
        Me.grdHeader.EntireGridLocked = False
        Me.grdHeader.Errors = Nothing
        Me.grdHeader.ForcedType = Nothing
        Me.grdHeader.FormName = ""
        Me.grdHeader.GridName = "Grid"
        Me.grdHeader.Location = New System.Drawing.Point(5, 169)
        Me.grdHeader.MyCollection = Nothing
        Me.grdHeader.Name = "grdHeader"
        Me.grdHeader.Size = New System.Drawing.Size(758, 88)
        Me.grdHeader.TabIndex = 21
        Me.grdHeader.TabStop = False
        '
        'cboReceiverRis
        '
        Me.cboReceiverRis.AddNullEntry = False
        Me.cboReceiverRis.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboReceiverRis.ApplicationName = Nothing
        Me.cboReceiverRis.AutoComplete = True
        Me.cboReceiverRis.DataWidth = 32767
        Me.cboReceiverRis.DisplayedFields = Nothing
        Me.cboReceiverRis.DropDownWidth = 0
        Me.cboReceiverRis.ForcedType = Nothing
        Me.cboReceiverRis.Location = New System.Drawing.Point(500, 47)
        Me.cboReceiverRis.MaxDropDownWidth = 0
        Me.cboReceiverRis.MaxLength = 32767
        Me.cboReceiverRis.MyCollection = Nothing
        Me.cboReceiverRis.Name = "cboReceiverRis"
        Me.cboReceiverRis.Size = New System.Drawing.Size(251, 20)
        Me.cboReceiverRis.SuppressSort = False
        Me.cboReceiverRis.TabIndex = 3
        '
        'cboShipperRIS
        '
        Me.cboShipperRIS.AddNullEntry = False
        Me.cboShipperRIS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboShipperRIS.ApplicationName = Nothing
        Me.cboShipperRIS.AutoComplete = True
        Me.cboShipperRIS.DataWidth = 32767
        Me.cboShipperRIS.DisplayedFields = Nothing
        Me.cboShipperRIS.DropDownWidth = 0
        Me.cboShipperRIS.ForcedType = Nothing
        Me.cboShipperRIS.Location = New System.Drawing.Point(500, 24)
        Me.cboShipperRIS.MaxDropDownWidth = 0
        Me.cboShipperRIS.MaxLength = 32767
        Me.cboShipperRIS.MyCollection = Nothing
        Me.cboShipperRIS.Name = "cboShipperRIS"
        Me.cboShipperRIS.Size = New System.Drawing.Size(251, 20)
        Me.cboShipperRIS.SuppressSort = False
        Me.cboShipperRIS.TabIndex = 1
        '
        'grdProcessDetail
        '
        Me.grdProcessDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdProcessDetail.ApplicationName = ""
        Me.grdProcessDetail.DontShowMessage = False
        Me.grdProcessDetail.EntireGridLocked = False
        Me.grdProcessDetail.Errors = Nothing
        Me.grdProcessDetail.ForcedType = Nothing
        Me.grdProcessDetail.FormName = ""
        Me.grdProcessDetail.GridName = "Grid"
        Me.grdProcessDetail.Location = New System.Drawing.Point(5, 603)
        Me.grdProcessDetail.MyCollection = Nothing
        Me.grdProcessDetail.Name = "grdProcessDetail"
        Me.grdProcessDetail.Size = New System.Drawing.Size(746, 71)
        Me.grdProcessDetail.TabIndex = 28
        Me.grdProcessDetail.TabStop = False
        '
        'grdProcess
        '
        Me.grdProcess.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdProcess.ApplicationName = ""
        Me.grdProcess.DontShowMessage = False
        Me.grdProcess.EntireGridLocked = False
        Me.grdProcess.Errors = Nothing
        Me.grdProcess.ForcedType = Nothing
        Me.grdProcess.FormName = ""
        Me.grdProcess.GridName = "Grid"
        Me.grdProcess.Location = New System.Drawing.Point(5, 545)
        Me.grdProcess.MyCollection = Nothing
        Me.grdProcess.Name = "grdProcess"
        Me.grdProcess.Size = New System.Drawing.Size(746, 52)
        Me.grdProcess.TabIndex = 27
        Me.grdProcess.TabStop = False
        '
        'grdTransferSeries
        '
        Me.grdTransferSeries.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdTransferSeries.ApplicationName = ""
        Me.grdTransferSeries.DontShowMessage = False
        Me.grdTransferSeries.EntireGridLocked = False
        Me.grdTransferSeries.Errors = Nothing
        Me.grdTransferSeries.ForcedType = Nothing
        Me.grdTransferSeries.FormName = ""
        Me.grdTransferSeries.GridName = "Grid"
        Me.grdTransferSeries.Location = New System.Drawing.Point(4, 62)
        Me.grdTransferSeries.MyCollection = Nothing
        Me.grdTransferSeries.Name = "grdTransferSeries"
        Me.grdTransferSeries.Size = New System.Drawing.Size(394, 99)
        Me.grdTransferSeries.TabIndex = 20
        Me.grdTransferSeries.TabStop = False
        '
        'btnGetLastUsedTransferNumber
        '
        Me.btnGetLastUsedTransferNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGetLastUsedTransferNumber.Location = New System.Drawing.Point(610, 70)
        Me.btnGetLastUsedTransferNumber.Name = "btnGetLastUsedTransferNumber"
        Me.btnGetLastUsedTransferNumber.Size = New System.Drawing.Size(110, 27)
        Me.btnGetLastUsedTransferNumber.TabIndex = 39
        Me.btnGetLastUsedTransferNumber.Text = "Last Transfer #"
        Me.btnGetLastUsedTransferNumber.UseVisualStyleBackColor = True
        '
        'TransactionAuditForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(772, 713)
        Me.Controls.Add(Me.btnGetLastUsedTransferNumber)
        Me.Controls.Add(Me.grdHeader)
        Me.Controls.Add(Me.lblProcessPeriod)
        Me.Controls.Add(Me.txtProcessperiod)
        Me.Controls.Add(Me.lblFiscalYear)
        Me.Controls.Add(Me.lblTransferNumber)
        Me.Controls.Add(Me.txtFiscalYear)
        Me.Controls.Add(Me.txtTransferNumber)
        Me.Controls.Add(Me.cboReceiverRis)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.cboShipperRIS)
        Me.Controls.Add(Me.grdProcessDetail)
        Me.Controls.Add(Me.grdProcess)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.grdTransferSeries)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblRIS)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblWorkdate)
        Me.Controls.Add(Me.lblRunNumber)
        Me.Name = "TransactionAuditForm"
        Me.Text = "TransactionForm"
        Me.TabControl1.ResumeLayout(False)
        Me.tabMaterial.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.tabConciseNotes.ResumeLayout(False)
        Me.tab742C.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents cboShipperRIS As BriraRel.Combo
    Friend WithEvents grdProcessDetail As LSGrid.Grid
    Friend WithEvents grdProcess As LSGrid.Grid
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabMaterial As System.Windows.Forms.TabPage
    Friend WithEvents grdIsotope As LSGrid.Grid
    Friend WithEvents grdElement As LSGrid.Grid
    Friend WithEvents grdMaterial As LSGrid.Grid
    Friend WithEvents tabConciseNotes As System.Windows.Forms.TabPage
    Friend WithEvents grdConciseNotes As LSGrid.Grid
    Friend WithEvents tab742C As System.Windows.Forms.TabPage
    Friend WithEvents grd741 As LSGrid.Grid
    Public WithEvents grdTransferSeries As LSGrid.Grid
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblRIS As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblWorkdate As System.Windows.Forms.Label
    Friend WithEvents lblRunNumber As System.Windows.Forms.Label
    Friend WithEvents cboReceiverRis As BriraRel.Combo
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblFiscalYear As System.Windows.Forms.Label
    Friend WithEvents lblTransferNumber As System.Windows.Forms.Label
    Friend WithEvents txtFiscalYear As System.Windows.Forms.TextBox
    Friend WithEvents txtTransferNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblProcessPeriod As System.Windows.Forms.Label
    Friend WithEvents txtProcessperiod As System.Windows.Forms.TextBox
    Public WithEvents grdHeader As LSGrid.Grid
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents grdObligationIsotope As LSGrid.Grid
    Friend WithEvents grdObligationElement As LSGrid.Grid
    Friend WithEvents grdObligationMaterial As LSGrid.Grid
    Friend WithEvents btnGetLastUsedTransferNumber As Button
End Class
