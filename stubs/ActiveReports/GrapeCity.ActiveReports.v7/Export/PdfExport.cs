// Stand-in for GrapeCity ActiveReports 7: PDF export of a report document
// (GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport), handing on to PDFsharp.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Document.Section;
using PdfSharp.Drawing;
using PdfSharp.Drawing.Layout;
using PdfSharp.Fonts;
using PdfSharp.Pdf;

namespace GrapeCity.ActiveReports.Export.Pdf.Section
{
    /// <summary>
    /// Unlike the ActiveReports component, which exposes export settings such as Security and
    /// NeverEmbedFonts, this stub has no settings, so every export takes the same fixed path
    /// through PDFsharp.
    /// </summary>
    public class PdfExport : System.ComponentModel.Component
    {
        public void Export(SectionDocument document, string filePath)
        {
            using (var fs = File.Create(filePath)) Export(document, fs);
        }

        public void Export(SectionDocument document, Stream stream)
        {
            SystemFonts.Install();
            using (var pdf = new PdfDocument())
            {
                foreach (var page in document.Pages)
                {
                    var p = pdf.AddPage();
                    p.Width = XUnit.FromInch(page.Width);
                    p.Height = XUnit.FromInch(page.Height);
                    using (var g = XGraphics.FromPdfPage(p)) Draw(g, page);
                }
                if (pdf.PageCount == 0) pdf.AddPage();
                pdf.Save(stream, false);
            }
        }

        private static void Draw(XGraphics g, GrapeCity.ActiveReports.Document.Section.Page page)
        {
            XRect R(System.Drawing.RectangleF r) => new XRect(r.X * 72, r.Y * 72, r.Width * 72, r.Height * 72);
            foreach (var item in page.Items)
            {
                switch (item)
                {
                    case BoxItem b:
                        var rb = R(b.Bounds);
                        if (b.Fill.A > 0) g.DrawRectangle(new XSolidBrush(XColor.FromArgb(b.Fill.ToArgb())), rb);
                        if (b.Weight > 0) g.DrawRectangle(new XPen(XColor.FromArgb(b.Stroke.ToArgb()), b.Weight), rb);
                        break;
                    case LineItem l:
                        var pen = new XPen(XColor.FromArgb(l.Color.ToArgb()), l.Weight);
                        if (l.Dashed) pen.DashStyle = XDashStyle.Dash;
                        g.DrawLine(pen, l.From.X * 72, l.From.Y * 72, l.To.X * 72, l.To.Y * 72);
                        break;
                    case ImageItem im:
                        if (im.Image == null) break;
                        using (var ms = new MemoryStream())
                        {
                            im.Image.Save(ms, System.Drawing.Imaging.ImageFormat.Png);
                            ms.Position = 0;
                            using (var xi = XImage.FromStream(ms)) g.DrawImage(xi, R(im.Bounds));
                        }
                        break;
                    case TextItem t:
                        DrawText(g, t, R(t.Bounds));
                        break;
                }
            }
        }

        private static void DrawText(XGraphics g, TextItem t, XRect r)
        {
            var s = t.Style;
            if (s.BackColor.A > 0) g.DrawRectangle(new XSolidBrush(XColor.FromArgb(s.BackColor.ToArgb())), r);
            if (!string.IsNullOrEmpty(t.Text))
            {
                var style = (s.Bold ? XFontStyleEx.Bold : 0) | (s.Italic ? XFontStyleEx.Italic : 0) | (s.Underline ? XFontStyleEx.Underline : 0) | (s.Strikeout ? XFontStyleEx.Strikeout : 0);
                var font = new XFont(s.FontFamily, s.FontSize, style);
                var brush = new XSolidBrush(XColor.FromArgb(s.ForeColor.ToArgb()));
                var state = g.Save();
                g.IntersectClip(r);
                // Both branches place text from the top of its box, so this stub gives no way to
                // align text to the middle or bottom, which ActiveReports text boxes allow.
                if (s.Wrap && t.Text.Length > 0)
                {
                    var tf = new XTextFormatter(g)
                    {
                        Alignment = s.Align == System.Drawing.StringAlignment.Far ? XParagraphAlignment.Right
                            : s.Align == System.Drawing.StringAlignment.Center ? XParagraphAlignment.Center : XParagraphAlignment.Left
                    };
                    tf.DrawString(t.Text, font, brush, r, XStringFormats.TopLeft);
                }
                else
                {
                    var fmt = new XStringFormat
                    {
                        Alignment = s.Align == System.Drawing.StringAlignment.Far ? XStringAlignment.Far
                            : s.Align == System.Drawing.StringAlignment.Center ? XStringAlignment.Center : XStringAlignment.Near,
                        LineAlignment = XLineAlignment.Near
                    };
                    g.DrawString(t.Text.Replace("\r", "").Replace("\n", " "), font, brush, r, fmt);
                }
                g.Restore(state);
            }
            var bd = t.Border;
            if (bd == null) return;
            void Edge(BorderLineStyle st, System.Drawing.Color c, double x1, double y1, double x2, double y2)
            {
                if (st == BorderLineStyle.None) return;
                double w = st == BorderLineStyle.ThickSolid || st == BorderLineStyle.ThickDouble ? 2 : st == BorderLineStyle.ExtraThickSolid ? 3 : 1;
                var pen = new XPen(XColor.FromArgb(c.ToArgb()), w);
                if (st == BorderLineStyle.Dot || st == BorderLineStyle.ThickDot) pen.DashStyle = XDashStyle.Dot;
                if (st == BorderLineStyle.Dash || st == BorderLineStyle.ThickDash) pen.DashStyle = XDashStyle.Dash;
                g.DrawLine(pen, x1, y1, x2, y2);
                if (st == BorderLineStyle.Double || st == BorderLineStyle.ThickDouble)
                {
                    if (y1 == y2) { double o = y1 > r.Top ? -2 : 2; g.DrawLine(pen, x1, y1 + o, x2, y2 + o); }
                    else { double o = x1 > r.Left ? -2 : 2; g.DrawLine(pen, x1 + o, y1, x2 + o, y2); }
                }
            }
            Edge(bd.TopStyle, bd.TopColor, r.Left, r.Top, r.Right, r.Top);
            Edge(bd.BottomStyle, bd.BottomColor, r.Left, r.Bottom, r.Right, r.Bottom);
            Edge(bd.LeftStyle, bd.LeftColor, r.Left, r.Top, r.Left, r.Bottom);
            Edge(bd.RightStyle, bd.RightColor, r.Right, r.Top, r.Right, r.Bottom);
        }
    }

    /// <summary>Gives PDFsharp the machine's TrueType fonts: the family asked for, else a DejaVu/Liberation face.</summary>
    internal sealed class SystemFonts : IFontResolver
    {
        private static readonly object Gate = new object();
        private static bool _installed;
        private readonly Dictionary<string, string> _files = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        public static void Install()
        {
            lock (Gate)
            {
                if (_installed) return;
                _installed = true;
                if (GlobalFontSettings.FontResolver == null) GlobalFontSettings.FontResolver = new SystemFonts();
            }
        }

        private SystemFonts()
        {
            var dirs = new[] { "/usr/share/fonts", "/usr/local/share/fonts", Environment.GetFolderPath(Environment.SpecialFolder.Fonts) };
            foreach (var d in dirs.Where(d => !string.IsNullOrEmpty(d) && Directory.Exists(d)))
                foreach (var f in Directory.EnumerateFiles(d, "*.ttf", SearchOption.AllDirectories))
                    _files[Path.GetFileNameWithoutExtension(f).Replace(" ", "").Replace("-", "").Replace("_", "")] = f;
        }

        public FontResolverInfo ResolveTypeface(string familyName, bool bold, bool italic)
        {
            var fam = (familyName ?? "").Replace(" ", "");
            string suffix = bold && italic ? "BoldItalic" : bold ? "Bold" : italic ? "Italic" : "";
            string serif = fam.IndexOf("Times", StringComparison.OrdinalIgnoreCase) >= 0 || fam.IndexOf("Serif", StringComparison.OrdinalIgnoreCase) >= 0 ? "Serif" : "Sans";
            bool mono = fam.IndexOf("Courier", StringComparison.OrdinalIgnoreCase) >= 0 || fam.IndexOf("Mono", StringComparison.OrdinalIgnoreCase) >= 0;
            var candidates = new List<string>
            {
                fam + suffix, fam + (bold && italic ? "BoldOblique" : italic ? "Oblique" : suffix), fam + (bold ? "bd" : ""),
                "Liberation" + (mono ? "Mono" : serif) + "-" + (suffix == "" ? "Regular" : suffix),
                "DejaVu" + (mono ? "SansMono" : serif) + (bold && italic ? (serif == "Serif" ? "BoldItalic" : "BoldOblique") : bold ? "Bold" : italic ? (serif == "Serif" ? "Italic" : "Oblique") : ""),
                "DejaVuSans" + (bold ? "Bold" : ""), "DejaVuSans", fam
            };
            foreach (var c in candidates)
            {
                var key = c.Replace("-", "");
                if (_files.ContainsKey(key)) return new FontResolverInfo(key);
            }
            var any = _files.Keys.FirstOrDefault();
            if (any == null) throw new InvalidOperationException("No TrueType font is installed for the PDF export.");
            return new FontResolverInfo(any);
        }

        public byte[] GetFont(string faceName) => File.ReadAllBytes(_files[faceName]);
    }
}
