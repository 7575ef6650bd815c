// Stand-in for ComponentOne C1.C1Pdf (C1PdfDocument), written from 001's FlexPdfCreator: pages of
// the document's page size (Letter, in points), DrawImage into a rectangle, NewPage and Save.
// The PDF is written by PDFsharp.
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using PdfSharp.Drawing;
using PdfSharp.Pdf;

namespace C1.C1Pdf
{
    public class C1PdfDocument
    {
        private readonly PdfDocument _doc = new PdfDocument();
        private XGraphics _gfx;

        public C1PdfDocument() { NewPage(); }

        /// <summary>The page area in points.</summary>
        public RectangleF PageRectangle
        {
            get
            {
                var p = _doc.Pages[_doc.PageCount - 1];
                return new RectangleF(0, 0, (float)p.Width.Point, (float)p.Height.Point);
            }
        }

        public void NewPage()
        {
            _gfx?.Dispose();
            var page = _doc.AddPage();
            page.Size = PdfSharp.PageSize.Letter;
            _gfx = XGraphics.FromPdfPage(page);
        }

        public void DrawImage(Image image, RectangleF rect)
        {
            var ms = new MemoryStream();
            image.Save(ms, ImageFormat.Png);
            ms.Position = 0;
            using (var xi = XImage.FromStream(ms))
                _gfx.DrawImage(xi, rect.X, rect.Y, rect.Width, rect.Height);
        }

        public void Save(string fileName)
        {
            _gfx?.Dispose();
            _gfx = null;
            _doc.Save(fileName);
        }
    }
}
