// Stand-in for ComponentOne Chart for WinForms (C1.Win.C1Chart): a chart control that draws its data series plainly as bars or a pie.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using System.Xml;

namespace C1.Win.C1Chart
{
    #region Enums
    public enum Chart2DTypeEnum { XYPlot, Pie, Bar, Area }
    public enum AnnotationMethodEnum { Values, ValueLabels }
    public enum FormatEnum { None, NumericGeneral, NumericCurrency, NumericManual }
    public enum ColorGeneration { Standard, Office, GrayScale, Custom, CopyCurrentToCustom }
    public enum LinePatternEnum { Solid, Dash, Dot }
    public enum SymbolShapeEnum { None, Box, Dot, Tri }
    public enum SeriesDisplayEnum { Show, Hide, Exclude }
    public enum FitTypeEnum { Line, Spline, Beziers }
    #endregion

    #region Data
    /// <summary>X or Y values of a series, indexed by point; its length follows PointData.Length.</summary>
    public class ChartDataArray
    {
        internal object[] m_aValues = new object[0];
        public object this[int index] { get => m_aValues[index]; set => m_aValues[index] = value; }
        public int Length { get => m_aValues.Length; set => Array.Resize(ref m_aValues, value); }
        public void Clear() => m_aValues = new object[0];
    }
    public class PointData
    {
        readonly ChartDataSeries m_series;
        internal PointData(ChartDataSeries series) { m_series = series; }
        public int Length { get => m_series.Y.Length; set { m_series.X.Length = value; m_series.Y.Length = value; } }
    }
    public class LineStyle { public Color Color { get; set; } public LinePatternEnum Pattern { get; set; } public int Thickness { get; set; } = 1; }
    public class SymbolStyle { public Color Color { get; set; } public SymbolShapeEnum Shape { get; set; } public int Size { get; set; } = 5; }

    public class ChartDataSeries
    {
        public ChartDataSeries() { PointData = new PointData(this); }
        public string Label { get; set; }
        public ChartDataArray X { get; } = new ChartDataArray();
        public ChartDataArray Y { get; } = new ChartDataArray();
        public PointData PointData { get; }
        public LineStyle LineStyle { get; } = new LineStyle();
        /// <summary>
        /// The line pattern and thickness, SymbolStyle and FitType are kept but not used when
        /// drawing here. Only LineStyle.Color is read, as the fill colour of bars, slices and
        /// legend boxes. The C1Chart uses them to draw XYPlot lines and symbols.
        /// </summary>
        public SymbolStyle SymbolStyle { get; } = new SymbolStyle();
        public SeriesDisplayEnum Display { get; set; }
        public FitTypeEnum FitType { get; set; }
        public int Offset { get; set; }
        internal double YAt(int i) { try { return Convert.ToDouble(Y[i] ?? 0); } catch (InvalidCastException) { return 0; } }
    }

    public class ChartDataSeriesCollection : IEnumerable
    {
        readonly List<ChartDataSeries> m_lst = new List<ChartDataSeries>();
        public ChartDataSeries this[int index] => m_lst[index];
        public int Count => m_lst.Count;
        public ChartDataSeries AddNewSeries() { var s = new ChartDataSeries(); m_lst.Add(s); return s; }
        public void Clear() => m_lst.Clear();
        public IEnumerator GetEnumerator() => m_lst.GetEnumerator();
    }
    public class ChartData { public ChartDataSeriesCollection SeriesList { get; } = new ChartDataSeriesCollection(); }
    public class ChartGroup
    {
        public Chart2DTypeEnum ChartType { get; set; } = Chart2DTypeEnum.Bar;
        public ChartData ChartData { get; } = new ChartData();
    }
    #endregion

    #region Chart area and titles
    public class ValueLabelsCollection
    {
        internal readonly List<KeyValuePair<object, string>> m_lst = new List<KeyValuePair<object, string>>();
        public void Add(object value, string text) => m_lst.Add(new KeyValuePair<object, string>(value, text));
        public void Clear() => m_lst.Clear();
        internal string Find(object value) => m_lst.FirstOrDefault(kv => Equals(kv.Key, value)).Value;
    }
    public class Axis
    {
        public AnnotationMethodEnum AnnoMethod { get; set; }
        public FormatEnum AnnoFormat { get; set; }
        public string AnnoFormatString { get; set; }
        /// <summary>
        /// The axis Text is kept but not drawn here, whereas the C1Chart shows it as the axis
        /// title.
        /// </summary>
        public string Text { get; set; }
        public ValueLabelsCollection ValueLabels { get; } = new ValueLabelsCollection();
        internal string Format(double d) =>
            AnnoFormat == FormatEnum.NumericCurrency ? d.ToString("C0", CultureInfo.CurrentCulture)
            : !string.IsNullOrEmpty(AnnoFormatString) ? d.ToString(AnnoFormatString, CultureInfo.CurrentCulture) : d.ToString("N0", CultureInfo.CurrentCulture);
    }
    public class Area
    {
        public Axis AxisX { get; } = new Axis();
        public Axis AxisY { get; } = new Axis();
        /// <summary>
        /// Inverted is kept but never read when drawing here, whereas the C1Chart swaps its X and Y
        /// axes when it is set.
        /// </summary>
        public bool Inverted { get; set; }
    }
    public class Title { public bool Visible { get; set; } public string Text { get; set; } }
    #endregion

    /// <summary>
    /// Two chart groups; group 0's series are drawn as grouped bars (Bar) or as pie slices, one per
    /// series (Pie), with header, footer and legend when visible.
    /// </summary>
    public class C1Chart : Control, ISupportInitialize
    {
        static readonly Color[] s_aclrPalette = { Color.SteelBlue, Color.IndianRed, Color.OliveDrab, Color.DarkOrange, Color.MediumPurple, Color.Teal, Color.Goldenrod, Color.SlateGray };

        public C1Chart()
        {
            SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint | ControlStyles.SupportsTransparentBackColor, true);
            ChartGroups = new List<ChartGroup> { new ChartGroup(), new ChartGroup() };
        }

        public List<ChartGroup> ChartGroups { get; }
        public Area ChartArea { get; } = new Area();
        public Title Header { get; } = new Title();
        public Title Footer { get; } = new Title();
        public Title Legend { get; } = new Title();

        /// <summary>
        /// Designer settings as XML. Each &lt;Series Label="..." Color="..."/&gt; element, at any depth,
        /// adds an empty series to group 0, so code can fill series by index.
        /// </summary>
        public string PropBag
        {
            get => m_strPropBag;
            set
            {
                m_strPropBag = value;
                if (string.IsNullOrEmpty(value) || !value.TrimStart().StartsWith("<")) return;
                var doc = new XmlDocument { XmlResolver = null };
                doc.LoadXml(value);
                ChartGroups[0].ChartData.SeriesList.Clear();
                // Only each Series element's Label and Color are applied. The rest of the designer
                // XML is kept in m_strPropBag but has no effect, whereas the C1Chart restores its
                // whole saved layout from PropBag.
                foreach (XmlElement el in doc.GetElementsByTagName("Series"))
                {
                    ChartDataSeries s = ChartGroups[0].ChartData.SeriesList.AddNewSeries();
                    s.Label = el.GetAttribute("Label");
                    if (el.HasAttribute("Color")) s.LineStyle.Color = ColorTranslator.FromHtml(el.GetAttribute("Color"));
                }
            }
        }
        string m_strPropBag;

        /// <summary>Colour for series i when the series sets none; OLAP charts pick the palette.</summary>
        internal virtual Color SeriesColor(ChartDataSeries s, int i) => s.LineStyle.Color.IsEmpty ? s_aclrPalette[i % s_aclrPalette.Length] : s.LineStyle.Color;

        public void BeginInit() { }
        public void EndInit() { Invalidate(); }

        #region Painting
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Graphics g = e.Graphics;
            Rectangle rc = ClientRectangle;
            rc.Inflate(-4, -4);
            if (Header.Visible && !string.IsNullOrEmpty(Header.Text)) { DrawTitle(g, Header.Text, new Rectangle(rc.X, rc.Y, rc.Width, Font.Height + 4)); rc = Rectangle.FromLTRB(rc.X, rc.Y + Font.Height + 6, rc.Right, rc.Bottom); }
            if (Footer.Visible && !string.IsNullOrEmpty(Footer.Text)) { DrawTitle(g, Footer.Text, new Rectangle(rc.X, rc.Bottom - Font.Height - 4, rc.Width, Font.Height + 4)); rc = Rectangle.FromLTRB(rc.X, rc.Y, rc.Right, rc.Bottom - Font.Height - 6); }
            // Only group 0 is drawn here, and its series are never read from group 1, whereas the
            // C1Chart also plots the second chart group. A series set to Hide and one set to
            // Exclude are both left out, of the legend as well as the plot.
            List<ChartDataSeries> lstSeries = ChartGroups[0].ChartData.SeriesList.Cast<ChartDataSeries>().Where(s => s.Display == SeriesDisplayEnum.Show).ToList();
            if (Legend.Visible && lstSeries.Count > 0)
            {
                int intLegendW = Math.Min(rc.Width / 3, 20 + lstSeries.Max(s => TextRenderer.MeasureText(s.Label ?? "", Font).Width));
                var rcLegend = new Rectangle(rc.Right - intLegendW, rc.Y, intLegendW, rc.Height);
                for (int i = 0; i < lstSeries.Count; i++)
                {
                    int y = rcLegend.Y + i * (Font.Height + 4);
                    using (var br = new SolidBrush(SeriesColor(lstSeries[i], i))) g.FillRectangle(br, rcLegend.X, y + 2, 10, 10);
                    TextRenderer.DrawText(g, lstSeries[i].Label, Font, new Point(rcLegend.X + 14, y), ForeColor);
                }
                rc = Rectangle.FromLTRB(rc.X, rc.Y, rc.Right - intLegendW - 6, rc.Bottom);
            }
            if (rc.Width < 20 || rc.Height < 20 || lstSeries.Count == 0) return;
            // Every chart type other than Pie, XYPlot and Area included, is drawn as grouped bars
            // here. The C1Chart draws XYPlot as lines and symbols and Area as filled areas.
            if (ChartGroups[0].ChartType == Chart2DTypeEnum.Pie) DrawPie(g, rc, lstSeries);
            else DrawBars(g, rc, lstSeries);
        }

        void DrawTitle(Graphics g, string strText, Rectangle rc) => TextRenderer.DrawText(g, strText, Font, rc, ForeColor, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);

        void DrawPie(Graphics g, Rectangle rc, List<ChartDataSeries> lstSeries)
        {
            // Only point 0 of each series counts, so exactly one pie is drawn, with one slice per
            // series. The C1Chart draws a separate pie for each point index when the series hold
            // several points. Negative values become slices of their absolute size, so values 30
            // and -10 give slices of 270 and 90 degrees.
            double dblTotal = lstSeries.Sum(s => s.Y.Length > 0 ? Math.Abs(s.YAt(0)) : 0);
            if (dblTotal == 0) return;
            int d = Math.Min(rc.Width, rc.Height);
            var rcPie = new Rectangle(rc.X + (rc.Width - d) / 2, rc.Y + (rc.Height - d) / 2, d, d);
            float fStart = -90;
            for (int i = 0; i < lstSeries.Count; i++)
            {
                float fSweep = lstSeries[i].Y.Length > 0 ? (float)(Math.Abs(lstSeries[i].YAt(0)) / dblTotal * 360) : 0;
                using (var br = new SolidBrush(SeriesColor(lstSeries[i], i))) g.FillPie(br, rcPie, fStart, fSweep);
                g.DrawPie(Pens.White, rcPie, fStart, fSweep);
                fStart += fSweep;
            }
        }

        void DrawBars(Graphics g, Rectangle rc, List<ChartDataSeries> lstSeries)
        {
            int intPoints = lstSeries.Max(s => s.Y.Length);
            if (intPoints == 0) return;
            double dblMax = 0, dblMin = 0;
            foreach (var s in lstSeries) for (int j = 0; j < s.Y.Length; j++) { dblMax = Math.Max(dblMax, s.YAt(j)); dblMin = Math.Min(dblMin, s.YAt(j)); }
            if (dblMax == dblMin) dblMax = dblMin + 1;
            int intLabelW = Math.Max(TextRenderer.MeasureText(ChartArea.AxisY.Format(dblMax), Font).Width, TextRenderer.MeasureText(ChartArea.AxisY.Format(dblMin), Font).Width) + 4;
            var rcPlot = Rectangle.FromLTRB(rc.X + intLabelW, rc.Y + Font.Height / 2, rc.Right, rc.Bottom - Font.Height - 4);
            Func<double, int> fnY = v => rcPlot.Bottom - (int)((v - dblMin) / (dblMax - dblMin) * rcPlot.Height);
            for (int t = 0; t <= 4; t++)
            {
                double v = dblMin + (dblMax - dblMin) * t / 4;
                int y = fnY(v);
                g.DrawLine(Pens.Gainsboro, rcPlot.X, y, rcPlot.Right, y);
                TextRenderer.DrawText(g, ChartArea.AxisY.Format(v), Font, new Rectangle(rc.X, y - Font.Height / 2, intLabelW - 2, Font.Height), ForeColor, TextFormatFlags.Right);
            }
            g.DrawLine(Pens.Gray, rcPlot.X, fnY(0), rcPlot.Right, fnY(0));
            float fSlot = (float)rcPlot.Width / intPoints, fBar = fSlot / (lstSeries.Count + 1);
            for (int j = 0; j < intPoints; j++)
            {
                for (int i = 0; i < lstSeries.Count; i++)
                {
                    if (j >= lstSeries[i].Y.Length) continue;
                    int y0 = fnY(0), y1 = fnY(lstSeries[i].YAt(j));
                    using (var br = new SolidBrush(SeriesColor(lstSeries[i], i)))
                        g.FillRectangle(br, rcPlot.X + j * fSlot + fBar / 2 + i * fBar, Math.Min(y0, y1), fBar, Math.Abs(y1 - y0));
                }
                object x = j < lstSeries[0].X.Length ? lstSeries[0].X[j] : null;
                string strLabel = (ChartArea.AxisX.AnnoMethod == AnnotationMethodEnum.ValueLabels ? ChartArea.AxisX.ValueLabels.Find(x) : null) ?? Convert.ToString(x ?? j + 1, CultureInfo.CurrentCulture);
                TextRenderer.DrawText(g, strLabel, Font, new Rectangle((int)(rcPlot.X + j * fSlot), rcPlot.Bottom + 2, (int)fSlot, Font.Height), ForeColor, TextFormatFlags.HorizontalCenter | TextFormatFlags.EndEllipsis);
            }
        }
        #endregion
    }
}
