<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InTransit
    Inherits System.Windows.Forms.Form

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
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend3 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title3 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea4 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend4 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title4 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title2 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title1 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Me.adgResults = New Zuby.ADGV.AdvancedDataGridView()
        Me.Chart4 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Chart3 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.btnGenerate = New System.Windows.Forms.Button()
        Me.chkNRCMT = New System.Windows.Forms.CheckBox()
        Me.lblAbount = New System.Windows.Forms.LinkLabel()
        Me.tcMain = New System.Windows.Forms.TabControl()
        Me.tpTransactions = New System.Windows.Forms.TabPage()
        Me.tpObligations = New System.Windows.Forms.TabPage()
        Me.adgOblResults = New Zuby.ADGV.AdvancedDataGridView()
        Me.btnToExcel = New System.Windows.Forms.Button()
        CType(Me.adgResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.tpTransactions.SuspendLayout()
        Me.tpObligations.SuspendLayout()
        CType(Me.adgOblResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'adgResults
        '
        Me.adgResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.adgResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.adgResults.FilterAndSortEnabled = True
        Me.adgResults.Location = New System.Drawing.Point(3, 3)
        Me.adgResults.Name = "adgResults"
        Me.adgResults.Size = New System.Drawing.Size(1172, 269)
        Me.adgResults.TabIndex = 1
        '
        'Chart4
        '
        ChartArea3.Name = "ChartArea1"
        Me.Chart4.ChartAreas.Add(ChartArea3)
        Legend3.Name = "Legend1"
        Me.Chart4.Legends.Add(Legend3)
        Me.Chart4.Location = New System.Drawing.Point(1, 319)
        Me.Chart4.Name = "Chart4"
        Me.Chart4.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.Pastel
        Series3.ChartArea = "ChartArea1"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bubble
        Series3.IsValueShownAsLabel = True
        Series3.Legend = "Legend1"
        Series3.MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Circle
        Series3.Name = "count"
        Series3.XValueMember = "type"
        Series3.YValueMembers = "count"
        Series3.YValuesPerPoint = 2
        Me.Chart4.Series.Add(Series3)
        Me.Chart4.Size = New System.Drawing.Size(611, 231)
        Me.Chart4.TabIndex = 4
        Me.Chart4.Text = "Chart4"
        Title3.Name = "Title1"
        Title3.Text = "By Shipment Type"
        Me.Chart4.Titles.Add(Title3)
        '
        'Chart3
        '
        ChartArea4.Name = "ChartArea1"
        Me.Chart3.ChartAreas.Add(ChartArea4)
        Legend4.Name = "Legend1"
        Me.Chart3.Legends.Add(Legend4)
        Me.Chart3.Location = New System.Drawing.Point(618, 318)
        Me.Chart3.Name = "Chart3"
        Me.Chart3.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.Pastel
        Series4.ChartArea = "ChartArea1"
        Series4.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
        Series4.IsValueShownAsLabel = True
        Series4.Legend = "Legend1"
        Series4.Name = "count"
        Series4.XValueMember = "OwnerCode"
        Series4.YValueMembers = "count"
        Me.Chart3.Series.Add(Series4)
        Me.Chart3.Size = New System.Drawing.Size(542, 228)
        Me.Chart3.TabIndex = 3
        Me.Chart3.Text = "Chart3"
        Title4.Name = "Title1"
        Title4.Text = "In Transit by Owner Type"
        Me.Chart3.Titles.Add(Title4)
        '
        'Chart2
        '
        ChartArea2.Name = "ChartArea1"
        Me.Chart2.ChartAreas.Add(ChartArea2)
        Legend2.Enabled = False
        Legend2.Name = "Legend1"
        Me.Chart2.Legends.Add(Legend2)
        Me.Chart2.Location = New System.Drawing.Point(618, 77)
        Me.Chart2.Name = "Chart2"
        Me.Chart2.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.Pastel
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedBar
        Series2.IsValueShownAsLabel = True
        Series2.Legend = "Legend1"
        Series2.Name = "count"
        Series2.XValueMember = "ShipperRIS"
        Series2.YValueMembers = "DaysSinceShipment"
        Me.Chart2.Series.Add(Series2)
        Me.Chart2.Size = New System.Drawing.Size(542, 235)
        Me.Chart2.TabIndex = 2
        Me.Chart2.Text = "Chart2"
        Title2.Name = "Title1"
        Title2.Text = "Top 5 In-Transit (Days Since Shipped)"
        Me.Chart2.Titles.Add(Title2)
        '
        'Chart1
        '
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Legend1.Enabled = False
        Legend1.Name = "Legend1"
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Location = New System.Drawing.Point(1, 77)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.Pastel
        Series1.ChartArea = "ChartArea1"
        Series1.IsValueShownAsLabel = True
        Series1.Legend = "Legend1"
        Series1.Name = "count"
        Series1.XValueMember = "MaterialType"
        Series1.YValueMembers = "count"
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Size = New System.Drawing.Size(611, 235)
        Me.Chart1.TabIndex = 0
        Me.Chart1.Text = "Chart1"
        Title1.Name = "Title1"
        Title1.Text = "Top 5 In-Transit Material Types"
        Me.Chart1.Titles.Add(Title1)
        '
        'btnGenerate
        '
        Me.btnGenerate.Location = New System.Drawing.Point(12, 27)
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.Size = New System.Drawing.Size(75, 23)
        Me.btnGenerate.TabIndex = 8
        Me.btnGenerate.Text = "Generate"
        Me.btnGenerate.UseVisualStyleBackColor = True
        '
        'chkNRCMT
        '
        Me.chkNRCMT.AutoSize = True
        Me.chkNRCMT.Location = New System.Drawing.Point(13, 4)
        Me.chkNRCMT.Name = "chkNRCMT"
        Me.chkNRCMT.Size = New System.Drawing.Size(509, 17)
        Me.chkNRCMT.TabIndex = 9
        Me.chkNRCMT.Text = "Only shipments containing Source and Special Nuclear Material ( MT=10, 20, 50, 70, 81, 83, 88 or 89.)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.chkNRCMT.UseVisualStyleBackColor = True
        '
        'lblAbount
        '
        Me.lblAbount.AutoSize = True
        Me.lblAbount.Location = New System.Drawing.Point(1113, 13)
        Me.lblAbount.Name = "lblAbount"
        Me.lblAbount.Size = New System.Drawing.Size(43, 13)
        Me.lblAbount.TabIndex = 10
        Me.lblAbount.TabStop = True
        Me.lblAbount.Text = "? about"
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.tpTransactions)
        Me.tcMain.Controls.Add(Me.tpObligations)
        Me.tcMain.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tcMain.Location = New System.Drawing.Point(0, 570)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SelectedIndex = 0
        Me.tcMain.Size = New System.Drawing.Size(1186, 301)
        Me.tcMain.TabIndex = 11
        '
        'tpTransactions
        '
        Me.tpTransactions.Controls.Add(Me.adgResults)
        Me.tpTransactions.Location = New System.Drawing.Point(4, 22)
        Me.tpTransactions.Name = "tpTransactions"
        Me.tpTransactions.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTransactions.Size = New System.Drawing.Size(1178, 275)
        Me.tpTransactions.TabIndex = 0
        Me.tpTransactions.Text = "Transactions"
        Me.tpTransactions.UseVisualStyleBackColor = True
        '
        'tpObligations
        '
        Me.tpObligations.Controls.Add(Me.adgOblResults)
        Me.tpObligations.Location = New System.Drawing.Point(4, 22)
        Me.tpObligations.Name = "tpObligations"
        Me.tpObligations.Padding = New System.Windows.Forms.Padding(3)
        Me.tpObligations.Size = New System.Drawing.Size(1178, 275)
        Me.tpObligations.TabIndex = 1
        Me.tpObligations.Text = "Obligations"
        Me.tpObligations.UseVisualStyleBackColor = True
        '
        'adgOblResults
        '
        Me.adgOblResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.adgOblResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.adgOblResults.FilterAndSortEnabled = True
        Me.adgOblResults.Location = New System.Drawing.Point(3, 3)
        Me.adgOblResults.Name = "adgOblResults"
        Me.adgOblResults.Size = New System.Drawing.Size(1172, 269)
        Me.adgOblResults.TabIndex = 2
        '
        'btnToExcel
        '
        Me.btnToExcel.Location = New System.Drawing.Point(1085, 556)
        Me.btnToExcel.Name = "btnToExcel"
        Me.btnToExcel.Size = New System.Drawing.Size(75, 23)
        Me.btnToExcel.TabIndex = 12
        Me.btnToExcel.Text = "to Excel"
        Me.btnToExcel.UseVisualStyleBackColor = True
        '
        'InTransit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1186, 871)
        Me.Controls.Add(Me.btnToExcel)
        Me.Controls.Add(Me.lblAbount)
        Me.Controls.Add(Me.chkNRCMT)
        Me.Controls.Add(Me.btnGenerate)
        Me.Controls.Add(Me.Chart4)
        Me.Controls.Add(Me.Chart3)
        Me.Controls.Add(Me.Chart2)
        Me.Controls.Add(Me.Chart1)
        Me.Controls.Add(Me.tcMain)
        Me.Name = "InTransit"
        Me.Text = "InTransit"
        CType(Me.adgResults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.tpTransactions.ResumeLayout(False)
        Me.tpObligations.ResumeLayout(False)
        CType(Me.adgOblResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents adgResults As Zuby.ADGV.AdvancedDataGridView
    Friend WithEvents Chart4 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Chart3 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Chart2 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents btnGenerate As System.Windows.Forms.Button
    Friend WithEvents chkNRCMT As System.Windows.Forms.CheckBox
    Friend WithEvents lblAbount As System.Windows.Forms.LinkLabel
    Friend WithEvents tcMain As System.Windows.Forms.TabControl
    Friend WithEvents tpTransactions As System.Windows.Forms.TabPage
    Friend WithEvents tpObligations As System.Windows.Forms.TabPage
    Friend WithEvents adgOblResults As Zuby.ADGV.AdvancedDataGridView
    Friend WithEvents btnToExcel As System.Windows.Forms.Button
End Class
