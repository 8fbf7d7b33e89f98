// Stand-in for the Crystal Reports engine (CrystalDecisions.CrystalReports.Engine): reports keep their data and parameters and render them as a plain listing.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.IO;
using CrystalDecisions.Shared;

namespace CrystalDecisions.CrystalReports.Engine
{
    /// <summary>
    /// A report: what SetDataSource hands it and the values of its parameters. It draws no layout;
    /// the viewer, ExportToDisk and PrintToPrinter all give the same plain listing of that data.
    /// </summary>
    public class ReportDocument : Component
    {
        #region Fields
        private readonly ReportDefinition rdDefinition = new ReportDefinition();
        private readonly DataDefinition ddDefinition;
        #endregion

        public ReportDocument() { ddDefinition = new DataDefinition(this); }

        #region Properties
        /// <summary>The DataSet or DataTable last handed to SetDataSource; Nothing after Close.</summary>
        public object DataSource { get; private set; }
        public ParameterFields ParameterFields { get; } = new ParameterFields();
        public PrintOptions PrintOptions { get; } = new PrintOptions();
        public ReportDefinition ReportDefinition => rdDefinition;
        public DataDefinition DataDefinition => ddDefinition;
        /// <summary>The .rpt file Load was given; the listing is named after it.</summary>
        public string FileName { get; private set; }

        /// <summary>The name the listing starts with.</summary>
        protected virtual string ReportName => Path.GetFileNameWithoutExtension(FileName ?? GetType().Name);
        #endregion

        #region Methods
        public void SetDataSource(DataSet dsData) { DataSource = dsData; }
        public void SetDataSource(DataTable dtData) { DataSource = dtData; }

        /// <summary>Takes a report file chosen by the user. Its layout is not read: only its name is kept.</summary>
        public void Load(string strFileName, OpenReportMethod ormMethod)
        {
            if (!File.Exists(strFileName)) throw new FileNotFoundException("Report file not found.", strFileName);
            FileName = strFileName;
        }

        /// <summary>The stand-in has no connection of its own to re-read: the data handed in stays.</summary>
        public void Refresh() { }

        /// <summary>Lets the data go, as the forms expect when they close or rebuild a report.</summary>
        public void Close() { DataSource = null; }

        /// <summary>Writes the listing to the file: a PDF page set for PortableDocFormat, plain text for the rest.</summary>
        public void ExportToDisk(ExportFormatType eftFormat, string strFileName)
        {
            List<string> lstLines = GetListingLines();
            if (eftFormat == ExportFormatType.PortableDocFormat)
                File.WriteAllBytes(strFileName, Listing.ToPdf(lstLines));
            else
                File.WriteAllLines(strFileName, lstLines);
        }

        /// <summary>
        /// Printing is a file in the printer folder (setting OBBEREN_PRINTER_FOLDER, default
        /// ~/.config/Obberen/Printer) headed by the printer name and copies, then the listing.
        /// </summary>
        public void PrintToPrinter(int nCopies, bool blnCollated, int nStartPage, int nEndPage)
        {
            string strFolder = Listing.Setting("OBBEREN_PRINTER_FOLDER", "Printer");
            Directory.CreateDirectory(strFolder);
            var lstLines = new List<string> { "Printer: " + PrintOptions.PrinterName, "Copies: " + nCopies, "" };
            lstLines.AddRange(GetListingLines());
            File.WriteAllLines(Listing.NewFilePath(strFolder, ReportName, ".txt"), lstLines);
        }

        /// <summary>The plain listing: report name, parameter values, then every row of every table handed in.</summary>
        public string GetListing() { return string.Join(Environment.NewLine, GetListingLines()); }

        internal List<string> GetListingLines()
        {
            var lstTables = new List<DataTable>();
            if (DataSource is DataSet dsData) foreach (DataTable dt in dsData.Tables) lstTables.Add(dt);
            else if (DataSource is DataTable dtData) lstTables.Add(dtData);
            return Listing.Lines(ReportName, ParameterFields, lstTables);
        }
        #endregion
    }

    /// <summary>
    /// Base of the generated cr… report classes. They override the resource names; no .rpt resource is
    /// loaded, the name only titles the listing.
    /// </summary>
    public class ReportClass : ReportDocument
    {
        public virtual string ResourceName { get; set; }
        public virtual bool NewGenerator { get; set; }
        public virtual string FullResourceName { get; set; }
        protected override string ReportName => Path.GetFileNameWithoutExtension(ResourceName ?? GetType().Name);
    }

    #region Definitions
    /// <summary>A report section; the generated classes return them from Section1…SectionN.</summary>
    public class Section { }

    /// <summary>With no .rpt layout there are no sections: the list stays empty.</summary>
    public class ReportDefinition
    {
        public List<Section> Sections { get; } = new List<Section>();
    }

    /// <summary>Gives the generated Parameter_… properties the report's own parameter fields.</summary>
    public class DataDefinition
    {
        private readonly ReportDocument rdReport;
        internal DataDefinition(ReportDocument rdOwner) { rdReport = rdOwner; }
        public ParameterFields ParameterFields => rdReport.ParameterFields;
    }

    /// <summary>The printer a form picks before PrintToPrinter; it heads the printed listing.</summary>
    public class PrintOptions
    {
        public string PrinterName { get; set; } = "";
    }
    #endregion
}
