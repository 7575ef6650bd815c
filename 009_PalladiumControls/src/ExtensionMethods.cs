/*
 * Extension methods that turn data-layer grid rows into image-carrying rows for display, and
 * convert images between WPF BitmapImage and GDI+ Bitmap. The three row converters copy fields one
 * by one onto a new object. For inventory and vendor rows they also pick an ImageUri from the
 * supplied image list by a numeric index. The image helpers pass pixels through a MemoryStream
 * encoder, and the GDI+ paths treat magenta pixels as transparent. Each method returns a new
 * object rather than changing its input.
 */
using DevExpress.Xpf.Core.ConditionalFormatting;
using DevExpress.Xpf.Grid;
using Palladium.DAL;
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Text;
using System.IO;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;
using System.Windows.Media.Imaging;

namespace Palladium.Controls
{
    public static class ExtensionMethods
    {
        #region "Search Bar"

        #region "Convert Methods"

        /// <summary>
        /// Convert GridInventoryMaster to GridInventoryMasterWith Image
        /// </summary>
        /// <param name="GridInventoryMaster"></param>
        /// <param name="GridImages"></param>
        /// <returns>GridInventoryMasterWithImage</returns>
        public static Palladium.DAL.GridInventoryMasterWithImage ToGridInventoryMasterWithImage(this GridInventoryMaster GridInventoryMaster, GridDisplayImageList GridImages)
        {
            try
            {
                // Only the summary quantities, description, part number and category are copied;
                // members not assigned below keep the values the new object starts with.
                var _var = new GridInventoryMasterWithImage();
                _var.decSumAlloc = GridInventoryMaster.decSumAlloc;
                _var.decSumManuf = GridInventoryMaster.decSumManuf;
                _var.decSumAvail = GridInventoryMaster.decSumAvail;
                _var.decSumOnHand = GridInventoryMaster.decSumOnHand;
                _var.decSumOnOrder = GridInventoryMaster.decSumOnOrder;
                _var.decSumValue = GridInventoryMaster.decSumValue;
                _var.strDesc = GridInventoryMaster.strDesc;
                _var.strPartNumber = GridInventoryMaster.strPartNumber;
                _var.strCategory = GridInventoryMaster.strCategory;

                // Active items get the image whose Index matches their intType, so intType 3 looks
                // up entry 3. Every inactive item uses entry 999, whatever its type.
                if (GridInventoryMaster.bitInactive == false)
                    _var.ImageUri = GridImages.Find(p => p.Index == GridInventoryMaster.intType).ImageUri;
                else
                    _var.ImageUri = GridImages.Find(p => p.Index == 999).ImageUri;

                return _var;
            }
            catch (Exception ex) { throw ex; }
        }

        /// <summary>
        /// Convert GridVendor to GridVendorWithImage
        /// </summary>
        /// <param name="GridVendor"></param>
        /// <param name="GridImages"></param>
        /// <returns></returns>
        public static Palladium.DAL.GridVendorWithImage ToGridVendorWithImage(this GridVendor GridVendor, GridDisplayImageList GridImages)
        {
            try
            {
                // Vendor fields are copied one to one, and bitInactive is carried over as plain
                // data rather than steering the image choice as in the inventory conversion.
                var _var = new GridVendorWithImage();
                _var.bitInactive = GridVendor.bitInactive;
                _var.decBalDue = GridVendor.decBalDue;
                _var.decBalDueF = GridVendor.decBalDueF;
                _var.strCity = GridVendor.strCity;
                _var.strCurrency = GridVendor.strCurrency;
                _var.strField1 = GridVendor.strField1;
                _var.strField2 = GridVendor.strField2;
                _var.strField3 = GridVendor.strField3;
                _var.strField4 = GridVendor.strField4;
                _var.strField5 = GridVendor.strField5;
                _var.strField6 = GridVendor.strField6;
                _var.strPhone = GridVendor.strPhone;
                _var.strVendDesc = GridVendor.strVendDesc;
                _var.strVendName = GridVendor.strVendName;
                // The inventory-vendor flag is turned into an integer and used as the image index;
                // for a boolean, true selects entry 1 and false selects entry 0.
                _var.ImageUri = GridImages.Find(p => p.Index == Convert.ToInt32(GridVendor.bitInventoryVendor)).ImageUri;

                return _var;
            }
            catch (Exception ex) { throw ex; }
        }

        /// <summary>
        /// Convert GridCustomer to GridCustomerWithImage
        /// </summary>
        /// <param name="GridCustomer"></param>
        /// <param name="GridImages"></param>
        /// <returns>GridCustomerWithImage</returns>
        public static Palladium.DAL.GridCustomerWithImage ToGridCustomerWithImage(this GridCustomer GridVendor, GridDisplayImageList GridImages)
        {
            try
            {
                // Mirrors the vendor conversion field by field, with customer name and description
                // in place of the vendor ones.
                var _var = new GridCustomerWithImage();
                _var.bitInactive = GridVendor.bitInactive;
                _var.decBalDue = GridVendor.decBalDue;
                _var.decBalDueF = GridVendor.decBalDueF;
                _var.strCity = GridVendor.strCity;
                _var.strCurrency = GridVendor.strCurrency;
                _var.strField1 = GridVendor.strField1;
                _var.strField2 = GridVendor.strField2;
                _var.strField3 = GridVendor.strField3;
                _var.strField4 = GridVendor.strField4;
                _var.strField5 = GridVendor.strField5;
                _var.strField6 = GridVendor.strField6;
                _var.strPhone = GridVendor.strPhone;
                _var.strCustDesc = GridVendor.strCustDesc;
                _var.strCustName = GridVendor.strCustName;
                return _var;
            }
            catch (Exception ex) { throw ex; }
        }

        /// <summary>
        /// Resize Image for the browser
        /// </summary>
        /// <param name="Bitmap"></param>
        /// <param name="size"></param>
        /// <returns></returns>
        public static Bitmap ResizeImage(this Bitmap Bitmap, System.Drawing.Size size)
        {
            try
            {
                // The target is made at exactly the requested size and the whole source is
                // stretched onto it, so the aspect ratio is not kept. A 200x100 source resized to
                // 32x32 shrinks 6.25 times across but only 3.125 times down.
                var _var = new Bitmap(size.Width, size.Height);
                using (var g = Graphics.FromImage(_var))
                {
                    // Bicubic interpolation gives smoother results when shrinking large images to
                    // icon sizes.
                    g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
                    g.DrawImage(Bitmap, 0, 0, size.Width, size.Height);
                }
                // Applied after scaling, so only pixels that are still exact magenta become
                // transparent; edge pixels that interpolation blended toward magenta stay opaque.
                _var.MakeTransparent(System.Drawing.Color.Magenta);
                return _var;
            }
            catch (Exception ex) { throw ex; }
        }

        /// <summary>
        /// Convert BitmapImage to System.Drawing.Bitmap
        /// </summary>
        /// <param name="BitmapImage"></param>
        /// <returns></returns>
        public static System.Drawing.Bitmap ToBitmap(this BitmapImage BitmapImage)
        {
            // The two image types have no direct conversion, so the WPF image is passed through an
            // in-memory encoding.
            using (MemoryStream outStream = new MemoryStream())
            {
                // The frame is written as BMP, a format the GDI+ Bitmap constructor can decode
                // from the stream.
                BitmapEncoder enc = new BmpBitmapEncoder();
                enc.Frames.Add(BitmapFrame.Create(BitmapImage));
                enc.Save(outStream);
                System.Drawing.Bitmap bitmap = new System.Drawing.Bitmap(outStream);
                bitmap.MakeTransparent(System.Drawing.Color.Magenta);
                // A GDI+ Bitmap built from a stream needs that stream open for its whole lifetime.
                // Copying it into a new Bitmap detaches the result from outStream, which the using
                // block disposes on return.
                return new System.Drawing.Bitmap(bitmap);
            }
        }

        /// <summary>
        /// Convert System.Drawing.Bitmap to BitmapImage
        /// </summary>
        /// <param name="Source"></param>
        /// <returns></returns>
        public static BitmapImage ToBitmapImage(this System.Drawing.Bitmap Source)
        {
            using (MemoryStream stream = new MemoryStream())
            {
                // PNG keeps the alpha channel, so transparency set with MakeTransparent carries
                // into the WPF image.
                Source.Save(stream, ImageFormat.Png);
                // Saving leaves the position at the end, so the stream is rewound to let the
                // decoder read from the first byte.
                stream.Position = 0;
                BitmapImage result = new BitmapImage();
                result.BeginInit();
                // According to MSDN, "The default OnDemand cache option retains access to the stream until the image is needed."
                // Force the bitmap to load right now so we can dispose the stream.
                result.StreamSource = stream;
                result.CacheOption = BitmapCacheOption.OnLoad;
                result.EndInit();
                return result;
            }
        }
        #endregion
        #endregion
    }
}
