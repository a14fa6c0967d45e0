Partial Class TransactionForm
    Inherits NS_TemplateForm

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
        Me.btnMaterialUnDelete = New System.Windows.Forms.Button()
        Me.btnMaterialDelete = New System.Windows.Forms.Button()
        Me.btnMaterialAdd = New System.Windows.Forms.Button()
        Me.grdMaterial = New LSGrid.Grid()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnObligationUnDelete = New System.Windows.Forms.Button()
        Me.btnObligationDelete = New System.Windows.Forms.Button()
        Me.btnObligationAdd = New System.Windows.Forms.Button()
        Me.grdObligationIsotope = New LSGrid.Grid()
        Me.grdObligationElement = New LSGrid.Grid()
        Me.grdObligationMaterial = New LSGrid.Grid()
        Me.tabConciseNotes = New System.Windows.Forms.TabPage()
        Me.btnConciseNotesUnDelete = New System.Windows.Forms.Button()
        Me.btnConciseNotesDelete = New System.Windows.Forms.Button()
        Me.btnConciseNotesAdd = New System.Windows.Forms.Button()
        Me.grdConciseNotes = New LSGrid.Grid()
        Me.tab742C = New System.Windows.Forms.TabPage()
        Me.btn741MaterialUndelete = New System.Windows.Forms.Button()
        Me.btn741MaterialDelete = New System.Windows.Forms.Button()
        Me.btn741MaterialAdd = New System.Windows.Forms.Button()
        Me.grd741 = New LSGrid.Grid()
        Me.tabTotals = New System.Windows.Forms.TabPage()
        Me.lvTotals = New System.Windows.Forms.ListView()
        Me.btnValidate = New System.Windows.Forms.Button()
        Me.btnUnDelete = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.cbExcludeHistoricalInventoryData = New System.Windows.Forms.CheckBox()
        Me.lblRIS = New System.Windows.Forms.Label()
        Me.cbIncludeGeneratedData = New System.Windows.Forms.CheckBox()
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
        Me.btnHeaderUndelete = New System.Windows.Forms.Button()
        Me.btnHeaderDelete = New System.Windows.Forms.Button()
        Me.btnHeaderAdd = New System.Windows.Forms.Button()
        Me.btnCopyHeader = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.grdHeader = New LSGrid.Grid()
        Me.cboReceiverRis = New BriraRel.Combo()
        Me.cboShipperRIS = New BriraRel.Combo()
        Me.grdProcessDetail = New LSGrid.Grid()
        Me.grdProcess = New LSGrid.Grid()
        Me.grdTransferSeries = New LSGrid.Grid()
        Me.btnZProcessCode = New System.Windows.Forms.Button()
        Me.btnGetLastUsedTransferNumber = New System.Windows.Forms.Button()
        Me.btnToggleProcessCode = New System.Windows.Forms.Button()
        Me.btnPrintXML = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.tabMaterial.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.tabConciseNotes.SuspendLayout()
        Me.tab742C.SuspendLayout()
        Me.tabTotals.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnLoad
        '
        Me.btnLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoad.Location = New System.Drawing.Point(639, 98)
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
        Me.TabControl1.Controls.Add(Me.tabTotals)
        Me.TabControl1.Location = New System.Drawing.Point(9, 236)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(760, 274)
        Me.TabControl1.TabIndex = 26
        '
        'tabMaterial
        '
        Me.tabMaterial.Controls.Add(Me.grdIsotope)
        Me.tabMaterial.Controls.Add(Me.grdElement)
        Me.tabMaterial.Controls.Add(Me.btnMaterialUnDelete)
        Me.tabMaterial.Controls.Add(Me.btnMaterialDelete)
        Me.tabMaterial.Controls.Add(Me.btnMaterialAdd)
        Me.tabMaterial.Controls.Add(Me.grdMaterial)
        Me.tabMaterial.Location = New System.Drawing.Point(4, 22)
        Me.tabMaterial.Name = "tabMaterial"
        Me.tabMaterial.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMaterial.Size = New System.Drawing.Size(752, 248)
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
        Me.grdIsotope.Size = New System.Drawing.Size(656, 69)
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
        Me.grdElement.Size = New System.Drawing.Size(656, 69)
        Me.grdElement.TabIndex = 1
        Me.grdElement.TabStop = False
        '
        'btnMaterialUnDelete
        '
        Me.btnMaterialUnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMaterialUnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMaterialUnDelete.Location = New System.Drawing.Point(670, 181)
        Me.btnMaterialUnDelete.Name = "btnMaterialUnDelete"
        Me.btnMaterialUnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnMaterialUnDelete.TabIndex = 5
        Me.btnMaterialUnDelete.Text = "&UnDelete"
        '
        'btnMaterialDelete
        '
        Me.btnMaterialDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMaterialDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMaterialDelete.Location = New System.Drawing.Point(670, 149)
        Me.btnMaterialDelete.Name = "btnMaterialDelete"
        Me.btnMaterialDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnMaterialDelete.TabIndex = 4
        Me.btnMaterialDelete.Text = "&Delete"
        '
        'btnMaterialAdd
        '
        Me.btnMaterialAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMaterialAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMaterialAdd.Location = New System.Drawing.Point(670, 117)
        Me.btnMaterialAdd.Name = "btnMaterialAdd"
        Me.btnMaterialAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnMaterialAdd.TabIndex = 3
        Me.btnMaterialAdd.Text = "&Add"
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
        Me.grdMaterial.Size = New System.Drawing.Size(737, 80)
        Me.grdMaterial.TabIndex = 0
        Me.grdMaterial.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnObligationUnDelete)
        Me.TabPage1.Controls.Add(Me.btnObligationDelete)
        Me.TabPage1.Controls.Add(Me.btnObligationAdd)
        Me.TabPage1.Controls.Add(Me.grdObligationIsotope)
        Me.TabPage1.Controls.Add(Me.grdObligationElement)
        Me.TabPage1.Controls.Add(Me.grdObligationMaterial)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(752, 248)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Obligations"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btnObligationUnDelete
        '
        Me.btnObligationUnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnObligationUnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnObligationUnDelete.Location = New System.Drawing.Point(672, 202)
        Me.btnObligationUnDelete.Name = "btnObligationUnDelete"
        Me.btnObligationUnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnObligationUnDelete.TabIndex = 5
        Me.btnObligationUnDelete.Text = "&UnDelete"
        '
        'btnObligationDelete
        '
        Me.btnObligationDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnObligationDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnObligationDelete.Location = New System.Drawing.Point(672, 170)
        Me.btnObligationDelete.Name = "btnObligationDelete"
        Me.btnObligationDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnObligationDelete.TabIndex = 4
        Me.btnObligationDelete.Text = "&Delete"
        '
        'btnObligationAdd
        '
        Me.btnObligationAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnObligationAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnObligationAdd.Location = New System.Drawing.Point(672, 138)
        Me.btnObligationAdd.Name = "btnObligationAdd"
        Me.btnObligationAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnObligationAdd.TabIndex = 3
        Me.btnObligationAdd.Text = "&Add"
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
        Me.grdObligationIsotope.Size = New System.Drawing.Size(658, 69)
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
        Me.grdObligationElement.Size = New System.Drawing.Size(658, 69)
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
        Me.tabConciseNotes.Controls.Add(Me.btnConciseNotesUnDelete)
        Me.tabConciseNotes.Controls.Add(Me.btnConciseNotesDelete)
        Me.tabConciseNotes.Controls.Add(Me.btnConciseNotesAdd)
        Me.tabConciseNotes.Controls.Add(Me.grdConciseNotes)
        Me.tabConciseNotes.Location = New System.Drawing.Point(4, 22)
        Me.tabConciseNotes.Name = "tabConciseNotes"
        Me.tabConciseNotes.Padding = New System.Windows.Forms.Padding(3)
        Me.tabConciseNotes.Size = New System.Drawing.Size(752, 248)
        Me.tabConciseNotes.TabIndex = 1
        Me.tabConciseNotes.Text = "Concise Notes"
        Me.tabConciseNotes.UseVisualStyleBackColor = True
        '
        'btnConciseNotesUnDelete
        '
        Me.btnConciseNotesUnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConciseNotesUnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConciseNotesUnDelete.Location = New System.Drawing.Point(672, 156)
        Me.btnConciseNotesUnDelete.Name = "btnConciseNotesUnDelete"
        Me.btnConciseNotesUnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnConciseNotesUnDelete.TabIndex = 3
        Me.btnConciseNotesUnDelete.Text = "&UnDelete"
        '
        'btnConciseNotesDelete
        '
        Me.btnConciseNotesDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConciseNotesDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConciseNotesDelete.Location = New System.Drawing.Point(672, 124)
        Me.btnConciseNotesDelete.Name = "btnConciseNotesDelete"
        Me.btnConciseNotesDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnConciseNotesDelete.TabIndex = 2
        Me.btnConciseNotesDelete.Text = "&Delete"
        '
        'btnConciseNotesAdd
        '
        Me.btnConciseNotesAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConciseNotesAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConciseNotesAdd.Location = New System.Drawing.Point(672, 92)
        Me.btnConciseNotesAdd.Name = "btnConciseNotesAdd"
        Me.btnConciseNotesAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnConciseNotesAdd.TabIndex = 1
        Me.btnConciseNotesAdd.Text = "&Add"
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
        Me.grdConciseNotes.Size = New System.Drawing.Size(658, 234)
        Me.grdConciseNotes.TabIndex = 0
        Me.grdConciseNotes.TabStop = False
        '
        'tab742C
        '
        Me.tab742C.Controls.Add(Me.btn741MaterialUndelete)
        Me.tab742C.Controls.Add(Me.btn741MaterialDelete)
        Me.tab742C.Controls.Add(Me.btn741MaterialAdd)
        Me.tab742C.Controls.Add(Me.grd741)
        Me.tab742C.Location = New System.Drawing.Point(4, 22)
        Me.tab742C.Name = "tab742C"
        Me.tab742C.Size = New System.Drawing.Size(752, 248)
        Me.tab742C.TabIndex = 2
        Me.tab742C.Text = "741"
        Me.tab742C.UseVisualStyleBackColor = True
        '
        'btn741MaterialUndelete
        '
        Me.btn741MaterialUndelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn741MaterialUndelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn741MaterialUndelete.Location = New System.Drawing.Point(672, 171)
        Me.btn741MaterialUndelete.Name = "btn741MaterialUndelete"
        Me.btn741MaterialUndelete.Size = New System.Drawing.Size(72, 24)
        Me.btn741MaterialUndelete.TabIndex = 8
        Me.btn741MaterialUndelete.Text = "&UnDelete"
        '
        'btn741MaterialDelete
        '
        Me.btn741MaterialDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn741MaterialDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn741MaterialDelete.Location = New System.Drawing.Point(672, 139)
        Me.btn741MaterialDelete.Name = "btn741MaterialDelete"
        Me.btn741MaterialDelete.Size = New System.Drawing.Size(72, 24)
        Me.btn741MaterialDelete.TabIndex = 7
        Me.btn741MaterialDelete.Text = "&Delete"
        '
        'btn741MaterialAdd
        '
        Me.btn741MaterialAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn741MaterialAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn741MaterialAdd.Location = New System.Drawing.Point(672, 107)
        Me.btn741MaterialAdd.Name = "btn741MaterialAdd"
        Me.btn741MaterialAdd.Size = New System.Drawing.Size(72, 24)
        Me.btn741MaterialAdd.TabIndex = 6
        Me.btn741MaterialAdd.Text = "&Add"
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
        Me.grd741.Size = New System.Drawing.Size(658, 234)
        Me.grd741.TabIndex = 0
        Me.grd741.TabStop = False
        '
        'tabTotals
        '
        Me.tabTotals.Controls.Add(Me.lvTotals)
        Me.tabTotals.Location = New System.Drawing.Point(4, 22)
        Me.tabTotals.Name = "tabTotals"
        Me.tabTotals.Size = New System.Drawing.Size(752, 248)
        Me.tabTotals.TabIndex = 4
        Me.tabTotals.Text = "Totals"
        Me.tabTotals.UseVisualStyleBackColor = True
        '
        'lvTotals
        '
        Me.lvTotals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvTotals.Location = New System.Drawing.Point(0, 0)
        Me.lvTotals.Name = "lvTotals"
        Me.lvTotals.Size = New System.Drawing.Size(752, 248)
        Me.lvTotals.TabIndex = 0
        Me.lvTotals.UseCompatibleStateImageBehavior = False
        '
        'btnValidate
        '
        Me.btnValidate.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnValidate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnValidate.Location = New System.Drawing.Point(260, 682)
        Me.btnValidate.Name = "btnValidate"
        Me.btnValidate.Size = New System.Drawing.Size(72, 24)
        Me.btnValidate.TabIndex = 32
        Me.btnValidate.Text = "&Validate"
        '
        'btnUnDelete
        '
        Me.btnUnDelete.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnUnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUnDelete.Location = New System.Drawing.Point(90, 682)
        Me.btnUnDelete.Name = "btnUnDelete"
        Me.btnUnDelete.Size = New System.Drawing.Size(71, 24)
        Me.btnUnDelete.TabIndex = 30
        Me.btnUnDelete.Text = "&UnDelete"
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(5, 682)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 29
        Me.btnDelete.Text = "&Delete"
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(175, 682)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 31
        Me.btnAdd.Text = "&Add"
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(345, 682)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(72, 24)
        Me.btnSave.TabIndex = 33
        Me.btnSave.Text = "&Save"
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(430, 682)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(72, 24)
        Me.btnRefresh.TabIndex = 35
        Me.btnRefresh.Text = "&Refresh"
        '
        'btnExit
        '
        Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(685, 682)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 36
        Me.btnExit.Text = "E&xit"
        '
        'cbExcludeHistoricalInventoryData
        '
        Me.cbExcludeHistoricalInventoryData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbExcludeHistoricalInventoryData.Checked = True
        Me.cbExcludeHistoricalInventoryData.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbExcludeHistoricalInventoryData.Location = New System.Drawing.Point(623, -1)
        Me.cbExcludeHistoricalInventoryData.Name = "cbExcludeHistoricalInventoryData"
        Me.cbExcludeHistoricalInventoryData.Size = New System.Drawing.Size(141, 24)
        Me.cbExcludeHistoricalInventoryData.TabIndex = 19
        Me.cbExcludeHistoricalInventoryData.Text = "Exclude Historical Data"
        '
        'lblRIS
        '
        Me.lblRIS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRIS.Location = New System.Drawing.Point(430, 26)
        Me.lblRIS.Name = "lblRIS"
        Me.lblRIS.Size = New System.Drawing.Size(65, 16)
        Me.lblRIS.TabIndex = 0
        Me.lblRIS.Text = "Shipper RIS"
        Me.lblRIS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbIncludeGeneratedData
        '
        Me.cbIncludeGeneratedData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbIncludeGeneratedData.Location = New System.Drawing.Point(458, -1)
        Me.cbIncludeGeneratedData.Name = "cbIncludeGeneratedData"
        Me.cbIncludeGeneratedData.Size = New System.Drawing.Size(152, 24)
        Me.cbIncludeGeneratedData.TabIndex = 18
        Me.cbIncludeGeneratedData.Text = "Include Generated Data"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(190, 2)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label2.Size = New System.Drawing.Size(61, 15)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Work Date"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(61, 15)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Run"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblWorkdate
        '
        Me.lblWorkdate.Location = New System.Drawing.Point(270, 2)
        Me.lblWorkdate.Name = "lblWorkdate"
        Me.lblWorkdate.Size = New System.Drawing.Size(128, 15)
        Me.lblWorkdate.TabIndex = 17
        Me.lblWorkdate.Text = "lblWorkdate"
        Me.lblWorkdate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRunNumber
        '
        Me.lblRunNumber.Location = New System.Drawing.Point(89, 2)
        Me.lblRunNumber.Name = "lblRunNumber"
        Me.lblRunNumber.Size = New System.Drawing.Size(88, 15)
        Me.lblRunNumber.TabIndex = 15
        Me.lblRunNumber.Text = "0"
        Me.lblRunNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Location = New System.Drawing.Point(411, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Receiver RIS"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFiscalYear
        '
        Me.lblFiscalYear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFiscalYear.Location = New System.Drawing.Point(411, 95)
        Me.lblFiscalYear.Name = "lblFiscalYear"
        Me.lblFiscalYear.Size = New System.Drawing.Size(83, 16)
        Me.lblFiscalYear.TabIndex = 6
        Me.lblFiscalYear.Text = "Fiscal Year"
        Me.lblFiscalYear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTransferNumber
        '
        Me.lblTransferNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTransferNumber.Location = New System.Drawing.Point(407, 72)
        Me.lblTransferNumber.Name = "lblTransferNumber"
        Me.lblTransferNumber.Size = New System.Drawing.Size(89, 16)
        Me.lblTransferNumber.TabIndex = 4
        Me.lblTransferNumber.Text = "Transfer Number"
        Me.lblTransferNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFiscalYear
        '
        Me.txtFiscalYear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFiscalYear.Location = New System.Drawing.Point(498, 93)
        Me.txtFiscalYear.Name = "txtFiscalYear"
        Me.txtFiscalYear.Size = New System.Drawing.Size(128, 20)
        Me.txtFiscalYear.TabIndex = 7
        '
        'txtTransferNumber
        '
        Me.txtTransferNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTransferNumber.Location = New System.Drawing.Point(498, 70)
        Me.txtTransferNumber.Name = "txtTransferNumber"
        Me.txtTransferNumber.Size = New System.Drawing.Size(128, 20)
        Me.txtTransferNumber.TabIndex = 5
        '
        'lblProcessPeriod
        '
        Me.lblProcessPeriod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProcessPeriod.Location = New System.Drawing.Point(414, 118)
        Me.lblProcessPeriod.Name = "lblProcessPeriod"
        Me.lblProcessPeriod.Size = New System.Drawing.Size(80, 16)
        Me.lblProcessPeriod.TabIndex = 8
        Me.lblProcessPeriod.Text = "ProcessPeriod"
        Me.lblProcessPeriod.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtProcessperiod
        '
        Me.txtProcessperiod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProcessperiod.Location = New System.Drawing.Point(498, 116)
        Me.txtProcessperiod.Name = "txtProcessperiod"
        Me.txtProcessperiod.Size = New System.Drawing.Size(128, 20)
        Me.txtProcessperiod.TabIndex = 9
        '
        'btnHeaderUndelete
        '
        Me.btnHeaderUndelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHeaderUndelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHeaderUndelete.Location = New System.Drawing.Point(676, 179)
        Me.btnHeaderUndelete.Name = "btnHeaderUndelete"
        Me.btnHeaderUndelete.Size = New System.Drawing.Size(72, 24)
        Me.btnHeaderUndelete.TabIndex = 24
        Me.btnHeaderUndelete.Text = "&UnDelete"
        '
        'btnHeaderDelete
        '
        Me.btnHeaderDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHeaderDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHeaderDelete.Location = New System.Drawing.Point(676, 153)
        Me.btnHeaderDelete.Name = "btnHeaderDelete"
        Me.btnHeaderDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnHeaderDelete.TabIndex = 23
        Me.btnHeaderDelete.Text = "&Delete"
        '
        'btnHeaderAdd
        '
        Me.btnHeaderAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHeaderAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHeaderAdd.Location = New System.Drawing.Point(676, 127)
        Me.btnHeaderAdd.Name = "btnHeaderAdd"
        Me.btnHeaderAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnHeaderAdd.TabIndex = 22
        Me.btnHeaderAdd.Text = "&Add"
        '
        'btnCopyHeader
        '
        Me.btnCopyHeader.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopyHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCopyHeader.Location = New System.Drawing.Point(677, 205)
        Me.btnCopyHeader.Name = "btnCopyHeader"
        Me.btnCopyHeader.Size = New System.Drawing.Size(72, 24)
        Me.btnCopyHeader.TabIndex = 25
        Me.btnCopyHeader.Text = "&Copy"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(515, 682)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 24)
        Me.btnPrint.TabIndex = 37
        Me.btnPrint.Text = "&Print"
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
        Me.grdHeader.Location = New System.Drawing.Point(5, 142)
        Me.grdHeader.MyCollection = Nothing
        Me.grdHeader.Name = "grdHeader"
        Me.grdHeader.Size = New System.Drawing.Size(665, 88)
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
        Me.cboReceiverRis.Location = New System.Drawing.Point(498, 47)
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
        Me.cboShipperRIS.Location = New System.Drawing.Point(498, 24)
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
        Me.grdProcessDetail.Location = New System.Drawing.Point(5, 597)
        Me.grdProcessDetail.MyCollection = Nothing
        Me.grdProcessDetail.Name = "grdProcessDetail"
        Me.grdProcessDetail.Size = New System.Drawing.Size(756, 83)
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
        Me.grdProcess.Location = New System.Drawing.Point(5, 511)
        Me.grdProcess.MyCollection = Nothing
        Me.grdProcess.Name = "grdProcess"
        Me.grdProcess.Size = New System.Drawing.Size(665, 80)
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
        Me.grdTransferSeries.Location = New System.Drawing.Point(4, 26)
        Me.grdTransferSeries.MyCollection = Nothing
        Me.grdTransferSeries.Name = "grdTransferSeries"
        Me.grdTransferSeries.Size = New System.Drawing.Size(404, 99)
        Me.grdTransferSeries.TabIndex = 20
        Me.grdTransferSeries.TabStop = False
        '
        'btnZProcessCode
        '
        Me.btnZProcessCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnZProcessCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZProcessCode.Location = New System.Drawing.Point(678, 557)
        Me.btnZProcessCode.Margin = New System.Windows.Forms.Padding(0)
        Me.btnZProcessCode.Name = "btnZProcessCode"
        Me.btnZProcessCode.Size = New System.Drawing.Size(72, 34)
        Me.btnZProcessCode.TabIndex = 38
        Me.btnZProcessCode.Text = "Z Process Code"
        Me.btnZProcessCode.UseVisualStyleBackColor = True
        Me.btnZProcessCode.Visible = False
        '
        'btnGetLastUsedTransferNumber
        '
        Me.btnGetLastUsedTransferNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGetLastUsedTransferNumber.Location = New System.Drawing.Point(638, 68)
        Me.btnGetLastUsedTransferNumber.Name = "btnGetLastUsedTransferNumber"
        Me.btnGetLastUsedTransferNumber.Size = New System.Drawing.Size(110, 27)
        Me.btnGetLastUsedTransferNumber.TabIndex = 39
        Me.btnGetLastUsedTransferNumber.Text = "Last Transfer #"
        Me.btnGetLastUsedTransferNumber.UseVisualStyleBackColor = True
        '
        'btnToggleProcessCode
        '
        Me.btnToggleProcessCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnToggleProcessCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnToggleProcessCode.Location = New System.Drawing.Point(677, 513)
        Me.btnToggleProcessCode.Margin = New System.Windows.Forms.Padding(0)
        Me.btnToggleProcessCode.Name = "btnToggleProcessCode"
        Me.btnToggleProcessCode.Size = New System.Drawing.Size(84, 34)
        Me.btnToggleProcessCode.TabIndex = 40
        Me.btnToggleProcessCode.Text = "Toggle Process Code"
        Me.btnToggleProcessCode.UseVisualStyleBackColor = True
        Me.btnToggleProcessCode.Visible = False
        '
        'btnPrintXML
        '
        Me.btnPrintXML.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnPrintXML.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintXML.Location = New System.Drawing.Point(600, 682)
        Me.btnPrintXML.Name = "btnPrintXML"
        Me.btnPrintXML.Size = New System.Drawing.Size(72, 24)
        Me.btnPrintXML.TabIndex = 41
        Me.btnPrintXML.Text = "Print&XML"
        '
        'TransactionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(770, 711)
        Me.Controls.Add(Me.btnPrintXML)
        Me.Controls.Add(Me.btnToggleProcessCode)
        Me.Controls.Add(Me.grdTransferSeries)
        Me.Controls.Add(Me.btnGetLastUsedTransferNumber)
        Me.Controls.Add(Me.btnZProcessCode)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnCopyHeader)
        Me.Controls.Add(Me.btnHeaderUndelete)
        Me.Controls.Add(Me.btnHeaderDelete)
        Me.Controls.Add(Me.btnHeaderAdd)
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
        Me.Controls.Add(Me.btnValidate)
        Me.Controls.Add(Me.btnUnDelete)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.cbExcludeHistoricalInventoryData)
        Me.Controls.Add(Me.lblRIS)
        Me.Controls.Add(Me.cbIncludeGeneratedData)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblWorkdate)
        Me.Controls.Add(Me.lblRunNumber)
        Me.Name = "TransactionForm"
        Me.Text = "TransactionForm"
        Me.TabControl1.ResumeLayout(False)
        Me.tabMaterial.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.tabConciseNotes.ResumeLayout(False)
        Me.tab742C.ResumeLayout(False)
        Me.tabTotals.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
