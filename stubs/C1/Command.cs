// Stand-in for ComponentOne Command for WinForms (C1.Win.C1Command): C1DockingTab and C1DockingTabPage as a plain tab control.
using System.Windows.Forms;

namespace C1.Win.C1Command
{
    public enum VisualStyle { Custom, System, Office2007Blue, Office2007Silver, Office2007Black, Office2010Blue, Office2010Silver, Office2010Black }
    public enum TabStyleEnum { Default, Classic, Sloping, Rounded, Office2003, Office2007, Chrome, VisualStudio2003 }

    /// <summary>A TabControl; the look options are kept as set and not drawn.</summary>
    public class C1DockingTab : TabControl, System.ComponentModel.ISupportInitialize
    {
        public int TabsSpacing { get; set; }
        public TabStyleEnum TabStyle { get; set; }
        public VisualStyle VisualStyle { get; set; }
        public VisualStyle VisualStyleBase { get; set; }
        public BorderStyle BorderStyle { get; set; }
        public bool ShowTabList { get; set; }
        public bool TabsCanFocus { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A TabPage whose tab shows Text; CaptionText is the page caption, kept as set.</summary>
    public class C1DockingTabPage : TabPage
    {
        public string CaptionText { get; set; }
    }
}
