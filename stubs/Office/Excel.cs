// Stand-in for Excel automation (Microsoft.Office.Interop.Excel): open a workbook file, set its password, save.
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Excel
{
    /// <summary>The Excel host; CreateObject("Excel.Application") finds it by its ProgId.</summary>
    [ProgId("Excel.Application")]
    public class Application
    {
        public Workbooks Workbooks { get; } = new Workbooks();
        /// <summary>Nothing runs behind the stand-in, so there is nothing to end.</summary>
        public void Quit() { }
    }

    public class Workbooks
    {
        /// <summary>Opens the file the code names; a missing file throws as Excel would.</summary>
        public Workbook Open(string Filename) { return new Workbook(Filename); }
    }

    /// <summary>Password is the one asked to open the workbook; Save records it beside the file.</summary>
    public class Workbook : OfficeFile
    {
        internal Workbook(string strPath) : base(strPath) { }
        /// <summary>The file was read whole at Open, so closing holds nothing back.</summary>
        public void Close(object SaveChanges = null) { }
    }
}
