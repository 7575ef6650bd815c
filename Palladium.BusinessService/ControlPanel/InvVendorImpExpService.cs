using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// Exporting and importing the vendors' prices and codes of the items (tblInvVend) as 001's
    /// frmInvImportExportVend does, and each vendor's mapping of its price sheet's columns
    /// (tblInvVendMapping).
    /// </summary>
    public class InvVendorImpExpService : ServiceBase
    {
        private const string Map = "strVendName=VendorName,strItemDesc=ItemDescription,decDiscPerc=DiscountPercentage";
        private const string MappingMap = "strVendorName=VendorName,intWarrantyDays=WarrantyDays,decPrice=Price,decLocalPrice=LocalPrice,decDiscPerc=DiscPerc,decLandedCostFactor=LandedCostFactor,bitPreferred=Preferred";
        private const int StockItem = 1, KitContainer = 2;

        /// <summary>The vendor's rows (every vendor's when none is named), the preferred vendor of an item first.</summary>
        public IEnumerable<InvVendorEntity> GetInvVendor(string vendName)
        {
            return Query<InvVendorEntity>("SELECT strPartNumber, strVendName, strItemCode, strItemDesc, intWarrantyDays, decPrice, decLocalPrice, decDiscPerc, decLandedCostFactor, bitPreferred FROM tblInvVend " +
                "WHERE ISNULL(@SQVendName, '') = '' OR strVendName = @SQVendName ORDER BY strPartNumber, bitPreferred DESC, strVendName", new { SQVendName = vendName }, Map);
        }

        public VendorEntity GetVendor(string textNumber) => Single<VendorEntity>("SELECT * FROM tblVendors WHERE strVendName = @SQVendName", new { SQVendName = textNumber }, "strVendName=VendorName,intGLNumberAP=APAccount,intGLNumberPrePay=PrepayAccount");

        public InvVendorMappingEntity GetVendorMapping(string textNumber) => Single<InvVendorMappingEntity>("SELECT * FROM tblInvVendMapping WHERE strVendorName = @SQVendName", new { SQVendName = textNumber }, MappingMap);

        public InvVendorMappingEntity LoadVendMapping(string vendName) => GetVendorMapping(vendName);

        /// <summary>Keeps the vendor's mapping: each row names the sheet column (SelectedField) for one field (LabelText).</summary>
        public string AddUpdateMapping(string textNumber, ObservableCollection<VendorMappingEntity> lstvendorMapping, bool btnMappingExists)
        {
            var mapping = new InvVendorMappingEntity { VendorName = textNumber };
            foreach (VendorMappingEntity row in lstvendorMapping)
                typeof(InvVendorMappingEntity).GetProperty(row.LabelText)?.SetValue(mapping, row.SelectedField);
            Upsert("tblInvVendMapping", "strVendorName", mapping, MappingMap);
            return Success;
        }

        /// <summary>The rows in one transaction: "Success: rows", or the first refused row's "Error n: message" with nothing kept.</summary>
        public string ImportInvVendor(ObservableCollection<InvVendorEntity> invVendorEntities, string currenyCode, DateTime dteSessionDate)
        {
            int count = 0;
            try
            {
                using (var db = Open(true))
                {
                    foreach (InvVendorEntity row in invVendorEntities)
                    {
                        Import(db, row, currenyCode, dteSessionDate);
                        count++;
                    }
                    UpdatePreferred(db);
                    db.Commit();
                }
            }
            catch (SqlException ex)
            {
                return "Error " + ex.Number + ": " + ex.Message;
            }
            return "Success: " + count;
        }

        /// <summary>
        /// One row: "Success: 1" added, "Success: 0" updated (or left out: an item that is neither a
        /// stock item nor a kit container), "Error n: message" refused. With isUpdatePreferred (the
        /// last row), a sole vendor becomes every item's preferred one.
        /// </summary>
        public string ImportInvVendor(InvVendorEntity invVendorEntities, string currenyCode, DateTime dteSessionDate, bool isUpdatePreferred = false)
        {
            try
            {
                using (var db = Open(true))
                {
                    bool added = Import(db, invVendorEntities, currenyCode, dteSessionDate);
                    if (isUpdatePreferred) UpdatePreferred(db);
                    db.Commit();
                    return "Success: " + (added ? "1" : "0");
                }
            }
            catch (SqlException ex)
            {
                return "Error " + ex.Number + ": " + ex.Message;
            }
        }

        private static void UpdatePreferred(Db db) => db.Execute("UPDATE tblInvVend SET bitPreferred = 1 WHERE (SELECT COUNT(DISTINCT strVendName) FROM tblInvVend) = 1");

        /// <summary>The local price is the price at the last rate on or before the session date of the given currency (blank: the vendor's).</summary>
        private static bool Import(Db db, InvVendorEntity row, string currencyCode, DateTime sessionDate)
        {
            if (string.IsNullOrEmpty(row.PartNumber)) return false;
            var rate = db.Scalar<decimal?>("SELECT decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate = (SELECT MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate <= @SQTransDate)",
                new { SQCurrency = string.IsNullOrEmpty(currencyCode) ? db.Scalar<string>("SELECT strCurrency FROM tblVendors WHERE strVendName = @SQVendName", new { SQVendName = row.VendorName }) ?? string.Empty : currencyCode, SQTransDate = sessionDate });
            int type = db.Scalar<int?>("SELECT intType FROM tblInv WHERE strPartNumber = @SQPart", new { SQPart = row.PartNumber }) ?? StockItem;
            if (type != StockItem && type != KitContainer) return false;
            var fields = new
            {
                SQstrPartNumber = row.PartNumber, SQstrVendName = row.VendorName ?? string.Empty, SQstrItemCode = row.ItemCode ?? string.Empty, SQstrItemDesc = row.ItemDescription ?? string.Empty, SQintWarrentyDays = row.WarrantyDays,
                SQdecPrice = row.Price, SQdecLocalPrice = row.Price * (rate ?? 1), SQbitPreferred = row.Preferred, SQdecDiscPerc = row.DiscountPercentage, SQdecLandedCostFactor = row.LandedCostFactor,
            };
            if (row.Preferred)
                db.Execute("UPDATE tblInvVend SET bitPreferred = 0 WHERE strPartNumber = @SQstrPartNumber", fields);
            if (db.Execute("UPDATE tblInvVend SET strItemCode = @SQstrItemCode, strItemDesc = @SQstrItemDesc, intWarrantyDays = @SQintWarrentyDays, decPrice = @SQdecPrice, bitPreferred = @SQbitPreferred, decDiscPerc = @SQdecDiscPerc, " +
                "decLocalPrice = @SQdecLocalPrice, decLandedCostFactor = @SQdecLandedCostFactor WHERE strPartNumber = @SQstrPartNumber AND strVendName = @SQstrVendName", fields) > 0)
                return false;
            db.Execute("INSERT INTO tblInvVend (strPartNumber, strVendName, strItemCode, strItemDesc, intWarrantyDays, decPrice, bitPreferred, decDiscPerc, decLandedCostFactor, decLocalPrice, decOnHand, decAvail, bitOtherCmp) " +
                "VALUES (@SQstrPartNumber, @SQstrVendName, @SQstrItemCode, @SQstrItemDesc, @SQintWarrentyDays, @SQdecPrice, @SQbitPreferred, @SQdecDiscPerc, @SQdecLandedCostFactor, @SQdecLocalPrice, 0, 0, 0)", fields);
            return true;
        }
    }
}
