// Stand-in for KeepAutomation Barcode (KeepAutomation.Barcode, .Crystal): BarCode draws QR Code, EAN-13
// and Code 128 images from ZXing.Net's encoders, with the module size, bar height, margins, text line and
// image format the callers set. Sizes are pixels, or inches at DPI with BarcodeUnit.Inch.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using ZXing;
using ZXing.Common;

namespace KeepAutomation.Barcode
{
    public enum Symbology { Code128Auto, EAN13, QRCode }
    public enum BarcodeUnit { Pixel, Inch }
}

namespace KeepAutomation.Barcode.Crystal
{
    public class BarCode
    {
        public Symbology Symbology { get; set; } = Symbology.Code128Auto;
        public string CodeToEncode { get; set; } = "";
        public BarcodeUnit BarcodeUnit { get; set; } = BarcodeUnit.Pixel;
        public int DPI { get; set; } = 72;

        /// <summary>Width of one module (narrowest bar, or QR square); 0 for one pixel.</summary>
        public float X { get; set; }
        /// <summary>Height of the bars of a linear code; 0 for 80 pixels.</summary>
        public float Y { get; set; }
        public float LeftMargin { get; set; }
        public float RightMargin { get; set; }
        public float TopMargin { get; set; }
        public float BottomMargin { get; set; }
        /// <summary>Size of the whole image; 0 keeps the size the code and margins give.</summary>
        public float BarCodeWidth { get; set; }
        public float BarCodeHeight { get; set; }
        public bool DisplayText { get; set; } = true;
        public Font TextFont { get; set; } = new Font("Arial", 9f);
        public float TextMargin { get; set; }
        /// <summary>Code 128 always carries its check character; kept for the callers that set it.</summary>
        public bool ChecksumEnabled { get; set; }
        public ImageFormat ImageFormat { get; set; } = ImageFormat.Png;

        private float Px(float v) => BarcodeUnit == BarcodeUnit.Inch ? v * DPI : v;

        public byte[] generateBarcodeToByteArray()
        {
            using (var bmp = Draw())
            using (var ms = new MemoryStream())
            {
                bmp.Save(ms, ImageFormat);
                return ms.ToArray();
            }
        }

        private Bitmap Draw()
        {
            var format = Symbology == Symbology.QRCode ? BarcodeFormat.QR_CODE : Symbology == Symbology.EAN13 ? BarcodeFormat.EAN_13 : BarcodeFormat.CODE_128;
            var hints = new Dictionary<EncodeHintType, object> { { EncodeHintType.MARGIN, 0 } };
            var matrix = new MultiFormatWriter().encode(CodeToEncode ?? "", format, 0, 0, hints);
            int module = Math.Max(1, (int)Math.Round(X > 0 ? Px(X) : 1));
            bool linear = format != BarcodeFormat.QR_CODE;
            int barHeight = linear ? Math.Max(1, (int)Math.Round(Y > 0 ? Px(Y) : 80)) : matrix.Height * module;
            int left = (int)Math.Round(Px(LeftMargin)), right = (int)Math.Round(Px(RightMargin));
            int top = (int)Math.Round(Px(TopMargin)), bottom = (int)Math.Round(Px(BottomMargin));
            string text = linear && DisplayText ? CodeToEncode : null;
            int textHeight = 0;
            if (text != null) using (var probe = new Bitmap(1, 1)) using (var g = Graphics.FromImage(probe)) textHeight = (int)Math.Ceiling(g.MeasureString(text, TextFont).Height + Px(TextMargin));
            int width = Math.Max(1, left + matrix.Width * module + right);
            int height = Math.Max(1, top + barHeight + textHeight + bottom);
            var bmp = new Bitmap(width, height);
            using (var g = Graphics.FromImage(bmp))
            {
                g.Clear(Color.White);
                for (int mx = 0; mx < matrix.Width; mx++)
                    for (int my = 0; my < (linear ? 1 : matrix.Height); my++)
                        if (matrix[mx, my]) g.FillRectangle(Brushes.Black, left + mx * module, top + my * module, module, linear ? barHeight : module);
                if (text != null)
                    using (var sf = new StringFormat { Alignment = StringAlignment.Center })
                        g.DrawString(text, TextFont, Brushes.Black, new RectangleF(0, top + barHeight + Px(TextMargin), width, textHeight), sf);
            }
            if (BarCodeWidth <= 0 && BarCodeHeight <= 0) return bmp;
            var sized = new Bitmap(BarCodeWidth > 0 ? (int)Px(BarCodeWidth) : width, BarCodeHeight > 0 ? (int)Px(BarCodeHeight) : height);
            using (var g = Graphics.FromImage(sized))
            {
                g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.NearestNeighbor;
                g.DrawImage(bmp, 0, 0, sized.Width, sized.Height);
            }
            bmp.Dispose();
            return sized;
        }
    }
}
