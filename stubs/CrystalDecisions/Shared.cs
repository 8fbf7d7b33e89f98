// Stand-in for Crystal Reports' shared types (CrystalDecisions.Shared): parameter fields and values, export formats, open methods.
using System;
using System.Collections.Generic;

namespace CrystalDecisions.Shared
{
    #region Enums
    /// <summary>The formats the forms export to. Whatever the format, the stand-in writes the report's plain listing.</summary>
    public enum ExportFormatType { WordForWindows, Excel, PortableDocFormat }

    /// <summary>How Load opens a report file; the stand-in reads no .rpt layout, so every method does the same.</summary>
    public enum OpenReportMethod { OpenReportByTempCopy }
    #endregion

    #region Parameters
    /// <summary>The values a form hands to one report parameter, in the order given.</summary>
    public class ParameterValues : List<object>
    {
        /// <summary>Adds one discrete value, as the forms do for each parameter.</summary>
        public void AddValue(object objValue) { Add(objValue); }
    }

    /// <summary>What the generated report classes return for their Parameter_… properties.</summary>
    public interface IParameterField
    {
        string Name { get; }
        ParameterValues CurrentValues { get; set; }
    }

    /// <summary>One named parameter of a report and the values handed to it.</summary>
    public class ParameterField : IParameterField
    {
        public ParameterField(string strName) { Name = strName; }
        public string Name { get; }
        public ParameterValues CurrentValues { get; set; } = new ParameterValues();
    }

    /// <summary>
    /// A report's parameters. There is no .rpt file to name them, so a name is added the first time the
    /// code asks for it; the listing shows them in that order.
    /// </summary>
    public class ParameterFields : List<ParameterField>
    {
        public ParameterField this[string strName]
        {
            get
            {
                ParameterField pfField = Find(p => string.Equals(p.Name, strName, StringComparison.OrdinalIgnoreCase));
                if (pfField == null) Add(pfField = new ParameterField(strName));
                return pfField;
            }
        }
    }
    #endregion

    #region Types named only
    /// <summary>Named by the cached report wrappers' ToolboxBitmap attribute.</summary>
    public class ExportOptions { }

    /// <summary>Handed to ICachedReport.GetCustomizedCacheKey; the wrappers never read it.</summary>
    public class RequestContext { }
    #endregion
}
