// Stand-in for SAP Crystal Reports' CrystalDecisions.Windows.Forms viewer, which can't be had
// here: shows the report's data tables, one tab and grid each, with a side panel listing the
// parameter values (or the tables) as ToolPanelView asks.
using System;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using CrystalDecisions.CrystalReports.Engine;
using CrystalDecisions.Shared;

namespace CrystalDecisions.Windows.Forms
{
    public enum ToolPanelViewType { None, GroupTree, ParameterPanel }

    public class CrystalReportViewer : UserControl
    {
        private readonly TabControl tabs = new TabControl { Dock = DockStyle.Fill };
        private readonly ListBox panel = new ListBox { Dock = DockStyle.Left, Width = 220, IntegralHeight = false };
        private ToolPanelViewType toolPanelView = ToolPanelViewType.GroupTree;

        public CrystalReportViewer()
        {
            Controls.Add(tabs);
            Controls.Add(panel);
            panel.SelectedIndexChanged += (s, e) =>
            {
                if (toolPanelView == ToolPanelViewType.GroupTree && panel.SelectedIndex >= 0 && panel.SelectedIndex < tabs.TabCount)
                    tabs.SelectedIndex = panel.SelectedIndex;
            };
        }

        /// <summary>The tab shown first after a refresh.</summary>
        [DefaultValue(0)]
        public int ActiveViewIndex { get; set; }

        /// <summary>A ReportDocument to show.</summary>
        [DefaultValue(null)]
        public object ReportSource { get; set; }

        /// <summary>Parameter values to show; the report's own are shown when this is not set.</summary>
        [Browsable(false)]
        public ParameterFields ParameterFieldInfo { get; set; }

        [DefaultValue(ToolPanelViewType.GroupTree)]
        public ToolPanelViewType ToolPanelView
        {
            get { return toolPanelView; }
            set { toolPanelView = value; ShowReport(); }
        }

        public override void Refresh()
        {
            ShowReport();
            base.Refresh();
        }

        private void ShowReport()
        {
            tabs.TabPages.Clear();
            panel.Items.Clear();
            // Unlike the Crystal viewer, which also takes a path to an .rpt file and draws the
            // report's designed pages, this stub shows only a ReportDocument's data tables as
            // grids, and only when Refresh or the ToolPanelView setter runs; setting ReportSource
            // alone shows nothing.
            var report = ReportSource as ReportDocument;
            if (report != null)
            {
                report.Refresh();
                foreach (Section section in report.ReportDefinition.Sections)
                {
                    var page = new TabPage(section.Name);
                    page.Controls.Add(new DataGridView
                    {
                        Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, AllowUserToDeleteRows = false,
                        AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells, DataSource = section.Table
                    });
                    tabs.TabPages.Add(page);
                }
                if (ActiveViewIndex >= 0 && ActiveViewIndex < tabs.TabCount) tabs.SelectedIndex = ActiveViewIndex;
                if (toolPanelView == ToolPanelViewType.GroupTree)
                    panel.Items.AddRange(report.ReportDefinition.Sections.Select(s => (object)(s.Name + " (" + s.Table.Rows.Count + ")")).ToArray());
                else if (toolPanelView == ToolPanelViewType.ParameterPanel)
                    panel.Items.AddRange((ParameterFieldInfo ?? report.DataDefinition.ParameterFields)
                        .Select(p => (object)(p.ParameterFieldName + ": " + p.CurrentValues)).ToArray());
            }
            panel.Visible = toolPanelView != ToolPanelViewType.None;
        }
    }
}
