// Stand-in for ComponentOne FlexGrid for WinForms (C1.Win.C1FlexGrid.C1FlexGrid): a grid control that holds, draws and edits its cells.
using System;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;
using C1.Win.C1FlexGrid.Util.BaseControls;

namespace C1.Win.C1FlexGrid
{
    /// <summary>
    /// Cells live in Rows (one value list per row); the first Rows.Fixed rows and Cols.Fixed
    /// columns are headers. Row 0's cells are the column captions, as the forms read and write them.
    /// </summary>
    public partial class C1FlexGrid : Control, System.ComponentModel.ISupportInitialize
    {
        #region Fields
        readonly RowCollection m_rows;
        readonly ColumnCollection m_cols;
        readonly VScrollBar m_vsb = new VScrollBar();
        readonly HScrollBar m_hsb = new HScrollBar();
        readonly Button m_btnCell = new Button { Text = "...", Visible = false, TabStop = false };
        int m_intRow = -1, m_intCol = -1, m_intRowSel = -1, m_intColSel = -1;
        int m_intTopRow, m_intLeftCol;
        bool m_blnRedraw = true, m_blnInGridChanged, m_blnEditing;
        int m_intEditRow, m_intEditCol;
        #endregion

        public C1FlexGrid()
        {
            m_rows = new RowCollection(this);
            m_cols = new ColumnCollection(this);
            Styles = new CellStyleCollection();
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.Selectable | ControlStyles.UserPaint, true);
            BackColor = SystemColors.Window;
            m_cols.Count = 10;
            m_rows.Count = 50;
            m_vsb.Dock = DockStyle.Right; m_hsb.Dock = DockStyle.Bottom;
            m_vsb.Scroll += (s, e) => { m_intTopRow = e.NewValue; HideEditorOnScroll(); Invalidate(); };
            m_hsb.Scroll += (s, e) => { m_intLeftCol = e.NewValue; HideEditorOnScroll(); Invalidate(); };
            m_btnCell.Click += (s, e) => { if (IsCell(m_intRow, m_intCol)) CellButtonClick?.Invoke(this, new RowColEventArgs(m_intRow, m_intCol)); };
            Controls.Add(m_vsb); Controls.Add(m_hsb); Controls.Add(m_btnCell);
            m_intRow = m_intRowSel = 1; m_intCol = m_intColSel = 1;
        }

        #region Properties kept as set (appearance and behaviour options)
        public BorderStyleEnum BorderStyle { get; set; }
        public VisualStyle VisualStyle { get; set; }
        public AllowDraggingEnum AllowDragging { get; set; }
        public AllowSortingEnum AllowSorting { get; set; }
        public AllowResizingEnum AllowResizing { get; set; }
        public AllowMergingEnum AllowMerging { get; set; }
        public AllowMergingEnum AllowMergingFixed { get; set; }
        public ShowSortPositionEnum ShowSortPosition { get; set; }
        public SubtotalPositionEnum SubtotalPosition { get; set; }
        public DrawModeEnum DrawMode { get; set; }
        public HighLightEnum HighLight { get; set; } = HighLightEnum.Always;
        /// <summary>Serialised style sheet from the designer; kept, not interpreted.</summary>
        public string StyleInfo { get; set; }
        public CellStyleCollection Styles { get; }
        public bool AllowEditing { get; set; } = true;
        /// <summary>Delete key removes the selected whole rows and raises AfterDeleteRow.</summary>
        public bool AllowDelete { get; set; }
        /// <summary>Ctrl+C copies the selection as tab-separated text, Ctrl+V pastes it at the cursor.</summary>
        public bool AutoClipboard { get; set; }
        public bool ExtendLastCol { get; set; }
        public KeyActionEnum KeyActionTab { get; set; } = KeyActionEnum.None;
        public KeyActionEnum KeyActionEnter { get; set; } = KeyActionEnum.MoveDown;
        public RowCollection Rows => m_rows;
        public ColumnCollection Cols => m_cols;
        /// <summary>False stops painting while the caller fills the grid.</summary>
        public bool Redraw { get => m_blnRedraw; set { m_blnRedraw = value; if (value) OnLayoutChanged(false); } }
        /// <summary>The active editor control while a cell is edited, otherwise null.</summary>
        public Control Editor { get; private set; }
        #endregion

        #region Events
        public event RowColEventHandler BeforeEdit, StartEdit, AfterEdit, CellButtonClick, AfterDeleteRow;
        public event KeyEditEventHandler KeyDownEdit;
        public event RangeEventHandler AfterSelChange;
        public event GridChangedEventHandler GridChanged;
        #endregion

        #region Cell data
        public object this[int row, int col] { get => GetData(row, col); set => SetData(row, col, value); }

        public object GetData(int row, int col)
        {
            if (row < m_rows.Fixed && row == 0) return m_cols[col].Caption;
            return m_rows[row].m_lstCells[col];
        }

        /// <summary>Stores a value, converted to the column's DataType when it has one; raises GridChanged on a real change.</summary>
        public bool SetData(int row, int col, object value)
        {
            if (value is DBNull) value = null;
            if (row < m_rows.Fixed && row == 0)
            {
                m_cols[col].Caption = value?.ToString();
                return true;
            }
            Column column = m_cols[col];
            // A value that can't be converted makes Convert.ChangeType throw here, and every other
            // path returns true. The C1FlexGrid's SetData instead returns false when it can't
            // assign the value.
            if (value != null && column.DataType != null && !column.DataType.IsInstanceOfType(value))
            {
                if (value is string str && str.Length == 0) value = null;
                else value = Convert.ChangeType(value, Nullable.GetUnderlyingType(column.DataType) ?? column.DataType, CultureInfo.CurrentCulture);
            }
            var lst = m_rows[row].m_lstCells;
            if (Equals(lst[col], value)) return true;
            lst[col] = value;
            if (m_blnRedraw) Invalidate();
            RaiseGridChanged();
            return true;
        }

        /// <summary>The cell's text as drawn: the value formatted by the column's or style's Format.</summary>
        public string GetDataDisplay(int row, int col)
        {
            object value = GetData(row, col);
            if (value == null) return "";
            string fmt = m_rows[row].Style?.Format ?? m_cols[col].Style?.Format ?? m_cols[col].Format;
            if (value is bool b) return b ? "True" : "False";
            if (!string.IsNullOrEmpty(fmt) && value is IFormattable f) return f.ToString(fmt, CultureInfo.CurrentCulture);
            return Convert.ToString(value, CultureInfo.CurrentCulture);
        }

        void RaiseGridChanged()
        {
            if (m_blnInGridChanged || GridChanged == null) return;
            m_blnInGridChanged = true;
            try { GridChanged(this, new GridChangedEventArgs()); }
            finally { m_blnInGridChanged = false; }
        }

        /// <summary>Called by Rows/Cols when their count changes: keeps the cursor inside and repaints.</summary>
        internal void OnLayoutChanged(bool blnStructure)
        {
            if (blnStructure && m_blnEditing) FinishEditing();
            if (m_intRow >= m_rows.Count) m_intRow = m_intRowSel = m_rows.Count - 1;
            if (m_intCol >= m_cols.Count) m_intCol = m_intColSel = m_cols.Count - 1;
            if (blnStructure) RaiseGridChanged();
            if (!m_blnRedraw) return;
            UpdateScrollBars();
            Invalidate();
        }
        #endregion

        #region ColumnInfo
        /// <summary>
        /// Designer column layout: "count,fixed,x,x,x,defaultWidth,Columns:" then, tab-separated,
        /// "index{Key:Value;...}" with Caption, DataType, Format, Width, Visible, AllowEditing,
        /// ComboList, TextAlign and TextAlignFixed (other keys, such as Name, are skipped).
        /// </summary>
        public string ColumnInfo
        {
            // ColumnInfo can only be set here, whereas the C1FlexGrid also gives back its column
            // layout in this format when the property is read.
            set
            {
                if (string.IsNullOrEmpty(value)) return;
                int intColumns = value.IndexOf("Columns:", StringComparison.Ordinal);
                string[] astrHead = (intColumns < 0 ? value : value.Substring(0, intColumns)).Split(',');
                if (int.TryParse(astrHead[0], out int intCount)) m_cols.Count = intCount;
                if (astrHead.Length > 1 && int.TryParse(astrHead[1], out int intFixed)) m_cols.Fixed = intFixed;
                if (astrHead.Length > 5 && int.TryParse(astrHead[5], out int intSize)) m_cols.DefaultSize = intSize;
                if (intColumns < 0) return;
                foreach (string strCol in value.Substring(intColumns + 8).Split('\t'))
                {
                    int intBrace = strCol.IndexOf('{');
                    if (intBrace < 0 || !int.TryParse(strCol.Substring(0, intBrace), out int intIndex) || intIndex >= m_cols.Count) continue;
                    ApplyColumnProps(m_cols[intIndex], strCol.Substring(intBrace + 1).TrimEnd('}'));
                }
                OnLayoutChanged(false);
            }
        }

        static void ApplyColumnProps(Column col, string strProps)
        {
            int i = 0;
            while (i < strProps.Length)
            {
                int intColon = strProps.IndexOf(':', i);
                if (intColon < 0) break;
                string strKey = strProps.Substring(i, intColon - i).Trim();
                string strVal;
                int intEnd;
                if (intColon + 1 < strProps.Length && strProps[intColon + 1] == '"')
                {
                    intEnd = strProps.IndexOf('"', intColon + 2);
                    strVal = strProps.Substring(intColon + 2, intEnd - intColon - 2);
                    intEnd = strProps.IndexOf(';', intEnd);
                }
                else
                {
                    intEnd = strProps.IndexOf(';', intColon);
                    strVal = strProps.Substring(intColon + 1, (intEnd < 0 ? strProps.Length : intEnd) - intColon - 1);
                }
                i = intEnd < 0 ? strProps.Length : intEnd + 1;
                switch (strKey)
                {
                    case "Caption": col.Caption = strVal; break;
                    case "Format": col.Format = strVal; break;
                    case "ComboList": col.ComboList = strVal; break;
                    case "Width": col.Width = int.Parse(strVal); break;
                    case "Visible": col.Visible = bool.Parse(strVal); break;
                    case "AllowEditing": col.AllowEditing = bool.Parse(strVal); break;
                    case "DataType": col.DataType = Type.GetType(strVal) ?? typeof(object); break;
                    case "TextAlign": if (Enum.TryParse(strVal, out TextAlignEnum ta)) col.TextAlign = ta; break;
                    case "TextAlignFixed": if (Enum.TryParse(strVal, out TextAlignEnum taf)) col.TextAlignFixed = taf; break;
                }
            }
        }
        #endregion

        #region Cursor and selection
        public int Row { get => m_intRow; set => Select(value, m_intCol); }
        public int Col => m_intCol;
        public int ColSel => m_intColSel;
        public CellRange Selection => new CellRange(m_intRow, m_intCol, m_intRowSel, m_intColSel);

        public void Select(int row, int col) => Select(row, col, row, col, true);
        public void Select(int row, int col, bool show) => Select(row, col, row, col, show);
        void Select(int row, int col, int rowSel, int colSel, bool show)
        {
            if (m_blnEditing) FinishEditing();
            CellRange rngOld = Selection;
            m_intRow = row; m_intCol = col; m_intRowSel = rowSel; m_intColSel = colSel;
            if (show) ShowCell(row, col);
            Invalidate();
            if (!rngOld.Equals(Selection)) AfterSelChange?.Invoke(this, new RangeEventArgs());
        }

        /// <summary>Scrolls so that the cell is in view.</summary>
        public void ShowCell(int row, int col)
        {
            if (row >= m_rows.Fixed && row < m_rows.Count)
            {
                if (row < TopRow) m_intTopRow = row;
                else if (RowTop(row) + RowHeight(row) > DataArea.Bottom)
                {
                    // Put the row at the bottom: walk up while the rows above still fit.
                    int intFixedH = 0;
                    for (int r = 0; r < m_rows.Fixed; r++) intFixedH += RowHeight(r);
                    int h = RowHeight(row);
                    m_intTopRow = row;
                    while (m_intTopRow - 1 >= m_rows.Fixed && intFixedH + h + RowHeight(m_intTopRow - 1) <= DataArea.Bottom) h += RowHeight(--m_intTopRow);
                }
            }
            if (col >= m_cols.Fixed && col < m_cols.Count)
            {
                if (col < m_intLeftCol) m_intLeftCol = col;
                while (m_intLeftCol < col && ColLeft(col) + m_cols[col].WidthDisplay > DataArea.Right) m_intLeftCol++;
            }
            UpdateScrollBars();
            Invalidate();
        }

        bool IsCell(int row, int col) => row >= m_rows.Fixed && row < m_rows.Count && col >= m_cols.Fixed && col < m_cols.Count;
        #endregion

        #region Sizing
        public void AutoSizeCols()
        {
            using (Graphics g = CreateGraphics())
                for (int c = 0; c < m_cols.Count; c++)
                {
                    float w = 20;
                    for (int r = 0; r < m_rows.Count; r++)
                        w = Math.Max(w, g.MeasureString(GetDataDisplay(r, c), FontOf(r, c)).Width + 8);
                    m_cols[c].Width = (int)w;
                }
            OnLayoutChanged(false);
        }

        public void AutoSizeRows()
        {
            using (Graphics g = CreateGraphics())
                for (int r = 0; r < m_rows.Count; r++)
                {
                    float h = m_rows.DefaultSize;
                    for (int c = 0; c < m_cols.Count; c++)
                        h = Math.Max(h, g.MeasureString(GetDataDisplay(r, c), FontOf(r, c), m_cols[c].WidthDisplay).Height + 4);
                    m_rows[r].Height = (int)h;
                }
            OnLayoutChanged(false);
        }
        #endregion

        public void BeginInit() { }
        public void EndInit() { OnLayoutChanged(false); }
    }
}
