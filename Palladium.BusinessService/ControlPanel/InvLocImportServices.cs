using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>Importing and exporting the items' locations (tblInvExt: account set, bin, inactive, default).</summary>
    public class InvLocImportService : ServiceBase
    {
        private const string Map = "strLocName=LocationName,strAcctSet=AccountSet,strBinLoc=BinLocation,bitInactive=Inactive,bitDefault=DefaultLoc,strPartNumber=PartNumber";

        public IEnumerable<InvLocEntity> GetInvLocation() => Query<InvLocEntity>("SELECT strLocName, strDesc FROM tblInvLoc ORDER BY strLocName");

        /// <summary>
        /// The items at the location of the item type (tblInv.intType), all or only the inactive
        /// ones (status 1), sorted by description or number.
        /// </summary>
        public IEnumerable<ImportInvLocEntity> GetInventoryLocData(string selectedLocation, int selectedInvType, int selectedStatus, bool isInvSortDescription)
        {
            return Query<ImportInvLocEntity>("SELECT E.strPartNumber, I.strDesc AS Description, E.strLocName, E.strAcctSet, E.strBinLoc, ISNULL(E.bitInactive, 0) AS bitInactive, ISNULL(E.bitDefault, 0) AS bitDefault FROM tblInvExt E INNER JOIN tblInv I ON I.strPartNumber = E.strPartNumber " +
                "WHERE E.strLocName = @SQLocation AND I.intType = @SQType AND (@SQStatus = 0 OR ISNULL(E.bitInactive, 0) = 1) ORDER BY " + (isInvSortDescription ? "I.strDesc" : "E.strPartNumber"),
                new { SQLocation = selectedLocation, SQType = selectedInvType, SQStatus = selectedStatus }, Map);
        }

        /// <summary>Adds or updates each item's location in one transaction: "Success: rows", or "Error n: message" with nothing kept.</summary>
        public string ImportInventoryLocation(ObservableCollection<ImportInvLocEntity> inventoryLocations) => Import("tblInvExt", "strPartNumber,strLocName", inventoryLocations, Map);

        /// <summary>The part numbers (comma-separated) that are no item of the company, as an error text; "" when all are.</summary>
        public string GetCountInvLocImport(string partNumbers)
        {
            var missing = Values<string>("SELECT Value FROM fnSplitStringAsTable(@SQParts, ',') WHERE Value NOT IN (SELECT strPartNumber FROM tblInv)", new { SQParts = partNumbers ?? string.Empty });
            return missing.Count == 0 ? string.Empty : "Items not found: " + string.Join(", ", missing);
        }
    }

    /// <summary>Importing and exporting the items' bins of a location (tblInvExtBin with the bins of tblInvLocBin).</summary>
    public class InvImportExportBinLocService : ServiceBase
    {
        public IEnumerable<InvBinLocEntity> GetInventoryBinLocData(string location)
        {
            return Query<InvBinLocEntity>("SELECT E.strPartNumber, I.strDesc AS [Desc], B.strBinCode, B.strDescription AS BinDesc, ISNULL(E.bitAllowed, 0) AS IsAllowed, ISNULL(B.bitPickingBin, 0) AS IsPickingBin, ISNULL(B.bitReceivingBin, 0) AS IsReceivingBin, " +
                "ISNULL(B.bitProductionBin, 0) AS IsProductionBin, ISNULL(B.bitStockingBin, 0) AS IsStockingBin, ISNULL(E.decMaximumQty, 0) AS MaximumQty FROM tblInvExtBin E INNER JOIN tblInvLocBin B ON B.lngId = E.lngBinId LEFT JOIN tblInv I ON I.strPartNumber = E.strPartNumber " +
                "WHERE E.strLocName = @SQLocation ORDER BY E.strPartNumber, B.strBinCode", new { SQLocation = location });
        }

        /// <summary>
        /// Adds or updates each item's bin (by its code) at the location with its allowance and
        /// maximum, in one transaction: "Success: rows", or "Error n: message" (a bin code the
        /// location lacks: 547) with nothing kept.
        /// </summary>
        public string ImportInvBinLoc(ObservableCollection<InvBinLocEntity> inventoryBinLocEntities, string selectedLocation)
        {
            int count = 0;
            using (var db = Open(true))
            {
                foreach (var row in inventoryBinLocEntities ?? new ObservableCollection<InvBinLocEntity>())
                {
                    long? bin = db.Scalar<long?>("SELECT lngId FROM tblInvLocBin WHERE strLocName = @SQLocation AND strBinCode = @SQBin", new { SQLocation = selectedLocation, SQBin = row.BinCode });
                    if (bin == null)
                        return "Error 547:Bin " + row.BinCode + " is not a bin of location " + selectedLocation + ".";
                    var values = new { SQPart = row.PartNumber, SQLocation = selectedLocation, SQBin = bin, SQAllowed = row.IsAllowed, SQMax = row.MaximumQty };
                    if (db.Execute("UPDATE tblInvExtBin SET bitAllowed = @SQAllowed, decMaximumQty = @SQMax WHERE strPartNumber = @SQPart AND strLocName = @SQLocation AND lngBinId = @SQBin", values) == 0)
                        db.Execute("INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, bitAllowed, decMaximumQty) VALUES (@SQPart, @SQLocation, @SQBin, @SQAllowed, @SQMax)", values);
                    count++;
                }
                db.Commit();
            }
            return "Success: " + count;
        }
    }
}
