// Stand-in for ComponentOne FlexGrid for WinForms (C1FlexGrid.LoadExcel/SaveExcel): reads and writes .xls/.xlsx through NPOI.
using System;
using System.IO;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using NPOI.SS.Util;
using NPOI.XSSF.UserModel;

namespace C1.Win.C1FlexGrid
{
    public partial class C1FlexGrid
    {
        public void LoadExcel(string fileName) => LoadExcel(fileName, FileFlags.None);

        /// <summary>
        /// Loads the first sheet. With IncludeFixedCells the sheet fills the grid from cell (0,0),
        /// its first row becoming the captions; otherwise it fills the cells below and right of the
        /// fixed ones. AsDisplayed keeps each cell's text as Excel shows it instead of its value.
        /// </summary>
        public void LoadExcel(string fileName, FileFlags flags)
        {
            IWorkbook book;
            using (var fs = new FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                book = WorkbookFactory.Create(fs);
            ISheet sheet = book.GetSheetAt(0);
            var fmt = new DataFormatter();
            int intRows = sheet.LastRowNum + 1, intCols = 0;
            if (sheet.PhysicalNumberOfRows == 0) intRows = 0;
            for (int r = 0; r < intRows; r++) intCols = Math.Max(intCols, sheet.GetRow(r)?.LastCellNum ?? 0);
            bool blnFixed = (flags & FileFlags.IncludeFixedCells) != 0;
            int intRow0 = blnFixed ? 0 : m_rows.Fixed, intCol0 = blnFixed ? 0 : m_cols.Fixed;
            bool blnRedraw = Redraw;
            Redraw = false;
            try
            {
                m_rows.Count = Math.Min(m_rows.Count, intRow0);
                m_rows.Count = intRow0 + intRows;
                m_cols.Count = intCol0 + intCols;
                for (int r = 0; r < intRows; r++)
                {
                    IRow xlRow = sheet.GetRow(r);
                    if (xlRow == null) continue;
                    for (int c = 0; c < intCols; c++)
                    {
                        ICell cell = xlRow.GetCell(c);
                        object value = cell == null ? null : (flags & FileFlags.AsDisplayed) != 0 ? NullIfEmpty(fmt.FormatCellValue(cell)) : CellValue(cell, cell.CellType);
                        if (intRow0 + r == 0 && m_rows.Fixed > 0) m_cols[intCol0 + c].Caption = value?.ToString();
                        else m_rows[intRow0 + r].m_lstCells[intCol0 + c] = value;
                    }
                }
            }
            finally { Redraw = blnRedraw; }
            RaiseGridChanged();
        }

        static object NullIfEmpty(string s) => string.IsNullOrEmpty(s) ? null : s;

        static object CellValue(ICell cell, CellType type)
        {
            switch (type)
            {
                case CellType.Numeric: return DateUtil.IsCellDateFormatted(cell) ? (object)cell.DateCellValue : cell.NumericCellValue;
                case CellType.String: return cell.StringCellValue;
                case CellType.Boolean: return cell.BooleanCellValue;
                case CellType.Formula: return CellValue(cell, cell.CachedFormulaResultType);
                default: return null;
            }
        }

        public void SaveExcel(string fileName, FileFlags flags) => SaveExcel(fileName, "Sheet1", flags);

        /// <summary>Writes the grid to one sheet; .xlsx gets the newer format, any other name the older .xls.</summary>
        public void SaveExcel(string fileName, string sheetName, FileFlags flags)
        {
            IWorkbook book = fileName.EndsWith(".xlsx", StringComparison.OrdinalIgnoreCase) ? (IWorkbook)new XSSFWorkbook() : new HSSFWorkbook();
            ISheet sheet = book.CreateSheet(WorkbookUtil.CreateSafeSheetName(string.IsNullOrEmpty(sheetName) ? "Sheet1" : sheetName));
            ICellStyle styDate = book.CreateCellStyle();
            styDate.DataFormat = book.CreateDataFormat().GetFormat("yyyy-mm-dd");
            // ExcludeEmptyRows and SaveMergedRanges are never read in this stub, so empty rows are
            // still written and merged ranges are not saved. The real grid honours both flags.
            bool blnFixed = (flags & FileFlags.IncludeFixedCells) != 0, blnVisible = (flags & FileFlags.VisibleOnly) != 0;
            int intOutRow = 0;
            for (int r = blnFixed ? 0 : m_rows.Fixed; r < m_rows.Count; r++)
            {
                if (blnVisible && !m_rows[r].Visible) continue;
                IRow xlRow = sheet.CreateRow(intOutRow++);
                int intOutCol = 0;
                for (int c = blnFixed ? 0 : m_cols.Fixed; c < m_cols.Count; c++)
                {
                    if (blnVisible && !m_cols[c].Visible) continue;
                    ICell cell = xlRow.CreateCell(intOutCol++);
                    object value = (flags & FileFlags.AsDisplayed) != 0 ? NullIfEmpty(GetDataDisplay(r, c)) : GetData(r, c);
                    switch (value)
                    {
                        case null: break;
                        case bool b: cell.SetCellValue(b); break;
                        case DateTime d: cell.SetCellValue(d); cell.CellStyle = styDate; break;
                        case string s: cell.SetCellValue(s); break;
                        case IConvertible n when IsNumber(value) || value is byte: cell.SetCellValue(n.ToDouble(null)); break;
                        default: cell.SetCellValue(value.ToString()); break;
                    }
                }
            }
            using (var fs = new FileStream(fileName, FileMode.Create, FileAccess.Write))
                book.Write(fs);
        }
    }
}
