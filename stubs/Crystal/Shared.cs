// Stand-in for SAP Crystal Reports' CrystalDecisions.Shared, which can't be had here: the
// parameter field and value types, the export format and options, and the request context that
// MELBERIA's report forms and cached-report wrappers use.
using System;
using System.Collections.ObjectModel;
using System.Linq;

namespace CrystalDecisions.Shared
{
    public enum ExportFormatType { NoFormat = 0, PortableDocFormat = 5 }

    /// <summary>What ReportDocument.Export writes: the format and the file it goes to.</summary>
    public class ExportOptions
    {
        public ExportFormatType ExportFormatType { get; set; }
        public string DestinationFileName { get; set; }
    }

    public abstract class ParameterValue
    {
        public abstract string Description { get; }
    }

    public class ParameterDiscreteValue : ParameterValue
    {
        public object Value { get; set; }
        public override string Description { get { return Convert.ToString(Value); } }
    }

    public class ParameterValues : Collection<ParameterValue>
    {
        public override string ToString() { return string.Join(", ", this.Select(v => v.Description)); }
    }

    public interface IParameterField
    {
        string Name { get; }
        ParameterValues CurrentValues { get; }
    }

    public class ParameterField : IParameterField
    {
        public string ParameterFieldName { get; set; }
        public string Name { get { return ParameterFieldName; } }
        public ParameterValues CurrentValues { get; } = new ParameterValues();
    }

    public class ParameterFields : Collection<ParameterField>
    {
        /// <summary>The field of that name (case ignored), or null.</summary>
        public ParameterField this[string name]
        {
            get { return this.FirstOrDefault(f => string.Equals(f.ParameterFieldName, name, StringComparison.OrdinalIgnoreCase)); }
        }
    }

    /// <summary>The request a cached report is asked for: the parameter values it carries.</summary>
    public class RequestContext
    {
        public ParameterFields ParameterFields { get; set; } = new ParameterFields();
    }
}
