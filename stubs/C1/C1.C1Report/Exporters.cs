// Stand-in for ComponentOne C1.C1Preview.Export (PdfExporter, RtfExporter) from the C1Report
// assembly, written from 001's clExportReports: an exporter takes a printable Document (the OLAP
// print document), and Export(path) writes its pages. The document's own page events are run
// on page-sized bitmaps; PDF pages are written by PDFsharp, RTF pages hold the PNG pictures, one
// per page. ShowOptions (an options dialog) is kept as a setting.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.IO;
using System.Text;
using PdfSharp.Drawing;
using PdfSharp.Pdf;

namespace C1.C1Preview.Export
{
    public abstract class ExporterBase
    {
        public object Document { get; set; }
        public bool ShowOptions { get; set; }

        public abstract void Export(string fileName);

        /// <summary>The document's pages as pictures with their size in points: the document's
        /// own BeginPrint/PrintPage/EndPrint are run on Letter-sized bitmaps (no printer needed).</summary>
        protected List<(Image image, SizeF size)> RenderPages()
        {
            if (!(Document is PrintDocument doc)) throw new InvalidOperationException("The document to export is not a printable document.");
            const int w = 850, h = 1100, margin = 100;   // hundredths of an inch
            var type = typeof(PrintDocument);
            var flags = System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic;
            void Call(string name, EventArgs e) => type.GetMethod(name, flags).Invoke(doc, new object[] { e });
            var pages = new List<(Image, SizeF)>();
            Call("OnBeginPrint", new PrintEventArgs());
            try
            {
                bool more = true;
                while (more && pages.Count < 1000)
                {
                    var bmp = new Bitmap(w, h);
                    bmp.SetResolution(100, 100);
                    using (var g = Graphics.FromImage(bmp))
                    {
                        g.Clear(Color.White);
                        g.PageUnit = GraphicsUnit.Display;
                        var e = new PrintPageEventArgs(g, new Rectangle(margin, margin, w - 2 * margin, h - 2 * margin), new Rectangle(0, 0, w, h), null);
                        Call("OnPrintPage", e);
                        more = e.HasMorePages && !e.Cancel;
                    }
                    pages.Add((bmp, new SizeF(w * 0.72f, h * 0.72f)));
                }
            }
            finally { Call("OnEndPrint", new PrintEventArgs()); }
            return pages;
        }

        protected static byte[] Png(Image img)
        {
            using (var ms = new MemoryStream())
            {
                img.Save(ms, ImageFormat.Png);
                return ms.ToArray();
            }
        }
    }

    public class PdfExporter : ExporterBase
    {
        public override void Export(string fileName)
        {
            using (var pdf = new PdfDocument())
            {
                foreach (var (image, size) in RenderPages())
                {
                    var page = pdf.AddPage();
                    page.Width = XUnit.FromPoint(size.Width);
                    page.Height = XUnit.FromPoint(size.Height);
                    using (var gfx = XGraphics.FromPdfPage(page))
                    using (var xi = XImage.FromStream(new MemoryStream(Png(image))))
                        gfx.DrawImage(xi, 0, 0, size.Width, size.Height);
                    image.Dispose();
                }
                pdf.Save(fileName);
            }
        }
    }

    public class RtfExporter : ExporterBase
    {
        public override void Export(string fileName)
        {
            var sb = new StringBuilder(@"{\rtf1\ansi\deff0");
            bool first = true;
            foreach (var (image, size) in RenderPages())
            {
                if (!first) sb.Append(@"\page");
                first = false;
                // picture size in twips (1/20 point)
                sb.Append(@"{\pict\pngblip\picw").Append(image.Width).Append(@"\pich").Append(image.Height)
                  .Append(@"\picwgoal").Append((int)(size.Width * 20)).Append(@"\pichgoal").Append((int)(size.Height * 20)).Append(' ');
                foreach (var b in Png(image)) sb.Append(b.ToString("x2"));
                sb.Append('}');
                image.Dispose();
            }
            sb.Append('}');
            File.WriteAllText(fileName, sb.ToString(), Encoding.ASCII);
        }
    }
}
