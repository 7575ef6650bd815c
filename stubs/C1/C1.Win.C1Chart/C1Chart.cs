// Stand-in for ComponentOne C1.Win.C1Chart (C1Chart, ChartGroup, ChartDataSeries, Axis and the
// enums the forms set), written from 001's calls. The dashboard and browser forms fill one chart
// group with series (PointData.Length, X(i), Y(i), Label, LineStyle.Color), label the X axis with
// ValueLabels and set an annotation format on the Y axis; the control draws those series as bars
// or lines and GetImage renders the same picture into a bitmap.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;

namespace C1.Win.C1Chart
{
    public enum Chart2DTypeEnum { XYPlot, Pie, Bar, Area, Polar, Radar, Bubble, HiLo, HiLoOpenClose, Candle, Gantt, Step }
    public enum AnnotationMethodEnum { Values, ValueLabels, Mixed, DateTime }
    public enum FormatEnum { NumericGeneral, NumericManual, NumericCurrency, NumericScientific, NumericPercentage, DateManual, TextComma }
    public enum ColorGeneration { Standard, Office, GrayScale, Apex, Aspect, Civic, Concourse }

    public class C1Chart : Control, ISupportInitialize
    {
        private string _propBag;

        public C1Chart()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint | ControlStyles.SupportsTransparentBackColor, true);
            ChartArea = new Area(this);
            ChartGroups = new ChartGroupsCollection(this);
            Header = new Title(this);
            Footer = new Title(this);
            Legend = new Title(this);
        }

        public Area ChartArea { get; }
        public ChartGroupsCollection ChartGroups { get; }
        public Title Header { get; }
        public Title Footer { get; }
        public Title Legend { get; }
        public BorderStyle BorderStyle { get; set; }

        /// <summary>
        /// The designer's saved layout (XML). The series it lists (DataSeriesSerializer elements,
        /// with their Label) are created in the first chart group, so code can fill them by index.
        /// </summary>
        public string PropBag
        {
            get => _propBag;
            set
            {
                _propBag = value;
                if (string.IsNullOrEmpty(value)) return;
                try
                {
                    // The layout is used only to create empty series in the first group with their
                    // Label, so nothing else in it is restored here; the real C1Chart restores the
                    // whole saved chart from PropBag (chart types, axes, styles and data).
                    var doc = XDocument.Parse(value);
                    var list = ChartGroups[0].ChartData.SeriesList;
                    list.Clear();
                    foreach (var e in doc.Descendants().Where(x => x.Name.LocalName == "DataSeriesSerializer"))
                    {
                        var s = list.AddNewSeries();
                        s.Label = (string)e.Attribute("Label") ?? (string)e.Element("Label") ?? "";
                    }
                }
                catch (System.Xml.XmlException) { }
            }
        }

        public Image GetImage(Size size)
        {
            var bmp = new Bitmap(Math.Max(1, size.Width), Math.Max(1, size.Height));
            using (var g = Graphics.FromImage(bmp))
            {
                g.Clear(BackColor);
                Render(g, new Rectangle(Point.Empty, bmp.Size));
            }
            return bmp;
        }

        public Image GetImage() => GetImage(Size);

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Render(e.Graphics, ClientRectangle);
        }

        internal void Changed() => Invalidate();

        private void Render(Graphics g, Rectangle bounds)
        {
            var r = Rectangle.Inflate(bounds, -4, -4);
            using (var fore = new SolidBrush(ForeColor))
            {
                if (Header.Visible && !string.IsNullOrEmpty(Header.Text))
                {
                    g.DrawString(Header.Text, Font, fore, r.Left + r.Width / 2f - g.MeasureString(Header.Text, Font).Width / 2, r.Top);
                    r.Y += Font.Height + 2; r.Height -= Font.Height + 2;
                }
                if (Footer.Visible && !string.IsNullOrEmpty(Footer.Text))
                {
                    r.Height -= Font.Height + 2;
                    g.DrawString(Footer.Text, Font, fore, r.Left + r.Width / 2f - g.MeasureString(Footer.Text, Font).Width / 2, r.Bottom + 2);
                }
                var series = ChartGroups.SelectMany(cg => cg.ChartData.SeriesList.Cast<ChartDataSeries>().Select(s => (cg, s))).ToList();
                if (Legend.Visible && series.Count > 0)
                {
                    int lw = series.Max(t => (int)g.MeasureString(t.s.Label ?? "", Font).Width) + 20;
                    int y = r.Top;
                    foreach (var (cg, s) in series)
                    {
                        using (var b = new SolidBrush(s.LineStyle.Color)) g.FillRectangle(b, r.Right - lw, y + 3, 10, 10);
                        g.DrawString(s.Label ?? "", Font, fore, r.Right - lw + 14, y);
                        y += Font.Height + 2;
                    }
                    r.Width -= lw + 4;
                }
                var pts = series.SelectMany(t => t.s.Points()).ToList();
                if (pts.Count == 0 || r.Width < 20 || r.Height < 20) return;

                // Y scale from 0 (or the lowest value) to the highest value
                double ymin = Math.Min(0, pts.Min(p => p.y)), ymax = Math.Max(0, pts.Max(p => p.y));
                if (ymax == ymin) ymax = ymin + 1;
                string ylo = ChartArea.AxisY.FormatValue(ymin), yhi = ChartArea.AxisY.FormatValue(ymax);
                int left = (int)Math.Max(g.MeasureString(ylo, Font).Width, g.MeasureString(yhi, Font).Width) + 4;
                var plot = new Rectangle(r.Left + left, r.Top + Font.Height / 2, r.Width - left, r.Height - Font.Height * 2);
                if (plot.Width < 10 || plot.Height < 10) return;
                Func<double, float> Y = v => (float)(plot.Bottom - (v - ymin) / (ymax - ymin) * plot.Height);
                g.DrawRectangle(SystemPens.ControlDark, plot);
                for (int i = 0; i <= 4; i++)
                {
                    double v = ymin + (ymax - ymin) * i / 4;
                    string s = ChartArea.AxisY.FormatValue(v);
                    g.DrawString(s, Font, fore, plot.Left - g.MeasureString(s, Font).Width - 2, Y(v) - Font.Height / 2f);
                }

                // X slots: the distinct X values of all series in order of appearance
                var xs = new List<object>();
                foreach (var p in pts) if (!xs.Any(x => Equals(x, p.x))) xs.Add(p.x);
                float slot = plot.Width / (float)xs.Count;
                for (int i = 0; i < xs.Count; i++)
                {
                    string lbl = ChartArea.AxisX.LabelFor(xs[i]);
                    var sz = g.MeasureString(lbl, Font);
                    if (sz.Width < slot * 2 || i % Math.Max(1, (int)(sz.Width / slot) + 1) == 0)
                        g.DrawString(lbl, Font, fore, plot.Left + slot * i + slot / 2 - sz.Width / 2, plot.Bottom + 2);
                }
                int n = Math.Max(1, series.Count(t => t.cg.ChartType == Chart2DTypeEnum.Bar));
                int k = 0;
                foreach (var (cg, s) in series)
                {
                    var sp = s.Points().ToList();
                    using (var b = new SolidBrush(s.LineStyle.Color))
                    using (var pen = new Pen(s.LineStyle.Color, 2))
                    {
                        // Only Bar groups are drawn as bars; every other ChartType, Pie and Area
                        // included, is drawn as a line with dots here, whereas the real C1Chart
                        // draws each chart type in its own form.
                        if (cg.ChartType == Chart2DTypeEnum.Bar)
                        {
                            float bw = slot * 0.8f / n;
                            foreach (var p in sp)
                            {
                                int i = xs.FindIndex(x => Equals(x, p.x));
                                float x0 = plot.Left + slot * i + slot * 0.1f + bw * k;
                                float y0 = Y(Math.Max(0, p.y)), y1 = Y(Math.Min(0, p.y));
                                g.FillRectangle(b, x0, y0, Math.Max(1, bw - 1), Math.Max(1, y1 - y0));
                            }
                            k++;
                        }
                        else
                        {
                            var line = sp.Select(p => new PointF(plot.Left + slot * xs.FindIndex(x => Equals(x, p.x)) + slot / 2, Y(p.y))).ToArray();
                            if (line.Length > 1) g.DrawLines(pen, line);
                            foreach (var p in line) g.FillEllipse(b, p.X - 2, p.Y - 2, 4, 4);
                        }
                    }
                }
            }
        }

        public void BeginInit() { }
        public void EndInit() { Invalidate(); }
    }

    public class Title
    {
        private readonly C1Chart _chart;
        private bool _visible;
        private string _text;
        internal Title(C1Chart chart) { _chart = chart; }
        public bool Visible { get => _visible; set { _visible = value; _chart.Changed(); } }
        public string Text { get => _text; set { _text = value; _chart.Changed(); } }
    }

    public class Area
    {
        internal Area(C1Chart chart)
        {
            AxisX = new Axis(chart);
            AxisY = new Axis(chart);
        }
        public Axis AxisX { get; }
        public Axis AxisY { get; }
        /// <summary>
        /// Kept as a setting only: Render never reads it, so the axes are not swapped as they are
        /// in the real C1Chart.
        /// </summary>
        public bool Inverted { get; set; }
    }

    public class Axis
    {
        private readonly C1Chart _chart;
        internal Axis(C1Chart chart) { _chart = chart; ValueLabels = new ValueLabelsCollection(chart); }

        /// <summary>
        /// Kept as a setting only: Render never draws an axis title, unlike the real C1Chart.
        /// </summary>
        public string Text { get; set; }
        public AnnotationMethodEnum AnnoMethod { get; set; }
        public FormatEnum AnnoFormat { get; set; }
        public string AnnoFormatString { get; set; }
        public ValueLabelsCollection ValueLabels { get; }

        internal string FormatValue(double v)
        {
            switch (AnnoFormat)
            {
                case FormatEnum.NumericManual: return v.ToString(string.IsNullOrEmpty(AnnoFormatString) ? "G" : AnnoFormatString);
                case FormatEnum.NumericCurrency: return v.ToString("C0");
                case FormatEnum.NumericScientific: return v.ToString("0.##E+0");
                case FormatEnum.NumericPercentage: return v.ToString("P0");
                case FormatEnum.TextComma: return v.ToString("#,##0");
                default: return v.ToString("G6");
            }
        }

        internal string LabelFor(object x)
        {
            if (AnnoMethod == AnnotationMethodEnum.ValueLabels)
            {
                var vl = ValueLabels.Find(x);
                if (vl != null) return vl.Text;
            }
            if (x is DateTime d) return d.ToShortDateString();
            return Convert.ToString(x, CultureInfo.CurrentCulture);
        }
    }

    public class ValueLabel
    {
        public object Value { get; set; }
        public string Text { get; set; }
    }

    public class ValueLabelsCollection : IEnumerable
    {
        private readonly C1Chart _chart;
        private readonly List<ValueLabel> _items = new List<ValueLabel>();
        internal ValueLabelsCollection(C1Chart chart) { _chart = chart; }

        public int Count => _items.Count;
        public ValueLabel this[int index] => _items[index];

        public ValueLabel Add(object value, string text)
        {
            var vl = Find(value);
            if (vl == null) { vl = new ValueLabel { Value = value }; _items.Add(vl); }
            vl.Text = text;
            _chart.Changed();
            return vl;
        }

        public void Clear() { _items.Clear(); _chart.Changed(); }

        internal ValueLabel Find(object value) => _items.FirstOrDefault(v => Equals(v.Value, value));

        public IEnumerator GetEnumerator() => _items.GetEnumerator();
    }

    public class ChartGroupsCollection : IEnumerable<ChartGroup>
    {
        private readonly List<ChartGroup> _groups;
        internal ChartGroupsCollection(C1Chart chart) { _groups = new List<ChartGroup> { new ChartGroup(chart), new ChartGroup(chart) }; }
        public ChartGroup this[int index] => _groups[index];
        public int Count => _groups.Count;
        public IEnumerator<ChartGroup> GetEnumerator() => _groups.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class ChartGroup
    {
        private readonly C1Chart _chart;
        private Chart2DTypeEnum _type = Chart2DTypeEnum.XYPlot;
        internal ChartGroup(C1Chart chart) { _chart = chart; ChartData = new ChartData(chart); }
        public Chart2DTypeEnum ChartType { get => _type; set { _type = value; _chart.Changed(); } }
        public ChartData ChartData { get; }
    }

    public class ChartData
    {
        internal ChartData(C1Chart chart) { SeriesList = new ChartDataSeriesCollection(chart); }
        public ChartDataSeriesCollection SeriesList { get; }
    }

    public class ChartDataSeriesCollection : IEnumerable
    {
        private static readonly Color[] Palette = { Color.SteelBlue, Color.IndianRed, Color.OliveDrab, Color.DarkOrange, Color.MediumPurple, Color.Teal };
        private readonly C1Chart _chart;
        private readonly List<ChartDataSeries> _items = new List<ChartDataSeries>();
        internal ChartDataSeriesCollection(C1Chart chart) { _chart = chart; }

        public int Count => _items.Count;
        public ChartDataSeries this[int index] => _items[index];

        public ChartDataSeries AddNewSeries()
        {
            var s = new ChartDataSeries(_chart);
            s.LineStyle.Color = Palette[_items.Count % Palette.Length];
            _items.Add(s);
            _chart.Changed();
            return s;
        }

        public void Clear() { _items.Clear(); _chart.Changed(); }

        public IEnumerator GetEnumerator() => _items.GetEnumerator();
    }

    public class LineStyle
    {
        public Color Color { get; set; }
    }

    public class ChartDataSeries
    {
        private readonly C1Chart _chart;
        internal ChartDataSeries(C1Chart chart)
        {
            _chart = chart;
            X = new ChartDataArray(chart);
            Y = new ChartDataArray(chart);
            PointData = new PointDataArray(this);
        }

        public string Label { get; set; }
        public LineStyle LineStyle { get; } = new LineStyle();
        public ChartDataArray X { get; }
        public ChartDataArray Y { get; }
        public PointDataArray PointData { get; }

        internal IEnumerable<(object x, double y)> Points()
        {
            for (int i = 0; i < PointData.Length; i++)
            {
                var y = Y[i];
                if (y == null || y is DBNull) continue;
                yield return (X[i] ?? i, Convert.ToDouble(y, CultureInfo.InvariantCulture));
            }
        }
    }

    /// <summary>The number of points of a series; setting it sizes X and Y.</summary>
    public class PointDataArray
    {
        private readonly ChartDataSeries _s;
        internal PointDataArray(ChartDataSeries s) { _s = s; }
        public int Length
        {
            get => Math.Max(_s.X.Length, _s.Y.Length);
            set { _s.X.Length = value; _s.Y.Length = value; }
        }
    }

    /// <summary>Values of one coordinate; writing past the end grows it.</summary>
    public class ChartDataArray
    {
        private readonly C1Chart _chart;
        private readonly List<object> _values = new List<object>();
        internal ChartDataArray(C1Chart chart) { _chart = chart; }

        public int Length
        {
            get => _values.Count;
            set
            {
                while (_values.Count > value) _values.RemoveAt(_values.Count - 1);
                while (_values.Count < value) _values.Add(null);
                _chart.Changed();
            }
        }

        public object this[int index]
        {
            get => index < _values.Count ? _values[index] : null;
            set
            {
                while (_values.Count <= index) _values.Add(null);
                _values[index] = value;
                _chart.Changed();
            }
        }

        public void Clear() { _values.Clear(); _chart.Changed(); }
    }
}
