// Stands in for the .NET Framework chart control, System.Windows.Forms.DataVisualization.Charting,
// as MELBERIA's In Transit screen (InTransit) uses it: charts built in the designer (chart area,
// legend, title, one series with its chart type and data members), given a DataTable as
// DataSource and bound with DataBind. Mono ships an assembly of that name whose members throw
// NotImplementedException (BeginInit, DataBind, the points), so this one draws the charts itself:
// columns, horizontal (stacked) bars, pies and bubbles, with the point values as labels and the
// title on top.
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;

namespace System.Windows.Forms.DataVisualization.Charting
{
    public enum ChartColorPalette { None, Pastel }

    public enum SeriesChartType { Column, StackedBar, Pie, Bubble }

    public enum MarkerStyle { None, Circle }

    public class ChartArea
    {
        public string Name { get; set; } = "";
    }

    public class Legend
    {
        public string Name { get; set; } = "";
        public bool Enabled { get; set; } = true;
    }

    public class Title
    {
        public string Name { get; set; } = "";
        public string Text { get; set; } = "";
    }

    /// <summary>One bound row: its X value as text and its Y values.</summary>
    public class DataPoint
    {
        public string AxisLabel { get; set; } = "";
        public double[] YValues { get; set; } = new double[0];
    }

    public class Series
    {
        public string Name { get; set; } = "";
        public string ChartArea { get; set; } = "";
        public string Legend { get; set; } = "";
        public bool IsValueShownAsLabel { get; set; }
        public SeriesChartType ChartType { get; set; } = SeriesChartType.Column;
        public MarkerStyle MarkerStyle { get; set; }
        public string XValueMember { get; set; } = "";
        public string YValueMembers { get; set; } = "";
        public int YValuesPerPoint { get; set; } = 1;
        public List<DataPoint> Points { get; } = new List<DataPoint>();
    }

    /// <summary>
    /// Unlike the .NET chart, which draws each series in the ChartArea it names, with axes,
    /// gridlines and scale labels, this stub paints every series over the one client area, on top
    /// of one another, with no axes or scale; ChartAreas and Series.ChartArea only hold names.
    /// </summary>
    public class Chart : Control, ISupportInitialize
    {
        static readonly Color[] PastelColors = {
            Color.SkyBlue, Color.LimeGreen, Color.MediumOrchid, Color.LightCoral, Color.SteelBlue, Color.YellowGreen,
            Color.Turquoise, Color.HotPink, Color.Khaki, Color.Tan, Color.DarkSeaGreen, Color.CornflowerBlue };

        bool initializing;

        public Chart()
        {
            BackColor = Color.White;
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
        }

        public Collection<ChartArea> ChartAreas { get; } = new Collection<ChartArea>();
        public Collection<Legend> Legends { get; } = new Collection<Legend>();
        public Collection<Series> Series { get; } = new Collection<Series>();
        public Collection<Title> Titles { get; } = new Collection<Title>();
        public ChartColorPalette Palette { get; set; }
        public object DataSource { get; set; }

        public void BeginInit() { initializing = true; }

        public void EndInit()
        {
            initializing = false;
            Invalidate();
        }

        /// <summary>
        /// Fills each series with one point per row of DataSource (a DataTable, a DataView or rows
        /// of either): its XValueMember as the label and its YValueMembers (comma-separated) as
        /// the values.
        /// </summary>
        public void DataBind()
        {
            IEnumerable<object> rows = Rows(DataSource);
            foreach (Series series in Series)
            {
                series.Points.Clear();
                string[] yMembers = series.YValueMembers.Split(',').Select(m => m.Trim()).Where(m => m != "").ToArray();
                int index = 0;
                foreach (object row in rows)
                {
                    index++;
                    series.Points.Add(new DataPoint {
                        AxisLabel = series.XValueMember == "" ? index.ToString() : Convert.ToString(Field(row, series.XValueMember)),
                        YValues = yMembers.Select(m => Number(Field(row, m))).ToArray() });
                }
            }
            Invalidate();
        }

        static IEnumerable<object> Rows(object source)
        {
            if (source is DataSet set) source = set.Tables.Count > 0 ? set.Tables[0] : null;
            if (source is DataTable table) source = table.DefaultView;
            if (source is Collections.IEnumerable items) return items.Cast<object>().ToList();
            return Enumerable.Empty<object>();
        }

        static object Field(object row, string member)
        {
            if (row is DataRowView view) return view[member];
            if (row is DataRow dataRow) return dataRow[member];
            return TypeDescriptor.GetProperties(row)[member]?.GetValue(row);
        }

        static double Number(object value) =>
            value == null || value is DBNull ? 0 : Convert.ToDouble(value, Globalization.CultureInfo.InvariantCulture);

        Color PointColor(int index) =>
            Palette == ChartColorPalette.Pastel ? PastelColors[index % PastelColors.Length] : PastelColors[0];

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (initializing) return;
            Graphics g = e.Graphics;
            Rectangle area = ClientRectangle;
            area.Inflate(-6, -6);
            foreach (Title title in Titles.Where(t => !string.IsNullOrEmpty(t.Text)))
            {
                using (Font bold = new Font(Font, FontStyle.Bold))
                {
                    SizeF size = g.MeasureString(title.Text, bold);
                    g.DrawString(title.Text, bold, Brushes.Black, area.Left + (area.Width - size.Width) / 2, area.Top);
                    area = Rectangle.FromLTRB(area.Left, area.Top + (int)size.Height + 4, area.Right, area.Bottom);
                }
            }
            foreach (Series series in Series)
            {
                if (series.Points.Count == 0) continue;
                // The .NET chart's legend shows one entry per series, and points only for pie-like
                // types, but here every point of a series with an enabled legend gets an entry,
                // whatever its chart type.
                bool legend = Legends.Any(l => l.Name == series.Legend && l.Enabled);
                Rectangle plot = legend ? DrawLegend(g, series, area) : area;
                switch (series.ChartType)
                {
                    case SeriesChartType.Pie: DrawPie(g, series, plot); break;
                    // With several series the .NET chart stacks their bars, but here each series
                    // draws its bars alone from the same axis, so nothing is stacked.
                    case SeriesChartType.StackedBar: DrawBars(g, series, plot); break;
                    case SeriesChartType.Bubble: DrawBubbles(g, series, plot); break;
                    default: DrawColumns(g, series, plot); break;
                }
            }
        }

        /// <summary>Lists the points' labels with their colours on the right; returns what is left.</summary>
        Rectangle DrawLegend(Graphics g, Series series, Rectangle area)
        {
            float width = series.Points.Max(p => g.MeasureString(p.AxisLabel, Font).Width) + 22;
            float y = area.Top;
            for (int i = 0; i < series.Points.Count; i++)
            {
                using (Brush brush = new SolidBrush(PointColor(i)))
                    g.FillRectangle(brush, area.Right - width, y + 2, 12, 10);
                g.DrawString(series.Points[i].AxisLabel, Font, Brushes.Black, area.Right - width + 16, y);
                y += Font.Height + 2;
            }
            return Rectangle.FromLTRB(area.Left, area.Top, area.Right - (int)width - 6, area.Bottom);
        }

        static double Value(DataPoint point) => point.YValues.Length > 0 ? point.YValues[0] : 0;

        void DrawLabel(Graphics g, Series series, DataPoint point, float x, float y)
        {
            if (!series.IsValueShownAsLabel) return;
            string text = Value(point).ToString(Globalization.CultureInfo.CurrentCulture);
            SizeF size = g.MeasureString(text, Font);
            g.DrawString(text, Font, Brushes.Black, x - size.Width / 2, y - size.Height / 2);
        }

        void DrawColumns(Graphics g, Series series, Rectangle plot)
        {
            double max = Math.Max(series.Points.Max(Value), 1);
            int labels = Font.Height + 2;
            float slot = (float)plot.Width / series.Points.Count;
            for (int i = 0; i < series.Points.Count; i++)
            {
                DataPoint point = series.Points[i];
                float height = (float)(Value(point) / max * (plot.Height - 2 * labels));
                float x = plot.Left + i * slot;
                float bottom = plot.Bottom - labels;
                using (Brush brush = new SolidBrush(PointColor(i)))
                    g.FillRectangle(brush, x + slot * 0.15f, bottom - height, slot * 0.7f, height);
                g.DrawString(point.AxisLabel, Font, Brushes.Black, new RectangleF(x, bottom + 2, slot, labels));
                DrawLabel(g, series, point, x + slot / 2, bottom - height - labels / 2f);
            }
            g.DrawLine(Pens.Gray, plot.Left, plot.Bottom - labels, plot.Right, plot.Bottom - labels);
        }

        void DrawBars(Graphics g, Series series, Rectangle plot)
        {
            double max = Math.Max(series.Points.Max(Value), 1);
            float labelWidth = series.Points.Max(p => g.MeasureString(p.AxisLabel, Font).Width) + 4;
            float slot = (float)plot.Height / series.Points.Count;
            float left = plot.Left + labelWidth;
            for (int i = 0; i < series.Points.Count; i++)
            {
                DataPoint point = series.Points[i];
                float width = (float)(Value(point) / max * (plot.Right - left - 30));
                float y = plot.Top + i * slot;
                g.DrawString(point.AxisLabel, Font, Brushes.Black, plot.Left, y + (slot - Font.Height) / 2);
                using (Brush brush = new SolidBrush(PointColor(i)))
                    g.FillRectangle(brush, left, y + slot * 0.15f, width, slot * 0.7f);
                DrawLabel(g, series, point, left + width + 15, y + slot / 2);
            }
            g.DrawLine(Pens.Gray, left, plot.Top, left, plot.Bottom);
        }

        void DrawPie(Graphics g, Series series, Rectangle plot)
        {
            double total = series.Points.Sum(p => Math.Max(Value(p), 0));
            if (total <= 0) return;
            int side = Math.Min(plot.Width, plot.Height);
            Rectangle pie = new Rectangle(plot.Left + (plot.Width - side) / 2, plot.Top + (plot.Height - side) / 2, side, side);
            float start = -90;
            for (int i = 0; i < series.Points.Count; i++)
            {
                DataPoint point = series.Points[i];
                float sweep = (float)(Math.Max(Value(point), 0) / total * 360);
                using (Brush brush = new SolidBrush(PointColor(i)))
                    g.FillPie(brush, pie, start, sweep);
                double middle = (start + sweep / 2) * Math.PI / 180;
                DrawLabel(g, series, point, pie.Left + side / 2f + (float)(Math.Cos(middle) * side / 3),
                          pie.Top + side / 2f + (float)(Math.Sin(middle) * side / 3));
                start += sweep;
            }
        }

        /// <summary>One bubble per point, across; its size from the second Y value, else the first.</summary>
        void DrawBubbles(Graphics g, Series series, Rectangle plot)
        {
            // The .NET bubble chart places each bubble by its X value and first Y value, but here
            // bubbles sit evenly across at mid-height, the first Y value sets the size only when
            // no second is given, and MarkerStyle is never read.
            Func<DataPoint, double> size = p => p.YValues.Length > 1 ? p.YValues[1] : Value(p);
            double max = Math.Max(series.Points.Max(size), 1);
            int labels = Font.Height + 2;
            float slot = (float)plot.Width / series.Points.Count;
            float most = Math.Min(slot, plot.Height - labels);
            for (int i = 0; i < series.Points.Count; i++)
            {
                DataPoint point = series.Points[i];
                float diameter = Math.Max((float)(Math.Sqrt(size(point) / max) * most), 4);
                float x = plot.Left + i * slot + slot / 2;
                float y = plot.Top + (plot.Height - labels) / 2f;
                using (Brush brush = new SolidBrush(PointColor(i)))
                    g.FillEllipse(brush, x - diameter / 2, y - diameter / 2, diameter, diameter);
                g.DrawString(point.AxisLabel, Font, Brushes.Black, new RectangleF(x - slot / 2, plot.Bottom - labels, slot, labels));
                DrawLabel(g, series, point, x, y);
            }
        }
    }
}
