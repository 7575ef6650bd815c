/*
 * Converts between stored image bytes and WPF images for data binding. Convert decodes a byte
 * array into a narrow BitmapImage, and ConvertBack copies a BitmapImage's pixels into a
 * System.Drawing.Bitmap.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Data;
using System.Windows.Media;

namespace Palladium.Controls
{
    public class ImageConverter : IValueConverter
    {
        public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
        {
            var query = ((byte[])value).ToArray();
            // The stream skips the first 78 bytes; an array shorter than that makes the count
            // negative, and the MemoryStream constructor throws.
            var image = new MemoryStream(query, 78, query.Length - 78);

            var source = new System.Windows.Media.Imaging.BitmapImage();
            source.BeginInit();
            source.StreamSource = image;
            // With only the width set, the image decodes 200 pixels wide and its height is scaled
            // to keep the aspect ratio.
            source.DecodePixelWidth = 200;
            source.EndInit();
            return source;
        }

        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            var image = (System.Windows.Media.Imaging.BitmapImage)value;

            var src = image;
            // Tries to create a bitmap with appropritate size, scale it
            var scaledSrc = new System.Windows.Media.Imaging.FormatConvertedBitmap(
                new System.Windows.Media.Imaging.TransformedBitmap(
                    src,
                    new ScaleTransform(1.0, 1.0)),
                System.Windows.Media.PixelFormats.Pbgra32,
                null,
                0.0);

            // Convert it into a bitmap
            var width = scaledSrc.PixelWidth;
            var height = scaledSrc.PixelHeight;
            // Pbgra32 has 4 bytes per pixel, so a 200-pixel-wide image gets a stride of 800.
            // Format32bppPArgb below has the same premultiplied byte order, so the bytes copy
            // across unchanged.
            var stride2 = width * 4;
            var pixels = new byte[height * stride2];
            scaledSrc.CopyPixels(pixels, stride2, 0);

            var bmp = new Bitmap(width, height, System.Drawing.Imaging.PixelFormat.Format32bppPArgb);
            var bmpData = bmp.LockBits(new Rectangle(0, 0, width, height), ImageLockMode.WriteOnly, System.Drawing.Imaging.PixelFormat.Format32bppPArgb);
            try
            {
                // GDI+ may pad its rows; when its stride differs, each row is copied to its own
                // offset.
                if (bmpData.Stride == stride2)
                {
                    System.Runtime.InteropServices.Marshal.Copy(pixels, 0, bmpData.Scan0, pixels.Length);
                }
                else
                {
                    for (int y = 0; y < height; ++y)
                    {
                        System.Runtime.InteropServices.Marshal.Copy(pixels, y * stride2, bmpData.Scan0 + y * bmpData.Stride, stride2);
                    }
                }
            }
            finally
            {
                bmp.UnlockBits(bmpData);
            }

            return bmp;
        }
    }

}
