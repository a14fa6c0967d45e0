Partial Class CommunicationsForm
    Inherits MELBERIA.NS_TemplateForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.btnComLinkComUnDelete = New System.Windows.Forms.Button()
        Me.btnComLinkComDelete = New System.Windows.Forms.Button()
        Me.btnComLinkComAdd = New System.Windows.Forms.Button()
        Me.btnComMaterialUnDelete = New System.Windows.Forms.Button()
        Me.btnComMaterialDelete = New System.Windows.Forms.Button()
        Me.btnComMaterialAdd = New System.Windows.Forms.Button()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.lblCaptureDate = New System.Windows.Forms.Label()
        Me.cboCaptureEndDate = New LSCalendar.DateDropDown()
        Me.cboCaptureStartDate = New LSCalendar.DateDropDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblActivityDate = New System.Windows.Forms.Label()
        Me.cboActivityEndDate = New LSCalendar.DateDropDown()
        Me.cboActivityStartDate = New LSCalendar.DateDropDown()
        Me.lblActivityEndDate = New System.Windows.Forms.Label()
        Me.lblActivityStartDate = New System.Windows.Forms.Label()
        Me.lblToSerialNumber = New System.Windows.Forms.Label()
        Me.txtSerialNumberTo = New System.Windows.Forms.TextBox()
        Me.txtSerialNumberFrom = New System.Windows.Forms.TextBox()
        Me.lblSerialNumber = New System.Windows.Forms.Label()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabMaterial = New System.Windows.Forms.TabPage()
        Me.btnObligationUnDelete = New System.Windows.Forms.Button()
        Me.btnObligationDelete = New System.Windows.Forms.Button()
        Me.btnObligationAdd = New System.Windows.Forms.Button()
        Me.grdComLink741Obligation = New LSGrid.Grid()
        Me.btnMatch741s = New System.Windows.Forms.Button()
        Me.grdComLink741Material = New LSGrid.Grid()
        Me.grdComLink741Header = New LSGrid.Grid()
        Me.btnCopy741Header = New System.Windows.Forms.Button()
        Me.btnMaterialUnDelete = New System.Windows.Forms.Button()
        Me.btnHeaderUndelete = New System.Windows.Forms.Button()
        Me.btnMaterialDelete = New System.Windows.Forms.Button()
        Me.btnHeaderDelete = New System.Windows.Forms.Button()
        Me.btnMaterialAdd = New System.Windows.Forms.Button()
        Me.btnHeaderAdd = New System.Windows.Forms.Button()
        Me.tabBatchNumbers = New System.Windows.Forms.TabPage()
        Me.btnBatchUndelete = New System.Windows.Forms.Button()
        Me.btnBatchDelete = New System.Windows.Forms.Button()
        Me.btnBatchAdd = New System.Windows.Forms.Button()
        Me.grdComBatch = New LSGrid.Grid()
        Me.tabTransitMatchMass = New System.Windows.Forms.TabPage()
        Me.btnMoveTransitMatchMass = New System.Windows.Forms.Button()
        Me.btnTransitMatchMass = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboTransitMatchEndDate = New LSCalendar.DateDropDown()
        Me.cboTransitMatchStartDate = New LSCalendar.DateDropDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtReceiver = New System.Windows.Forms.TextBox()
        Me.txtShipper = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.grdComTransitMatchBatch = New LSGrid.Grid()
        Me.grdComTransitMatchMass = New LSGrid.Grid()
        Me.tabTransitMatchObls = New System.Windows.Forms.TabPage()
        Me.btnMoveTransitMatchObl = New System.Windows.Forms.Button()
        Me.btnTransitMatchObl = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboTransitMatchOblEndDate = New LSCalendar.DateDropDown()
        Me.cboTransitMatchOblStartDate = New LSCalendar.DateDropDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtOblReceiver = New System.Windows.Forms.TextBox()
        Me.txtOblShipper = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.grdComTransitMatchObl = New LSGrid.Grid()
        Me.btnValidate = New System.Windows.Forms.Button()
        Me.btnUnDelete = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.grdComHeader = New LSGrid.Grid()
        Me.grdComMaterial = New LSGrid.Grid()
        Me.grdComLinkCom = New LSGrid.Grid()
        Me.btnCopyComHeader = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.tabMaterial.SuspendLayout()
        Me.tabBatchNumbers.SuspendLayout()
        Me.tabTransitMatchMass.SuspendLayout()
        Me.tabTransitMatchObls.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnComLinkComUnDelete
        '
        Me.btnComLinkComUnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnComLinkComUnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComLinkComUnDelete.Location = New System.Drawing.Point(1388, 304)
        Me.btnComLinkComUnDelete.Name = "btnComLinkComUnDelete"
        Me.btnComLinkComUnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnComLinkComUnDelete.TabIndex = 97
        Me.btnComLinkComUnDelete.Text = "&UnDelete"
        '
        'btnComLinkComDelete
        '
        Me.btnComLinkComDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnComLinkComDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComLinkComDelete.Location = New System.Drawing.Point(1388, 272)
        Me.btnComLinkComDelete.Name = "btnComLinkComDelete"
        Me.btnComLinkComDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnComLinkComDelete.TabIndex = 96
        Me.btnComLinkComDelete.Text = "&Delete"
        '
        'btnComLinkComAdd
        '
        Me.btnComLinkComAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnComLinkComAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComLinkComAdd.Location = New System.Drawing.Point(1388, 240)
        Me.btnComLinkComAdd.Name = "btnComLinkComAdd"
        Me.btnComLinkComAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnComLinkComAdd.TabIndex = 95
        Me.btnComLinkComAdd.Text = "&Add"
        '
        'btnComMaterialUnDelete
        '
        Me.btnComMaterialUnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnComMaterialUnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComMaterialUnDelete.Location = New System.Drawing.Point(1141, 290)
        Me.btnComMaterialUnDelete.Name = "btnComMaterialUnDelete"
        Me.btnComMaterialUnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnComMaterialUnDelete.TabIndex = 94
        Me.btnComMaterialUnDelete.Text = "&UnDelete"
        '
        'btnComMaterialDelete
        '
        Me.btnComMaterialDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnComMaterialDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComMaterialDelete.Location = New System.Drawing.Point(1141, 258)
        Me.btnComMaterialDelete.Name = "btnComMaterialDelete"
        Me.btnComMaterialDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnComMaterialDelete.TabIndex = 93
        Me.btnComMaterialDelete.Text = "&Delete"
        '
        'btnComMaterialAdd
        '
        Me.btnComMaterialAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnComMaterialAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnComMaterialAdd.Location = New System.Drawing.Point(1141, 226)
        Me.btnComMaterialAdd.Name = "btnComMaterialAdd"
        Me.btnComMaterialAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnComMaterialAdd.TabIndex = 92
        Me.btnComMaterialAdd.Text = "&Add"
        '
        'btnLoad
        '
        Me.btnLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoad.Location = New System.Drawing.Point(1466, 190)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(110, 27)
        Me.btnLoad.TabIndex = 91
        Me.btnLoad.Text = "Load"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'lblCaptureDate
        '
        Me.lblCaptureDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCaptureDate.Location = New System.Drawing.Point(1389, 113)
        Me.lblCaptureDate.Name = "lblCaptureDate"
        Me.lblCaptureDate.Size = New System.Drawing.Size(71, 23)
        Me.lblCaptureDate.TabIndex = 90
        Me.lblCaptureDate.Text = "Capture Date"
        Me.lblCaptureDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboCaptureEndDate
        '
        Me.cboCaptureEndDate.AllowNullEntry = False
        Me.cboCaptureEndDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCaptureEndDate.DateFieldName = Nothing
        Me.cboCaptureEndDate.DateSelected = New Date(CType(0, Long))
        Me.cboCaptureEndDate.FutureAllowed = False
        Me.cboCaptureEndDate.Location = New System.Drawing.Point(1423, 160)
        Me.cboCaptureEndDate.Name = "cboCaptureEndDate"
        Me.cboCaptureEndDate.Size = New System.Drawing.Size(167, 24)
        Me.cboCaptureEndDate.TabIndex = 87
        Me.cboCaptureEndDate.UserAction = CType(0, LSCalendar.Calendar.DateUserActions)
        '
        'cboCaptureStartDate
        '
        Me.cboCaptureStartDate.AllowNullEntry = False
        Me.cboCaptureStartDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCaptureStartDate.DateFieldName = Nothing
        Me.cboCaptureStartDate.DateSelected = New Date(CType(0, Long))
        Me.cboCaptureStartDate.FutureAllowed = False
        Me.cboCaptureStartDate.Location = New System.Drawing.Point(1423, 136)
        Me.cboCaptureStartDate.Name = "cboCaptureStartDate"
        Me.cboCaptureStartDate.Size = New System.Drawing.Size(168, 24)
        Me.cboCaptureStartDate.TabIndex = 86
        Me.cboCaptureStartDate.UserAction = CType(0, LSCalendar.Calendar.DateUserActions)
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(1394, 162)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 20)
        Me.Label2.TabIndex = 89
        Me.Label2.Text = "End"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(1389, 137)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 22)
        Me.Label3.TabIndex = 88
        Me.Label3.Text = "Start"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblActivityDate
        '
        Me.lblActivityDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblActivityDate.Location = New System.Drawing.Point(1389, 43)
        Me.lblActivityDate.Name = "lblActivityDate"
        Me.lblActivityDate.Size = New System.Drawing.Size(71, 21)
        Me.lblActivityDate.TabIndex = 85
        Me.lblActivityDate.Text = "Activity Date"
        Me.lblActivityDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboActivityEndDate
        '
        Me.cboActivityEndDate.AllowNullEntry = False
        Me.cboActivityEndDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboActivityEndDate.DateFieldName = Nothing
        Me.cboActivityEndDate.DateSelected = New Date(CType(0, Long))
        Me.cboActivityEndDate.FutureAllowed = False
        Me.cboActivityEndDate.Location = New System.Drawing.Point(1423, 91)
        Me.cboActivityEndDate.Name = "cboActivityEndDate"
        Me.cboActivityEndDate.Size = New System.Drawing.Size(167, 22)
        Me.cboActivityEndDate.TabIndex = 82
        Me.cboActivityEndDate.UserAction = CType(0, LSCalendar.Calendar.DateUserActions)
        '
        'cboActivityStartDate
        '
        Me.cboActivityStartDate.AllowNullEntry = False
        Me.cboActivityStartDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboActivityStartDate.DateFieldName = Nothing
        Me.cboActivityStartDate.DateSelected = New Date(CType(0, Long))
        Me.cboActivityStartDate.FutureAllowed = False
        Me.cboActivityStartDate.Location = New System.Drawing.Point(1423, 67)
        Me.cboActivityStartDate.Name = "cboActivityStartDate"
        Me.cboActivityStartDate.Size = New System.Drawing.Size(168, 22)
        Me.cboActivityStartDate.TabIndex = 81
        Me.cboActivityStartDate.UserAction = CType(0, LSCalendar.Calendar.DateUserActions)
        '
        'lblActivityEndDate
        '
        Me.lblActivityEndDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblActivityEndDate.Location = New System.Drawing.Point(1394, 93)
        Me.lblActivityEndDate.Name = "lblActivityEndDate"
        Me.lblActivityEndDate.Size = New System.Drawing.Size(27, 18)
        Me.lblActivityEndDate.TabIndex = 84
        Me.lblActivityEndDate.Text = "End"
        Me.lblActivityEndDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblActivityStartDate
        '
        Me.lblActivityStartDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblActivityStartDate.Location = New System.Drawing.Point(1389, 68)
        Me.lblActivityStartDate.Name = "lblActivityStartDate"
        Me.lblActivityStartDate.Size = New System.Drawing.Size(29, 20)
        Me.lblActivityStartDate.TabIndex = 83
        Me.lblActivityStartDate.Text = "Start"
        Me.lblActivityStartDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblToSerialNumber
        '
        Me.lblToSerialNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblToSerialNumber.Location = New System.Drawing.Point(1443, 27)
        Me.lblToSerialNumber.Name = "lblToSerialNumber"
        Me.lblToSerialNumber.Size = New System.Drawing.Size(24, 16)
        Me.lblToSerialNumber.TabIndex = 80
        Me.lblToSerialNumber.Text = "To"
        Me.lblToSerialNumber.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSerialNumberTo
        '
        Me.txtSerialNumberTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSerialNumberTo.Location = New System.Drawing.Point(1467, 30)
        Me.txtSerialNumberTo.Name = "txtSerialNumberTo"
        Me.txtSerialNumberTo.Size = New System.Drawing.Size(95, 20)
        Me.txtSerialNumberTo.TabIndex = 78
        '
        'txtSerialNumberFrom
        '
        Me.txtSerialNumberFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSerialNumberFrom.Location = New System.Drawing.Point(1467, 9)
        Me.txtSerialNumberFrom.Name = "txtSerialNumberFrom"
        Me.txtSerialNumberFrom.Size = New System.Drawing.Size(95, 20)
        Me.txtSerialNumberFrom.TabIndex = 77
        '
        'lblSerialNumber
        '
        Me.lblSerialNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSerialNumber.Location = New System.Drawing.Point(1394, 11)
        Me.lblSerialNumber.Name = "lblSerialNumber"
        Me.lblSerialNumber.Size = New System.Drawing.Size(74, 16)
        Me.lblSerialNumber.TabIndex = 79
        Me.lblSerialNumber.Text = "Serial Number"
        Me.lblSerialNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(994, 817)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 24)
        Me.btnPrint.TabIndex = 37
        Me.btnPrint.Text = "&Print"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabMaterial)
        Me.TabControl1.Controls.Add(Me.tabBatchNumbers)
        Me.TabControl1.Controls.Add(Me.tabTransitMatchMass)
        Me.TabControl1.Controls.Add(Me.tabTransitMatchObls)
        Me.TabControl1.Location = New System.Drawing.Point(3, 372)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1559, 435)
        Me.TabControl1.TabIndex = 26
        '
        'tabMaterial
        '
        Me.tabMaterial.Controls.Add(Me.btnObligationUnDelete)
        Me.tabMaterial.Controls.Add(Me.btnObligationDelete)
        Me.tabMaterial.Controls.Add(Me.btnObligationAdd)
        Me.tabMaterial.Controls.Add(Me.grdComLink741Obligation)
        Me.tabMaterial.Controls.Add(Me.btnMatch741s)
        Me.tabMaterial.Controls.Add(Me.grdComLink741Material)
        Me.tabMaterial.Controls.Add(Me.grdComLink741Header)
        Me.tabMaterial.Controls.Add(Me.btnCopy741Header)
        Me.tabMaterial.Controls.Add(Me.btnMaterialUnDelete)
        Me.tabMaterial.Controls.Add(Me.btnHeaderUndelete)
        Me.tabMaterial.Controls.Add(Me.btnMaterialDelete)
        Me.tabMaterial.Controls.Add(Me.btnHeaderDelete)
        Me.tabMaterial.Controls.Add(Me.btnMaterialAdd)
        Me.tabMaterial.Controls.Add(Me.btnHeaderAdd)
        Me.tabMaterial.Location = New System.Drawing.Point(4, 22)
        Me.tabMaterial.Name = "tabMaterial"
        Me.tabMaterial.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMaterial.Size = New System.Drawing.Size(1551, 409)
        Me.tabMaterial.TabIndex = 0
        Me.tabMaterial.Text = "741 Headers-Material/Obligations"
        Me.tabMaterial.UseVisualStyleBackColor = True
        '
        'btnObligationUnDelete
        '
        Me.btnObligationUnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnObligationUnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnObligationUnDelete.Location = New System.Drawing.Point(1405, 350)
        Me.btnObligationUnDelete.Name = "btnObligationUnDelete"
        Me.btnObligationUnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnObligationUnDelete.TabIndex = 30
        Me.btnObligationUnDelete.Text = "&UnDelete"
        '
        'btnObligationDelete
        '
        Me.btnObligationDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnObligationDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnObligationDelete.Location = New System.Drawing.Point(1403, 320)
        Me.btnObligationDelete.Name = "btnObligationDelete"
        Me.btnObligationDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnObligationDelete.TabIndex = 29
        Me.btnObligationDelete.Text = "&Delete"
        '
        'btnObligationAdd
        '
        Me.btnObligationAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnObligationAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnObligationAdd.Location = New System.Drawing.Point(1405, 290)
        Me.btnObligationAdd.Name = "btnObligationAdd"
        Me.btnObligationAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnObligationAdd.TabIndex = 28
        Me.btnObligationAdd.Text = "&Add"
        Me.btnObligationAdd.Visible = False
        '
        'grdComLink741Obligation
        '
        Me.grdComLink741Obligation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdComLink741Obligation.ApplicationName = ""
        Me.grdComLink741Obligation.DontShowMessage = False
        Me.grdComLink741Obligation.EntireGridLocked = False
        Me.grdComLink741Obligation.Errors = Nothing
        Me.grdComLink741Obligation.ForcedType = Nothing
        Me.grdComLink741Obligation.FormName = ""
        Me.grdComLink741Obligation.GridName = "Grid"
        Me.grdComLink741Obligation.Location = New System.Drawing.Point(2, 281)
        Me.grdComLink741Obligation.MyCollection = Nothing
        Me.grdComLink741Obligation.Name = "grdComLink741Obligation"
        Me.grdComLink741Obligation.Size = New System.Drawing.Size(1388, 125)
        Me.grdComLink741Obligation.TabIndex = 27
        Me.grdComLink741Obligation.TabStop = False
        '
        'btnMatch741s
        '
        Me.btnMatch741s.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMatch741s.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMatch741s.Location = New System.Drawing.Point(1405, 115)
        Me.btnMatch741s.Name = "btnMatch741s"
        Me.btnMatch741s.Size = New System.Drawing.Size(72, 24)
        Me.btnMatch741s.TabIndex = 26
        Me.btnMatch741s.Text = "&Match 741s"
        '
        'grdComLink741Material
        '
        Me.grdComLink741Material.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdComLink741Material.ApplicationName = ""
        Me.grdComLink741Material.DontShowMessage = False
        Me.grdComLink741Material.EntireGridLocked = False
        Me.grdComLink741Material.Errors = Nothing
        Me.grdComLink741Material.ForcedType = Nothing
        Me.grdComLink741Material.FormName = ""
        Me.grdComLink741Material.GridName = "Grid"
        Me.grdComLink741Material.Location = New System.Drawing.Point(3, 142)
        Me.grdComLink741Material.MyCollection = Nothing
        Me.grdComLink741Material.Name = "grdComLink741Material"
        Me.grdComLink741Material.Size = New System.Drawing.Size(1387, 130)
        Me.grdComLink741Material.TabIndex = 2
        Me.grdComLink741Material.TabStop = False
        '
        'grdComLink741Header
        '
        Me.grdComLink741Header.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdComLink741Header.ApplicationName = ""
        Me.grdComLink741Header.DontShowMessage = False
        Me.grdComLink741Header.EntireGridLocked = False
        Me.grdComLink741Header.Errors = Nothing
        Me.grdComLink741Header.ForcedType = Nothing
        Me.grdComLink741Header.FormName = ""
        Me.grdComLink741Header.GridName = "Grid"
        Me.grdComLink741Header.Location = New System.Drawing.Point(3, 3)
        Me.grdComLink741Header.MyCollection = Nothing
        Me.grdComLink741Header.Name = "grdComLink741Header"
        Me.grdComLink741Header.Size = New System.Drawing.Size(1387, 136)
        Me.grdComLink741Header.TabIndex = 1
        Me.grdComLink741Header.TabStop = False
        '
        'btnCopy741Header
        '
        Me.btnCopy741Header.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopy741Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCopy741Header.Location = New System.Drawing.Point(1403, 85)
        Me.btnCopy741Header.Name = "btnCopy741Header"
        Me.btnCopy741Header.Size = New System.Drawing.Size(72, 24)
        Me.btnCopy741Header.TabIndex = 25
        Me.btnCopy741Header.Text = "&Copy"
        '
        'btnMaterialUnDelete
        '
        Me.btnMaterialUnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMaterialUnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMaterialUnDelete.Location = New System.Drawing.Point(1405, 237)
        Me.btnMaterialUnDelete.Name = "btnMaterialUnDelete"
        Me.btnMaterialUnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnMaterialUnDelete.TabIndex = 5
        Me.btnMaterialUnDelete.Text = "&UnDelete"
        '
        'btnHeaderUndelete
        '
        Me.btnHeaderUndelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHeaderUndelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHeaderUndelete.Location = New System.Drawing.Point(1402, 59)
        Me.btnHeaderUndelete.Name = "btnHeaderUndelete"
        Me.btnHeaderUndelete.Size = New System.Drawing.Size(72, 24)
        Me.btnHeaderUndelete.TabIndex = 24
        Me.btnHeaderUndelete.Text = "&UnDelete"
        '
        'btnMaterialDelete
        '
        Me.btnMaterialDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMaterialDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMaterialDelete.Location = New System.Drawing.Point(1405, 205)
        Me.btnMaterialDelete.Name = "btnMaterialDelete"
        Me.btnMaterialDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnMaterialDelete.TabIndex = 4
        Me.btnMaterialDelete.Text = "&Delete"
        '
        'btnHeaderDelete
        '
        Me.btnHeaderDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHeaderDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHeaderDelete.Location = New System.Drawing.Point(1402, 33)
        Me.btnHeaderDelete.Name = "btnHeaderDelete"
        Me.btnHeaderDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnHeaderDelete.TabIndex = 23
        Me.btnHeaderDelete.Text = "&Delete"
        '
        'btnMaterialAdd
        '
        Me.btnMaterialAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMaterialAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMaterialAdd.Location = New System.Drawing.Point(1405, 173)
        Me.btnMaterialAdd.Name = "btnMaterialAdd"
        Me.btnMaterialAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnMaterialAdd.TabIndex = 3
        Me.btnMaterialAdd.Text = "&Add"
        Me.btnMaterialAdd.Visible = False
        '
        'btnHeaderAdd
        '
        Me.btnHeaderAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHeaderAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHeaderAdd.Location = New System.Drawing.Point(1402, 7)
        Me.btnHeaderAdd.Name = "btnHeaderAdd"
        Me.btnHeaderAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnHeaderAdd.TabIndex = 22
        Me.btnHeaderAdd.Text = "&Add"
        '
        'tabBatchNumbers
        '
        Me.tabBatchNumbers.Controls.Add(Me.btnBatchUndelete)
        Me.tabBatchNumbers.Controls.Add(Me.btnBatchDelete)
        Me.tabBatchNumbers.Controls.Add(Me.btnBatchAdd)
        Me.tabBatchNumbers.Controls.Add(Me.grdComBatch)
        Me.tabBatchNumbers.Location = New System.Drawing.Point(4, 22)
        Me.tabBatchNumbers.Name = "tabBatchNumbers"
        Me.tabBatchNumbers.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBatchNumbers.Size = New System.Drawing.Size(1551, 409)
        Me.tabBatchNumbers.TabIndex = 1
        Me.tabBatchNumbers.Text = "Batch Numbers"
        Me.tabBatchNumbers.UseVisualStyleBackColor = True
        '
        'btnBatchUndelete
        '
        Me.btnBatchUndelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBatchUndelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBatchUndelete.Location = New System.Drawing.Point(1408, 315)
        Me.btnBatchUndelete.Name = "btnBatchUndelete"
        Me.btnBatchUndelete.Size = New System.Drawing.Size(72, 24)
        Me.btnBatchUndelete.TabIndex = 31
        Me.btnBatchUndelete.Text = "&UnDelete"
        '
        'btnBatchDelete
        '
        Me.btnBatchDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBatchDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBatchDelete.Location = New System.Drawing.Point(1408, 270)
        Me.btnBatchDelete.Name = "btnBatchDelete"
        Me.btnBatchDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnBatchDelete.TabIndex = 30
        Me.btnBatchDelete.Text = "&Delete"
        '
        'btnBatchAdd
        '
        Me.btnBatchAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBatchAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBatchAdd.Location = New System.Drawing.Point(1408, 227)
        Me.btnBatchAdd.Name = "btnBatchAdd"
        Me.btnBatchAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnBatchAdd.TabIndex = 29
        Me.btnBatchAdd.Text = "&Add"
        '
        'grdComBatch
        '
        Me.grdComBatch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdComBatch.ApplicationName = ""
        Me.grdComBatch.DontShowMessage = False
        Me.grdComBatch.EntireGridLocked = False
        Me.grdComBatch.Errors = Nothing
        Me.grdComBatch.ForcedType = Nothing
        Me.grdComBatch.FormName = ""
        Me.grdComBatch.GridName = "Grid"
        Me.grdComBatch.Location = New System.Drawing.Point(5, 4)
        Me.grdComBatch.MyCollection = Nothing
        Me.grdComBatch.Name = "grdComBatch"
        Me.grdComBatch.Size = New System.Drawing.Size(1388, 399)
        Me.grdComBatch.TabIndex = 28
        Me.grdComBatch.TabStop = False
        '
        'tabTransitMatchMass
        '
        Me.tabTransitMatchMass.Controls.Add(Me.btnMoveTransitMatchMass)
        Me.tabTransitMatchMass.Controls.Add(Me.btnTransitMatchMass)
        Me.tabTransitMatchMass.Controls.Add(Me.Label1)
        Me.tabTransitMatchMass.Controls.Add(Me.cboTransitMatchEndDate)
        Me.tabTransitMatchMass.Controls.Add(Me.cboTransitMatchStartDate)
        Me.tabTransitMatchMass.Controls.Add(Me.Label4)
        Me.tabTransitMatchMass.Controls.Add(Me.Label5)
        Me.tabTransitMatchMass.Controls.Add(Me.Label6)
        Me.tabTransitMatchMass.Controls.Add(Me.txtReceiver)
        Me.tabTransitMatchMass.Controls.Add(Me.txtShipper)
        Me.tabTransitMatchMass.Controls.Add(Me.Label7)
        Me.tabTransitMatchMass.Controls.Add(Me.grdComTransitMatchBatch)
        Me.tabTransitMatchMass.Controls.Add(Me.grdComTransitMatchMass)
        Me.tabTransitMatchMass.Location = New System.Drawing.Point(4, 22)
        Me.tabTransitMatchMass.Name = "tabTransitMatchMass"
        Me.tabTransitMatchMass.Size = New System.Drawing.Size(1551, 409)
        Me.tabTransitMatchMass.TabIndex = 2
        Me.tabTransitMatchMass.Text = "Transit Match Mass"
        Me.tabTransitMatchMass.UseVisualStyleBackColor = True
        '
        'btnMoveTransitMatchMass
        '
        Me.btnMoveTransitMatchMass.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMoveTransitMatchMass.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMoveTransitMatchMass.Location = New System.Drawing.Point(1284, 145)
        Me.btnMoveTransitMatchMass.Name = "btnMoveTransitMatchMass"
        Me.btnMoveTransitMatchMass.Size = New System.Drawing.Size(113, 24)
        Me.btnMoveTransitMatchMass.TabIndex = 96
        Me.btnMoveTransitMatchMass.Text = "Move Transit Recs"
        '
        'btnTransitMatchMass
        '
        Me.btnTransitMatchMass.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTransitMatchMass.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTransitMatchMass.Location = New System.Drawing.Point(1407, 145)
        Me.btnTransitMatchMass.Name = "btnTransitMatchMass"
        Me.btnTransitMatchMass.Size = New System.Drawing.Size(113, 24)
        Me.btnTransitMatchMass.TabIndex = 95
        Me.btnTransitMatchMass.Text = "Transit Match Mass"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(1347, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 21)
        Me.Label1.TabIndex = 94
        Me.Label1.Text = "Activity Date "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboTransitMatchEndDate
        '
        Me.cboTransitMatchEndDate.AllowNullEntry = False
        Me.cboTransitMatchEndDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTransitMatchEndDate.DateFieldName = Nothing
        Me.cboTransitMatchEndDate.DateSelected = New Date(CType(0, Long))
        Me.cboTransitMatchEndDate.FutureAllowed = False
        Me.cboTransitMatchEndDate.Location = New System.Drawing.Point(1381, 104)
        Me.cboTransitMatchEndDate.Name = "cboTransitMatchEndDate"
        Me.cboTransitMatchEndDate.Size = New System.Drawing.Size(167, 22)
        Me.cboTransitMatchEndDate.TabIndex = 91
        Me.cboTransitMatchEndDate.UserAction = CType(0, LSCalendar.Calendar.DateUserActions)
        '
        'cboTransitMatchStartDate
        '
        Me.cboTransitMatchStartDate.AllowNullEntry = False
        Me.cboTransitMatchStartDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTransitMatchStartDate.DateFieldName = Nothing
        Me.cboTransitMatchStartDate.DateSelected = New Date(CType(0, Long))
        Me.cboTransitMatchStartDate.FutureAllowed = False
        Me.cboTransitMatchStartDate.Location = New System.Drawing.Point(1381, 80)
        Me.cboTransitMatchStartDate.Name = "cboTransitMatchStartDate"
        Me.cboTransitMatchStartDate.Size = New System.Drawing.Size(168, 22)
        Me.cboTransitMatchStartDate.TabIndex = 90
        Me.cboTransitMatchStartDate.UserAction = CType(0, LSCalendar.Calendar.DateUserActions)
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Location = New System.Drawing.Point(1352, 106)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(27, 18)
        Me.Label4.TabIndex = 93
        Me.Label4.Text = "End"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.Location = New System.Drawing.Point(1347, 81)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 20)
        Me.Label5.TabIndex = 92
        Me.Label5.Text = "Start"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.Location = New System.Drawing.Point(1374, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 16)
        Me.Label6.TabIndex = 89
        Me.Label6.Text = "Receiver"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtReceiver
        '
        Me.txtReceiver.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReceiver.Location = New System.Drawing.Point(1425, 43)
        Me.txtReceiver.Name = "txtReceiver"
        Me.txtReceiver.Size = New System.Drawing.Size(95, 20)
        Me.txtReceiver.TabIndex = 87
        '
        'txtShipper
        '
        Me.txtShipper.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShipper.Location = New System.Drawing.Point(1425, 22)
        Me.txtShipper.Name = "txtShipper"
        Me.txtShipper.Size = New System.Drawing.Size(95, 20)
        Me.txtShipper.TabIndex = 86
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.Location = New System.Drawing.Point(1352, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 16)
        Me.Label7.TabIndex = 88
        Me.Label7.Text = "Shipper"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grdComTransitMatchBatch
        '
        Me.grdComTransitMatchBatch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdComTransitMatchBatch.ApplicationName = ""
        Me.grdComTransitMatchBatch.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.grdComTransitMatchBatch.DontShowMessage = False
        Me.grdComTransitMatchBatch.EntireGridLocked = False
        Me.grdComTransitMatchBatch.Errors = Nothing
        Me.grdComTransitMatchBatch.ForcedType = Nothing
        Me.grdComTransitMatchBatch.FormName = ""
        Me.grdComTransitMatchBatch.GridName = "Grid"
        Me.grdComTransitMatchBatch.Location = New System.Drawing.Point(3, 213)
        Me.grdComTransitMatchBatch.MyCollection = Nothing
        Me.grdComTransitMatchBatch.Name = "grdComTransitMatchBatch"
        Me.grdComTransitMatchBatch.Size = New System.Drawing.Size(1275, 193)
        Me.grdComTransitMatchBatch.TabIndex = 30
        Me.grdComTransitMatchBatch.TabStop = False
        '
        'grdComTransitMatchMass
        '
        Me.grdComTransitMatchMass.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdComTransitMatchMass.ApplicationName = ""
        Me.grdComTransitMatchMass.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.grdComTransitMatchMass.DontShowMessage = False
        Me.grdComTransitMatchMass.EntireGridLocked = False
        Me.grdComTransitMatchMass.Errors = Nothing
        Me.grdComTransitMatchMass.ForcedType = Nothing
        Me.grdComTransitMatchMass.FormName = ""
        Me.grdComTransitMatchMass.GridName = "Grid"
        Me.grdComTransitMatchMass.Location = New System.Drawing.Point(3, 3)
        Me.grdComTransitMatchMass.MyCollection = Nothing
        Me.grdComTransitMatchMass.Name = "grdComTransitMatchMass"
        Me.grdComTransitMatchMass.Size = New System.Drawing.Size(1275, 204)
        Me.grdComTransitMatchMass.TabIndex = 29
        Me.grdComTransitMatchMass.TabStop = False
        '
        'tabTransitMatchObls
        '
        Me.tabTransitMatchObls.Controls.Add(Me.btnMoveTransitMatchObl)
        Me.tabTransitMatchObls.Controls.Add(Me.btnTransitMatchObl)
        Me.tabTransitMatchObls.Controls.Add(Me.Label8)
        Me.tabTransitMatchObls.Controls.Add(Me.cboTransitMatchOblEndDate)
        Me.tabTransitMatchObls.Controls.Add(Me.cboTransitMatchOblStartDate)
        Me.tabTransitMatchObls.Controls.Add(Me.Label9)
        Me.tabTransitMatchObls.Controls.Add(Me.Label10)
        Me.tabTransitMatchObls.Controls.Add(Me.Label11)
        Me.tabTransitMatchObls.Controls.Add(Me.txtOblReceiver)
        Me.tabTransitMatchObls.Controls.Add(Me.txtOblShipper)
        Me.tabTransitMatchObls.Controls.Add(Me.Label12)
        Me.tabTransitMatchObls.Controls.Add(Me.grdComTransitMatchObl)
        Me.tabTransitMatchObls.Location = New System.Drawing.Point(4, 22)
        Me.tabTransitMatchObls.Name = "tabTransitMatchObls"
        Me.tabTransitMatchObls.Size = New System.Drawing.Size(1551, 409)
        Me.tabTransitMatchObls.TabIndex = 4
        Me.tabTransitMatchObls.Text = "Transit Match Obls"
        Me.tabTransitMatchObls.UseVisualStyleBackColor = True
        '
        'btnMoveTransitMatchObl
        '
        Me.btnMoveTransitMatchObl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMoveTransitMatchObl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMoveTransitMatchObl.Location = New System.Drawing.Point(1283, 142)
        Me.btnMoveTransitMatchObl.Name = "btnMoveTransitMatchObl"
        Me.btnMoveTransitMatchObl.Size = New System.Drawing.Size(113, 24)
        Me.btnMoveTransitMatchObl.TabIndex = 108
        Me.btnMoveTransitMatchObl.Text = "Move Transit Recs"
        '
        'btnTransitMatchObl
        '
        Me.btnTransitMatchObl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTransitMatchObl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTransitMatchObl.Location = New System.Drawing.Point(1406, 142)
        Me.btnTransitMatchObl.Name = "btnTransitMatchObl"
        Me.btnTransitMatchObl.Size = New System.Drawing.Size(113, 24)
        Me.btnTransitMatchObl.TabIndex = 107
        Me.btnTransitMatchObl.Text = "Transit Match Obls"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.Location = New System.Drawing.Point(1346, 53)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(71, 21)
        Me.Label8.TabIndex = 106
        Me.Label8.Text = "Activity Date "
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboTransitMatchOblEndDate
        '
        Me.cboTransitMatchOblEndDate.AllowNullEntry = False
        Me.cboTransitMatchOblEndDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTransitMatchOblEndDate.DateFieldName = Nothing
        Me.cboTransitMatchOblEndDate.DateSelected = New Date(CType(0, Long))
        Me.cboTransitMatchOblEndDate.FutureAllowed = False
        Me.cboTransitMatchOblEndDate.Location = New System.Drawing.Point(1380, 101)
        Me.cboTransitMatchOblEndDate.Name = "cboTransitMatchOblEndDate"
        Me.cboTransitMatchOblEndDate.Size = New System.Drawing.Size(167, 22)
        Me.cboTransitMatchOblEndDate.TabIndex = 103
        Me.cboTransitMatchOblEndDate.UserAction = CType(0, LSCalendar.Calendar.DateUserActions)
        '
        'cboTransitMatchOblStartDate
        '
        Me.cboTransitMatchOblStartDate.AllowNullEntry = False
        Me.cboTransitMatchOblStartDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTransitMatchOblStartDate.DateFieldName = Nothing
        Me.cboTransitMatchOblStartDate.DateSelected = New Date(CType(0, Long))
        Me.cboTransitMatchOblStartDate.FutureAllowed = False
        Me.cboTransitMatchOblStartDate.Location = New System.Drawing.Point(1380, 77)
        Me.cboTransitMatchOblStartDate.Name = "cboTransitMatchOblStartDate"
        Me.cboTransitMatchOblStartDate.Size = New System.Drawing.Size(168, 22)
        Me.cboTransitMatchOblStartDate.TabIndex = 102
        Me.cboTransitMatchOblStartDate.UserAction = CType(0, LSCalendar.Calendar.DateUserActions)
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.Location = New System.Drawing.Point(1351, 103)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(27, 18)
        Me.Label9.TabIndex = 105
        Me.Label9.Text = "End"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.Location = New System.Drawing.Point(1346, 78)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 20)
        Me.Label10.TabIndex = 104
        Me.Label10.Text = "Start"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.Location = New System.Drawing.Point(1373, 37)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 16)
        Me.Label11.TabIndex = 101
        Me.Label11.Text = "Receiver"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtOblReceiver
        '
        Me.txtOblReceiver.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOblReceiver.Location = New System.Drawing.Point(1424, 40)
        Me.txtOblReceiver.Name = "txtOblReceiver"
        Me.txtOblReceiver.Size = New System.Drawing.Size(95, 20)
        Me.txtOblReceiver.TabIndex = 99
        '
        'txtOblShipper
        '
        Me.txtOblShipper.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOblShipper.Location = New System.Drawing.Point(1424, 19)
        Me.txtOblShipper.Name = "txtOblShipper"
        Me.txtOblShipper.Size = New System.Drawing.Size(95, 20)
        Me.txtOblShipper.TabIndex = 98
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.Location = New System.Drawing.Point(1351, 21)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(74, 16)
        Me.Label12.TabIndex = 100
        Me.Label12.Text = "Shipper"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grdComTransitMatchObl
        '
        Me.grdComTransitMatchObl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdComTransitMatchObl.ApplicationName = ""
        Me.grdComTransitMatchObl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.grdComTransitMatchObl.DontShowMessage = False
        Me.grdComTransitMatchObl.EntireGridLocked = False
        Me.grdComTransitMatchObl.Errors = Nothing
        Me.grdComTransitMatchObl.ForcedType = Nothing
        Me.grdComTransitMatchObl.FormName = ""
        Me.grdComTransitMatchObl.GridName = "Grid"
        Me.grdComTransitMatchObl.Location = New System.Drawing.Point(2, 0)
        Me.grdComTransitMatchObl.MyCollection = Nothing
        Me.grdComTransitMatchObl.Name = "grdComTransitMatchObl"
        Me.grdComTransitMatchObl.Size = New System.Drawing.Size(1275, 406)
        Me.grdComTransitMatchObl.TabIndex = 97
        Me.grdComTransitMatchObl.TabStop = False
        '
        'btnValidate
        '
        Me.btnValidate.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnValidate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnValidate.Location = New System.Drawing.Point(712, 817)
        Me.btnValidate.Name = "btnValidate"
        Me.btnValidate.Size = New System.Drawing.Size(72, 24)
        Me.btnValidate.TabIndex = 32
        Me.btnValidate.Text = "&Validate"
        '
        'btnUnDelete
        '
        Me.btnUnDelete.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnUnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUnDelete.Location = New System.Drawing.Point(524, 817)
        Me.btnUnDelete.Name = "btnUnDelete"
        Me.btnUnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnUnDelete.TabIndex = 30
        Me.btnUnDelete.Text = "&UnDelete"
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(430, 817)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 29
        Me.btnDelete.Text = "&Delete"
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(618, 817)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 31
        Me.btnAdd.Text = "&Add"
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(806, 817)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(72, 24)
        Me.btnSave.TabIndex = 33
        Me.btnSave.Text = "&Save"
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(900, 817)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(72, 24)
        Me.btnRefresh.TabIndex = 35
        Me.btnRefresh.Text = "&Refresh"
        '
        'btnExit
        '
        Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(1088, 817)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 36
        Me.btnExit.Text = "E&xit"
        '
        'grdComHeader
        '
        Me.grdComHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdComHeader.ApplicationName = ""
        Me.grdComHeader.DontShowMessage = False
        Me.grdComHeader.EntireGridLocked = False
        Me.grdComHeader.Errors = Nothing
        Me.grdComHeader.ForcedType = Nothing
        Me.grdComHeader.FormName = ""
        Me.grdComHeader.GridName = "Grid"
        Me.grdComHeader.Location = New System.Drawing.Point(9, 20)
        Me.grdComHeader.MyCollection = Nothing
        Me.grdComHeader.Name = "grdComHeader"
        Me.grdComHeader.Size = New System.Drawing.Size(1374, 151)
        Me.grdComHeader.TabIndex = 20
        Me.grdComHeader.TabStop = False
        '
        'grdComMaterial
        '
        Me.grdComMaterial.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdComMaterial.ApplicationName = ""
        Me.grdComMaterial.DontShowMessage = False
        Me.grdComMaterial.EntireGridLocked = False
        Me.grdComMaterial.Errors = Nothing
        Me.grdComMaterial.ForcedType = Nothing
        Me.grdComMaterial.FormName = ""
        Me.grdComMaterial.GridName = "Grid"
        Me.grdComMaterial.Location = New System.Drawing.Point(9, 177)
        Me.grdComMaterial.MyCollection = Nothing
        Me.grdComMaterial.Name = "grdComMaterial"
        Me.grdComMaterial.Size = New System.Drawing.Size(1126, 189)
        Me.grdComMaterial.TabIndex = 21
        Me.grdComMaterial.TabStop = False
        '
        'grdComLinkCom
        '
        Me.grdComLinkCom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdComLinkCom.ApplicationName = ""
        Me.grdComLinkCom.DontShowMessage = False
        Me.grdComLinkCom.EntireGridLocked = False
        Me.grdComLinkCom.Errors = Nothing
        Me.grdComLinkCom.ForcedType = Nothing
        Me.grdComLinkCom.FormName = ""
        Me.grdComLinkCom.GridName = "Grid"
        Me.grdComLinkCom.Location = New System.Drawing.Point(1237, 203)
        Me.grdComLinkCom.MyCollection = Nothing
        Me.grdComLinkCom.Name = "grdComLinkCom"
        Me.grdComLinkCom.Size = New System.Drawing.Size(146, 163)
        Me.grdComLinkCom.TabIndex = 28
        Me.grdComLinkCom.TabStop = False
        '
        'btnCopyComHeader
        '
        Me.btnCopyComHeader.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCopyComHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCopyComHeader.Location = New System.Drawing.Point(342, 817)
        Me.btnCopyComHeader.Name = "btnCopyComHeader"
        Me.btnCopyComHeader.Size = New System.Drawing.Size(72, 24)
        Me.btnCopyComHeader.TabIndex = 98
        Me.btnCopyComHeader.Text = "&Copy"
        '
        'CommunicationsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1591, 846)
        Me.Controls.Add(Me.btnCopyComHeader)
        Me.Controls.Add(Me.btnComLinkComUnDelete)
        Me.Controls.Add(Me.btnComLinkComDelete)
        Me.Controls.Add(Me.btnComLinkComAdd)
        Me.Controls.Add(Me.btnComMaterialUnDelete)
        Me.Controls.Add(Me.btnComMaterialDelete)
        Me.Controls.Add(Me.btnComMaterialAdd)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.lblCaptureDate)
        Me.Controls.Add(Me.cboCaptureEndDate)
        Me.Controls.Add(Me.cboCaptureStartDate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblActivityDate)
        Me.Controls.Add(Me.cboActivityEndDate)
        Me.Controls.Add(Me.cboActivityStartDate)
        Me.Controls.Add(Me.lblActivityEndDate)
        Me.Controls.Add(Me.lblActivityStartDate)
        Me.Controls.Add(Me.lblToSerialNumber)
        Me.Controls.Add(Me.txtSerialNumberTo)
        Me.Controls.Add(Me.txtSerialNumberFrom)
        Me.Controls.Add(Me.lblSerialNumber)
        Me.Controls.Add(Me.grdComHeader)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.grdComMaterial)
        Me.Controls.Add(Me.grdComLinkCom)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnValidate)
        Me.Controls.Add(Me.btnUnDelete)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnExit)
        Me.Name = "CommunicationsForm"
        Me.Text = "TransactionForm"
        Me.TabControl1.ResumeLayout(False)
        Me.tabMaterial.ResumeLayout(False)
        Me.tabBatchNumbers.ResumeLayout(False)
        Me.tabTransitMatchMass.ResumeLayout(False)
        Me.tabTransitMatchMass.PerformLayout()
        Me.tabTransitMatchObls.ResumeLayout(False)
        Me.tabTransitMatchObls.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
