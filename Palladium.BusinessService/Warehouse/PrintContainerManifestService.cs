/*
 * Lists containers whose manifests are not yet printed and flags containers as printed or e-mailed
 * in tblContainers. Both lists share one column list, which shows '<MULTIPLE>' in place of the
 * customer name for multi-customer containers. Only the unprinted list can be narrowed to one
 * delivery vehicle and/or driver. The printed flag is set for a comma-separated batch of numbers,
 * with one commit at the end, while the e-mailed flag is set one container at a time.
 */
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.Warehouse
{
    /// <summary>Containers whose manifests are still to be printed (tblContainers), by vehicle and driver.</summary>
    public class PrintContainerManifestService : ServiceBase
    {
        /// <summary>
        /// Route, vehicle and driver codes are qualified with the table name. The CASE replaces the
        /// customer name with '&lt;MULTIPLE&gt;' whenever bitCustMultiple is 1, so such rows never
        /// show a single customer.
        /// </summary>
        private const string Select = "SELECT strCntDocID, dteJournalDate, dteRequired AS Required, strUserName, CASE WHEN bitCustMultiple = 1 THEN '<MULTIPLE>' ELSE strCustName END AS CustomerName, strReference, strNotes, bitCustMultiple AS IsCustMultiple, decVolW, decVolH, decVolD, decCuVol AS CubeVolume, decWeight AS Weight, tblContainers.strDelVehicleCode AS DeliveryVehicleCode, tblContainers.strDelDriverCode AS DeliveryDriverCode, tblContainers.strDelRouteCode AS DeliveryRouteCode, strTrackingNo, strWayBillNo, strSoldTo, strShipTo, decTotalValue FROM tblContainers";

        /// <summary>Unprinted containers (not history), of the vehicle and / or driver when given.</summary>
        public IEnumerable<ContainerEntity> GetPrintContainerData(string deliveryVehicle, string deliveryDriver)
        {
            // A blank or null vehicle or driver code switches that filter off. With vehicle 'V1'
            // and driver '', V1's unprinted, non-history containers come back for any driver.
            return Query<ContainerEntity>(Select + " WHERE (bitPrinted = 0) AND (bitHistoryTrans = 0) AND (@SQstrDelVehicleCode = '' OR tblContainers.strDelVehicleCode = @SQstrDelVehicleCode) AND (@SQstrDelDriverCode = '' OR tblContainers.strDelDriverCode = @SQstrDelDriverCode) ORDER BY strCntDocID",
                new { SQstrDelVehicleCode = deliveryVehicle ?? string.Empty, SQstrDelDriverCode = deliveryDriver ?? string.Empty });
        }

        /// <summary>Marks the containers (comma-separated numbers) as printed.</summary>
        public string SetContainerAsPrinted(string containersIDs)
        {
            using (var db = Open(true))
            {
                // Each piece is trimmed of spaces and single quotes, and empty pieces are dropped,
                // so "'C1', 'C2'," updates C1 and C2. A null or empty list updates nothing.
                foreach (string id in (containersIDs ?? string.Empty).Split(',').Select(i => i.Trim().Trim('\'')).Where(i => i.Length > 0))
                    db.Execute("UPDATE tblContainers SET bitPrinted = 1 WHERE strCntDocID = @SQDocID", new { SQDocID = id });
                // All the updates take effect together at this commit.
                db.Commit();
            }
            return Success;
        }

        /// <summary>
        /// Every container comes back, printed or not and history included, with no filter.
        /// </summary>
        public IEnumerable<ContainerEntity> GetContainerItem() => Query<ContainerEntity>(Select + " ORDER BY strCntDocID");

        /// <summary>Marks the container's manifest as e-mailed.</summary>
        public string UpdateShipmentEmail(string docNumber)
        {
            // An unknown number updates no row, and Success is still returned.
            Execute("UPDATE tblContainers SET bitEmailed = 1 WHERE strCntDocID = @SQDocID", new { SQDocID = docNumber });
            return Success;
        }
    }
}
