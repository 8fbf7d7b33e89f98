// Stand-in for ComponentOne OLAP for WinForms (C1.Olap, C1.Win.Olap): a plain pivot of a DataTable shown in a grid, a chart and a printout.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.Globalization;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using System.Xml.Linq;

namespace C1.Olap
{
    public enum ShowTotals { None, GrandTotals, Subtotals }
    public enum Subtotal { None, Sum, Count, Average, Maximum, Minimum }
    public enum ConditionType { None, Percentage, Absolute }

    public class C1OlapConditionalStyle
    {
        public Color BackColor { get; set; }
        public Color ForeColor { get; set; }
        public bool FontBold { get; set; }
        public ConditionType ConditionType { get; set; }
        public double Value { get; set; }
    }

    /// <summary>ShowValues lists the values of the field that rows must have to be counted; null shows all.</summary>
    public class C1OlapFilter
    {
        public object[] ShowValues { get; set; }
        public bool IsActive => ShowValues != null;
    }

    public class C1OlapField
    {
        internal C1OlapField(string name, Type type) { Name = name; Subtotal = IsNumeric(type) ? Subtotal.Sum : Subtotal.Count; }
        public string Name { get; }
        public string Format { get; set; }
        public Subtotal Subtotal { get; set; }
        public C1OlapFilter Filter { get; } = new C1OlapFilter();
        /// <summary>
        /// In this stub StyleLow and StyleHigh are only stored: the grid never reads them, so no
        /// cell is coloured or bolded. The ComponentOne control applies these conditional styles to
        /// value cells.
        /// </summary>
        public C1OlapConditionalStyle StyleLow { get; } = new C1OlapConditionalStyle();
        public C1OlapConditionalStyle StyleHigh { get; } = new C1OlapConditionalStyle();
        internal static bool IsNumeric(Type t) => t == typeof(decimal) || t == typeof(double) || t == typeof(float) || t == typeof(int) || t == typeof(long) || t == typeof(short) || t == typeof(byte);
    }

    public class C1OlapFieldCollection : IEnumerable
    {
        internal readonly List<C1OlapField> m_lst = new List<C1OlapField>();
        public bool AllowEdit { get; set; }
        public C1OlapField this[string name] => m_lst.FirstOrDefault(f => f.Name == name) ?? throw new ArgumentException("No field " + name);
        public IEnumerator GetEnumerator() => m_lst.GetEnumerator();
    }

    /// <summary>One area (rows, columns, values or filter); a field added here leaves the other areas.</summary>
    public class C1OlapFieldList
    {
        readonly C1OlapEngine m_engine;
        internal readonly List<string> m_lst = new List<string>();
        internal C1OlapFieldList(C1OlapEngine engine) { m_engine = engine; }
        public bool AllowNew { get; set; }
        public bool AllowEdit { get; set; }
        public int MaxItems { get; set; } = -1;
        public int Count => m_lst.Count;
        public void Add(string fieldName)
        {
            C1OlapField field = m_engine.Fields[fieldName];
            if (m_lst.Contains(field.Name)) return;
            foreach (C1OlapFieldList other in m_engine.Lists) other.m_lst.Remove(field.Name);
            m_lst.Add(field.Name);
            m_engine.OnChanged();
        }
    }

    /// <summary>Holds the data and the field layout, and computes the pivot table the views show.</summary>
    public class C1OlapEngine
    {
        int m_intUpdating;
        internal DataTable m_dt;
        internal event EventHandler Changed;
        internal C1OlapEngine()
        {
            RowFields = new C1OlapFieldList(this); ColumnFields = new C1OlapFieldList(this);
            ValueFields = new C1OlapFieldList(this); FilterFields = new C1OlapFieldList(this);
        }
        public C1OlapFieldCollection Fields { get; } = new C1OlapFieldCollection();
        public C1OlapFieldList RowFields { get; }
        public C1OlapFieldList ColumnFields { get; }
        public C1OlapFieldList ValueFields { get; }
        public C1OlapFieldList FilterFields { get; }
        internal C1OlapFieldList[] Lists => new[] { RowFields, ColumnFields, ValueFields, FilterFields };
        public void BeginUpdate() => m_intUpdating++;
        public void EndUpdate() { if (--m_intUpdating <= 0) { m_intUpdating = 0; OnChanged(); } }
        internal void OnChanged() { if (m_intUpdating == 0) Changed?.Invoke(this, EventArgs.Empty); }

        /// <summary>New data keeps the fields (and their settings and areas) whose names it still has.</summary>
        internal void SetData(DataTable dt)
        {
            m_dt = dt;
            var lstOld = Fields.m_lst.ToList();
            Fields.m_lst.Clear();
            foreach (DataColumn col in dt.Columns)
                Fields.m_lst.Add(lstOld.FirstOrDefault(f => f.Name == col.ColumnName) ?? new C1OlapField(col.ColumnName, col.DataType));
            foreach (C1OlapFieldList lst in Lists) lst.m_lst.RemoveAll(n => !dt.Columns.Contains(n));
            OnChanged();
        }

        /// <summary>
        /// One row per distinct combination of row-field values, one column per value field (and per
        /// column-field combination), each cell the field's Subtotal over the matching rows. With no
        /// fields placed the data itself is the result.
        /// </summary>
        internal DataTable GetPivot(ShowTotals totalsRows, ShowTotals totalsCols, bool blnShowZeros)
        {
            if (m_dt == null) return new DataTable();
            if (RowFields.Count + ColumnFields.Count + ValueFields.Count == 0) return m_dt;
            IEnumerable<DataRow> rows = m_dt.Rows.Cast<DataRow>().Where(r => Fields.m_lst.All(f => !f.Filter.IsActive || f.Filter.ShowValues.Any(v => Equals(v, r[f.Name]) || Equals(Convert.ToString(v), Convert.ToString(r[f.Name])))));
            Func<DataRow, IEnumerable<string>, string> fnKey = (r, names) => string.Join(" / ", names.Select(n => Convert.ToString(r[n], CultureInfo.CurrentCulture)));
            var lstColKeys = ColumnFields.Count == 0 ? new List<string> { null } : rows.Select(r => fnKey(r, ColumnFields.m_lst)).Distinct().OrderBy(k => k).ToList();
            if (ColumnFields.Count > 0 && totalsCols != ShowTotals.None) lstColKeys.Add("Total");
            var dtOut = new DataTable();
            foreach (string n in RowFields.m_lst) dtOut.Columns.Add(n, typeof(string));
            foreach (string ck in lstColKeys) foreach (string v in ValueFields.m_lst) dtOut.Columns.Add(ck == null ? v : ck + " / " + v, typeof(object));
            Action<string, IEnumerable<DataRow>> fnAddRow = (label, grp) =>
            {
                DataRow rowOut = dtOut.NewRow();
                for (int i = 0; i < RowFields.Count; i++) rowOut[i] = i == 0 && label != null ? label : grp.Any() && label == null ? Convert.ToString(grp.First()[RowFields.m_lst[i]], CultureInfo.CurrentCulture) : "";
                int c = RowFields.Count;
                foreach (string ck in lstColKeys)
                    foreach (string v in ValueFields.m_lst)
                    {
                        var cells = ck == null || ck == "Total" ? grp : grp.Where(r => fnKey(r, ColumnFields.m_lst) == ck);
                        object agg = Aggregate(Fields[v], cells.Select(r => r[v]).Where(o => o != DBNull.Value));
                        rowOut[c++] = !blnShowZeros && agg is double d && d == 0 ? DBNull.Value : agg;
                    }
                dtOut.Rows.Add(rowOut);
            };
            foreach (var grp in rows.GroupBy(r => fnKey(r, RowFields.m_lst)).OrderBy(g => g.Key)) fnAddRow(null, grp);
            // Whatever ShowTotals value is set, this stub adds just one "Grand Total" row.
            // ShowTotals.Subtotals gives no subtotal rows per group here, unlike ComponentOne
            // OLAP, which inserts them.
            if (totalsRows != ShowTotals.None && RowFields.Count > 0) fnAddRow("Grand Total", rows);
            return dtOut;
        }

        static object Aggregate(C1OlapField f, IEnumerable<object> values)
        {
            var lst = values.ToList();
            if (f.Subtotal == Subtotal.Count) return (double)lst.Count;
            var nums = lst.Select(o => { try { return Convert.ToDouble(o, CultureInfo.CurrentCulture); } catch (Exception) { return double.NaN; } }).Where(d => !double.IsNaN(d)).ToList();
            if (nums.Count == 0) return DBNull.Value;
            switch (f.Subtotal)
            {
                case Subtotal.Average: return nums.Average();
                case Subtotal.Maximum: return nums.Max();
                case Subtotal.Minimum: return nums.Min();
                default: return nums.Sum();
            }
        }
    }
}

namespace C1.Win.Olap
{
    using C1.Olap;
    public enum ChartType { Column, Bar, Area, Line, Scatter, Pie }
    public enum ShowLegend { Auto, Always, Never }

    /// <summary>Lists the fields and the area each is in; holds the engine that the grid and chart show.</summary>
    public class C1OlapPanel : Control, System.ComponentModel.ISupportInitialize
    {
        readonly ListBox m_lst = new ListBox { Dock = DockStyle.Fill, IntegralHeight = false };
        object m_objDataSource;
        bool m_blnShowZeros = true;
        ShowTotals m_totRows = ShowTotals.GrandTotals, m_totCols = ShowTotals.GrandTotals;
        public event EventHandler ViewDefinitionChanged;
        internal event EventHandler Updated;
        public C1OlapPanel()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            Controls.Add(m_lst);
            OlapEngine.Changed += (s, e) => { Refill(); ViewDefinitionChanged?.Invoke(this, EventArgs.Empty); Updated?.Invoke(this, EventArgs.Empty); };
        }
        public C1OlapEngine OlapEngine { get; } = new C1OlapEngine();
        public object DataSource
        {
            get => m_objDataSource;
            set { m_objDataSource = value; OlapEngine.SetData(value as DataTable ?? (value as DataView)?.ToTable() ?? new DataTable()); }
        }
        public bool ShowZeros { get => m_blnShowZeros; set { m_blnShowZeros = value; Updated?.Invoke(this, EventArgs.Empty); } }
        public ShowTotals ShowTotalsRows { get => m_totRows; set { m_totRows = value; Updated?.Invoke(this, EventArgs.Empty); } }
        public ShowTotals ShowTotalsColumns { get => m_totCols; set { m_totCols = value; Updated?.Invoke(this, EventArgs.Empty); } }
        internal DataTable Pivot => OlapEngine.GetPivot(m_totRows, m_totCols, m_blnShowZeros);

        /// <summary>The layout as &lt;C1OlapEngine&gt; XML: Fields (name, format, subtotal) and the four areas' field names.</summary>
        public string ViewDefinition
        {
            // ViewDefinition has only a getter here, so a saved layout cannot be loaded back.
            // ComponentOne's ViewDefinition can also be set, which restores fields and areas.
            get
            {
                Func<string, C1OlapFieldList, XElement> fnList = (tag, lst) => new XElement(tag, lst.m_lst.Select(n => new XElement("Field", new XAttribute("name", n))));
                return new XElement("C1OlapEngine",
                    new XElement("Fields", OlapEngine.Fields.m_lst.Select(f => new XElement("Field", new XAttribute("name", f.Name), new XAttribute("subtotal", f.Subtotal), f.Format == null ? null : new XAttribute("format", f.Format)))),
                    fnList("RowFields", OlapEngine.RowFields), fnList("ColumnFields", OlapEngine.ColumnFields),
                    fnList("ValueFields", OlapEngine.ValueFields), fnList("FilterFields", OlapEngine.FilterFields)).ToString(SaveOptions.DisableFormatting);
            }
        }

        void Refill()
        {
            m_lst.Items.Clear();
            foreach (C1OlapField f in OlapEngine.Fields)
            {
                string strArea = OlapEngine.RowFields.m_lst.Contains(f.Name) ? "Rows" : OlapEngine.ColumnFields.m_lst.Contains(f.Name) ? "Columns"
                    : OlapEngine.ValueFields.m_lst.Contains(f.Name) ? "Values" : OlapEngine.FilterFields.m_lst.Contains(f.Name) ? "Filter" : "";
                m_lst.Items.Add(strArea.Length == 0 ? f.Name : f.Name + "  [" + strArea + "]");
            }
        }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class GridTree { public Color LineColor { get; set; } }

    /// <summary>A read-only grid filled with the panel's pivot table; captions in the fixed row.</summary>
    public class C1OlapGrid : C1.Win.C1FlexGrid.C1FlexGrid
    {
        C1OlapPanel m_panel;
        public C1OlapGrid() { AllowEditing = false; }
        public bool ShowCellLabels { get; set; }
        /// <summary>
        /// ShowCellLabels, SubtotalBackground and Tree are stored but never used when the grid is
        /// filled.
        /// </summary>
        public Color SubtotalBackground { get; set; }
        public GridTree Tree { get; } = new GridTree();
        public object DataSource
        {
            get => m_panel;
            set { if (m_panel != null) m_panel.Updated -= Panel_Updated; m_panel = value as C1OlapPanel; if (m_panel != null) m_panel.Updated += Panel_Updated; Panel_Updated(this, EventArgs.Empty); }
        }
        void Panel_Updated(object sender, EventArgs e)
        {
            DataTable dt = m_panel?.Pivot ?? new DataTable();
            Redraw = false;
            Rows.Fixed = 1; Cols.Fixed = 0;
            Rows.Count = 1; Cols.Count = dt.Columns.Count;
            for (int c = 0; c < dt.Columns.Count; c++)
            {
                Cols[c].Caption = dt.Columns[c].ColumnName;
                Cols[c].Format = m_panel.OlapEngine.Fields.m_lst.FirstOrDefault(f => dt.Columns[c].ColumnName.EndsWith(f.Name) && m_panel.OlapEngine.ValueFields.m_lst.Contains(f.Name))?.Format ?? "";
            }
            foreach (DataRow r in dt.Rows)
            {
                var row = Rows.Add();
                for (int c = 0; c < dt.Columns.Count; c++) row.m_lstCells[c] = r[c] == DBNull.Value ? null : r[c];
            }
            Redraw = true;
        }
    }

    /// <summary>A chart of the panel's pivot: one series per value column, one point per pivot row.</summary>
    public class C1OlapChart : C1.Win.C1Chart.C1Chart
    {
        C1OlapPanel m_panel;
        ChartType m_type = ChartType.Column;
        C1.Win.C1Chart.ColorGeneration m_palette = C1.Win.C1Chart.ColorGeneration.Office;
        bool m_blnTotals, m_blnTitle = true;
        ShowLegend m_legend;
        public object DataSource
        {
            get => m_panel;
            set { if (m_panel != null) m_panel.Updated -= Rebuild; m_panel = value as C1OlapPanel; if (m_panel != null) m_panel.Updated += Rebuild; Rebuild(this, EventArgs.Empty); }
        }
        public ChartType ChartType { get => m_type; set { m_type = value; Rebuild(this, EventArgs.Empty); } }
        public C1.Win.C1Chart.ColorGeneration ColorGeneration { get => m_palette; set { m_palette = value; Invalidate(); } }
        public bool ShowTitle { get => m_blnTitle; set { m_blnTitle = value; Rebuild(this, EventArgs.Empty); } }
        public ShowLegend ShowLegend { get => m_legend; set { m_legend = value; Rebuild(this, EventArgs.Empty); } }
        public bool ShowGridLines { get; set; }
        /// <summary>
        /// In this stub ShowGridLines and Stacked are only stored; Rebuild ignores them. The
        /// ComponentOne chart stacks series when Stacked is on.
        /// </summary>
        public bool Stacked { get; set; }
        /// <summary>Charts only the grand-total row when the pivot has one.</summary>
        public bool ChartTotals { get => m_blnTotals; set { m_blnTotals = value; Rebuild(this, EventArgs.Empty); } }

        internal override Color SeriesColor(C1.Win.C1Chart.ChartDataSeries s, int i)
        {
            if (m_palette == C1.Win.C1Chart.ColorGeneration.GrayScale) { int v = 60 + (i * 40) % 160; return Color.FromArgb(v, v, v); }
            return base.SeriesColor(s, i);
        }

        void Rebuild(object sender, EventArgs e)
        {
            var list = ChartGroups[0].ChartData.SeriesList;
            list.Clear();
            ChartArea.AxisX.ValueLabels.Clear();
            ChartArea.AxisX.AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels;
            DataTable dt = m_panel?.Pivot;
            if (dt == null) { Invalidate(); return; }
            int intKeys = m_panel.OlapEngine.RowFields.Count;
            var rows = dt.Rows.Cast<DataRow>().Where(r => !m_blnTotals || intKeys == 0 || Convert.ToString(r[0]) == "Grand Total").ToList();
            if (!m_blnTotals && intKeys > 0) rows = rows.Where(r => Convert.ToString(r[0]) != "Grand Total").ToList();
            Func<DataRow, string> fnLabel = r => string.Join(" / ", Enumerable.Range(0, intKeys).Select(i => Convert.ToString(r[i])));
            // Every ChartType except Pie is drawn as bars in this stub. Line, Area and Scatter do
            // not get their own chart type, unlike ComponentOne's chart.
            ChartGroups[0].ChartType = m_type == ChartType.Pie ? C1.Win.C1Chart.Chart2DTypeEnum.Pie : C1.Win.C1Chart.Chart2DTypeEnum.Bar;
            if (m_type == ChartType.Pie && dt.Columns.Count > intKeys)
                foreach (DataRow r in rows) { var s = list.AddNewSeries(); s.Label = fnLabel(r); s.PointData.Length = 1; s.Y[0] = r[intKeys] == DBNull.Value ? 0 : r[intKeys]; }
            else
                for (int c = intKeys; c < dt.Columns.Count; c++)
                {
                    var s = list.AddNewSeries();
                    s.Label = dt.Columns[c].ColumnName;
                    s.PointData.Length = rows.Count;
                    for (int j = 0; j < rows.Count; j++) { s.X[j] = j; s.Y[j] = rows[j][c] == DBNull.Value ? 0 : rows[j][c]; ChartArea.AxisX.ValueLabels.Add(j, fnLabel(rows[j])); }
                }
            Header.Visible = m_blnTitle;
            Header.Text = string.Join(", ", m_panel.OlapEngine.ValueFields.m_lst);
            Legend.Visible = m_legend == ShowLegend.Always || (m_legend == ShowLegend.Auto && list.Count > 1);
            Invalidate();
        }
    }

    /// <summary>Prints the header, the OLAP grid's rows as text columns, and the footer with the page number.</summary>
    public class C1OlapPrintDocument : PrintDocument
    {
        int m_intLine, m_intPage;
        public C1OlapGrid OlapGrid { get; set; }
        public C1OlapChart OlapChart { get; set; }
        public string HeaderText { get; set; }
        public string FooterText { get; set; }
        public bool FooterSeparator { get; set; }

        /// <summary>The grid as fixed-width text lines; the exporters write these too.</summary>
        internal List<string> GetLines()
        {
            var lst = new List<string>();
            if (OlapGrid == null) return lst;
            var aintW = new int[OlapGrid.Cols.Count];
            for (int c = 0; c < aintW.Length; c++) for (int r = 0; r < OlapGrid.Rows.Count; r++) aintW[c] = Math.Max(aintW[c], OlapGrid.GetDataDisplay(r, c).Length);
            for (int r = 0; r < OlapGrid.Rows.Count; r++)
            {
                var sb = new StringBuilder();
                for (int c = 0; c < aintW.Length; c++) sb.Append(OlapGrid.GetDataDisplay(r, c).PadRight(aintW[c] + 2));
                lst.Add(sb.ToString().TrimEnd());
            }
            return lst;
        }
        internal string Title => (HeaderText ?? "").Replace("&[ViewTitle]", OlapChart?.Header.Text ?? DocumentName);

        protected override void OnBeginPrint(PrintEventArgs e) { base.OnBeginPrint(e); m_intLine = 0; m_intPage = 0; }
        /// <summary>
        /// This stub prints only the grid, as monospaced text lines. OlapChart supplies at most the
        /// title text in place of &amp;[ViewTitle], and the chart itself is never drawn on the
        /// page.
        /// </summary>
        protected override void OnPrintPage(PrintPageEventArgs e)
        {
            base.OnPrintPage(e);
            m_intPage++;
            List<string> lst = GetLines();
            using (var fnt = new Font(FontFamily.GenericMonospace, 8))
            {
                Rectangle rc = e.MarginBounds;
                float y = rc.Top;
                e.Graphics.DrawString(Title, SystemFonts.DefaultFont, Brushes.Black, rc.Left, y);
                y += SystemFonts.DefaultFont.Height * 2;
                while (m_intLine < lst.Count && y + fnt.Height < rc.Bottom - fnt.Height * 2)
                {
                    e.Graphics.DrawString(lst[m_intLine++], fnt, Brushes.Black, rc.Left, y);
                    y += fnt.Height;
                }
                if (FooterSeparator) e.Graphics.DrawLine(Pens.Black, rc.Left, rc.Bottom - fnt.Height - 2, rc.Right, rc.Bottom - fnt.Height - 2);
                e.Graphics.DrawString((FooterText ?? "").Replace("&[Page]", m_intPage.ToString()), fnt, Brushes.Black, rc.Left, rc.Bottom - fnt.Height);
            }
            e.HasMorePages = m_intLine < lst.Count;
        }
    }

    public class C1OlapPrintPreviewDialog : PrintPreviewDialog { }
}
