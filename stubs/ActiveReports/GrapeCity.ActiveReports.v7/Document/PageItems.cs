// Stand-in for GrapeCity ActiveReports 7: what a finished page holds (texts, lines, boxes, pictures, in
// inches) and the CSS-like style strings of the report controls ("font-size: 8pt; text-align: right").
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;

namespace GrapeCity.ActiveReports.Document.Section
{
    internal sealed class TextStyle
    {
        public string FontFamily = "Arial";
        public float FontSize = 10f;
        public bool Bold, Italic, Underline, Strikeout;
        public Color ForeColor = Color.Black;
        public Color BackColor = Color.Transparent;
        public StringAlignment Align = StringAlignment.Near;
        public StringAlignment VAlign = StringAlignment.Near;
        public bool Wrap = true;

        public FontStyle FontStyle =>
            (Bold ? FontStyle.Bold : 0) | (Italic ? FontStyle.Italic : 0) | (Underline ? FontStyle.Underline : 0) | (Strikeout ? FontStyle.Strikeout : 0);
    }

    internal abstract class PageItem
    {
        public RectangleF Bounds;
        public string HyperLink;
        public abstract PageItem Moved(float dx, float dy);
    }

    internal sealed class TextItem : PageItem
    {
        public string Text;
        public TextStyle Style;
        public SectionReportModel.Border Border;
        public SectionReportModel.ReportInfo PageInfo;
        public override PageItem Moved(float dx, float dy)
        {
            var c = (TextItem)MemberwiseClone();
            c.Bounds.Offset(dx, dy);
            return c;
        }
    }

    internal sealed class LineItem : PageItem
    {
        public PointF From, To;
        public float Weight = 1f;
        public Color Color = Color.Black;
        public bool Dashed;
        public override PageItem Moved(float dx, float dy)
        {
            var c = (LineItem)MemberwiseClone();
            c.From = new PointF(From.X + dx, From.Y + dy);
            c.To = new PointF(To.X + dx, To.Y + dy);
            c.Bounds.Offset(dx, dy);
            return c;
        }
    }

    internal sealed class BoxItem : PageItem
    {
        public Color Fill = Color.Transparent;
        public Color Stroke = Color.Black;
        public float Weight = 1f;
        public float Radius;
        public override PageItem Moved(float dx, float dy)
        {
            var c = (BoxItem)MemberwiseClone();
            c.Bounds.Offset(dx, dy);
            return c;
        }
    }

    internal sealed class ImageItem : PageItem
    {
        public Image Image;
        public bool Stretch;
        public override PageItem Moved(float dx, float dy)
        {
            var c = (ImageItem)MemberwiseClone();
            c.Bounds.Offset(dx, dy);
            return c;
        }
    }

    internal static class StyleParser
    {
        public static Dictionary<string, string> Parse(string css, Dictionary<string, string> into = null)
        {
            var d = into ?? new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            if (string.IsNullOrEmpty(css)) return d;
            foreach (var part in css.Split(';'))
            {
                int colon = part.IndexOf(':');
                if (colon <= 0) continue;
                d[part.Substring(0, colon).Trim()] = part.Substring(colon + 1).Trim();
            }
            return d;
        }

        public static string Get(string css, string key)
        {
            Parse(css).TryGetValue(key, out var v);
            return v?.ToLowerInvariant();
        }

        public static string Set(string css, string key, string value)
        {
            var d = Parse(css);
            d[key] = value;
            var parts = new List<string>();
            foreach (var kv in d) parts.Add(kv.Key + ": " + kv.Value);
            return string.Join("; ", parts);
        }

        public static Font FontOf(string css, string baseCss)
        {
            var s = Resolve(baseCss, css);
            return new Font(s.FontFamily, s.FontSize, s.FontStyle, GraphicsUnit.Point);
        }

        /// <summary>The style of a control: the sheet's Normal rule overlaid with the control's own.</summary>
        public static TextStyle Resolve(string baseCss, string css)
        {
            var d = Parse(baseCss);
            Parse(css, d);
            var s = new TextStyle();
            if (d.TryGetValue("font-family", out var v)) s.FontFamily = v.Trim('\'', '"');
            if (d.TryGetValue("font-size", out v))
            {
                var n = v.ToLowerInvariant().Replace("pt", "").Trim();
                if (float.TryParse(n, NumberStyles.Float, CultureInfo.InvariantCulture, out var size) && size > 0) s.FontSize = size;
            }
            if (d.TryGetValue("font-weight", out v)) s.Bold = v.ToLowerInvariant() == "bold" || v == "700" || v == "800" || v == "900";
            if (d.TryGetValue("font-style", out v)) s.Italic = v.ToLowerInvariant() == "italic";
            if (d.TryGetValue("text-decoration", out v))
            {
                s.Underline = v.ToLowerInvariant().Contains("underline");
                s.Strikeout = v.ToLowerInvariant().Contains("line-through");
            }
            if (d.TryGetValue("color", out v)) s.ForeColor = ColorOf(v, Color.Black);
            if (d.TryGetValue("background-color", out v)) s.BackColor = ColorOf(v, Color.Transparent);
            if (d.TryGetValue("text-align", out v))
            {
                switch (v.ToLowerInvariant())
                {
                    case "right": s.Align = StringAlignment.Far; break;
                    case "center": s.Align = StringAlignment.Center; break;
                }
            }
            if (d.TryGetValue("vertical-align", out v))
            {
                switch (v.ToLowerInvariant())
                {
                    case "middle": s.VAlign = StringAlignment.Center; break;
                    case "bottom": s.VAlign = StringAlignment.Far; break;
                }
            }
            if (d.TryGetValue("white-space", out v) && v.ToLowerInvariant() == "nowrap") s.Wrap = false;
            if (d.TryGetValue("ddo-wrap-mode", out v) && v.ToLowerInvariant() == "nowrap") s.Wrap = false;
            return s;
        }

        private static Color ColorOf(string v, Color fallback)
        {
            v = v.Trim();
            try
            {
                if (v.StartsWith("#")) return ColorTranslator.FromHtml(v);
                if (v.StartsWith("rgb", StringComparison.OrdinalIgnoreCase))
                {
                    var nums = v.Substring(v.IndexOf('(') + 1).TrimEnd(')').Split(',');
                    return Color.FromArgb(int.Parse(nums[0].Trim()), int.Parse(nums[1].Trim()), int.Parse(nums[2].Trim()));
                }
                var c = Color.FromName(v);
                return c.IsKnownColor ? c : fallback;
            }
            catch (Exception) { return fallback; }
        }
    }
}
