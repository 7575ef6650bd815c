// Stand-in for GrapeCity ActiveReports 7: the controls that the report designers place on sections
// (GrapeCity.ActiveReports.SectionReportModel). Written from the designer code in this repository.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using GrapeCity.ActiveReports.Document.Section;

namespace GrapeCity.ActiveReports.SectionReportModel
{
    /// <summary>Base of every control on a section; sizes are in inches.</summary>
    public abstract class ARControl : Component, ISupportInitialize
    {
        public string Name { get; set; } = "";
        public float Left { get; set; }
        public float Top { get; set; }
        public float Width { get; set; }
        public float Height { get; set; }
        public bool Visible { get; set; } = true;
        public object Tag { get; set; }
        public string DataField { get; set; } = "";
        public Section Parent { get; internal set; }

        public PointF Location { get => new PointF(Left, Top); set { Left = value.X; Top = value.Y; } }
        public SizeF Size { get => new SizeF(Width, Height); set { Width = value.Width; Height = value.Height; } }

        public void BeginInit() { }
        public void EndInit() { }
    }

    public class Border
    {
        public BorderLineStyle TopStyle { get; set; }
        public BorderLineStyle BottomStyle { get; set; }
        public BorderLineStyle LeftStyle { get; set; }
        public BorderLineStyle RightStyle { get; set; }
        public Color TopColor { get; set; } = Color.Black;
        public Color BottomColor { get; set; } = Color.Black;
        public Color LeftColor { get; set; } = Color.Black;
        public Color RightColor { get; set; } = Color.Black;
    }

    /// <summary>What Label, TextBox and ReportInfo share: a text drawn in a box with a CSS-like style.</summary>
    public abstract class TextControlBase : ARControl
    {
        private object _value;
        private string _text = "";

        public string Style { get; set; } = "";
        public Border Border { get; } = new Border();
        public PaddingEx Padding { get; set; }
        public bool ShrinkToFit { get; set; }
        public bool RightToLeft { get; set; }
        public bool MultiLine { get; set; } = true;
        public WrapMode WrapMode { get; set; } = WrapMode.WordWrap;
        public string HyperLink { get; set; }
        public Color BackColor { get; set; } = Color.Transparent;

        public virtual string Text
        {
            get => _text;
            set { _text = value ?? ""; }
        }

        public virtual object Value
        {
            get => _value;
            set { _value = value; _text = FormatValue(value); }
        }

        internal virtual string FormatValue(object value)
        {
            if (value == null || value is DBNull) return "";
            return Convert.ToString(value, CultureInfo.CurrentCulture);
        }

        public TextAlignment Alignment
        {
            get
            {
                switch (StyleParser.Get(Style, "text-align"))
                {
                    case "right": return TextAlignment.Right;
                    case "center": return TextAlignment.Center;
                    case "justify": return TextAlignment.Justify;
                    default: return TextAlignment.Left;
                }
            }
            set => Style = StyleParser.Set(Style, "text-align", value.ToString().ToLowerInvariant());
        }

        public Font Font
        {
            get => StyleParser.FontOf(Style, null);
            set
            {
                // The font's underline and strikeout are not written into the style, so a Font
                // read back has lost them. ActiveReports keeps them as text-decoration.
                var s = StyleParser.Set(Style, "font-family", value.FontFamily.Name);
                s = StyleParser.Set(s, "font-size", value.SizeInPoints.ToString(CultureInfo.InvariantCulture) + "pt");
                s = StyleParser.Set(s, "font-weight", value.Bold ? "bold" : "normal");
                Style = StyleParser.Set(s, "font-style", value.Italic ? "italic" : "normal");
            }
        }
    }

    public class Label : TextControlBase
    {
    }

    public class TextBox : TextControlBase
    {
        public string OutputFormat { get; set; }
        public bool CanGrow { get; set; } = true;
        public bool CanShrink { get; set; }
        public CultureInfo CurrencyCulture { get; set; }
        public string DistinctField { get; set; } = "";
        public SummaryType SummaryType { get; set; }
        public SummaryRunning SummaryRunning { get; set; }
        public SummaryFunc SummaryFunc { get; set; }
        public string SummaryGroup { get; set; } = "";

        internal override string FormatValue(object value)
        {
            if (value == null || value is DBNull) return "";
            var culture = CurrencyCulture ?? CultureInfo.CurrentCulture;
            if (!string.IsNullOrEmpty(OutputFormat) && value is IFormattable f)
            {
                try { return f.ToString(OutputFormat, culture); } catch (FormatException) { }
            }
            return Convert.ToString(value, culture);
        }
    }

    /// <summary>Page numbers and run dates: FormatString such as "Page {PageNumber} of {PageCount}".</summary>
    public class ReportInfo : TextControlBase
    {
        public string FormatString { get; set; } = "";
        public string SummaryGroup { get; set; } = "";
        public SummaryRunning SummaryRunning { get; set; }

        internal string Resolve(int pageNumber, int pageCount, DateTime runAt)
        {
            var s = string.IsNullOrEmpty(FormatString) ? "{PageNumber}" : FormatString;
            var result = new System.Text.StringBuilder();
            int i = 0;
            while (i < s.Length)
            {
                int open = s.IndexOf('{', i);
                if (open < 0) { result.Append(s, i, s.Length - i); break; }
                int close = s.IndexOf('}', open);
                if (close < 0) { result.Append(s, i, s.Length - i); break; }
                result.Append(s, i, open - i);
                var token = s.Substring(open + 1, close - open - 1);
                string name = token, fmt = null;
                int colon = token.IndexOf(':');
                if (colon >= 0) { name = token.Substring(0, colon); fmt = token.Substring(colon + 1); }
                switch (name.Trim())
                {
                    case "PageNumber": result.Append(pageNumber.ToString(fmt)); break;
                    case "PageCount": result.Append(pageCount.ToString(fmt)); break;
                    case "RunDateTime": result.Append(fmt == null ? runAt.ToString() : runAt.ToString(fmt)); break;
                    default: result.Append('{').Append(token).Append('}'); break;
                }
                i = close + 1;
            }
            return result.ToString();
        }
    }

    public class Line : ARControl
    {
        public float X1 { get; set; }
        public float X2 { get; set; }
        public float Y1 { get; set; }
        public float Y2 { get; set; }
        public float LineWeight { get; set; } = 1f;
        public Color LineColor { get; set; } = Color.Black;
        public LineStyle LineStyle { get; set; }
    }

    /// <summary>A line drawn from a header section down to its footer.</summary>
    public class CrossSectionLine : ARControl
    {
        public float Bottom { get; set; }
        public float LineWeight { get; set; } = 1f;
        public Color LineColor { get; set; } = Color.Black;
    }

    public class CrossSectionBox : ARControl
    {
        public float Bottom { get; set; }
        public float Right { get; set; }
        public float LineWeight { get; set; } = 1f;
    }

    public class Shape : ARControl
    {
        public Color BackColor { get; set; } = Color.Transparent;
        public LineStyle LineStyle { get; set; }
        public float RoundingRadius { get; set; }
    }

    public class Picture : ARControl
    {
        private Image _image;
        public string HyperLink { get; set; }
        public SizeModes SizeMode { get; set; }
        public Image Image { get => _image; set => _image = value; }

        /// <summary>The picture's bytes as the designer stores them.</summary>
        public System.IO.Stream ImageData
        {
            get
            {
                if (_image == null) return null;
                var ms = new System.IO.MemoryStream();
                _image.Save(ms, System.Drawing.Imaging.ImageFormat.Png);
                ms.Position = 0;
                return ms;
            }
            set => _image = value == null ? null : Image.FromStream(value);
        }
    }

    /// <summary>Holds another section report, run with the same data row when the section prints.</summary>
    public class SubReport : ARControl
    {
        public SectionReport Report { get; set; }
        public string ReportName { get; set; }
        public bool CloseBorder { get; set; }
    }

    public enum SummaryType { None, SubTotal, GrandTotal, PageCount, PageTotal }
    public enum SummaryRunning { None, Group, All }
    public enum SummaryFunc { Sum, Avg, Count, Min, Max, Var, VarP, StdDev, StdDevP, DSum, DAvg, DCount, DMin, DMax, DVar, DVarP, DStdDev, DStdDevP }
    public enum NewPage { None, Before, After, BeforeAfter }
    public enum RepeatStyle { None, OnPage, OnColumn, All, OnPageIncludeNoDetail }
    public enum GroupKeepTogether { None, FirstDetail, All }
    public enum LineStyle { Solid, Dash, Dot, DashDot, DashDotDot, Double, Transparent }
    public enum SizeModes { Clip, Stretch, Zoom }
}
