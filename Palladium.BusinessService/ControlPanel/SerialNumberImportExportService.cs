/*
 * Moves stock lots and serial numbers between the database and import rows. GetSerialNumerData
 * reads one kind of stock, choosing between two fixed queries. ImportSerialNumberData sends every
 * row through Import on one connection opened with true, and commits only after the last row.
 * Import finds the bin, writes the stock row, then logs a tracking row. Every statement for a row
 * uses the same parameter object, so all of them share one timestamp.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using Palladium.Common.Enums;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// Importing and exporting the serial numbers (tblInvSerialExt) and lots (tblInvLotExt) in
    /// stock; each imported one is logged in tblSerialNumberTracking.
    /// </summary>
    public class SerialNumberImportExportService : ServiceBase
    {
        /// <summary>
        /// Only lots with a positive quantity are listed. A missing bin gives a null strBinCode
        /// because of the left join. The constant Type 0 marks these rows as lots.
        /// </summary>
        private const string Lots = "SELECT L.strPartNumber, L.strLotNumber AS SerialNumber, L.strLocName AS Location, L.decQty AS Quantity, ISNULL(L.bitExpiryDate, 0) AS IsExpired, L.dteExpiryDate, L.dteUpdatedDate, B.strBinCode, 0 AS Type " +
            "FROM tblInvLotExt L LEFT JOIN tblInvLocBin B ON B.lngId = L.lngBinId WHERE L.decQty > 0";
        /// <summary>
        /// Serial rows always report IsExpired as 0 and carry Type 1. Like lots, only rows with
        /// decQty above 0 are returned.
        /// </summary>
        private const string Serials = "SELECT S.strPartNumber, S.strSerialNumber, S.strLocName AS Location, S.decQty AS Quantity, 0 AS IsExpired, S.dteUpdatedDate, B.strBinCode, 1 AS Type " +
            "FROM tblInvSerialExt S LEFT JOIN tblInvLocBin B ON B.lngId = S.lngBinId WHERE S.decQty > 0";

        /// <summary>The lots, or the serial numbers, in stock.</summary>
        public IEnumerable<SerialNumberTrackingEntity> GetSerialNumerData(SerialNumberType serialNumberType)
        {
            // ORDER BY 1, 2 sorts by part number, then by lot or serial number.
            return Query<SerialNumberTrackingEntity>((serialNumberType == SerialNumberType.Lot ? Lots : Serials) + " ORDER BY 1, 2");
        }

        /// <summary>The rows in one transaction: "" when all are kept, else the first refusal ("Error n: message") with nothing kept.</summary>
        public string ImportSerialNumberData(List<SerialNumberTrackingEntity> serialNumberTrackingEntityList, string currentUserName)
        {
            try
            {
                // Rows are written one after another inside this block. If a SqlException is
                // thrown, Commit is skipped, and the rows written before it are not kept.
                using (var db = Open(true))
                {
                    // A null list is read as empty, so nothing is written and "" is returned. Only
                    // SqlException is caught; any other exception reaches the caller.
                    foreach (var row in serialNumberTrackingEntityList ?? new List<SerialNumberTrackingEntity>())
                        Import(db, row, currentUserName);
                    db.Commit();
                }
            }
            catch (SqlException ex)
            {
                // The SQL Server error number comes first, as in "Error 547: ...".
                return "Error " + ex.Number + ": " + ex.Message;
            }
            return string.Empty;
        }

        /// <summary>
        /// One row into stock at its location (and bin, by code): a lot (type 0) adds its
        /// quantity to the lot there, a serial number is put in (status 1) there. "" when kept,
        /// "Error n: message" when refused.
        /// </summary>
        public string ImportSerialNumberData(SerialNumberTrackingEntity serialNumberTrackingEntityList, string currentUserName) => ImportSerialNumberData(new List<SerialNumberTrackingEntity> { serialNumberTrackingEntityList }, currentUserName);

        /// <summary>
        /// Writes one row's stock change and its tracking record through the caller's open db.
        /// Commit is left to the caller.
        /// </summary>
        private static void Import(Db db, SerialNumberTrackingEntity row, string userName)
        {
            // A null BinCode is looked up as an empty code. A location and bin code pair with no
            // match gives null.
            long? bin = db.Scalar<long?>("SELECT lngId FROM tblInvLocBin WHERE strLocName = @SQLocation AND strBinCode = @SQBin", new { SQLocation = row.Location, SQBin = row.BinCode ?? string.Empty });
            // A bin that was not found is stored as 0.
            var values = new { SQPart = row.PartNumber, SQSerial = row.SerialNumber, SQLocation = row.Location, SQQty = row.Quantity, SQExpiry = row.IsExpired, SQExpiryDate = row.ExpiryDate, SQNow = DateTime.Now, SQBin = bin ?? 0, SQUser = userName, SQType = row.Type };
            if (row.Type == (int)SerialNumberType.Lot)
            {
                // A lot is matched on part, lot number, location and bin, and the imported
                // quantity is added to it. For example, 5 on hand plus an import of 3 gives 8.
                // When no row matches, a new lot is inserted with the imported quantity.
                if (db.Execute("UPDATE tblInvLotExt SET decQty = decQty + @SQQty, dteUpdatedDate = @SQNow, bitExpiryDate = @SQExpiry, dteExpiryDate = @SQExpiryDate WHERE strPartNumber = @SQPart AND strLotNumber = @SQSerial AND strLocName = @SQLocation AND lngBinId = @SQBin", values) == 0)
                    db.Execute("INSERT INTO tblInvLotExt (strPartNumber, strLotNumber, strLocName, decQty, bitExpiryDate, dteExpiryDate, dteUpdatedDate, lngBinId) VALUES (@SQPart, @SQSerial, @SQLocation, @SQQty, @SQExpiry, @SQExpiryDate, @SQNow, @SQBin)", values);
            }
            else if (db.Execute("UPDATE tblInvSerialExt SET strLocName = @SQLocation, decQty = @SQQty, intStatus = 1, dteUpdatedDate = @SQNow, lngBinId = @SQBin WHERE strPartNumber = @SQPart AND strSerialNumber = @SQSerial", values) == 0)
            {
                // A serial number is matched on part and serial only. An existing one is moved to
                // the row's location and bin, its quantity is replaced rather than added to, and
                // its status is set to 1. An unknown one is inserted.
                db.Execute("INSERT INTO tblInvSerialExt (strPartNumber, strSerialNumber, strLocName, decQty, intStatus, dteUpdatedDate, lngBinId) VALUES (@SQPart, @SQSerial, @SQLocation, @SQQty, 1, @SQNow, @SQBin)", values);
            }
            // A tracking row with status 1 is logged for each imported row, whether it updated
            // stock or inserted it.
            db.Execute("INSERT INTO tblSerialNumberTracking (strPartNumber, strSerialNumber, strUserName, dteUpdatedDate, intType, strLocation, decQty, intStatus, bitExpiryDate, dteExpiryDate, lngBinID) VALUES (@SQPart, @SQSerial, @SQUser, @SQNow, @SQType, @SQLocation, @SQQty, 1, @SQExpiry, @SQExpiryDate, @SQBin)", values);
        }
    }
}
