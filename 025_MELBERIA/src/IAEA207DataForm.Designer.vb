<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IAEA207DataForm
    Inherits NS_TemplateForm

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
        Me.tabChildren = New System.Windows.Forms.TabControl()
        Me.tabMaterialPage = New System.Windows.Forms.TabPage()
        Me.grdMaterial = New LSGrid.Grid()
        Me.tabConciseNotesPage = New System.Windows.Forms.TabPage()
        Me.grdConciseNotes = New LSGrid.Grid()
        Me.cboShipperRIS = New BriraRel.Combo()
        Me.lblShipperRIS = New System.Windows.Forms.Label()
        Me.cboReceiverRIS = New BriraRel.Combo()
        Me.lblReceiverRIS = New System.Windows.Forms.Label()
        Me.cboBeginActionDate = New LSCalendar.DateDropDown()
        Me.lblActionDate = New System.Windows.Forms.Label()
        Me.lblActionTo = New System.Windows.Forms.Label()
        Me.cboEndActionDate = New LSCalendar.DateDropDown()
        Me.txtBatchNumber = New System.Windows.Forms.TextBox()
        Me.lblBatchID = New System.Windows.Forms.Label()
        Me.txtBeginElementWeight = New System.Windows.Forms.TextBox()
        Me.lblElementWeight = New System.Windows.Forms.Label()
        Me.lblElementTo = New System.Windows.Forms.Label()
        Me.txtEndElementWeight = New System.Windows.Forms.TextBox()
        Me.txtBeginIsotopeWeight = New System.Windows.Forms.TextBox()
        Me.lblIsotopeTo = New System.Windows.Forms.Label()
        Me.txtEndIsotopeWeight = New System.Windows.Forms.TextBox()
        Me.lblIsotopeWeight = New System.Windows.Forms.Label()
        Me.grp1 = New System.Windows.Forms.GroupBox()
        Me.txtEndreportNumber = New System.Windows.Forms.TextBox()
        Me.txtBeginReportNumber = New System.Windows.Forms.TextBox()
        Me.lblGrpTo = New System.Windows.Forms.Label()
        Me.lblReportNumber = New System.Windows.Forms.Label()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.tabChildren.SuspendLayout()
        Me.tabMaterialPage.SuspendLayout()
        Me.tabConciseNotesPage.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabChildren
        '
        Me.tabChildren.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabChildren.Controls.Add(Me.tabMaterialPage)
        Me.tabChildren.Controls.Add(Me.tabConciseNotesPage)
        Me.tabChildren.Location = New System.Drawing.Point(6, 94)
        Me.tabChildren.Name = "tabChildren"
        Me.tabChildren.SelectedIndex = 0
        Me.tabChildren.Size = New System.Drawing.Size(1007, 464)
        Me.tabChildren.TabIndex = 23
        '
        'tabMaterialPage
        '
        Me.tabMaterialPage.Controls.Add(Me.grdMaterial)
        Me.tabMaterialPage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabMaterialPage.Location = New System.Drawing.Point(4, 22)
        Me.tabMaterialPage.Name = "tabMaterialPage"
        Me.tabMaterialPage.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMaterialPage.Size = New System.Drawing.Size(999, 438)
        Me.tabMaterialPage.TabIndex = 0
        Me.tabMaterialPage.Text = "Material"
        Me.tabMaterialPage.UseVisualStyleBackColor = True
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
        Me.grdMaterial.Location = New System.Drawing.Point(6, 6)
        Me.grdMaterial.MyCollection = Nothing
        Me.grdMaterial.Name = "grdMaterial"
        Me.grdMaterial.Size = New System.Drawing.Size(987, 426)
        Me.grdMaterial.TabIndex = 0
        '
        'tabConciseNotesPage
        '
        Me.tabConciseNotesPage.Controls.Add(Me.grdConciseNotes)
        Me.tabConciseNotesPage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabConciseNotesPage.Location = New System.Drawing.Point(4, 22)
        Me.tabConciseNotesPage.Name = "tabConciseNotesPage"
        Me.tabConciseNotesPage.Padding = New System.Windows.Forms.Padding(3)
        Me.tabConciseNotesPage.Size = New System.Drawing.Size(999, 438)
        Me.tabConciseNotesPage.TabIndex = 1
        Me.tabConciseNotesPage.Text = "Concise Notes"
        Me.tabConciseNotesPage.UseVisualStyleBackColor = True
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
        Me.grdConciseNotes.Location = New System.Drawing.Point(6, 6)
        Me.grdConciseNotes.MyCollection = Nothing
        Me.grdConciseNotes.Name = "grdConciseNotes"
        Me.grdConciseNotes.Size = New System.Drawing.Size(973, 426)
        Me.grdConciseNotes.TabIndex = 0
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
        Me.cboShipperRIS.Location = New System.Drawing.Point(82, 1)
        Me.cboShipperRIS.MaxDropDownWidth = 0
        Me.cboShipperRIS.MaxLength = 32767
        Me.cboShipperRIS.MyCollection = Nothing
        Me.cboShipperRIS.Name = "cboShipperRIS"
        Me.cboShipperRIS.Size = New System.Drawing.Size(80, 21)
        Me.cboShipperRIS.SuppressSort = False
        Me.cboShipperRIS.TabIndex = 1
        '
        'lblShipperRIS
        '
        Me.lblShipperRIS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblShipperRIS.AutoSize = True
        Me.lblShipperRIS.Location = New System.Drawing.Point(14, 5)
        Me.lblShipperRIS.Name = "lblShipperRIS"
        Me.lblShipperRIS.Size = New System.Drawing.Size(64, 13)
        Me.lblShipperRIS.TabIndex = 0
        Me.lblShipperRIS.Text = "Shipper RIS"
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
        Me.cboReceiverRIS.Location = New System.Drawing.Point(82, 28)
        Me.cboReceiverRIS.MaxDropDownWidth = 0
        Me.cboReceiverRIS.MaxLength = 32767
        Me.cboReceiverRIS.MyCollection = Nothing
        Me.cboReceiverRIS.Name = "cboReceiverRIS"
        Me.cboReceiverRIS.Size = New System.Drawing.Size(80, 21)
        Me.cboReceiverRIS.SuppressSort = False
        Me.cboReceiverRIS.TabIndex = 3
        '
        'lblReceiverRIS
        '
        Me.lblReceiverRIS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblReceiverRIS.AutoSize = True
        Me.lblReceiverRIS.Location = New System.Drawing.Point(7, 32)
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
        Me.cboBeginActionDate.DateSelected = New Date(CType(0, Long))
        Me.cboBeginActionDate.FutureAllowed = False
        Me.cboBeginActionDate.Location = New System.Drawing.Point(242, 1)
        Me.cboBeginActionDate.Name = "cboBeginActionDate"
        Me.cboBeginActionDate.Size = New System.Drawing.Size(88, 20)
        Me.cboBeginActionDate.TabIndex = 5
        Me.cboBeginActionDate.UserAction = LSCalendar.Calendar.DateUserActions.False
        '
        'lblActionDate
        '
        Me.lblActionDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblActionDate.AutoSize = True
        Me.lblActionDate.Location = New System.Drawing.Point(170, 5)
        Me.lblActionDate.Name = "lblActionDate"
        Me.lblActionDate.Size = New System.Drawing.Size(63, 13)
        Me.lblActionDate.TabIndex = 4
        Me.lblActionDate.Text = "Action Date"
        '
        'lblActionTo
        '
        Me.lblActionTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblActionTo.AutoSize = True
        Me.lblActionTo.Location = New System.Drawing.Point(335, 5)
        Me.lblActionTo.Name = "lblActionTo"
        Me.lblActionTo.Size = New System.Drawing.Size(16, 13)
        Me.lblActionTo.TabIndex = 6
        Me.lblActionTo.Text = "to"
        '
        'cboEndActionDate
        '
        Me.cboEndActionDate.AllowNullEntry = False
        Me.cboEndActionDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboEndActionDate.DateFieldName = Nothing
        Me.cboEndActionDate.DateSelected = New Date(CType(0, Long))
        Me.cboEndActionDate.FutureAllowed = False
        Me.cboEndActionDate.Location = New System.Drawing.Point(356, 1)
        Me.cboEndActionDate.Name = "cboEndActionDate"
        Me.cboEndActionDate.Size = New System.Drawing.Size(88, 20)
        Me.cboEndActionDate.TabIndex = 7
        Me.cboEndActionDate.UserAction = LSCalendar.Calendar.DateUserActions.False
        '
        'txtBatchNumber
        '
        Me.txtBatchNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBatchNumber.Location = New System.Drawing.Point(242, 27)
        Me.txtBatchNumber.Name = "txtBatchNumber"
        Me.txtBatchNumber.Size = New System.Drawing.Size(202, 20)
        Me.txtBatchNumber.TabIndex = 9
        '
        'lblBatchID
        '
        Me.lblBatchID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBatchID.AutoSize = True
        Me.lblBatchID.Location = New System.Drawing.Point(187, 31)
        Me.lblBatchID.Name = "lblBatchID"
        Me.lblBatchID.Size = New System.Drawing.Size(49, 13)
        Me.lblBatchID.TabIndex = 8
        Me.lblBatchID.Text = "Batch ID"
        '
        'txtBeginElementWeight
        '
        Me.txtBeginElementWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBeginElementWeight.Location = New System.Drawing.Point(539, -2)
        Me.txtBeginElementWeight.Name = "txtBeginElementWeight"
        Me.txtBeginElementWeight.Size = New System.Drawing.Size(88, 20)
        Me.txtBeginElementWeight.TabIndex = 11
        '
        'lblElementWeight
        '
        Me.lblElementWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblElementWeight.AutoSize = True
        Me.lblElementWeight.Location = New System.Drawing.Point(451, 2)
        Me.lblElementWeight.Name = "lblElementWeight"
        Me.lblElementWeight.Size = New System.Drawing.Size(82, 13)
        Me.lblElementWeight.TabIndex = 10
        Me.lblElementWeight.Text = "Element Weight"
        '
        'lblElementTo
        '
        Me.lblElementTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblElementTo.AutoSize = True
        Me.lblElementTo.Location = New System.Drawing.Point(632, 2)
        Me.lblElementTo.Name = "lblElementTo"
        Me.lblElementTo.Size = New System.Drawing.Size(16, 13)
        Me.lblElementTo.TabIndex = 12
        Me.lblElementTo.Text = "to"
        '
        'txtEndElementWeight
        '
        Me.txtEndElementWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEndElementWeight.Location = New System.Drawing.Point(653, -2)
        Me.txtEndElementWeight.Name = "txtEndElementWeight"
        Me.txtEndElementWeight.Size = New System.Drawing.Size(88, 20)
        Me.txtEndElementWeight.TabIndex = 13
        '
        'txtBeginIsotopeWeight
        '
        Me.txtBeginIsotopeWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBeginIsotopeWeight.Location = New System.Drawing.Point(539, 24)
        Me.txtBeginIsotopeWeight.Name = "txtBeginIsotopeWeight"
        Me.txtBeginIsotopeWeight.Size = New System.Drawing.Size(88, 20)
        Me.txtBeginIsotopeWeight.TabIndex = 15
        '
        'lblIsotopeTo
        '
        Me.lblIsotopeTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblIsotopeTo.AutoSize = True
        Me.lblIsotopeTo.Location = New System.Drawing.Point(632, 28)
        Me.lblIsotopeTo.Name = "lblIsotopeTo"
        Me.lblIsotopeTo.Size = New System.Drawing.Size(16, 13)
        Me.lblIsotopeTo.TabIndex = 16
        Me.lblIsotopeTo.Text = "to"
        '
        'txtEndIsotopeWeight
        '
        Me.txtEndIsotopeWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEndIsotopeWeight.Location = New System.Drawing.Point(653, 24)
        Me.txtEndIsotopeWeight.Name = "txtEndIsotopeWeight"
        Me.txtEndIsotopeWeight.Size = New System.Drawing.Size(88, 20)
        Me.txtEndIsotopeWeight.TabIndex = 17
        '
        'lblIsotopeWeight
        '
        Me.lblIsotopeWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblIsotopeWeight.AutoSize = True
        Me.lblIsotopeWeight.Location = New System.Drawing.Point(454, 28)
        Me.lblIsotopeWeight.Name = "lblIsotopeWeight"
        Me.lblIsotopeWeight.Size = New System.Drawing.Size(79, 13)
        Me.lblIsotopeWeight.TabIndex = 14
        Me.lblIsotopeWeight.Text = "Isotope Weight"
        '
        'grp1
        '
        Me.grp1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grp1.Controls.Add(Me.txtEndreportNumber)
        Me.grp1.Controls.Add(Me.txtBeginReportNumber)
        Me.grp1.Controls.Add(Me.lblGrpTo)
        Me.grp1.Controls.Add(Me.lblReportNumber)
        Me.grp1.Location = New System.Drawing.Point(751, 5)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(266, 85)
        Me.grp1.TabIndex = 18
        Me.grp1.TabStop = False
        '
        'txtEndreportNumber
        '
        Me.txtEndreportNumber.Location = New System.Drawing.Point(196, 36)
        Me.txtEndreportNumber.Name = "txtEndreportNumber"
        Me.txtEndreportNumber.Size = New System.Drawing.Size(62, 20)
        Me.txtEndreportNumber.TabIndex = 10
        '
        'txtBeginReportNumber
        '
        Me.txtBeginReportNumber.Location = New System.Drawing.Point(102, 36)
        Me.txtBeginReportNumber.Name = "txtBeginReportNumber"
        Me.txtBeginReportNumber.Size = New System.Drawing.Size(62, 20)
        Me.txtBeginReportNumber.TabIndex = 9
        '
        'lblGrpTo
        '
        Me.lblGrpTo.AutoSize = True
        Me.lblGrpTo.Location = New System.Drawing.Point(175, 49)
        Me.lblGrpTo.Name = "lblGrpTo"
        Me.lblGrpTo.Size = New System.Drawing.Size(16, 13)
        Me.lblGrpTo.TabIndex = 6
        Me.lblGrpTo.Text = "to"
        '
        'lblReportNumber
        '
        Me.lblReportNumber.AutoSize = True
        Me.lblReportNumber.Location = New System.Drawing.Point(17, 39)
        Me.lblReportNumber.Name = "lblReportNumber"
        Me.lblReportNumber.Size = New System.Drawing.Size(79, 13)
        Me.lblReportNumber.TabIndex = 2
        Me.lblReportNumber.Text = "Report Number"
        '
        'btnLoad
        '
        Me.btnLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoad.Location = New System.Drawing.Point(93, 65)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(75, 23)
        Me.btnLoad.TabIndex = 19
        Me.btnLoad.Text = "Load"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(190, 65)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 20
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'IAEA207DataForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1029, 560)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.lblIsotopeWeight)
        Me.Controls.Add(Me.txtEndIsotopeWeight)
        Me.Controls.Add(Me.lblIsotopeTo)
        Me.Controls.Add(Me.txtBeginIsotopeWeight)
        Me.Controls.Add(Me.txtEndElementWeight)
        Me.Controls.Add(Me.lblElementTo)
        Me.Controls.Add(Me.lblElementWeight)
        Me.Controls.Add(Me.txtBeginElementWeight)
        Me.Controls.Add(Me.lblBatchID)
        Me.Controls.Add(Me.txtBatchNumber)
        Me.Controls.Add(Me.cboEndActionDate)
        Me.Controls.Add(Me.lblActionTo)
        Me.Controls.Add(Me.lblActionDate)
        Me.Controls.Add(Me.cboBeginActionDate)
        Me.Controls.Add(Me.lblReceiverRIS)
        Me.Controls.Add(Me.cboReceiverRIS)
        Me.Controls.Add(Me.lblShipperRIS)
        Me.Controls.Add(Me.cboShipperRIS)
        Me.Controls.Add(Me.tabChildren)
        Me.Name = "IAEA207DataForm"
        Me.Text = "2015 Historical INFCIRC/207 Data"
        Me.tabChildren.ResumeLayout(False)
        Me.tabMaterialPage.ResumeLayout(False)
        Me.tabConciseNotesPage.ResumeLayout(False)
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tabChildren As System.Windows.Forms.TabControl
    Friend WithEvents tabMaterialPage As System.Windows.Forms.TabPage
    Friend WithEvents tabConciseNotesPage As System.Windows.Forms.TabPage
    Friend WithEvents grdMaterial As LSGrid.Grid
    Friend WithEvents grdConciseNotes As LSGrid.Grid
    Friend WithEvents cboShipperRIS As BriraRel.Combo
    Friend WithEvents lblShipperRIS As System.Windows.Forms.Label
    Friend WithEvents cboReceiverRIS As BriraRel.Combo
    Friend WithEvents lblReceiverRIS As System.Windows.Forms.Label
    Friend WithEvents cboBeginActionDate As LSCalendar.DateDropDown
    Friend WithEvents lblActionDate As System.Windows.Forms.Label
    Friend WithEvents lblActionTo As System.Windows.Forms.Label
    Friend WithEvents cboEndActionDate As LSCalendar.DateDropDown
    Friend WithEvents txtBatchNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblBatchID As System.Windows.Forms.Label
    Friend WithEvents txtBeginElementWeight As System.Windows.Forms.TextBox
    Friend WithEvents lblElementWeight As System.Windows.Forms.Label
    Friend WithEvents lblElementTo As System.Windows.Forms.Label
    Friend WithEvents txtEndElementWeight As System.Windows.Forms.TextBox
    Friend WithEvents txtBeginIsotopeWeight As System.Windows.Forms.TextBox
    Friend WithEvents lblIsotopeTo As System.Windows.Forms.Label
    Friend WithEvents txtEndIsotopeWeight As System.Windows.Forms.TextBox
    Friend WithEvents lblIsotopeWeight As System.Windows.Forms.Label
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblReportNumber As System.Windows.Forms.Label
    Friend WithEvents lblGrpTo As System.Windows.Forms.Label
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Public Sub New()
        InitializeComponent()
    End Sub
    Friend WithEvents txtEndreportNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtBeginReportNumber As System.Windows.Forms.TextBox
End Class
