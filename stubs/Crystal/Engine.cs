// Stand-in for SAP Crystal Reports' CrystalDecisions.CrystalReports.Engine, which can't be had
// here (nor the .rpt layouts the report classes embed). A report holds the DataSet given to
// SetDataSource and the parameter values set on it; it has one section per data table, and it
// exports as a plain PDF listing the parameters and then each table's rows.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Globalization;
using System.IO;
using System.Linq;
using CrystalDecisions.Shared;

namespace CrystalDecisions.CrystalReports.Engine
{
    public class Section
    {
        internal Section(string name, DataTable table) { Name = name; Table = table; }
        public string Name { get; private set; }
        /// <summary>The data table this section lists.</summary>
        public DataTable Table { get; private set; }
    }

    public class Sections : ReadOnlyCollection<Section>
    {
        internal Sections(IList<Section> list) : base(list) { }
    }

    public class ReportDefinition
    {
        public Sections Sections { get; internal set; } = new Sections(new List<Section>());
    }

    public class DataDefinition
    {
        public ParameterFields ParameterFields { get; } = new ParameterFields();
    }

    public class ReportDocument : Component
    {
        public ReportDefinition ReportDefinition { get; } = new ReportDefinition();
        public DataDefinition DataDefinition { get; } = new DataDefinition();

        /// <summary>The DataSet the report lists.</summary>
        [Browsable(false)]
        public DataSet DataSource { get; private set; }

        public void SetDataSource(DataSet dataSet)
        {
            DataSource = dataSet;
            Refresh();
        }

        /// <summary>Sets the field's current value, adding the field when the report has none of that name.</summary>
        public void SetParameterValue(string name, object val)
        {
            ParameterField field = DataDefinition.ParameterFields[name];
            if (field == null)
            {
                field = new ParameterField { ParameterFieldName = name };
                DataDefinition.ParameterFields.Add(field);
            }
            field.CurrentValues.Clear();
            field.CurrentValues.Add(new ParameterDiscreteValue { Value = val });
        }

        /// <summary>Lets go of the data source and the sections built from it.</summary>
        public void Close()
        {
            DataSource = null;
            Refresh();
        }

        /// <summary>Rebuilds the sections from the current data source: one per table.</summary>
        public virtual void Refresh()
        {
            var list = new List<Section>();
            if (DataSource != null)
                foreach (DataTable t in DataSource.Tables)
                    list.Add(new Section(t.TableName, t));
            ReportDefinition.Sections = new Sections(list);
        }

        public void ExportToDisk(ExportFormatType formatType, string fileName)
        {
            Export(new ExportOptions { ExportFormatType = formatType, DestinationFileName = fileName });
        }

        public void Export(ExportOptions options)
        {
            if (options.ExportFormatType != ExportFormatType.PortableDocFormat)
                throw new NotSupportedException("Export format not supported: " + options.ExportFormatType);
            using (var stream = File.Create(options.DestinationFileName))
                PdfWriter.Write(stream, Title, RenderLines(DataDefinition.ParameterFields));
        }

        internal virtual string Title { get { return GetType().Name; } }

        /// <summary>The report as text lines: the parameters, then each table with rows.</summary>
        internal IEnumerable<string> RenderLines(ParameterFields parameters)
        {
            yield return Title;
            yield return "";
            foreach (ParameterField p in parameters)
                yield return p.ParameterFieldName + ": " + p.CurrentValues;
            foreach (Section section in ReportDefinition.Sections)
            {
                DataTable t = section.Table;
                if (t.Rows.Count == 0) continue;
                yield return "";
                yield return section.Name;
                int[] width = t.Columns.Cast<DataColumn>().Select(c => Math.Min(30, Math.Max(c.ColumnName.Length,
                    t.Rows.Cast<DataRow>().Select(r => Cell(r, c).Length).DefaultIfEmpty(0).Max()))).ToArray();
                yield return string.Join(" ", t.Columns.Cast<DataColumn>().Select(c => Fit(c.ColumnName, width[c.Ordinal])));
                yield return string.Join(" ", width.Select(w => new string('-', w)));
                foreach (DataRow r in t.Rows)
                    yield return string.Join(" ", t.Columns.Cast<DataColumn>().Select(c => Fit(Cell(r, c), width[c.Ordinal])));
            }
        }

        private static string Cell(DataRow r, DataColumn c)
        {
            return r.RowState == DataRowState.Deleted ? "" : Convert.ToString(r[c], CultureInfo.CurrentCulture).Replace('\r', ' ').Replace('\n', ' ');
        }

        private static string Fit(string s, int w) { return s.Length > w ? s.Substring(0, w) : s.PadRight(w); }
    }

    /// <summary>Base of the report classes generated for an embedded .rpt layout.</summary>
    public class ReportClass : ReportDocument
    {
        public virtual string ResourceName { get; set; }
        public virtual bool NewGenerator { get; set; }
        public virtual string FullResourceName { get; set; }

        internal override string Title { get { return string.IsNullOrEmpty(ResourceName) ? base.Title : Path.GetFileNameWithoutExtension(ResourceName); } }
    }
}
