// Stand-in for Zuby.ADGV (AdvancedDataGridView), which can't be had here: a DataGridView whose
// column headers sort (left click) and filter by value (right click), keeping the result in
// FilterString/SortString, raising FilterStringChanged/SortStringChanged and applying both to the
// grid's BindingSource (or DataTable/DataView) unless a handler cancels. Only what MELBERIA calls.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace Zuby.ADGV
{
    /// <summary>
    /// A DataGridView that sorts on a left click of a column header and, on a right click, opens a
    /// context menu with two sort items, a clear item and up to 200 distinct values from the rows
    /// now shown, which build an IN filter for that column. This differs from Zuby.ADGV, which
    /// draws a filter button in each column header and opens its filter menu from that button.
    /// </summary>
    public class AdvancedDataGridView : DataGridView
    {
        public class FilterEventArgs : EventArgs
        {
            public string FilterString { get; set; }
            public bool Cancel { get; set; }
        }

        public class SortEventArgs : EventArgs
        {
            public string SortString { get; set; }
            public bool Cancel { get; set; }
        }

        public event EventHandler<FilterEventArgs> FilterStringChanged;
        public event EventHandler<SortEventArgs> SortStringChanged;

        // Column name -> values kept by the header filter, in the order the user picked them.
        private readonly Dictionary<string, List<string>> columnFilters = new Dictionary<string, List<string>>();
        private string sortColumn;
        private ListSortDirection sortDirection;
        private bool filterAndSortEnabled;
        private string filterString = "";
        private string sortString = "";

        [DefaultValue(false)]
        public bool FilterAndSortEnabled
        {
            get { return filterAndSortEnabled; }
            set
            {
                filterAndSortEnabled = value;
                foreach (DataGridViewColumn c in Columns)
                    SetSortMode(c);
            }
        }

        [Browsable(false)]
        public string FilterString
        {
            get { return filterString; }
            set { filterString = value ?? ""; TriggerFilterStringChanged(); }
        }

        [Browsable(false)]
        public string SortString
        {
            get { return sortString; }
            set { sortString = value ?? ""; TriggerSortStringChanged(); }
        }

        public void TriggerFilterStringChanged()
        {
            var e = new FilterEventArgs { FilterString = filterString };
            FilterStringChanged?.Invoke(this, e);
            if (!e.Cancel)
                ApplyToSource(e.FilterString, null);
        }

        public void TriggerSortStringChanged()
        {
            var e = new SortEventArgs { SortString = sortString };
            SortStringChanged?.Invoke(this, e);
            if (!e.Cancel)
                ApplyToSource(null, e.SortString);
        }

        public void CleanFilterAndSort()
        {
            columnFilters.Clear();
            sortColumn = null;
            foreach (DataGridViewColumn c in Columns)
                c.HeaderCell.SortGlyphDirection = SortOrder.None;
            filterString = "";
            sortString = "";
            ApplyToSource("", "");
        }

        /// <summary>
        /// First cell at or after (rowIndex, columnIndex), reading row by row, whose shown text
        /// matches valueToFind; columnName limits the search to one column. Null when none.
        /// </summary>
        public DataGridViewCell FindCell(string valueToFind, string columnName, int rowIndex, int columnIndex, bool isWholeWordSearch, bool isCaseSensitive)
        {
            if (string.IsNullOrEmpty(valueToFind) || rowIndex < 0 || columnIndex < 0)
                return null;
            var comparison = isCaseSensitive ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase;
            var word = new Regex(@"\b" + Regex.Escape(valueToFind) + @"\b", isCaseSensitive ? RegexOptions.None : RegexOptions.IgnoreCase);
            for (int r = rowIndex; r < Rows.Count; r++)
            {
                for (int c = (r == rowIndex ? columnIndex : 0); c < Columns.Count; c++)
                {
                    if (columnName != null && Columns[c].Name != columnName) continue;
                    if (!Columns[c].Visible) continue;
                    string text = Convert.ToString(Rows[r].Cells[c].FormattedValue, CultureInfo.CurrentCulture) ?? "";
                    bool hit = isWholeWordSearch ? word.IsMatch(text) : text.IndexOf(valueToFind, comparison) >= 0;
                    if (hit) return Rows[r].Cells[c];
                }
            }
            return null;
        }

        protected override void OnColumnAdded(DataGridViewColumnEventArgs e)
        {
            base.OnColumnAdded(e);
            SetSortMode(e.Column);
        }

        private void SetSortMode(DataGridViewColumn c)
        {
            if (!(c is DataGridViewButtonColumn) && !(c is DataGridViewCheckBoxColumn && c.DataPropertyName == ""))
                c.SortMode = filterAndSortEnabled ? DataGridViewColumnSortMode.Programmatic : DataGridViewColumnSortMode.Automatic;
        }

        protected override void OnColumnHeaderMouseClick(DataGridViewCellMouseEventArgs e)
        {
            base.OnColumnHeaderMouseClick(e);
            if (!filterAndSortEnabled || e.ColumnIndex < 0) return;
            DataGridViewColumn column = Columns[e.ColumnIndex];
            if (e.Button == MouseButtons.Left && column.SortMode == DataGridViewColumnSortMode.Programmatic)
            {
                // Ascending, then descending, then unsorted.
                if (sortColumn != column.Name) SetSort(column, ListSortDirection.Ascending);
                else if (sortDirection == ListSortDirection.Ascending) SetSort(column, ListSortDirection.Descending);
                else SetSort(null, ListSortDirection.Ascending);
            }
            else if (e.Button == MouseButtons.Right && !string.IsNullOrEmpty(column.DataPropertyName))
            {
                ShowFilterMenu(column, GetColumnDisplayRectangle(e.ColumnIndex, true).Left + e.X, e.Y);
            }
        }

        private void SetSort(DataGridViewColumn column, ListSortDirection direction)
        {
            foreach (DataGridViewColumn c in Columns)
                c.HeaderCell.SortGlyphDirection = SortOrder.None;
            sortColumn = column?.Name;
            sortDirection = direction;
            if (column != null)
                column.HeaderCell.SortGlyphDirection = direction == ListSortDirection.Ascending ? SortOrder.Ascending : SortOrder.Descending;
            SortString = column == null ? "" : "[" + column.DataPropertyName + "] " + (direction == ListSortDirection.Ascending ? "ASC" : "DESC");
        }

        private void ShowFilterMenu(DataGridViewColumn column, int x, int y)
        {
            var menu = new ContextMenuStrip();
            menu.Items.Add("Sort ascending", null, (s, a) => SetSort(column, ListSortDirection.Ascending));
            menu.Items.Add("Sort descending", null, (s, a) => SetSort(column, ListSortDirection.Descending));
            menu.Items.Add("Clear filter", null, (s, a) => SetColumnFilter(column, null));
            menu.Items.Add(new ToolStripSeparator());
            List<string> kept;
            columnFilters.TryGetValue(column.DataPropertyName, out kept);
            // The values offered are those of the rows shown now (other columns' filters apply).
            var values = Rows.Cast<DataGridViewRow>().Where(r => !r.IsNewRow)
                .Select(r => Convert.ToString(r.Cells[column.Index].Value, CultureInfo.InvariantCulture) ?? "")
                .Distinct().OrderBy(v => v).Take(200);
            foreach (string v in values)
            {
                string value = v;
                var item = new ToolStripMenuItem(value == "" ? "(Blanks)" : value) { Checked = kept != null && kept.Contains(value) };
                item.Click += (s, a) =>
                {
                    var list = kept == null ? new List<string>() : new List<string>(kept);
                    if (list.Contains(value)) list.Remove(value); else list.Add(value);
                    SetColumnFilter(column, list.Count == 0 ? null : list);
                };
                menu.Items.Add(item);
            }
            menu.Show(this, x, y);
        }

        private void SetColumnFilter(DataGridViewColumn column, List<string> values)
        {
            if (values == null) columnFilters.Remove(column.DataPropertyName);
            else columnFilters[column.DataPropertyName] = values;
            FilterString = string.Join(" AND ", columnFilters.Select(f =>
                "(Convert([" + f.Key + "], 'System.String') IN (" + string.Join(", ", f.Value.Select(v => "'" + v.Replace("'", "''") + "'")) + ")"
                + (f.Value.Contains("") ? " OR [" + f.Key + "] IS NULL" : "") + ")"));
        }

        // A null argument leaves that part of the source as it is.
        private void ApplyToSource(string filter, string sort)
        {
            object source = DataSource;
            if (source is BindingSource bs)
            {
                if (filter != null) bs.Filter = filter == "" ? null : filter;
                // A DataView takes the bracketed column names itself (Mono's BindingSource.Sort does not).
                if (sort != null && bs.List is DataView dv) dv.Sort = sort;
                else if (sort != null) bs.Sort = sort == "" ? null : sort;
                return;
            }
            DataView view = source as DataView ?? (source as DataTable)?.DefaultView;
            if (view != null)
            {
                if (filter != null) view.RowFilter = filter;
                if (sort != null) view.Sort = sort;
            }
        }
    }

    public class AdvancedDataGridViewSearchToolBarSearchEventArgs : EventArgs
    {
        public AdvancedDataGridViewSearchToolBarSearchEventArgs(string valueToSearch, DataGridViewColumn columnToSearch, bool caseSensitive, bool wholeWord, bool fromBegin)
        {
            ValueToSearch = valueToSearch;
            ColumnToSearch = columnToSearch;
            CaseSensitive = caseSensitive;
            WholeWord = wholeWord;
            FromBegin = fromBegin;
        }

        public string ValueToSearch { get; private set; }
        public DataGridViewColumn ColumnToSearch { get; private set; }
        public bool CaseSensitive { get; private set; }
        public bool WholeWord { get; private set; }
        public bool FromBegin { get; private set; }
    }
}
