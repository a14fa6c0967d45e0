<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IAEA207Form
  Inherits MELBERIA.NS_TemplateForm

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.grdHeader = New LSGrid.Grid()
    Me.lblHeader = New System.Windows.Forms.Label()
    Me.lblShipperRIS = New System.Windows.Forms.Label()
    Me.lblReceiverRIS = New System.Windows.Forms.Label()
    Me.cboBeginActionDate = New LSCalendar.DateDropDown()
    Me.cboEndActionDate = New LSCalendar.DateDropDown()
    Me.lblActionTo = New System.Windows.Forms.Label()
    Me.lblActionDate = New System.Windows.Forms.Label()
    Me.txtBatchNumber = New System.Windows.Forms.TextBox()
    Me.lblBatchID = New System.Windows.Forms.Label()
    Me.txtBeginElementWeight = New System.Windows.Forms.TextBox()
    Me.txtEndElementWeight = New System.Windows.Forms.TextBox()
    Me.lblElementTo = New System.Windows.Forms.Label()
    Me.lblElementWeight = New System.Windows.Forms.Label()
    Me.txtBeginIsotopeWeight = New System.Windows.Forms.TextBox()
    Me.txtEndIsotopeWeight = New System.Windows.Forms.TextBox()
    Me.lblIsotopeTo = New System.Windows.Forms.Label()
    Me.lblIsotopeWeight = New System.Windows.Forms.Label()
    Me.grp1 = New System.Windows.Forms.GroupBox()
    Me.cboEndProcessPeriod = New BriraRel.Combo()
    Me.cboBeginProcessPeriod = New BriraRel.Combo()
    Me.cboEndReportNumber = New BriraRel.Combo()
    Me.cboBeginReportNumber = New BriraRel.Combo()
    Me.lblProcessDate = New System.Windows.Forms.Label()
    Me.lblGrpTo = New System.Windows.Forms.Label()
    Me.lblReportNumber = New System.Windows.Forms.Label()
    Me.btnLoad = New System.Windows.Forms.Button()
    Me.btnExit = New System.Windows.Forms.Button()
    Me.cboShipperRIS = New BriraRel.Combo()
    Me.cboReceiverRIS = New BriraRel.Combo()
    Me.tabChildren = New System.Windows.Forms.TabControl()
    Me.tabMaterial = New System.Windows.Forms.TabPage()
    Me.grdMaterial = New LSGrid.Grid()
    Me.TabConciseNotes = New System.Windows.Forms.TabPage()
    Me.grdConciseNotes = New LSGrid.Grid()
    Me.grp1.SuspendLayout()
    Me.tabChildren.SuspendLayout()
    Me.tabMaterial.SuspendLayout()
    Me.TabConciseNotes.SuspendLayout()
    Me.SuspendLayout()
    '
    'grdHeader
    '
    Me.grdHeader.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.grdHeader.ApplicationName = ""
    Me.grdHeader.DontShowMessage = False
    Me.grdHeader.EntireGridLocked = False
    Me.grdHeader.Errors = Nothing
    Me.grdHeader.ForcedType = Nothing
    Me.grdHeader.FormName = ""
    Me.grdHeader.GridName = "Grid"
    Me.grdHeader.Location = New System.Drawing.Point(15, 25)
    Me.grdHeader.MyCollection = Nothing
    Me.grdHeader.Name = "grdHeader"
    Me.grdHeader.Size = New System.Drawing.Size(575, 245)
    Me.grdHeader.TabIndex = 22
    '
    'lblHeader
    '
    Me.lblHeader.AutoSize = True
    Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblHeader.Location = New System.Drawing.Point(12, 7)
    Me.lblHeader.Name = "lblHeader"
    Me.lblHeader.Size = New System.Drawing.Size(48, 13)
    Me.lblHeader.TabIndex = 21
    Me.lblHeader.Text = "Header"
    '
    'lblShipperRIS
    '
    Me.lblShipperRIS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblShipperRIS.AutoSize = True
    Me.lblShipperRIS.Location = New System.Drawing.Point(665, 29)
    Me.lblShipperRIS.Name = "lblShipperRIS"
    Me.lblShipperRIS.Size = New System.Drawing.Size(64, 13)
    Me.lblShipperRIS.TabIndex = 0
    Me.lblShipperRIS.Text = "Shipper RIS"
    '
    'lblReceiverRIS
    '
    Me.lblReceiverRIS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblReceiverRIS.AutoSize = True
    Me.lblReceiverRIS.Location = New System.Drawing.Point(658, 56)
    Me.lblReceiverRIS.Name = "lblReceiverRIS"
    Me.lblReceiverRIS.Size = New System.Drawing.Size(71, 13)
    Me.lblReceiverRIS.TabIndex = 2
    Me.lblReceiverRIS.Text = "Receiver RIS"
    '
    'cboBeginActionDate
    '
    Me.cboBeginActionDate.AllowNullEntry = False
    Me.cboBeginActionDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cboBeginActionDate.DateFieldName = Nothing
    Me.cboBeginActionDate.DateSelected = New Date(0)
    Me.cboBeginActionDate.FutureAllowed = False
    Me.cboBeginActionDate.Location = New System.Drawing.Point(735, 79)
    Me.cboBeginActionDate.Name = "cboBeginActionDate"
    Me.cboBeginActionDate.Size = New System.Drawing.Size(88, 20)
    Me.cboBeginActionDate.TabIndex = 5
    Me.cboBeginActionDate.UserAction = LSCalendar.Calendar.DateUserActions.Blank
    '
    'cboEndActionDate
    '
    Me.cboEndActionDate.AllowNullEntry = False
    Me.cboEndActionDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cboEndActionDate.DateFieldName = Nothing
    Me.cboEndActionDate.DateSelected = New Date(0)
    Me.cboEndActionDate.FutureAllowed = False
    Me.cboEndActionDate.Location = New System.Drawing.Point(849, 79)
    Me.cboEndActionDate.Name = "cboEndActionDate"
    Me.cboEndActionDate.Size = New System.Drawing.Size(88, 20)
    Me.cboEndActionDate.TabIndex = 7
    Me.cboEndActionDate.UserAction = LSCalendar.Calendar.DateUserActions.Blank
    '
    'lblActionTo
    '
    Me.lblActionTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblActionTo.AutoSize = True
    Me.lblActionTo.Location = New System.Drawing.Point(828, 83)
    Me.lblActionTo.Name = "lblActionTo"
    Me.lblActionTo.Size = New System.Drawing.Size(16, 13)
    Me.lblActionTo.TabIndex = 6
    Me.lblActionTo.Text = "to"
    '
    'lblActionDate
    '
    Me.lblActionDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblActionDate.AutoSize = True
    Me.lblActionDate.Location = New System.Drawing.Point(666, 83)
    Me.lblActionDate.Name = "lblActionDate"
    Me.lblActionDate.Size = New System.Drawing.Size(63, 13)
    Me.lblActionDate.TabIndex = 4
    Me.lblActionDate.Text = "Action Date"
    '
    'txtBatchNumber
    '
    Me.txtBatchNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtBatchNumber.Location = New System.Drawing.Point(735, 105)
    Me.txtBatchNumber.Name = "txtBatchNumber"
    Me.txtBatchNumber.Size = New System.Drawing.Size(202, 20)
    Me.txtBatchNumber.TabIndex = 9
    '
    'lblBatchID
    '
    Me.lblBatchID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblBatchID.AutoSize = True
    Me.lblBatchID.Location = New System.Drawing.Point(680, 109)
    Me.lblBatchID.Name = "lblBatchID"
    Me.lblBatchID.Size = New System.Drawing.Size(49, 13)
    Me.lblBatchID.TabIndex = 8
    Me.lblBatchID.Text = "Batch ID"
    '
    'txtBeginElementWeight
    '
    Me.txtBeginElementWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtBeginElementWeight.Location = New System.Drawing.Point(735, 131)
    Me.txtBeginElementWeight.Name = "txtBeginElementWeight"
    Me.txtBeginElementWeight.Size = New System.Drawing.Size(88, 20)
    Me.txtBeginElementWeight.TabIndex = 11
    '
    'txtEndElementWeight
    '
    Me.txtEndElementWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtEndElementWeight.Location = New System.Drawing.Point(849, 131)
    Me.txtEndElementWeight.Name = "txtEndElementWeight"
    Me.txtEndElementWeight.Size = New System.Drawing.Size(88, 20)
    Me.txtEndElementWeight.TabIndex = 13
    '
    'lblElementTo
    '
    Me.lblElementTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblElementTo.AutoSize = True
    Me.lblElementTo.Location = New System.Drawing.Point(828, 135)
    Me.lblElementTo.Name = "lblElementTo"
    Me.lblElementTo.Size = New System.Drawing.Size(16, 13)
    Me.lblElementTo.TabIndex = 12
    Me.lblElementTo.Text = "to"
    '
    'lblElementWeight
    '
    Me.lblElementWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblElementWeight.AutoSize = True
    Me.lblElementWeight.Location = New System.Drawing.Point(647, 135)
    Me.lblElementWeight.Name = "lblElementWeight"
    Me.lblElementWeight.Size = New System.Drawing.Size(82, 13)
    Me.lblElementWeight.TabIndex = 10
    Me.lblElementWeight.Text = "Element Weight"
    '
    'txtBeginIsotopeWeight
    '
    Me.txtBeginIsotopeWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtBeginIsotopeWeight.Location = New System.Drawing.Point(735, 157)
    Me.txtBeginIsotopeWeight.Name = "txtBeginIsotopeWeight"
    Me.txtBeginIsotopeWeight.Size = New System.Drawing.Size(88, 20)
    Me.txtBeginIsotopeWeight.TabIndex = 15
    '
    'txtEndIsotopeWeight
    '
    Me.txtEndIsotopeWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtEndIsotopeWeight.Location = New System.Drawing.Point(849, 157)
    Me.txtEndIsotopeWeight.Name = "txtEndIsotopeWeight"
    Me.txtEndIsotopeWeight.Size = New System.Drawing.Size(88, 20)
    Me.txtEndIsotopeWeight.TabIndex = 17
    '
    'lblIsotopeTo
    '
    Me.lblIsotopeTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblIsotopeTo.AutoSize = True
    Me.lblIsotopeTo.Location = New System.Drawing.Point(828, 161)
    Me.lblIsotopeTo.Name = "lblIsotopeTo"
    Me.lblIsotopeTo.Size = New System.Drawing.Size(16, 13)
    Me.lblIsotopeTo.TabIndex = 16
    Me.lblIsotopeTo.Text = "to"
    '
    'lblIsotopeWeight
    '
    Me.lblIsotopeWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblIsotopeWeight.AutoSize = True
    Me.lblIsotopeWeight.Location = New System.Drawing.Point(650, 161)
    Me.lblIsotopeWeight.Name = "lblIsotopeWeight"
    Me.lblIsotopeWeight.Size = New System.Drawing.Size(79, 13)
    Me.lblIsotopeWeight.TabIndex = 14
    Me.lblIsotopeWeight.Text = "Isotope Weight"
    '
    'grp1
    '
    Me.grp1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.grp1.Controls.Add(Me.cboEndProcessPeriod)
    Me.grp1.Controls.Add(Me.cboBeginProcessPeriod)
    Me.grp1.Controls.Add(Me.cboEndReportNumber)
    Me.grp1.Controls.Add(Me.cboBeginReportNumber)
    Me.grp1.Controls.Add(Me.lblProcessDate)
    Me.grp1.Controls.Add(Me.lblGrpTo)
    Me.grp1.Controls.Add(Me.lblReportNumber)
    Me.grp1.Location = New System.Drawing.Point(633, 177)
    Me.grp1.Name = "grp1"
    Me.grp1.Size = New System.Drawing.Size(312, 64)
    Me.grp1.TabIndex = 18
    Me.grp1.TabStop = False
    '
    'cboEndProcessPeriod
    '
    Me.cboEndProcessPeriod.AddNullEntry = False
    Me.cboEndProcessPeriod.ApplicationName = Nothing
    Me.cboEndProcessPeriod.AutoComplete = True
    Me.cboEndProcessPeriod.DataWidth = 32767
    Me.cboEndProcessPeriod.DisplayedFields = Nothing
    Me.cboEndProcessPeriod.DropDownWidth = 0
    Me.cboEndProcessPeriod.ForcedType = Nothing
    Me.cboEndProcessPeriod.Location = New System.Drawing.Point(216, 35)
    Me.cboEndProcessPeriod.MaxDropDownWidth = 0
    Me.cboEndProcessPeriod.MaxLength = 32767
    Me.cboEndProcessPeriod.MyCollection = Nothing
    Me.cboEndProcessPeriod.Name = "cboEndProcessPeriod"
    Me.cboEndProcessPeriod.Size = New System.Drawing.Size(88, 21)
    Me.cboEndProcessPeriod.SuppressSort = False
    Me.cboEndProcessPeriod.TabIndex = 6
    '
    'cboBeginProcessPeriod
    '
    Me.cboBeginProcessPeriod.AddNullEntry = False
    Me.cboBeginProcessPeriod.ApplicationName = Nothing
    Me.cboBeginProcessPeriod.AutoComplete = True
    Me.cboBeginProcessPeriod.DataWidth = 32767
    Me.cboBeginProcessPeriod.DisplayedFields = Nothing
    Me.cboBeginProcessPeriod.DropDownWidth = 0
    Me.cboBeginProcessPeriod.ForcedType = Nothing
    Me.cboBeginProcessPeriod.Location = New System.Drawing.Point(102, 35)
    Me.cboBeginProcessPeriod.MaxDropDownWidth = 0
    Me.cboBeginProcessPeriod.MaxLength = 32767
    Me.cboBeginProcessPeriod.MyCollection = Nothing
    Me.cboBeginProcessPeriod.Name = "cboBeginProcessPeriod"
    Me.cboBeginProcessPeriod.Size = New System.Drawing.Size(88, 21)
    Me.cboBeginProcessPeriod.SuppressSort = False
    Me.cboBeginProcessPeriod.TabIndex = 3
    '
    'cboEndReportNumber
    '
    Me.cboEndReportNumber.AddNullEntry = False
    Me.cboEndReportNumber.ApplicationName = Nothing
    Me.cboEndReportNumber.AutoComplete = True
    Me.cboEndReportNumber.DataWidth = 32767
    Me.cboEndReportNumber.DisplayedFields = Nothing
    Me.cboEndReportNumber.DropDownWidth = 0
    Me.cboEndReportNumber.ForcedType = Nothing
    Me.cboEndReportNumber.Location = New System.Drawing.Point(216, 14)
    Me.cboEndReportNumber.MaxDropDownWidth = 0
    Me.cboEndReportNumber.MaxLength = 32767
    Me.cboEndReportNumber.MyCollection = Nothing
    Me.cboEndReportNumber.Name = "cboEndReportNumber"
    Me.cboEndReportNumber.Size = New System.Drawing.Size(88, 21)
    Me.cboEndReportNumber.SuppressSort = False
    Me.cboEndReportNumber.TabIndex = 5
    '
    'cboBeginReportNumber
    '
    Me.cboBeginReportNumber.AddNullEntry = False
    Me.cboBeginReportNumber.ApplicationName = Nothing
    Me.cboBeginReportNumber.AutoComplete = True
    Me.cboBeginReportNumber.DataWidth = 32767
    Me.cboBeginReportNumber.DisplayedFields = Nothing
    Me.cboBeginReportNumber.DropDownWidth = 0
    Me.cboBeginReportNumber.ForcedType = Nothing
    Me.cboBeginReportNumber.Location = New System.Drawing.Point(102, 14)
    Me.cboBeginReportNumber.MaxDropDownWidth = 0
    Me.cboBeginReportNumber.MaxLength = 32767
    Me.cboBeginReportNumber.MyCollection = Nothing
    Me.cboBeginReportNumber.Name = "cboBeginReportNumber"
    Me.cboBeginReportNumber.Size = New System.Drawing.Size(88, 21)
    Me.cboBeginReportNumber.SuppressSort = False
    Me.cboBeginReportNumber.TabIndex = 2
    '
    'lblProcessDate
    '
    Me.lblProcessDate.AutoSize = True
    Me.lblProcessDate.Location = New System.Drawing.Point(25, 39)
    Me.lblProcessDate.Name = "lblProcessDate"
    Me.lblProcessDate.Size = New System.Drawing.Size(71, 13)
    Me.lblProcessDate.TabIndex = 1
    Me.lblProcessDate.Text = "Process Date"
    '
    'lblGrpTo
    '
    Me.lblGrpTo.AutoSize = True
    Me.lblGrpTo.Location = New System.Drawing.Point(195, 29)
    Me.lblGrpTo.Name = "lblGrpTo"
    Me.lblGrpTo.Size = New System.Drawing.Size(16, 13)
    Me.lblGrpTo.TabIndex = 4
    Me.lblGrpTo.Text = "to"
    '
    'lblReportNumber
    '
    Me.lblReportNumber.AutoSize = True
    Me.lblReportNumber.Location = New System.Drawing.Point(17, 18)
    Me.lblReportNumber.Name = "lblReportNumber"
    Me.lblReportNumber.Size = New System.Drawing.Size(79, 13)
    Me.lblReportNumber.TabIndex = 0
    Me.lblReportNumber.Text = "Report Number"
    '
    'btnLoad
    '
    Me.btnLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnLoad.Location = New System.Drawing.Point(752, 247)
    Me.btnLoad.Name = "btnLoad"
    Me.btnLoad.Size = New System.Drawing.Size(75, 23)
    Me.btnLoad.TabIndex = 19
    Me.btnLoad.Text = "Load"
    Me.btnLoad.UseVisualStyleBackColor = True
    '
    'btnExit
    '
    Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnExit.Location = New System.Drawing.Point(849, 247)
    Me.btnExit.Name = "btnExit"
    Me.btnExit.Size = New System.Drawing.Size(75, 23)
    Me.btnExit.TabIndex = 20
    Me.btnExit.Text = "Exit"
    Me.btnExit.UseVisualStyleBackColor = True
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
    Me.cboShipperRIS.Location = New System.Drawing.Point(735, 25)
    Me.cboShipperRIS.MaxDropDownWidth = 0
    Me.cboShipperRIS.MaxLength = 32767
    Me.cboShipperRIS.MyCollection = Nothing
    Me.cboShipperRIS.Name = "cboShipperRIS"
    Me.cboShipperRIS.Size = New System.Drawing.Size(202, 21)
    Me.cboShipperRIS.SuppressSort = False
    Me.cboShipperRIS.TabIndex = 1
    '
    'cboReceiverRIS
    '
    Me.cboReceiverRIS.AddNullEntry = False
    Me.cboReceiverRIS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cboReceiverRIS.ApplicationName = Nothing
    Me.cboReceiverRIS.AutoComplete = True
    Me.cboReceiverRIS.DataWidth = 32767
    Me.cboReceiverRIS.DisplayedFields = Nothing
    Me.cboReceiverRIS.DropDownWidth = 0
    Me.cboReceiverRIS.ForcedType = Nothing
    Me.cboReceiverRIS.Location = New System.Drawing.Point(735, 52)
    Me.cboReceiverRIS.MaxDropDownWidth = 0
    Me.cboReceiverRIS.MaxLength = 32767
    Me.cboReceiverRIS.MyCollection = Nothing
    Me.cboReceiverRIS.Name = "cboReceiverRIS"
    Me.cboReceiverRIS.Size = New System.Drawing.Size(202, 21)
    Me.cboReceiverRIS.SuppressSort = False
    Me.cboReceiverRIS.TabIndex = 3
    '
    'tabChildren
    '
    Me.tabChildren.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.tabChildren.Controls.Add(Me.tabMaterial)
    Me.tabChildren.Controls.Add(Me.TabConciseNotes)
    Me.tabChildren.Location = New System.Drawing.Point(15, 285)
    Me.tabChildren.Name = "tabChildren"
    Me.tabChildren.SelectedIndex = 0
    Me.tabChildren.Size = New System.Drawing.Size(922, 234)
    Me.tabChildren.TabIndex = 23
    '
    'tabMaterial
    '
    Me.tabMaterial.Controls.Add(Me.grdMaterial)
    Me.tabMaterial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.tabMaterial.Location = New System.Drawing.Point(4, 22)
    Me.tabMaterial.Name = "tabMaterial"
    Me.tabMaterial.Padding = New System.Windows.Forms.Padding(3)
    Me.tabMaterial.Size = New System.Drawing.Size(914, 208)
    Me.tabMaterial.TabIndex = 0
    Me.tabMaterial.Text = "Material"
    Me.tabMaterial.UseVisualStyleBackColor = True
    '
    'grdMaterial
    '
    Me.grdMaterial.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.grdMaterial.ApplicationName = ""
    Me.grdMaterial.DontShowMessage = False
    Me.grdMaterial.EntireGridLocked = False
    Me.grdMaterial.Errors = Nothing
    Me.grdMaterial.ForcedType = Nothing
    Me.grdMaterial.FormName = ""
    Me.grdMaterial.GridName = "Grid"
    Me.grdMaterial.Location = New System.Drawing.Point(6, 6)
    Me.grdMaterial.MyCollection = Nothing
    Me.grdMaterial.Name = "grdMaterial"
    Me.grdMaterial.Size = New System.Drawing.Size(902, 196)
    Me.grdMaterial.TabIndex = 0
    '
    'TabConciseNotes
    '
    Me.TabConciseNotes.Controls.Add(Me.grdConciseNotes)
    Me.TabConciseNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.TabConciseNotes.Location = New System.Drawing.Point(4, 22)
    Me.TabConciseNotes.Name = "TabConciseNotes"
    Me.TabConciseNotes.Padding = New System.Windows.Forms.Padding(3)
    Me.TabConciseNotes.Size = New System.Drawing.Size(914, 208)
    Me.TabConciseNotes.TabIndex = 1
    Me.TabConciseNotes.Text = "Concise Notes"
    Me.TabConciseNotes.UseVisualStyleBackColor = True
    '
    'grdConciseNotes
    '
    Me.grdConciseNotes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.grdConciseNotes.ApplicationName = ""
    Me.grdConciseNotes.DontShowMessage = False
    Me.grdConciseNotes.EntireGridLocked = False
    Me.grdConciseNotes.Errors = Nothing
    Me.grdConciseNotes.ForcedType = Nothing
    Me.grdConciseNotes.FormName = ""
    Me.grdConciseNotes.GridName = "Grid"
    Me.grdConciseNotes.Location = New System.Drawing.Point(6, 6)
    Me.grdConciseNotes.MyCollection = Nothing
    Me.grdConciseNotes.Name = "grdConciseNotes"
    Me.grdConciseNotes.Size = New System.Drawing.Size(902, 196)
    Me.grdConciseNotes.TabIndex = 0
    '
    'IAEA207Form
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(950, 531)
    Me.Controls.Add(Me.tabChildren)
    Me.Controls.Add(Me.cboReceiverRIS)
    Me.Controls.Add(Me.cboShipperRIS)
    Me.Controls.Add(Me.btnExit)
    Me.Controls.Add(Me.btnLoad)
    Me.Controls.Add(Me.grp1)
    Me.Controls.Add(Me.lblIsotopeWeight)
    Me.Controls.Add(Me.lblIsotopeTo)
    Me.Controls.Add(Me.txtEndIsotopeWeight)
    Me.Controls.Add(Me.txtBeginIsotopeWeight)
    Me.Controls.Add(Me.lblElementWeight)
    Me.Controls.Add(Me.lblElementTo)
    Me.Controls.Add(Me.txtEndElementWeight)
    Me.Controls.Add(Me.txtBeginElementWeight)
    Me.Controls.Add(Me.lblBatchID)
    Me.Controls.Add(Me.txtBatchNumber)
    Me.Controls.Add(Me.lblActionDate)
    Me.Controls.Add(Me.lblActionTo)
    Me.Controls.Add(Me.cboEndActionDate)
    Me.Controls.Add(Me.cboBeginActionDate)
    Me.Controls.Add(Me.lblReceiverRIS)
    Me.Controls.Add(Me.lblShipperRIS)
    Me.Controls.Add(Me.lblHeader)
    Me.Controls.Add(Me.grdHeader)
    Me.Name = "IAEA207Form"
    Me.Text = "Historical INFCIRC/207 Data"
    Me.grp1.ResumeLayout(False)
    Me.grp1.PerformLayout()
    Me.tabChildren.ResumeLayout(False)
    Me.tabMaterial.ResumeLayout(False)
    Me.TabConciseNotes.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents grdHeader As LSGrid.Grid
  Friend WithEvents lblHeader As System.Windows.Forms.Label
  Friend WithEvents lblShipperRIS As System.Windows.Forms.Label
  Friend WithEvents lblReceiverRIS As System.Windows.Forms.Label
  Friend WithEvents cboBeginActionDate As LSCalendar.DateDropDown
  Friend WithEvents cboEndActionDate As LSCalendar.DateDropDown
  Friend WithEvents lblActionTo As System.Windows.Forms.Label
  Friend WithEvents lblActionDate As System.Windows.Forms.Label
  Friend WithEvents txtBatchNumber As System.Windows.Forms.TextBox
  Friend WithEvents lblBatchID As System.Windows.Forms.Label
  Friend WithEvents txtBeginElementWeight As System.Windows.Forms.TextBox
  Friend WithEvents txtEndElementWeight As System.Windows.Forms.TextBox
  Friend WithEvents lblElementTo As System.Windows.Forms.Label
  Friend WithEvents lblElementWeight As System.Windows.Forms.Label
  Friend WithEvents txtBeginIsotopeWeight As System.Windows.Forms.TextBox
  Friend WithEvents txtEndIsotopeWeight As System.Windows.Forms.TextBox
  Friend WithEvents lblIsotopeTo As System.Windows.Forms.Label
  Friend WithEvents lblIsotopeWeight As System.Windows.Forms.Label
  Friend WithEvents grp1 As System.Windows.Forms.GroupBox
  Friend WithEvents lblReportNumber As System.Windows.Forms.Label
  Friend WithEvents lblGrpTo As System.Windows.Forms.Label
  Friend WithEvents lblProcessDate As System.Windows.Forms.Label
  Friend WithEvents btnLoad As System.Windows.Forms.Button
  Friend WithEvents btnExit As System.Windows.Forms.Button
  Friend WithEvents cboEndReportNumber As BriraRel.Combo
  Friend WithEvents cboBeginReportNumber As BriraRel.Combo
  Friend WithEvents cboShipperRIS As BriraRel.Combo
  Friend WithEvents cboReceiverRIS As BriraRel.Combo
  Friend WithEvents cboEndProcessPeriod As BriraRel.Combo
  Friend WithEvents cboBeginProcessPeriod As BriraRel.Combo
  Friend WithEvents tabChildren As System.Windows.Forms.TabControl
  Friend WithEvents tabMaterial As System.Windows.Forms.TabPage
  Friend WithEvents TabConciseNotes As System.Windows.Forms.TabPage
  Friend WithEvents grdMaterial As LSGrid.Grid
  Friend WithEvents grdConciseNotes As LSGrid.Grid
End Class
