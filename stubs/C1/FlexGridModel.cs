// Stand-in for ComponentOne FlexGrid for WinForms (C1.Win.C1FlexGrid): enums, event args, rows, columns, styles.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;

namespace C1.Win.C1FlexGrid.Util.BaseControls
{
    public enum BorderStyleEnum { None, FixedSingle, Fixed3D, Flat, XpThemes, Single }
}

namespace C1.Win.C1FlexGrid
{
    #region Enums
    public enum AllowDraggingEnum { None, Columns, Rows, Both }
    public enum AllowSortingEnum { None, Free }
    public enum AllowResizingEnum { None, Columns, Rows, Both }
    public enum AllowMergingEnum { None, Free, RestrictRows, RestrictCols, RestrictAll, Fixed, Spill, Nodes, FixedOnly, Custom }
    public enum KeyActionEnum { None, MoveDown, MoveAcross, MoveAcrossOut }
    public enum HighLightEnum { Never, Always, WithFocus, WhenFocus }
    public enum ShowSortPositionEnum { None, Auto }
    public enum SubtotalPositionEnum { AboveData, BelowData }
    public enum DrawModeEnum { Normal, OwnerDraw }
    public enum VisualStyle { Custom, System, Office2007Blue, Office2007Silver, Office2007Black, Office2010Blue, Office2010Silver, Office2010Black }
    public enum TextAlignEnum { LeftTop, LeftCenter, LeftBottom, CenterTop, CenterCenter, CenterBottom, RightTop, RightCenter, RightBottom, GeneralTop, GeneralCenter, GeneralBottom }
    [Flags] public enum ClearFlags { Content = 1, Style = 2, UserData = 4, All = 7 }
    /// <summary>Options of LoadExcel/SaveExcel; the casts in the callers (49) combine these bits.</summary>
    [Flags] public enum FileFlags { None = 0, IncludeFixedCells = 1, ExcludeEmptyRows = 2, SaveMergedRanges = 4, VisibleOnly = 16, AsDisplayed = 32 }
    #endregion

    #region Event args
    public class RowColEventArgs : EventArgs
    {
        public RowColEventArgs(int row, int col) { Row = row; Col = col; }
        public int Row { get; }
        public int Col { get; }
        /// <summary>Set by BeforeEdit handlers to keep the cell from being edited.</summary>
        public bool Cancel { get; set; }
    }
    public class KeyEditEventArgs : System.Windows.Forms.KeyEventArgs
    {
        public KeyEditEventArgs(System.Windows.Forms.Keys keyData) : base(keyData) { }
    }
    public class RangeEventArgs : EventArgs { }
    public class GridChangedEventArgs : EventArgs { }
    public delegate void RowColEventHandler(object sender, RowColEventArgs e);
    public delegate void KeyEditEventHandler(object sender, KeyEditEventArgs e);
    public delegate void RangeEventHandler(object sender, RangeEventArgs e);
    public delegate void GridChangedEventHandler(object sender, GridChangedEventArgs e);
    #endregion

    /// <summary>A block of cells; r1/c1 is where it starts, r2/c2 where it ends (normalised).</summary>
    public struct CellRange
    {
        public int r1, c1, r2, c2;
        public CellRange(int row1, int col1, int row2, int col2)
        { r1 = Math.Min(row1, row2); r2 = Math.Max(row1, row2); c1 = Math.Min(col1, col2); c2 = Math.Max(col1, col2); }
        public bool ContainsRow(int row) => row >= r1 && row <= r2;
        public bool ContainsCol(int col) => col >= c1 && col <= c2;
        public bool Contains(int row, int col) => ContainsRow(row) && ContainsCol(col);
    }

    #region Styles
    public class CellStyle
    {
        internal CellStyle(string name, CellStyle basedOn)
        {
            Name = name;
            // The base style's colours, font and format are copied once here, so later changes to
            // the base never reach this style. In the real grid, a style based on another keeps
            // inheriting every property it has not set itself.
            if (basedOn != null) { BackColor = basedOn.BackColor; ForeColor = basedOn.ForeColor; Font = basedOn.Font; Format = basedOn.Format; }
        }
        public string Name { get; }
        public Color BackColor { get; set; }
        public Color ForeColor { get; set; }
        public Font Font { get; set; }
        public string Format { get; set; }
    }
    public class CellStyleCollection
    {
        readonly Dictionary<string, CellStyle> m_dicStyles = new Dictionary<string, CellStyle>(StringComparer.OrdinalIgnoreCase);
        /// <summary>
        /// This stub creates only the Normal and Fixed styles, and looking up any other name here
        /// gives null. The real collection also holds built-in styles such as Alternate, Highlight,
        /// Focus and Editor.
        /// </summary>
        internal CellStyleCollection() { Add("Normal"); Add("Fixed"); }
        public CellStyle Normal => this["Normal"];
        public CellStyle this[string name] => m_dicStyles.TryGetValue(name, out var s) ? s : null;
        public CellStyle Add(string name) => Add(name, null);
        public CellStyle Add(string name, CellStyle basedOn) => m_dicStyles[name] = new CellStyle(name, basedOn);
    }
    #endregion

    #region Rows and columns
    /// <summary>What rows and columns share: position, visibility, style, editability.</summary>
    public abstract class RowCol
    {
        internal C1FlexGrid m_grid;
        bool m_blnVisible = true;
        CellStyle m_style;
        public abstract int Index { get; }
        public bool Visible { get => m_blnVisible; set { m_blnVisible = value; m_grid?.Invalidate(); } }
        public CellStyle Style { get => m_style; set { m_style = value; m_grid?.Invalidate(); } }
        public bool AllowEditing { get; set; } = true;
    }

    public class Row : RowCol
    {
        internal readonly List<object> m_lstCells = new List<object>();
        internal Row(C1FlexGrid grid) { m_grid = grid; }
        public override int Index => m_grid.Rows.IndexOf(this);
        /// <summary>Height in pixels; -1 uses Rows.DefaultSize.</summary>
        public int Height { get; set; } = -1;
        public object this[int col] { get => m_grid[Index, col]; set => m_grid[Index, col] = value; }
        /// <summary>
        /// This stub ignores the UserData bit, unlike the real grid, where clearing with it also
        /// clears the row's user data.
        /// </summary>
        public void Clear(ClearFlags flags)
        {
            if ((flags & ClearFlags.Content) != 0) for (int c = 0; c < m_lstCells.Count; c++) m_grid.SetData(Index, c, null);
            if ((flags & ClearFlags.Style) != 0) Style = null;
        }
    }

    public class Column : RowCol
    {
        string m_strCaption;
        int m_intWidth = -1;
        internal Column(C1FlexGrid grid) { m_grid = grid; }
        public override int Index => m_grid.Cols.IndexOf(this);
        public string Caption { get => m_strCaption; set { m_strCaption = value; m_grid?.Invalidate(); } }
        /// <summary>Type that edited and set values are converted to; null keeps them as given.</summary>
        public Type DataType { get; set; }
        public string Format { get; set; }
        /// <summary>"a|b|c" gives a drop-down list (a leading "|" lets the user type too); "..." or "|..." gives a cell button.</summary>
        public string ComboList { get; set; }
        public TextAlignEnum TextAlign { get; set; } = TextAlignEnum.GeneralCenter;
        public TextAlignEnum TextAlignFixed { get; set; } = TextAlignEnum.LeftCenter;
        /// <summary>Width in pixels; -1 uses Cols.DefaultSize.</summary>
        public int Width { get => m_intWidth; set { m_intWidth = value; m_grid?.Invalidate(); } }
        internal int WidthDisplay => m_intWidth < 0 ? m_grid.Cols.DefaultSize : m_intWidth;
        public object this[int row] { get => m_grid[row, Index]; set => m_grid[row, Index] = value; }
    }

    /// <summary>Shared by Rows and Cols: a list whose first Fixed items are headers.</summary>
    public abstract class RowColCollection<T> : IEnumerable where T : RowCol
    {
        internal readonly List<T> m_lst = new List<T>();
        internal readonly C1FlexGrid m_grid;
        int m_intFixed = 1;
        internal RowColCollection(C1FlexGrid grid) { m_grid = grid; }
        internal abstract T Create();
        internal virtual void OnInserted(int index) { }
        internal virtual void OnRemoved(int index) { }
        public int Count
        {
            get => m_lst.Count;
            set
            {
                while (m_lst.Count < value) Insert(m_lst.Count);
                while (m_lst.Count > Math.Max(0, value)) Remove(m_lst.Count - 1);
            }
        }
        public int Fixed { get => m_intFixed; set { m_intFixed = Math.Max(0, value); m_grid.Invalidate(); } }
        public int DefaultSize { get; set; }
        public T this[int index] => m_lst[index];
        public int IndexOf(T item) => m_lst.IndexOf(item);
        public T Add() => Insert(m_lst.Count);
        /// <summary>Appends count empty items and returns the last.</summary>
        public T Add(int count) { T item = null; for (int i = 0; i < count; i++) item = Add(); return item; }
        public T Insert(int index)
        {
            T item = Create();
            m_lst.Insert(index, item);
            OnInserted(index);
            m_grid.OnLayoutChanged(true);
            return item;
        }
        public void Remove(int index)
        {
            m_lst.RemoveAt(index);
            OnRemoved(index);
            m_grid.OnLayoutChanged(true);
        }
        public IEnumerator GetEnumerator() => m_lst.GetEnumerator();
    }

    public class RowCollection : RowColCollection<Row>
    {
        internal RowCollection(C1FlexGrid grid) : base(grid) { DefaultSize = 20; }
        internal override Row Create()
        {
            var row = new Row(m_grid);
            for (int c = 0; c < m_grid.Cols.Count; c++) row.m_lstCells.Add(null);
            return row;
        }
    }

    public class ColumnCollection : RowColCollection<Column>
    {
        internal ColumnCollection(C1FlexGrid grid) : base(grid) { DefaultSize = 75; }
        internal override Column Create() => new Column(m_grid);
        internal override void OnInserted(int index) { foreach (Row r in m_grid.Rows) r.m_lstCells.Insert(index, null); }
        internal override void OnRemoved(int index) { foreach (Row r in m_grid.Rows) r.m_lstCells.RemoveAt(index); }
    }
    #endregion
}
