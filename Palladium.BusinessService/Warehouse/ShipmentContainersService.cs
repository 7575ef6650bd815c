/*
 * Keeps shipment containers: a header row in tblContainers and one tblContainersDT row for each
 * shipment it holds. Loading reads the header and then its shipments through the shared Shipments
 * query, works out the multi-customer flag and numbers the lines. Saving first deletes an adjusted
 * container, or refuses a new number that is already taken. It then writes the header and lines,
 * advances lngMSNumber for new containers and re-keys attached files, all under one commit.
 * Navigation finds the nearest non-history container number before or after a given one.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.Warehouse
{
    /// <summary>
    /// Shipment containers (manifests): tblContainers with the shipments they hold in
    /// tblContainersDT, numbered from tblLastIDs.lngMSNumber, as 001's container form keeps them.
    /// </summary>
    public class ShipmentContainersService : ServiceBase
    {
        /// <summary>
        /// Values and dimensions come from the container line (D), while names, dates and delivery
        /// codes come from the shipment (S). D's dimensions appear twice, once under their own
        /// names and once as Width, Height and Depth.
        /// </summary>
        private const string ShipmentColumns = "S.strShpDocID AS ShpDocID, D.strCntDocID AS CntDocID, S.strCustName AS CustomerName, S.strSoldTo, S.strShipTo, S.strNotes, S.strReference, S.dteRequired AS Required, S.dteJournalDate, S.strUserName, " +
            "D.decTotalValue, D.decVolW, D.decVolH, D.decVolD, D.decVolW AS Width, D.decVolH AS Height, D.decVolD AS Depth, D.decCuVol AS CubeVolume, D.decWeight, S.bitCustMultiple AS IsCustMultiple, " +
            "S.strDelRouteCode AS DeliveryRouteCode, S.strDelVehicleCode AS DeliveryVehicleCode, S.strDelDriverCode AS DeliveryDriverCode";

        /// <summary>The next container number: one past tblLastIDs.lngMSNumber (1 on an empty table).</summary>
        public long GetLastMSNumber() => Scalar<long>("SELECT ISNULL(MAX(lngMSNumber), 0) + 1 FROM tblLastIDs");

        /// <summary>The container with the shipments it holds; it is multi-customer when they are of more than one customer.</summary>
        public ShipmentPartialEntity LoadContainer(string documentId)
        {
            using (var db = Open())
            {
                // FirstOrDefault gives null when no row matches.
                var container = db.Query<ShipmentPartialEntity>("SELECT strCntDocID AS DocumentID, dteJournalDate, dteRequired AS Required, strUserName, strCustName AS CustomerName, strSoldTo, strShipTo, strNotes, strReference, strTrackingNo, strWayBillNo, strType, " +
                    "decTotalValue, decVolW AS Width, decVolH AS Height, decVolD AS Depth, decCuVol AS CubeVolume, decWeight FROM tblContainers WHERE strCntDocID = @SQDocNumber", new { SQDocNumber = documentId }).FirstOrDefault();
                // An unknown number throws rather than returning an empty container.
                if (container == null)
                    throw new InvalidOperationException("Container " + documentId + " was not found.");
                container.ContainerDetailList = Shipments(db, documentId);
                // Counts distinct customer names across the shipments. Two shipments for A and one
                // for B give 2, so the flag is true. No shipment or a single customer gives false,
                // and a null name counts as one more distinct value.
                container.IsCustomerMultiple = container.ContainerDetailList.Select(s => s.CustomerName).Distinct().Count() > 1;
                int sequence = 1;
                // Numbering starts at 1 and follows the query's strShpDocID order, so shipments S1
                // and S3 get 1 and 2.
                container.ContainerDetailList.ForEach(s => s.SequenceNo = sequence++);
                return container;
            }
        }

        private static List<ContainerEntity> Shipments(Db db, string documentId)
        {
            // The inner join drops any container line without a matching tblShipments row. Lines
            // come back ordered by shipment number.
            return db.Query<ContainerEntity>("SELECT " + ShipmentColumns + " FROM tblContainersDT D INNER JOIN tblShipments S ON S.strShpDocID = D.strShpDocID WHERE D.strCntDocID = @SQDocNumber ORDER BY D.strShpDocID", new { SQDocNumber = documentId });
        }

        /// <summary>
        /// A null customer name is searched as "", and a missing customer or a null description
        /// gives "".
        /// </summary>
        public string GetCustomerDescription(string customerName) => Scalar<string>("SELECT strCustDesc FROM tblCustomers WHERE strCustName = @SQstrName", new { SQstrName = customerName ?? string.Empty }) ?? string.Empty;

        /// <summary>The customer's container before (or after) the given one, no history; "" when there is none.</summary>
        public string NavigateDocumentNumberByCustomer(string customerName, string documentId, bool isPrevious)
        {
            // MAX of the smaller numbers gives the previous container and MIN of the larger ones
            // gives the next. The comparison is on strings, so 'CN-10' sorts before 'CN-9'. When
            // nothing matches, the NULL result becomes "".
            return Scalar<string>("SELECT " + (isPrevious ? "MAX" : "MIN") + "(strCntDocID) FROM tblContainers WHERE strCustName = @SQCustomer AND strCntDocID " + (isPrevious ? "<" : ">") + " @SQDocNumber AND bitHistoryTrans = 0",
                new { SQCustomer = customerName ?? string.Empty, SQDocNumber = documentId ?? string.Empty }) ?? string.Empty;
        }

        /// <summary>The container numbered before (or after) the given one that the user may see; "" when there is none.</summary>
        public string NavigateDocumentNumberByNumber(string documentId, bool isPrevious, string userName, bool isBPToolsMode)
        {
            // This works like the by-customer search but across all customers. Outside
            // isBPToolsMode, a container with a customer must also pass
            // ShipmentPickerService.CategorySecurity, with the user name passed as @SQUserName.
            // Containers with no customer always qualify.
            return Scalar<string>("SELECT " + (isPrevious ? "MAX" : "MIN") + "(M.strCntDocID) FROM tblContainers M LEFT JOIN tblCustomers C ON C.strCustName = M.strCustName WHERE M.strCntDocID " + (isPrevious ? "<" : ">") + " @SQDocNumber AND M.bitHistoryTrans = 0" +
                (isBPToolsMode ? "" : " AND (M.strCustName IS NULL OR " + ShipmentPickerService.CategorySecurity + ")"),
                new { SQDocNumber = documentId ?? string.Empty, SQUserName = userName ?? string.Empty }) ?? string.Empty;
        }

        /// <summary>
        /// Records the container under DocumentID with its shipments (ContainerDetailList): a new
        /// one only while the number is free ("" when taken), setting tblLastIDs.lngMSNumber to
        /// NextDocNumber; an adjusted one replaces its rows. Files under TempGuid move to it.
        /// </summary>
        public string ProcessDocument(ShipmentPartialEntity containerData)
        {
            string id = containerData.DocumentID;
            using (var db = Open(true))
            {
                if (containerData.IsAdjusting)
                {
                    // An adjustment deletes the lines and the header first, so the inserts below
                    // can reuse the same number.
                    db.Execute("DELETE FROM tblContainersDT WHERE strCntDocID = @SQDocID", new { SQDocID = id });
                    db.Execute("DELETE FROM tblContainers WHERE strCntDocID = @SQDocID", new { SQDocID = id });
                }
                else if (db.Scalar<int>("SELECT COUNT(*) FROM tblContainers WHERE strCntDocID = @SQDocID", new { SQDocID = id }) > 0)
                {
                    // A new container whose number is already taken writes nothing and returns ""
                    // to report the clash. Nothing has been changed, since the return comes before
                    // any write.
                    return string.Empty;
                }
                // A null shipment list saves a header with no lines.
                var shipments = containerData.ContainerDetailList ?? new List<ContainerEntity>();
                // When TotalValue is 0, the stored total is the sum of the shipments' totals:
                // shipments of 120 and 80 store 200. Any nonzero value is stored as given.
                db.Execute("INSERT INTO tblContainers (strCntDocID, dteSystemDate, dteJournalDate, dteRequired, strUserName, strCustName, strSoldTo, strShipTo, strReference, strType, bitHistoryTrans, strNotes, strTrackingNo, strWayBillNo, bitPrinted, bitEmailed, decTotalValue, decVolW, decVolH, decVolD, decCuVol, decWeight) " +
                    "VALUES (@SQDocID, @SQToday, @SQJournal, @SQRequired, @SQUser, @SQCust, @SQSoldTo, @SQShipTo, @SQReference, @SQType, 0, @SQNotes, @SQTracking, @SQWayBill, 0, 0, @SQTotal, @SQW, @SQH, @SQD, @SQCube, @SQWeight)",
                    new
                    {
                        SQDocID = id, SQToday = DateTime.Today, SQJournal = containerData.JournalDate, SQRequired = containerData.Required, SQUser = containerData.UserName, SQCust = containerData.CustomerName,
                        SQSoldTo = containerData.SoldTo, SQShipTo = containerData.ShipTo, SQReference = containerData.Reference, SQType = containerData.Type, SQNotes = containerData.Notes, SQTracking = containerData.TrackingNo, SQWayBill = containerData.WayBillNo,
                        SQTotal = containerData.TotalValue != 0 ? containerData.TotalValue : shipments.Sum(s => s.TotalValue), SQW = containerData.Width, SQH = containerData.Height, SQD = containerData.Depth, SQCube = containerData.CubeVolume, SQWeight = containerData.Weight
                    });
                foreach (var shipment in shipments)
                {
                    // Each line stores the value and dimensions carried on the incoming shipment
                    // entry, not values reread from tblShipments.
                    db.Execute("INSERT INTO tblContainersDT (strCntDocID, strShpDocID, decTotalValue, decVolW, decVolH, decVolD, decCuVol, decWeight) VALUES (@SQDocID, @SQShp, @SQTotal, @SQW, @SQH, @SQD, @SQCube, @SQWeight)",
                        new { SQDocID = id, SQShp = shipment.ShpDocID, SQTotal = shipment.TotalValue, SQW = shipment.Width, SQH = shipment.Height, SQD = shipment.Depth, SQCube = shipment.CubeVolume, SQWeight = shipment.Weight });
                }
                // Only a new container advances lngMSNumber, to the caller's NextDocNumber,
                // through ShipmentPickerService.SetLastNumber. An adjustment leaves the counter
                // alone.
                if (!containerData.IsAdjusting)
                    ShipmentPickerService.SetLastNumber(db, "lngMSNumber", containerData.NextDocNumber);
                // Files saved under the temporary key are re-keyed to the container number. This
                // is skipped when there is no key or the key already equals the number.
                if (!string.IsNullOrEmpty(containerData.TempGuid) && containerData.TempGuid != id)
                    db.Execute("UPDATE tblDocuments SET strDocumentNumber = @SQDocID WHERE strDocumentNumber = @SQTemp", new { SQDocID = id, SQTemp = containerData.TempGuid });
                // The deletes, inserts and updates of the save all take effect together at this
                // commit.
                db.Commit();
            }
            // The container number is returned on success, while "" means the number was taken.
            return id;
        }

        /// <summary>Removes the container with its files; its shipments can be put in a container again.</summary>
        public string RemoveContainer(string documentNumber)
        {
            using (var db = Open(true))
            {
                // Lines are removed before the header, and the container's files in tblDocuments
                // go with it. An unknown number deletes nothing, and Success is still returned.
                db.Execute("DELETE FROM tblContainersDT WHERE strCntDocID = @SQDocID", new { SQDocID = documentNumber });
                db.Execute("DELETE FROM tblContainers WHERE strCntDocID = @SQDocID", new { SQDocID = documentNumber });
                db.Execute("DELETE FROM tblDocuments WHERE strDocumentNumber = @SQDocID", new { SQDocID = documentNumber });
                db.Commit();
            }
            return Success;
        }

        public ShipmentEntity GetContainerUserData(string documentNumber)
        {
            // The container number is returned under ShipDocID, reusing the shipment entity's
            // shape.
            return Single<ShipmentEntity>("SELECT strCntDocID AS ShipDocID, strReference, dteJournalDate, dteRequired AS Required, strCustName AS CustomerName, strTrackingNo, strWayBillNo, decVolW, decVolH, decVolD, decCuVol, decWeight, strUserName, strNotes, dteSystemDate " +
                "FROM tblContainers WHERE strCntDocID = @SQDocID", new { SQDocID = documentNumber });
        }

        /// <summary>The shipments in the container, each with its own customer.</summary>
        public IEnumerable<ContainerEntity> GetContainerMultiCustomer(string documentNumber)
        {
            // A connection is opened only to run the shared shipment query.
            using (var db = Open())
                return Shipments(db, documentNumber);
        }

        public string UpdatePrintedFlagForShipmentContainer(string docNumber, bool isEmail = false)
        {
            // isEmail picks the column, bitEmailed when true and bitPrinted by default. Only these
            // two fixed names are ever joined into the SQL.
            Execute("UPDATE tblContainers SET " + (isEmail ? "bitEmailed" : "bitPrinted") + " = 1 WHERE strCntDocID = @SQDocID", new { SQDocID = docNumber });
            return Success;
        }
    }
}
