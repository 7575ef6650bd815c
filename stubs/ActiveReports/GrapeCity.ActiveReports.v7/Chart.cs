// Stand-in for GrapeCity ActiveReports 7: the chart control of section reports (GrapeCity.ActiveReports.Chart,
// SectionReportModel.ChartControl) with the designer types its one report sets. A doughnut or pie series
// is drawn as slices of its points' Y values with a legend; other chart types draw their titles only.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using GrapeCity.ActiveReports.Chart;

namespace GrapeCity.ActiveReports.SectionReportModel
{
    public class ChartControl : ARControl
    {
        public bool AutoRefresh { get; set; }
        /// <summary>
        /// Backdrop, ChartBorder and UIOptions are only kept; Render always clears the picture to
        /// white and draws no border, whereas the real chart paints its backdrop and border.
        /// </summary>
        public BackdropItem Backdrop { get; set; }
        public GrapeCity.ActiveReports.Chart.Border ChartBorder { get; set; }
        public UIOptions UIOptions { get; set; }
        /// <summary>
        /// ChartAreas, Legends and Titles are held, but Render reads none of them, so no axes,
        /// titles or configured legends are drawn; the real chart draws all three, while this stub
        /// only lists each point's text beside the slices.
        /// </summary>
        public List<ChartArea> ChartAreas { get; } = new List<ChartArea>();
        public List<Legend> Legends { get; } = new List<Legend>();
        public List<Series> Series { get; } = new List<Series>();
        public List<Title> Titles { get; } = new List<Title>();

        /// <summary>The chart as a picture for the page (96 dots per inch).</summary>
        internal Image Render()
        {
            var bmp = new Bitmap(Math.Max(1, (int)(Width * 96)), Math.Max(1, (int)(Height * 96)));
            using (var g = Graphics.FromImage(bmp))
            using (var font = new Font(FontFamily.GenericSansSerif, 8f))
            {
                g.SmoothingMode = SmoothingMode.AntiAlias;
                g.Clear(Color.White);
                // Only the first pie or doughnut series is drawn; any further series and every
                // bar, line or area series are left out, where the real chart draws all series of
                // all these types.
                var s = Series.FirstOrDefault(x => x.Type == ChartType.Doughnut || x.Type == ChartType.Pie);
                if (s == null) return bmp;
                double total = s.Points.Sum(p => p.YValues?.Values.FirstOrDefault() ?? 0);
                float size = Math.Min(bmp.Width * 0.6f, bmp.Height) - 8;
                var rect = new RectangleF(4, (bmp.Height - size) / 2, size, size);
                float start = -90f;
                int i = 0;
                foreach (var p in s.Points)
                {
                    double v = p.YValues?.Values.FirstOrDefault() ?? 0;
                    float sweep = total > 0 ? (float)(v / total * 360.0) : 0f;
                    var color = p.Backdrop?.Color ?? Palette(i);
                    using (var br = new SolidBrush(color)) if (sweep > 0) g.FillPie(br, rect.X, rect.Y, rect.Width, rect.Height, start, sweep);
                    using (var br = new SolidBrush(color)) g.FillRectangle(br, size + 12, 6 + i * 14, 10, 10);
                    g.DrawString(p.LegendText ?? Convert.ToString(p.XValue), font, Brushes.Black, size + 26, 4 + i * 14);
                    start += sweep;
                    i++;
                }
                if (s.Type == ChartType.Doughnut)
                {
                    float hole = size * 0.3f;
                    g.FillEllipse(Brushes.White, rect.X + (size - hole) / 2, rect.Y + (size - hole) / 2, hole, hole);
                }
            }
            return bmp;
        }

        private static Color Palette(int i) => new[] { Color.SteelBlue, Color.IndianRed, Color.SeaGreen, Color.Goldenrod, Color.MediumPurple, Color.Teal }[i % 6];
    }
}

namespace GrapeCity.ActiveReports.Chart
{
    using GrapeCity.ActiveReports.Chart.Graphics;

    public enum ChartType { Bar2D, Line, Area, Pie, Doughnut }
    public enum AxisType { Numerical, Categorical }
    public enum Alignment { TopLeft, Top, TopRight, Left, Center, Right, BottomLeft, Bottom, BottomRight }
    public enum DockType { Top, Bottom, Left, Right }
    public enum ColorPalette { Default }
    public enum LightType { Ambient, InfiniteDirectional }
    public enum UIOptions { None, ForceHitTesting }

    public class FontInfo
    {
        public FontInfo(Color color, Font font) { Color = color; Font = font; }
        public FontInfo(Color color, Font font, float angle) : this(color, font) { Angle = angle; }
        public Color Color { get; }
        public Font Font { get; }
        public float Angle { get; }
    }

    public class Tick
    {
        public Tick(Graphics.Line gridLine, Graphics.Line tickLine, double step, float length, bool visible) { GridLine = gridLine; TickLine = tickLine; Step = step; Length = length; Visible = visible; }
        public Graphics.Line GridLine { get; }
        public Graphics.Line TickLine { get; }
        public double Step { get; }
        public float Length { get; }
        public bool Visible { get; }
    }

    public class Border
    {
        /// <summary>
        /// shadowWidth and shadowColor are dropped here, while the real border keeps its shadow.
        /// </summary>
        public Border(Graphics.Line line, int shadowWidth, Color shadowColor) { Line = line; }
        public Graphics.Line Line { get; }
    }

    public class BackdropItem : Backdrop
    {
        public BackdropItem(Color color) : base(BackdropStyle.Solid, color, color, GradientType.Vertical, HatchStyle.Horizontal, null, PicturePutStyle.Stretched) { }
        public BackdropItem(Color color, byte alpha) : this(Color.FromArgb(alpha, color)) { }
        public BackdropItem(BackdropStyle style, Color color, Color color2, GradientType gradient, HatchStyle hatch, string picture, PicturePutStyle put)
            : base(style, color, color2, gradient, hatch, picture, put) { }
    }

    public class AxisBase
    {
        public AxisType AxisType { get; set; }
        public FontInfo LabelFont { get; set; }
        public FontInfo TitleFont { get; set; }
        public int LabelsGap { get; set; }
        public bool LabelsVisible { get; set; } = true;
        public Graphics.Line Line { get; set; }
        public Tick MajorTick { get; set; }
        public Tick MinorTick { get; set; }
        public double Position { get; set; }
        public double TickOffset { get; set; }
        public string Title { get; set; }
        public bool Visible { get; set; } = true;
    }

    public class Axis : AxisBase { }

    public class Light
    {
        public Light(Point3d location, LightType type, float ambient) { Location = location; Type = type; Ambient = ambient; }
        public Point3d Location { get; }
        public LightType Type { get; }
        public float Ambient { get; }
    }

    public class ChartArea
    {
        public string Name { get; set; }
        public AntiAliasMode AntiAliasMode { get; set; }
        public List<AxisBase> Axes { get; } = new List<AxisBase>();
        public Backdrop Backdrop { get; set; }
        public Border Border { get; set; }
        public Light Light { get; set; }
    }

    public class GridLayout
    {
        public GridLayout(int rows, int columns) { Rows = rows; Columns = columns; }
        public int Rows { get; }
        public int Columns { get; }
    }

    public class Title
    {
        public string Name { get; set; }
        public string Text { get; set; }
        public bool Visible { get; set; } = true;
        public Alignment Alignment { get; set; }
        public Backdrop Backdrop { get; set; }
        public Border Border { get; set; }
        public ChartArea DockArea { get; set; }
        public DockType Docking { get; set; }
        public FontInfo Font { get; set; }
    }

    public class Legend
    {
        public string Name { get; set; }
        public Alignment Alignment { get; set; }
        public Backdrop Backdrop { get; set; }
        public Border Border { get; set; }
        public ChartArea DockArea { get; set; }
        public Title Footer { get; set; }
        public Title Header { get; set; }
        public GridLayout GridLayout { get; set; }
        public FontInfo LabelsFont { get; set; }
    }

    public class KeyValuePair
    {
        public KeyValuePair(string key, object value) { Key = key; Value = value; }
        public string Key { get; }
        public object Value { get; }
    }

    public class CustomProperties
    {
        public CustomProperties(KeyValuePair[] pairs) { Pairs = pairs; }
        public KeyValuePair[] Pairs { get; }
    }

    public class DoubleArray
    {
        public DoubleArray(double[] values) { Values = values; }
        public double[] Values { get; }
    }

    public class DataPoint
    {
        public object XValue { get; set; }
        public DoubleArray YValues { get; set; }
        public string LegendText { get; set; }
        public BackdropItem Backdrop { get; set; }
    }

    public class Series
    {
        public string Name { get; set; }
        public ChartType Type { get; set; }
        public AxisBase AxisX { get; set; }
        public AxisBase AxisY { get; set; }
        public ChartArea ChartArea { get; set; }
        public ColorPalette ColorPalette { get; set; }
        public Legend Legend { get; set; }
        public string LegendText { get; set; }
        public CustomProperties Properties { get; set; }
        public object ValueMembersY { get; set; }
        public object ValueMemberX { get; set; }
        public List<DataPoint> Points { get; } = new List<DataPoint>();
    }
}

namespace GrapeCity.ActiveReports.Chart.Graphics
{
    public enum BackdropStyle { Solid, Transparent, Gradient, Pattern, Picture }
    public enum GradientType { Vertical, Horizontal }
    public enum PicturePutStyle { Stretched, Tiled, Centered }
    public enum LineStyle { None, Solid, Dash, Dot }
    public enum AntiAliasMode { None, Graphics, Text, All }

    public class Line
    {
        public Line() : this(Color.Black, 1, LineStyle.Solid) { }
        public Line(Color color, int weight) : this(color, weight, LineStyle.Solid) { }
        public Line(Color color, int weight, LineStyle style) { Color = color; Weight = weight; Style = style; }
        public Color Color { get; }
        public int Weight { get; }
        public LineStyle Style { get; }
    }

    public class Backdrop
    {
        /// <summary>
        /// Only the style and the two colours are kept; gradient, hatch, picture and placement are
        /// dropped, so a gradient, pattern or picture backdrop cannot show as the real chart would
        /// draw it.
        /// </summary>
        public Backdrop(BackdropStyle style, Color color, Color color2, GradientType gradient, HatchStyle hatch, string picture, PicturePutStyle put)
        { Style = style; Color = color; Color2 = color2; }
        public BackdropStyle Style { get; }
        public Color Color { get; }
        public Color Color2 { get; }
    }

    public struct Point3d
    {
        public Point3d(float x, float y, float z) { X = x; Y = y; Z = z; }
        public float X { get; }
        public float Y { get; }
        public float Z { get; }
    }
}
