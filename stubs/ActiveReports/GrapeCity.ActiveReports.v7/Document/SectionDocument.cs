// Stand-in for GrapeCity ActiveReports 7: the document that a section report's Run() yields
// (GrapeCity.ActiveReports.Document.SectionDocument), its pages, printing and GDI+ drawing.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Printing;
using GrapeCity.ActiveReports.Document.Section;

namespace GrapeCity.ActiveReports.Document
{
    public class SectionDocument : IDisposable
    {
        public SectionDocument() { Pages = new PagesCollection(); }

        public string Name { get; set; } = "";
        public PagesCollection Pages { get; }
        public Printer Printer { get; } = new Printer();

        public void Print() => Print(true, true, true);
        public void Print(bool showPrintDialog, bool showPrintProgressDialog) => Print(showPrintDialog, showPrintProgressDialog, true);

        /// <summary>Prints the pages on Printer.PrinterName (or the default printer).</summary>
        public bool Print(bool showPrintDialog, bool showPrintProgressDialog, bool usePrintingThread)
        {
            if (Pages.Count == 0) return false;
            // usePrintingThread is ignored, and the pages print on the calling thread, unlike
            // ActiveReports, where true prints on a separate thread.
            using (var pd = new PrintDocument())
            {
                if (!string.IsNullOrEmpty(Printer.PrinterName)) pd.PrinterSettings.PrinterName = Printer.PrinterName;
                pd.DefaultPageSettings.Landscape = Printer.Landscape;
                if (showPrintDialog)
                {
                    using (var dlg = new System.Windows.Forms.PrintDialog { Document = pd, UseEXDialog = true })
                        if (dlg.ShowDialog() != System.Windows.Forms.DialogResult.OK) return false;
                }
                int index = 0;
                pd.PrintPage += (s, e) =>
                {
                    if (index < Pages.Count) Pages[index].Draw(e.Graphics, 100f, new PointF(0, 0));
                    index++;
                    e.HasMorePages = index < Pages.Count;
                };
                if (!showPrintProgressDialog) pd.PrintController = new StandardPrintController();
                pd.Print();
            }
            return true;
        }

        public void Dispose() { }
    }

    public class Printer
    {
        public string PrinterName { get; set; } = "";
        public bool Landscape { get; set; }
    }
}

namespace GrapeCity.ActiveReports.Document.Section
{
    public enum PageOrientation { Default, Portrait, Landscape }
    public enum WrapMode { NoWrap, WordWrap, CharWrap }
    public enum TextAlignment { Left, Center, Right, Justify }

    public class PagesCollection : IEnumerable<Page>
    {
        private readonly List<Page> _items = new List<Page>();
        public int Count => _items.Count;
        public Page this[int index] => _items[index];
        public void Add(Page page) => _items.Add(page);
        public void AddRange(PagesCollection pages) => _items.AddRange(pages._items);
        public void Insert(int index, Page page) => _items.Insert(index, page);
        public void RemoveAt(int index) => _items.RemoveAt(index);
        public void Clear() => _items.Clear();
        public IEnumerator<Page> GetEnumerator() => _items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => _items.GetEnumerator();
    }

    /// <summary>One page: its size and what is drawn on it, in inches.</summary>
    public class Page
    {
        internal readonly List<PageItem> Items = new List<PageItem>();

        internal Page(float width, float height) { Width = width; Height = height; }

        public float Width { get; }
        public float Height { get; }

        /// <summary>The link of the item under a point (in inches), or null.</summary>
        public string HyperLinkAt(PointF inches)
        {
            for (int i = Items.Count - 1; i >= 0; i--)
                if (!string.IsNullOrEmpty(Items[i].HyperLink) && Items[i].Bounds.Contains(inches)) return Items[i].HyperLink;
            return null;
        }

        /// <summary>Draws the page at dpi dots per inch with its top-left corner at origin (in dots).</summary>
        public void Draw(Graphics g, float dpi, PointF origin)
        {
            g.SmoothingMode = SmoothingMode.AntiAlias;
            g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias;
            RectangleF R(RectangleF r) => new RectangleF(origin.X + r.X * dpi, origin.Y + r.Y * dpi, r.Width * dpi, r.Height * dpi);
            foreach (var item in Items)
            {
                switch (item)
                {
                    case BoxItem b:
                        var rb = R(b.Bounds);
                        if (b.Fill.A > 0) using (var br = new SolidBrush(b.Fill)) g.FillRectangle(br, rb);
                        // A box's Radius is never read here, so a Shape with a RoundingRadius
                        // draws with square corners, unlike ActiveReports, which rounds them.
                        if (b.Weight > 0) using (var p = new Pen(b.Stroke, Math.Max(1f, b.Weight * dpi / 72f))) g.DrawRectangle(p, rb.X, rb.Y, rb.Width, rb.Height);
                        break;
                    case LineItem l:
                        using (var p = new Pen(l.Color, Math.Max(1f, l.Weight * dpi / 72f)))
                        {
                            if (l.Dashed) p.DashStyle = DashStyle.Dash;
                            g.DrawLine(p, origin.X + l.From.X * dpi, origin.Y + l.From.Y * dpi, origin.X + l.To.X * dpi, origin.Y + l.To.Y * dpi);
                        }
                        break;
                    case ImageItem im:
                        // The image is always stretched to fill its box, whatever the Picture's
                        // SizeMode, unlike ActiveReports, which clips or zooms the image in the
                        // Clip and Zoom modes.
                        if (im.Image != null) g.DrawImage(im.Image, R(im.Bounds));
                        break;
                    case TextItem t:
                        DrawText(g, t, R(t.Bounds), dpi);
                        break;
                }
            }
        }

        private static void DrawText(Graphics g, TextItem t, RectangleF r, float dpi)
        {
            var s = t.Style;
            if (s.BackColor.A > 0) using (var br = new SolidBrush(s.BackColor)) g.FillRectangle(br, r);
            if (!string.IsNullOrEmpty(t.Text))
            {
                using (var font = new Font(s.FontFamily, Math.Max(1f, s.FontSize * dpi / 72f), s.FontStyle, GraphicsUnit.Pixel))
                using (var br = new SolidBrush(s.ForeColor))
                using (var sf = new StringFormat { Alignment = s.Align, LineAlignment = s.VAlign })
                {
                    if (!s.Wrap) sf.FormatFlags |= StringFormatFlags.NoWrap;
                    g.DrawString(t.Text, font, br, r, sf);
                }
            }
            var bd = t.Border;
            if (bd == null) return;
            void Edge(BorderLineStyle style, Color c, float x1, float y1, float x2, float y2)
            {
                if (style == BorderLineStyle.None) return;
                float w = style == BorderLineStyle.ThickSolid || style == BorderLineStyle.ThickDouble ? 2f : style == BorderLineStyle.ExtraThickSolid ? 3f : 1f;
                using (var p = new Pen(c, Math.Max(1f, w * dpi / 72f)))
                {
                    if (style == BorderLineStyle.Dot || style == BorderLineStyle.ThickDot) p.DashStyle = DashStyle.Dot;
                    if (style == BorderLineStyle.Dash || style == BorderLineStyle.ThickDash) p.DashStyle = DashStyle.Dash;
                    g.DrawLine(p, x1, y1, x2, y2);
                    if (style == BorderLineStyle.Double || style == BorderLineStyle.ThickDouble)
                    {
                        float o = 2f * dpi / 72f;
                        if (y1 == y2) g.DrawLine(p, x1, y1 + (y1 > r.Top ? -o : o), x2, y2 + (y1 > r.Top ? -o : o));
                        else g.DrawLine(p, x1 + (x1 > r.Left ? -o : o), y1, x2 + (x1 > r.Left ? -o : o), y2);
                    }
                }
            }
            Edge(bd.TopStyle, bd.TopColor, r.Left, r.Top, r.Right, r.Top);
            Edge(bd.BottomStyle, bd.BottomColor, r.Left, r.Bottom, r.Right, r.Bottom);
            Edge(bd.LeftStyle, bd.LeftColor, r.Left, r.Top, r.Left, r.Bottom);
            Edge(bd.RightStyle, bd.RightColor, r.Right, r.Top, r.Right, r.Bottom);
        }

        /// <summary>The page as a picture at the given resolution.</summary>
        public Bitmap ToBitmap(float dpi)
        {
            var bmp = new Bitmap(Math.Max(1, (int)(Width * dpi)), Math.Max(1, (int)(Height * dpi)));
            using (var g = Graphics.FromImage(bmp))
            {
                g.Clear(Color.White);
                Draw(g, dpi, PointF.Empty);
            }
            return bmp;
        }
    }
}
