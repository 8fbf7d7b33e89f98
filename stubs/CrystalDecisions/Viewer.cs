// Stand-in for the Crystal Reports WinForms viewer (CrystalDecisions.Windows.Forms): shows a report's plain listing.
using System.Drawing;
using System.Windows.Forms;
using CrystalDecisions.CrystalReports.Engine;

namespace CrystalDecisions.Windows.Forms
{
    /// <summary>The tool panel the designer switches off; the stand-in has none to show.</summary>
    public enum ToolPanelViewType { None }

    /// <summary>
    /// Shows the report given as ReportSource as its listing (name, parameter values, every row of every
    /// table) in a read-only text box. The toolbar switches the designer sets are kept but change nothing.
    /// </summary>
    public class CrystalReportViewer : UserControl
    {
        #region Fields
        private readonly TextBox txtListing = new TextBox
        {
            Multiline = true, ReadOnly = true, WordWrap = false, ScrollBars = ScrollBars.Both,
            Dock = DockStyle.Fill, Font = new Font(FontFamily.GenericMonospace, 9f), BackColor = SystemColors.Window
        };
        private object objReportSource;
        #endregion

        public CrystalReportViewer() { Controls.Add(txtListing); }

        #region Properties
        /// <summary>The report to show; the listing is drawn when it is set.</summary>
        public object ReportSource
        {
            get { return objReportSource; }
            set
            {
                objReportSource = value;
                txtListing.Lines = value is ReportDocument rdReport ? rdReport.GetListingLines().ToArray() : new string[0];
            }
        }
        public int ActiveViewIndex { get; set; }
        public bool EnableDrillDown { get; set; }
        public bool ShowGroupTreeButton { get; set; }
        public bool ShowLogo { get; set; }
        public bool ShowParameterPanelButton { get; set; }
        public bool ShowRefreshButton { get; set; }
        public ToolPanelViewType ToolPanelView { get; set; }
        #endregion
    }
}
