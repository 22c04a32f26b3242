// Stand-in for System.Windows.Forms.DataVisualization.Charting (Mono's copy throws NotImplementedException): series, points, data binding and a plain chart drawing.
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Imaging;
using System.Globalization;
using System.Linq;

namespace System.Windows.Forms.DataVisualization.Charting
{
    public enum SeriesChartType { Point, FastPoint, Bubble, Line, Spline, StepLine, FastLine, Bar, StackedBar, StackedBar100, Column, StackedColumn, StackedColumn100, Area, SplineArea, StackedArea, StackedArea100, Pie, Doughnut, Stock, Candlestick, Range, SplineRange, RangeBar, RangeColumn, Radar, Polar, ErrorBar, BoxPlot, Renko, ThreeLineBreak, Kagi, PointAndFigure, Funnel, Pyramid }
    public enum ChartValueType { Auto, Double, Single, Int32, Int64, UInt32, UInt64, String, DateTime, Date, Time, DateTimeOffset }
    public enum DateTimeIntervalType { Auto, Number, Years, Months, Weeks, Days, Hours, Minutes, Seconds, Milliseconds, NotSet }
    public enum ChartColorPalette { None, Bright, Grayscale, Excel, Light, Pastel, EarthTones, SemiTransparent, Berry, Chocolate, Fire, SeaGreen, BrightPastel }
    public enum Docking { Top, Right, Bottom, Left }
    public enum PointSortOrder { Ascending, Descending }
    public enum ChartElementType { Nothing, DataPoint, LegendItem }
    public enum ChartHatchStyle { None, Percent25 = 23 }
    public enum ChartImageFormat { Jpeg, Png, Bmp, Tiff, Gif, Emf, EmfDual, EmfPlus }
    [Flags] public enum AntiAliasingStyles { None = 0, Text = 1, Graphics = 2, All = 3 }
    public enum TextAntiAliasingQuality { Normal, High, SystemDefault }
    public enum MarkerStyle { None, Square, Circle, Diamond, Triangle, Cross, Star4, Star5, Star6, Star10 }

    [Flags] public enum LabelOutsidePlotAreaStyle { No = 0, Yes = 1, Partial = 2 }
    public partial class SmartLabelStyle { public bool Enabled { get; set; } = true; public LabelOutsidePlotAreaStyle AllowOutsidePlotArea { get; set; } }
    public partial class LabelStyle { public string Format { get; set; } = ""; public Color ForeColor { get; set; } }
    public partial class Grid { public Color LineColor { get; set; } }
    public partial class TickMark { public Color LineColor { get; set; } }
    public partial class EmptyPointStyle { public string CustomProperties { get; set; } = ""; }

    public partial class Axis
    {
        public double Interval { get; set; }
        public DateTimeIntervalType IntervalType { get; set; }
        public DateTimeIntervalType IntervalOffsetType { get; set; }
        public LabelStyle LabelStyle { get; } = new LabelStyle();
        public bool IsInterlaced { get; set; }
        public bool IsMarginVisible { get; set; } = true;
        public Grid MajorGrid { get; } = new Grid();
        public TickMark MajorTickMark { get; } = new TickMark();
        public TickMark MinorTickMark { get; } = new TickMark();
        public Color LineColor { get; set; }
        public Color TitleForeColor { get; set; }
        public Color InterlacedColor { get; set; }
    }

    public partial class ChartArea
    {
        public string Name { get; set; }
        public Axis AxisX { get; } = new Axis();
        public Axis AxisY { get; } = new Axis();
        public Color BackColor { get; set; }
    }

    public partial class Legend
    {
        public string Name { get; set; }
        /// <summary>
        /// Docking is never read in this stub: OnPaint always lays the legend out along the bottom,
        /// whereas the library docks it on the named side.
        /// </summary>
        public Docking Docking { get; set; } = Docking.Right;
        public bool IsEquallySpacedItems { get; set; }
        public Color ForeColor { get; set; }
        public Color BackColor { get; set; }
    }

    public partial class Title
    {
        public string Name { get; set; }
        public string Text { get; set; } = "";
        public Font Font { get; set; }
        public Color ForeColor { get; set; }
    }

    public partial class DataPoint
    {
        public DataPoint() { }
        public DataPoint(double xValue, double yValue) { XValue = xValue; YValues = new[] { yValue }; }
        public double XValue { get; set; }
        public double[] YValues { get; set; } = { 0 };
        public string AxisLabel { get; set; } = "";
        public string Label { get; set; } = "";
        public Color Color { get; set; }
        public string CustomProperties { get; set; } = "";
        public Color BackSecondaryColor { get; set; }
        public ChartHatchStyle BackHatchStyle { get; set; }
        public int BorderWidth { get; set; } = 1;
        internal object XObject;
    }

    public partial class DataPointCollection : List<DataPoint>
    {
        public new void Add(DataPoint point) => base.Add(point);

        public int AddXY(object xValue, params object[] yValue)
        {
            var p = new DataPoint { XObject = xValue, YValues = yValue.Select(ToDouble).ToArray() };
            if (xValue is string s) { p.AxisLabel = s; p.XValue = Count + 1; }
            else if (xValue is DateTime d) p.XValue = d.ToOADate();
            else p.XValue = ToDouble(xValue);
            base.Add(p);
            return Count - 1;
        }

        internal static double ToDouble(object o)
        {
            if (o == null || o is DBNull) return 0;
            if (o is TimeSpan t) return t.Ticks;
            if (o is DateTime d) return d.ToOADate();
            try { return Convert.ToDouble(o, CultureInfo.InvariantCulture); } catch (FormatException) { return 0; } catch (InvalidCastException) { return 0; }
        }
    }

    public partial class Series
    {
        readonly Dictionary<string, string> _custom = new Dictionary<string, string>();
        public Series() { }
        public Series(string name) { Name = name; }
        public string Name { get; set; }
        public SeriesChartType ChartType { get; set; } = SeriesChartType.Column;
        public string ChartArea { get; set; }
        public string Legend { get; set; }
        public DataPointCollection Points { get; } = new DataPointCollection();
        public Color Color { get; set; }
        public string LegendText { get; set; } = "";
        public string Label { get; set; } = "";
        public string LabelFormat { get; set; } = "";
        public string LabelToolTip { get; set; } = "";
        public bool IsValueShownAsLabel { get; set; }
        public MarkerStyle MarkerStyle { get; set; }
        public int MarkerSize { get; set; } = 5;
        public int BorderWidth { get; set; } = 1;
        public Color BorderColor { get; set; }
        public Color LabelForeColor { get; set; }
        public bool Enabled { get; set; } = true;
        public SmartLabelStyle SmartLabelStyle { get; } = new SmartLabelStyle();
        public string XValueMember { get; set; } = "";
        public string YValueMembers { get; set; } = "";
        public ChartValueType XValueType { get; set; }
        public EmptyPointStyle EmptyPointStyle { get; } = new EmptyPointStyle();
        public string this[string name] { get => _custom.TryGetValue(name, out var v) ? v : ""; set => _custom[name] = value; }

        public void Sort(PointSortOrder order, string sortBy)
        {
            Func<DataPoint, object> key = p => sortBy == "X" ? (object)p.XValue : sortBy == "AxisLabel" ? p.AxisLabel : (object)p.YValues[0];
            var sorted = (order == PointSortOrder.Ascending ? Points.OrderBy(key) : Points.OrderByDescending(key)).ToList();
            Points.Clear();
            Points.AddRange(sorted);
        }
    }

    public partial class SeriesCollection : List<Series>
    {
        /// <summary>
        /// A name with no series gives null in this stub, and DataBindCrossTable relies on that to
        /// add the series; the library's named indexer throws ArgumentException instead.
        /// </summary>
        public Series this[string name] => this.FirstOrDefault(s => s.Name == name);
        public new void Add(Series s) => base.Add(s);
        public Series Add(string name) { var s = new Series(name); base.Add(s); return s; }
    }

    public partial class ChartAreaCollection : List<ChartArea> { public ChartArea this[string name] => this.FirstOrDefault(a => a.Name == name); }
    public partial class LegendCollection : List<Legend> { }
    public partial class TitleCollection : List<Title> { }

    public partial class HitTestResult
    {
        public int PointIndex { get; internal set; } = -1;
        public ChartElementType ChartElementType { get; internal set; }
    }

    public partial class DataManipulator
    {
        public void Sort(IComparer<DataPoint> comparer, Series series)
        {
            var sorted = series.Points.ToList();
            sorted.Sort(comparer);
            series.Points.Clear();
            series.Points.AddRange(sorted);
        }
    }

    public partial class Chart : Control, ISupportInitialize
    {
        static readonly Color[] DefaultColors = { Color.SteelBlue, Color.DarkOrange, Color.SeaGreen, Color.Firebrick, Color.MediumPurple, Color.Sienna, Color.HotPink, Color.Gray, Color.Olive, Color.DarkCyan };
        readonly List<Tuple<RectangleF, int, ChartElementType>> _hits = new List<Tuple<RectangleF, int, ChartElementType>>();

        public Chart() { SetStyle(ControlStyles.SupportsTransparentBackColor, true); DoubleBuffered = true; ResizeRedraw = true; }

        public SeriesCollection Series { get; } = new SeriesCollection();
        public ChartAreaCollection ChartAreas { get; } = new ChartAreaCollection();
        public LegendCollection Legends { get; } = new LegendCollection();
        public TitleCollection Titles { get; } = new TitleCollection();
        /// <summary>
        /// Palette is never read in this stub. Without PaletteCustomColors, colours come from the
        /// fixed DefaultColors list, whereas the library colours series from the chosen palette.
        /// </summary>
        public ChartColorPalette Palette { get; set; }
        Color[] _paletteCustomColors = new Color[0];
        // The program restyles its series and then sets the palette: the chart is drawn again.
        public Color[] PaletteCustomColors { get => _paletteCustomColors; set { _paletteCustomColors = value; Invalidate(); } }
        public AntiAliasingStyles AntiAliasing { get; set; }
        public TextAntiAliasingQuality TextAntiAliasingQuality { get; set; }
        public Color BorderlineColor { get; set; }
        public object DataSource { get; set; }
        public DataManipulator DataManipulator { get; } = new DataManipulator();

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }

        static object Field(object item, string name) => item?.GetType().GetProperty(name)?.GetValue(item, null);

        static object XOf(object x, ChartValueType type)
        {
            if (x is DateTime && type != ChartValueType.String) return x;
            return x is string || x == null ? (object)(x ?? "") : x.ToString();
        }

        /// <summary>Fills each series from DataSource: X from XValueMember, Y from YValueMembers.</summary>
        public void DataBind()
        {
            var items = (DataSource as IEnumerable)?.Cast<object>().ToList() ?? new List<object>();
            foreach (var s in Series)
            {
                if (string.IsNullOrEmpty(s.XValueMember) && string.IsNullOrEmpty(s.YValueMembers)) continue;
                s.Points.Clear();
                foreach (var item in items)
                    s.Points.AddXY(XOf(Field(item, s.XValueMember), s.XValueType), s.YValueMembers.Split(',').Select(y => Field(item, y.Trim())).ToArray());
            }
            Invalidate();
        }

        /// <summary>One series per value of seriesGroupField, with a point (xField, yFields) per item.</summary>
        public void DataBindCrossTable(IEnumerable dataSource, string seriesGroupField, string xField, string yFields, string otherFields)
        {
            foreach (var item in dataSource.Cast<object>())
            {
                string name = Convert.ToString(Field(item, seriesGroupField), CultureInfo.CurrentCulture);
                var s = Series[name] ?? Series.Add(name);
                s.Points.AddXY(Field(item, xField) ?? "", yFields.Split(',').Select(y => Field(item, y.Trim())).ToArray());
            }
            Invalidate();
        }

        /// <summary>
        /// Only rectangles recorded by the last paint are tested, for data points and pie legend
        /// items. Anything else gives PointIndex -1 and ChartElementType.Nothing, where the library
        /// also reports axes, titles, gridlines and other elements.
        /// </summary>
        public HitTestResult HitTest(int x, int y)
        {
            foreach (var h in _hits)
                if (h.Item1.Contains(x, y)) return new HitTestResult { PointIndex = h.Item2, ChartElementType = h.Item3 };
            return new HitTestResult();
        }

        /// <summary>
        /// Only Jpeg and Bmp are honoured. Gif, Tiff and the Emf formats are written as PNG data
        /// under the given name, whereas the library writes each requested format.
        /// </summary>
        public void SaveImage(string imageFileName, ChartImageFormat format)
        {
            using (var bmp = new Bitmap(Math.Max(1, Width), Math.Max(1, Height)))
            {
                DrawToBitmap(bmp, new Rectangle(0, 0, bmp.Width, bmp.Height));
                bmp.Save(imageFileName, format == ChartImageFormat.Jpeg ? ImageFormat.Jpeg : format == ChartImageFormat.Bmp ? ImageFormat.Bmp : ImageFormat.Png);
            }
        }

        Color ColorAt(int i) => PaletteCustomColors != null && PaletteCustomColors.Length > 0 ? PaletteCustomColors[i % PaletteCustomColors.Length] : DefaultColors[i % DefaultColors.Length];
        static bool IsPie(Series s) => s.ChartType == SeriesChartType.Pie || s.ChartType == SeriesChartType.Doughnut;

        string XText(Series s, DataPoint p)
        {
            if (!string.IsNullOrEmpty(p.AxisLabel)) return p.AxisLabel;
            if (s.XValueType == ChartValueType.Date || s.XValueType == ChartValueType.DateTime || p.XObject is DateTime)
            {
                string f = ChartAreas.Count > 0 ? ChartAreas[0].AxisX.LabelStyle.Format : "";
                return DateTime.FromOADate(p.XValue).ToString(string.IsNullOrEmpty(f) ? "d" : f);
            }
            return p.XValue.ToString(CultureInfo.CurrentCulture);
        }

        string LegendFor(Series s, DataPoint p, double total)
        {
            string text = string.IsNullOrEmpty(s.LegendText) ? XText(s, p) : s.LegendText;
            text = text.Replace("#VALX{yyyy}", DateTime.FromOADate(p.XValue).ToString("yyyy")).Replace("#VALX", XText(s, p));
            return text.Replace("#PERCENT", (total == 0 ? 0 : p.YValues[0] / total).ToString("P1")).Replace("#VALY", p.YValues[0].ToString()).Replace("#VAL", p.YValues[0].ToString());
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            _hits.Clear();
            var area = new RectangleF(8, 8, Width - 16, Height - 16);
            using (var fore = new SolidBrush(ForeColor.IsEmpty ? Color.Black : ForeColor))
            {
                // Only the first title is drawn, at the top left, while the library draws every
                // title in Titles.
                var title = Titles.FirstOrDefault();
                if (title != null && !string.IsNullOrEmpty(title.Text))
                {
                    var font = title.Font ?? Font;
                    g.DrawString(title.Text, font, fore, area.X, area.Y);
                    float h = g.MeasureString(title.Text, font).Height + 4;
                    area.Y += h; area.Height -= h;
                }
                var shown = Series.Where(s => s.Enabled && s.Points.Count > 0).ToList();
                if (shown.Count == 0 || area.Width < 20 || area.Height < 20) return;
                // Legend at the bottom: the points of a pie, otherwise the series.
                bool pie = IsPie(shown[0]);
                double total = shown[0].Points.Sum(p => p.YValues[0]);
                var entries = pie ? shown[0].Points.Select((p, i) => Tuple.Create(LegendFor(shown[0], p, total), p.Color.IsEmpty ? ColorAt(i) : p.Color, i))
                                  : shown.Select((s, i) => Tuple.Create(s.Name, s.Color.IsEmpty ? ColorAt(i) : s.Color, -1));
                float lx = area.X, ly = area.Bottom - Font.Height;
                foreach (var en in entries.Reverse().Take(40).Reverse())
                {
                    float w = g.MeasureString(en.Item1, Font).Width + 16;
                    if (lx + w > area.Right) { lx = area.X; ly -= Font.Height + 2; }
                    using (var b = new SolidBrush(en.Item2)) g.FillRectangle(b, lx, ly + 2, 10, 10);
                    g.DrawString(en.Item1, Font, fore, lx + 12, ly);
                    if (en.Item3 >= 0) _hits.Add(Tuple.Create(new RectangleF(lx, ly, w, Font.Height), en.Item3, ChartElementType.LegendItem));
                    lx += w;
                }
                area.Height = ly - area.Y - 4;
                if (area.Height < 10) return;
                if (pie) DrawPie(g, shown[0], area, total);
                else DrawSeries(g, shown, area, fore);
            }
        }

        void DrawPie(Graphics g, Series s, RectangleF area, double total)
        {
            float size = Math.Min(area.Width, area.Height);
            var r = new RectangleF(area.X + (area.Width - size) / 2, area.Y, size, size);
            float start = -90;
            for (int i = 0; i < s.Points.Count; i++)
            {
                var p = s.Points[i];
                float sweep = total == 0 ? 0 : (float)(p.YValues[0] / total * 360);
                using (var b = new SolidBrush(p.Color.IsEmpty ? ColorAt(i) : p.Color)) g.FillPie(b, r.X, r.Y, r.Width, r.Height, start, sweep);
                g.DrawPie(Pens.White, r.X, r.Y, r.Width, r.Height, start, sweep);
                // A slice is hit-tested through a square a quarter of the pie wide, centred
                // halfway out along the slice's middle angle. The library tests the slice's own
                // shape instead.
                _hits.Add(Tuple.Create(new RectangleF(r.X + r.Width / 2 + (float)Math.Cos((start + sweep / 2) * Math.PI / 180) * r.Width / 4 - r.Width / 8, r.Y + r.Height / 2 + (float)Math.Sin((start + sweep / 2) * Math.PI / 180) * r.Height / 4 - r.Height / 8, r.Width / 4, r.Height / 4), i, ChartElementType.DataPoint));
                start += sweep;
            }
            if (s.ChartType == SeriesChartType.Doughnut)
                using (var b = new SolidBrush(BackColor == Color.Transparent || BackColor.IsEmpty ? SystemColors.Control : BackColor))
                    g.FillEllipse(b, r.X + r.Width / 4, r.Y + r.Height / 4, r.Width / 2, r.Height / 2);
        }

        // Columns (bars), lines or areas over the X values of all series; each X gets a slot.
        void DrawSeries(Graphics g, List<Series> shown, RectangleF area, Brush fore)
        {
            var xs = shown.SelectMany(s => s.Points.Select(p => p.XValue)).Distinct().OrderBy(x => x).ToList();
            // Only StackedArea stacks in this stub; StackedColumn and the 100% types are not
            // stacked, unlike the library.
            bool stacked = shown[0].ChartType == SeriesChartType.StackedArea;
            double max = stacked ? xs.Select(x => shown.Sum(s => s.Points.Where(p => p.XValue == x).Sum(p => p.YValues[0]))).DefaultIfEmpty(0).Max()
                                 : shown.SelectMany(s => s.Points).Select(p => p.YValues[0]).DefaultIfEmpty(0).Max();
            if (max <= 0) max = 1;
            float bottom = area.Bottom - Font.Height - 2, height = bottom - area.Y, slot = area.Width / Math.Max(1, xs.Count);
            g.DrawLine(Pens.Gray, area.X, bottom, area.Right, bottom);
            var labelSeries = shown[0];
            for (int k = 0; k < xs.Count; k++)
            {
                var p = labelSeries.Points.FirstOrDefault(pt => pt.XValue == xs[k]);
                if (p != null && (xs.Count < 25 || k % (xs.Count / 12 + 1) == 0)) g.DrawString(XText(labelSeries, p), Font, fore, new RectangleF(area.X + k * slot, bottom + 1, Math.Max(slot, 40), Font.Height));
            }
            var baseline = new double[xs.Count];
            for (int si = 0; si < shown.Count; si++)
            {
                var s = shown[si];
                var pts = new List<PointF>();
                for (int k = 0; k < xs.Count; k++)
                {
                    int i = s.Points.FindIndex(pt => pt.XValue == xs[k]);
                    double y = i < 0 ? 0 : s.Points[i].YValues[0];
                    if (stacked) { baseline[k] += y; y = baseline[k]; }
                    float top = bottom - (float)(y / max * height);
                    // Bar draws as vertical columns, exactly like Column, whereas the library
                    // draws Bar horizontally. Any type other than Column, Bar, Pie and Doughnut
                    // falls to the polyline branch.
                    if (s.ChartType == SeriesChartType.Column || s.ChartType == SeriesChartType.Bar)
                    {
                        if (i < 0) continue;
                        float w = slot * 0.8f / shown.Count;
                        var r = new RectangleF(area.X + k * slot + slot * 0.1f + si * w, top, w, bottom - top);
                        var c = s.Points[i].Color.IsEmpty ? (s.Color.IsEmpty ? ColorAt(shown.Count > 1 ? si : k) : s.Color) : s.Points[i].Color;
                        using (var b = new SolidBrush(c)) g.FillRectangle(b, r);
                        _hits.Add(Tuple.Create(r, i, ChartElementType.DataPoint));
                        if (s.IsValueShownAsLabel) g.DrawString(string.IsNullOrEmpty(s.Points[i].Label) ? s.Points[i].YValues[0].ToString(s.LabelFormat) : s.Points[i].Label, Font, fore, r.X, r.Y - Font.Height);
                    }
                    else pts.Add(new PointF(area.X + k * slot + slot / 2, top));
                }
                if (pts.Count > 1)
                    using (var pen = new Pen(s.Color.IsEmpty ? ColorAt(si) : s.Color, Math.Max(2, s.BorderWidth))) g.DrawLines(pen, pts.ToArray());
            }
        }
    }
}
