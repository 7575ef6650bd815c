/*
 * Services for dimension profiles, an item's vendor list and files attached to documents, all
 * reading and writing through the ServiceBase helpers. Dimension profile lines come back either
 * whole or limited to the lines with a non-zero default. Vendor lines are read with the vendor
 * description joined in. They are saved as a batch on one opened connection that commits after the
 * loop. Attached files are read from disk and inserted the same way, one row per path, while
 * document lists and customer addresses are handed to a new PODViewerService.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService
{
    /// <summary>Dimension profiles and their lines (tblDimensionProfiles, tblDimProLines).</summary>
    public class SalesDimensionsService : ServiceBase
    {
        public IEnumerable<DimensionProfilesEntity> GetSalesDimensionsProfilesData(string dimProCode) => Query<DimensionProfilesEntity>("GettblDimensionProfilesByCriteria", new { strDimProCode = dimProCode });

        public IEnumerable<DimProLinesEntity> GetDimProLinesData(string dimProCode) => Query<DimProLinesEntity>("GettblDimProLinesByCriteria", new { strDimProCode = dimProCode }, "bitReadOnly=IsReadOnly,bitVisible=IsVisible");

        /// <summary>The profile's lines that carry a default value.</summary>
        public IEnumerable<DimProLinesEntity> GetDefaultValuesDimProLines(string dimProCode)
        {
            // ISNULL(decDefaultValue, 0) <> 0 treats a null default the same as zero, so lines
            // with a default of 0 or no default are left out. Ordering by intLineNo returns the
            // lines in profile order.
            return Query<DimProLinesEntity>("SELECT * FROM tblDimProLines WHERE strDimProCode = @strDimProCode AND ISNULL(decDefaultValue, 0) <> 0 ORDER BY intLineNo", new { strDimProCode = dimProCode }, "bitReadOnly=IsReadOnly,bitVisible=IsVisible");
        }
    }

    /// <summary>An item's vendors with their codes and prices (tblInvVend).</summary>
    public class InvVendorPickerService : ServiceBase
    {
        public IEnumerable<InvVendorPickerEntity> GetInvVendorData(string PartNumber)
        {
            // The LEFT JOIN keeps vendor lines whose strVendName has no row in tblVendors, and
            // their strVendDesc comes back null. The Preferred and LandedCostFactor aliases fill
            // the entity's renamed properties.
            return Query<InvVendorPickerEntity>("SELECT IV.*, IV.bitPreferred AS Preferred, IV.decLandedCostFactor AS LandedCostFactor, V.strVendDesc FROM tblInvVend IV LEFT JOIN tblVendors V ON V.strVendName = IV.strVendName WHERE IV.strPartNumber = @SQPartNumber ORDER BY IV.strVendName", new { SQPartNumber = PartNumber });
        }

        public bool DeleteInvVendorItem(long id)
        {
            Execute("DeletetblInvVend", new { lngID = id });
            // Returns true whatever the procedure did; an exception from Execute propagates
            // instead of returning false.
            return true;
        }

        /// <summary>Adds or updates each vendor line of the item.</summary>
        public bool SaveInvVendorItem(string partNumber, ObservableCollection<InvVendorPickerEntity> vendorEntities)
        {
            using (var db = Open(true))
            {
                // A lngID of 0 is sent to the procedure as null, and any other id is passed as is.
                // Commit below is reached only after every vendor in the collection has been
                // written.
                foreach (var vendor in vendorEntities)
                    db.Execute("AddUpdatetblInvVend", new { strPartNumber = partNumber, vendor.strVendName, vendor.strItemCode, vendor.strItemDesc, vendor.intWarrantyDays, vendor.decPrice, bitPreferred = vendor.Preferred, vendor.decDiscPerc, vendor.decLocalPrice, decLandedCostFactor = vendor.LandedCostFactor, lngID = vendor.lngID == 0 ? (long?)null : vendor.lngID });
                db.Commit();
            }
            return true;
        }
    }

    /// <summary>Files attached to documents (tblDocuments) and the addresses to mail them to.</summary>
    public class FileBrowserService : ServiceBase
    {
        public IEnumerable<DocumentsEntity> GetDocuments(string documentNumber, string type = "") => new PODViewerService().GetDocuments(documentNumber, type);

        /// <summary>
        /// ?? string.Empty turns both an unknown vendor and a null strEmail into "", so callers
        /// never get null.
        /// </summary>
        public string GetVendorEmail(string vendorName) => Scalar<string>("SELECT strEmail FROM tblVendors WHERE strVendName = @SQVendName", new { SQVendName = vendorName }) ?? string.Empty;

        public string GetCustomerEmail(string customerName) => new PODViewerService().GetCustomerEmail(customerName);

        /// <summary>Reads each file and stores it against the document (and line).</summary>
        public string SaveDocuments(string documentNumber, ObservableCollection<string> filePathList, bool isItemLine, int LineNo, bool posted, string type = "")
        {
            using (var db = Open(true))
            {
                foreach (string path in filePathList)
                {
                    // FileInfo supplies the name, extension, size and last write time, and
                    // File.ReadAllBytes loads the whole file into varFile. For "invoice.pdf",
                    // strDescription is "invoice" and strExtension is ".pdf". bitEnc is always
                    // inserted as 0. A file larger than int.MaxValue bytes does not fit the (int)
                    // cast of Length.
                    var info = new FileInfo(path);
                    db.Execute("INSERT INTO tblDocuments (strDocumentNumber, strFileName, strDescription, strExtension, varFile, dteModified, strType, intSize, strUserName, bitEnc, bitItemLine, intLineNo, bitPosted) VALUES (@strDocumentNumber, @strFileName, @strDescription, @strExtension, @varFile, @dteModified, @strType, @intSize, @strUserName, 0, @bitItemLine, @intLineNo, @bitPosted)",
                        new { strDocumentNumber = documentNumber, strFileName = info.Name, strDescription = Path.GetFileNameWithoutExtension(info.Name), strExtension = info.Extension, varFile = File.ReadAllBytes(path), dteModified = info.LastWriteTime, strType = type ?? string.Empty, intSize = (int)info.Length, strUserName = Environment.UserName, bitItemLine = isItemLine, intLineNo = LineNo, bitPosted = posted });
                }
                // Reached only after every path has been read and inserted. A missing or
                // unreadable file throws from FileInfo or ReadAllBytes first, so Commit is not
                // reached.
                db.Commit();
            }
            return Success;
        }
    }
}
