/*
 * Reads, creates, adjusts and removes shipments, where each line ships part of an invoice line or
 * a sales order line. LoadShipmentDTData builds an unsaved shipment from lines picked in the
 * shipment picker. ProcessDocument then writes it under a number that starts one past
 * tblLastIDs.lngSHNumber (GetLastSHNumber) and moves up only after a save. LoadShipment reads the
 * shipment back, and the navigation methods step through the shipment numbers. The quantities
 * saved in tblShipmentsDT are what the pickers subtract as already shipped, so saving or removing
 * a shipment changes what stays open to ship.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.Warehouse
{
    /// <summary>
    /// Shipments (tblShipments with their lines in tblShipmentsDT, numbered from
    /// tblLastIDs.lngSHNumber): what ships of which invoice (or sales order) line, as 001's
    /// shipment form keeps them.
    /// </summary>
    public class ShipmentsService : ServiceBase
    {
        /// <summary>
        /// Serves both as the SELECT list in LoadShipment and as the INSERT column list in
        /// ProcessDocument, whose VALUES list gives its 18 parameters in this same order. Adding,
        /// removing or reordering a column here means changing that VALUES list to match.
        /// </summary>
        private const string LineColumns = "strShpDocID, strInvDocID, intLineNo, strPartNumber, strPartDesc, decInvQty, decInvRemQty, strUnit, decShpQty, decPriceEaExc, decPriceEaInc, decTotalValueExc, decTotalValueInc, strCustName, strSoldTo, strShipTo, strNotes, intSeqNo";

        /// <summary>
        /// Passed to db.Query in LoadShipment beside LineColumns. It pairs each column whose name
        /// differs from its entity property with that property, such as decShpQty with
        /// ShipQuantity.
        /// </summary>
        private const string LineMap = "strInvDocID=InvDocumentID,intLineNo=LineNumber,decInvQty=InvQuantity,decInvRemQty=InvRemQuantity,decShpQty=ShipQuantity,strCustName=Customer,intSeqNo=SequenceNumber";

        /// <summary>The next shipment number: one past tblLastIDs.lngSHNumber (1 on an empty table).</summary>
        public long GetLastSHNumber() => Scalar<long>("SELECT ISNULL(MAX(lngSHNumber), 0) + 1 FROM tblLastIDs");

        /// <summary>
        /// TOP 1 reads a single options row, and ISNULL turns a NULL factor into 0.
        /// </summary>
        public decimal GetDimensionFactor() => Scalar<decimal>("SELECT TOP 1 ISNULL(decDimensionFactor, 0) FROM tblCoOpts");

        /// <summary>The shipment with its lines and the descriptions of its route, vehicle and driver.</summary>
        public ShipmentPartialEntity LoadShipment(string documentId)
        {
            // Both queries run on one connection, so the header and its lines are read together.
            using (var db = Open())
            {
                // LEFT JOINs keep the shipment when its route, vehicle or driver code is empty or
                // unknown; only the descriptions then come back NULL.
                var shipment = db.Query<ShipmentPartialEntity>("SELECT S.strShpDocID AS DocumentID, S.dteJournalDate, S.dteRequired AS Required, S.strUserName, S.strCustName AS CustomerName, S.strSoldTo, S.strShipTo, S.strNotes, S.strReference, S.strTrackingNo, S.strWayBillNo, " +
                    "S.decTotalValue, S.decVolW AS Width, S.decVolH AS Height, S.decVolD AS Depth, S.decCuVol AS CubeVolume, S.decWeight, S.strType, S.bitCustMultiple AS IsCustomerMultiple, S.decVolumetricWeight, S.decFactor, S.strUnitOfMeasure, " +
                    "S.strDelRouteCode AS DeliveryRouteCode, R.strDelRouteDesc AS DeliveryRouteDesc, S.strDelVehicleCode AS DeliveryVehicleCode, V.strDelVehicleDesc AS DeliveryVehicleDesc, S.strDelDriverCode AS DeliveryDriverCode, D.strDelDriverDesc AS DeliveryDriverDesc " +
                    "FROM tblShipments S LEFT JOIN tblDeliveryRoutes R ON R.strDelRouteCode = S.strDelRouteCode LEFT JOIN tblDeliveryVehicles V ON V.strDelVehicleCode = S.strDelVehicleCode LEFT JOIN tblDeliveryDrivers D ON D.strDelDriverCode = S.strDelDriverCode " +
                    "WHERE S.strShpDocID = @SQDocNumber", new { SQDocNumber = documentId }).FirstOrDefault();
                // A missing number is an error rather than an empty entity, so callers need not
                // check for null.
                if (shipment == null)
                    throw new InvalidOperationException("Shipment " + documentId + " was not found.");
                // Lines come back grouped by source document and then line number, not by
                // intSeqNo.
                shipment.ShipmentDetailList = db.Query<ShipmentDTPartialEntity>("SELECT " + LineColumns + " FROM tblShipmentsDT WHERE strShpDocID = @SQDocNumber ORDER BY strInvDocID, intLineNo", new { SQDocNumber = documentId }, LineMap);
                return shipment;
            }
        }

        /// <summary>The customer's shipment before (or after) the given one, no history; "" when there is none.</summary>
        public string NavigateDocumentNumberByCustomer(string customerName, string documentId, bool isPrevious)
        {
            // Document numbers compare as strings. Previous takes the largest number below the
            // given one and next the smallest above it. For example, from SH-000000042 going back,
            // SH-000000041 wins over SH-000000007. When nothing matches, MAX/MIN give NULL, which
            // ends as "". History shipments are skipped.
            return Scalar<string>("SELECT " + (isPrevious ? "MAX" : "MIN") + "(strShpDocID) FROM tblShipments WHERE strCustName = @SQCustomer AND strShpDocID " + (isPrevious ? "<" : ">") + " @SQDocNumber AND bitHistoryTrans = 0",
                new { SQCustomer = customerName ?? string.Empty, SQDocNumber = documentId ?? string.Empty }) ?? string.Empty;
        }

        /// <summary>The shipment numbered before (or after) the given one that the user may see; "" when there is none.</summary>
        public string NavigateDocumentNumberByNumber(string documentId, bool isPrevious, string userName, bool isBPToolsMode)
        {
            // CategorySecurity refers to alias C and @SQUserName, so the customer join and the
            // SQUserName parameter have to stay. The join is LEFT and bitCustMultiple = 1 is ORed
            // in, so multi-customer shipments pass even when they have no matching customer row.
            return Scalar<string>("SELECT " + (isPrevious ? "MAX" : "MIN") + "(S.strShpDocID) FROM tblShipments S LEFT JOIN tblCustomers C ON C.strCustName = S.strCustName WHERE S.strShpDocID " + (isPrevious ? "<" : ">") + " @SQDocNumber AND S.bitHistoryTrans = 0" +
                (isBPToolsMode ? "" : " AND (S.bitCustMultiple = 1 OR " + ShipmentPickerService.CategorySecurity + ")"),
                new { SQDocNumber = documentId ?? string.Empty, SQUserName = userName ?? string.Empty }) ?? string.Empty;
        }

        /// <summary>
        /// A new shipment of the picked lines: the header from the first picked document, and a
        /// line for each picked line shipping what remains of it, priced from the invoice (or
        /// order) line; the weight is that of the shipped quantities.
        /// </summary>
        public ShipmentPartialEntity LoadShipmentDTData(List<ShipmentPickEntity> pickedShipments, bool isCustomerMultiple, bool isShipmentFromSO)
        {
            // All three names follow the same flag, so an order header is always joined to order
            // lines by strOrdDocID, and an invoice header to invoice lines by strInvDocID.
            string head = isShipmentFromSO ? "tblOrderDoc" : "tblInvoiceDoc";
            string lines = isShipmentFromSO ? "tblOrderDocDT" : "tblInvoiceDocDT";
            string key = isShipmentFromSO ? "strOrdDocID" : "strInvDocID";
            var result = new ShipmentPartialEntity { ShipmentDetailList = new List<ShipmentDTPartialEntity>(), IsCustomerMultiple = isCustomerMultiple };
            using (var db = Open())
            {
                // Counts only lines that were found, so sequence numbers stay 1, 2, 3… even when a
                // picked line is skipped.
                int sequence = 1;
                foreach (var picked in pickedShipments ?? new List<ShipmentPickEntity>())
                {
                    // The remaining quantity subtracts every shipment of the line. PriceEaInc is
                    // the tax per unit added to the price excluding tax; for example qty 4, tax 8
                    // and price 10 give 8/4 + 10 = 12. A zero quantity takes the stored inclusive
                    // price instead, so there is no division by zero.
                    var line = db.Query<ShipmentDTPartialEntity>("SELECT H." + key + " AS InvDocumentID, L.intLineNo AS LineNumber, L.strPartNumber, L.strPartDesc, L.strUnit, L.decQty AS InvQuantity, " +
                        "L.decQty - (SELECT ISNULL(SUM(decShpQty), 0) FROM tblShipmentsDT WHERE strInvDocID = H." + key + " AND intLineNo = L.intLineNo) AS InvRemQuantity, " +
                        "L.decPriceEaExc, CASE WHEN L.decQty = 0 THEN L.decPriceEaInc ELSE L.decLineTaxAmt / L.decQty + L.decPriceEaExc END AS PriceEaInc, ISNULL(L.decItemWeight, 0) AS ItemWeight, " +
                        "H.strCustName AS Customer, H.strSoldTo, H.strShipTo, H.strNotes, H.dteRequired, (SELECT MAX(strDelRouteCode) FROM tblCustomerLoc WHERE strCustName = H.strCustName) AS Route " +
                        "FROM " + head + " H INNER JOIN " + lines + " L ON L." + key + " = H." + key + " WHERE H." + key + " = @SQDocID AND L.intLineNo = @SQLineNo",
                        new { SQDocID = picked.InvoiceID, SQLineNo = picked.LineNo }).FirstOrDefault();
                    // A picked line that no longer exists in the source document is dropped, not
                    // reported.
                    if (line == null) continue;
                    // Each line ships all that remains: invoiced 10 with 4 already shipped gives a
                    // ship quantity of 6.
                    line.ShipQuantity = line.InvRemQuantity;
                    line.SequenceNumber = sequence++;
                    // The header fields come only from the first line that was found, even when
                    // the picked lines span several documents.
                    if (result.ShipmentDetailList.Count == 0)
                    {
                        result.CustomerName = line.Customer;
                        result.SoldTo = line.SoldTo;
                        result.ShipTo = line.ShipTo;
                        result.Notes = line.Notes;
                        // The required date is read from the first found line's document header by
                        // its key.
                        result.Required = db.Scalar<DateTime>("SELECT dteRequired FROM " + head + " WHERE " + key + " = @SQDocID", new { SQDocID = picked.InvoiceID });
                    }
                    // Weight adds item weight × ship quantity for each line; 2.5 × 6 adds 15.
                    result.Weight += line.ItemWeight * line.ShipQuantity;
                    result.ShipmentDetailList.Add(line);
                }
            }
            return result;
        }

        /// <summary>
        /// Records the shipment under DocumentID: a new one only while that number is free ("" when
        /// it is taken, so the caller tries the next), setting tblLastIDs.lngSHNumber to
        /// NextDocNumber; an adjusted one replaces its rows. Files kept under TempGuid move to the
        /// document. Returns the document number.
        /// </summary>
        public string ProcessDocument(ShipmentPartialEntity shipmentData)
        {
            // The number comes from the caller; for a new shipment it is normally built from
            // GetLastSHNumber.
            string id = shipmentData.DocumentID;
            using (var db = Open(true))
            {
                // An adjusted shipment is removed lines first and then re-inserted under the same
                // number below. Because of this, bitPrinted and bitEmailed start at 0 again.
                if (shipmentData.IsAdjusting)
                {
                    db.Execute("DELETE FROM tblShipmentsDT WHERE strShpDocID = @SQDocID", new { SQDocID = id });
                    db.Execute("DELETE FROM tblShipments WHERE strShpDocID = @SQDocID", new { SQDocID = id });
                }
                else if (db.Scalar<int>("SELECT COUNT(*) FROM tblShipments WHERE strShpDocID = @SQDocID", new { SQDocID = id }) > 0)
                {
                    return string.Empty;
                }
                // bitHistoryTrans is saved as 0, which keeps the shipment in navigation and out of
                // the history-only cases.
                db.Execute("INSERT INTO tblShipments (strShpDocID, dteSystemDate, dteJournalDate, dteRequired, strUserName, strCustName, strSoldTo, strShipTo, strReference, bitHistoryTrans, strNotes, strTrackingNo, strWayBillNo, bitPrinted, bitEmailed, " +
                    "decTotalValue, decVolW, decVolH, decVolD, decCuVol, decWeight, strType, bitCustMultiple, strDelRouteCode, strDelVehicleCode, strDelDriverCode, decVolumetricWeight, decFactor, strUnitOfMeasure) " +
                    "VALUES (@SQDocID, @SQToday, @SQJournal, @SQRequired, @SQUser, @SQCust, @SQSoldTo, @SQShipTo, @SQReference, 0, @SQNotes, @SQTracking, @SQWayBill, 0, 0, @SQTotal, @SQW, @SQH, @SQD, @SQCube, @SQWeight, @SQType, @SQMultiple, @SQRoute, @SQVehicle, @SQDriver, @SQVolWeight, @SQFactor, @SQUnit)",
                    new
                    {
                        SQDocID = id, SQToday = DateTime.Today, SQJournal = shipmentData.JournalDate, SQRequired = shipmentData.Required, SQUser = shipmentData.UserName, SQCust = shipmentData.CustomerName,
                        SQSoldTo = shipmentData.SoldTo, SQShipTo = shipmentData.ShipTo, SQReference = shipmentData.Reference, SQNotes = shipmentData.Notes, SQTracking = shipmentData.TrackingNo, SQWayBill = shipmentData.WayBillNo,
                        SQTotal = shipmentData.TotalValue, SQW = shipmentData.Width, SQH = shipmentData.Height, SQD = shipmentData.Depth, SQCube = shipmentData.CubeVolume, SQWeight = shipmentData.Weight, SQType = shipmentData.Type,
                        SQMultiple = shipmentData.IsCustomerMultiple, SQRoute = shipmentData.DeliveryRouteCode, SQVehicle = shipmentData.DeliveryVehicleCode, SQDriver = shipmentData.DeliveryDriverCode,
                        SQVolWeight = shipmentData.VolumetricWeight, SQFactor = shipmentData.Factor, SQUnit = shipmentData.UnitOfMeasure
                    });
                // Line totals are unit price × ship quantity; 12 × 6 gives 72 including tax. A
                // line with no customer takes the header's customer.
                foreach (var line in shipmentData.ShipmentDetailList ?? new List<ShipmentDTPartialEntity>())
                {
                    db.Execute("INSERT INTO tblShipmentsDT (" + LineColumns + ") VALUES (@SQDocID, @SQInvDocID, @SQLineNo, @SQPart, @SQDesc, @SQInvQty, @SQRemain, @SQUnit, @SQShip, @SQExc, @SQInc, @SQTotalExc, @SQTotalInc, @SQCust, @SQSoldTo, @SQShipTo, @SQNotes, @SQSeq)",
                        new
                        {
                            SQDocID = id, SQInvDocID = line.InvDocumentID, SQLineNo = line.LineNumber, SQPart = line.PartNumber, SQDesc = line.PartDesc, SQInvQty = line.InvQuantity, SQRemain = line.InvRemQuantity, SQUnit = line.Unit,
                            SQShip = line.ShipQuantity, SQExc = line.PriceEaExc, SQInc = line.PriceEaInc, SQTotalExc = line.PriceEaExc * line.ShipQuantity, SQTotalInc = line.PriceEaInc * line.ShipQuantity,
                            SQCust = line.Customer ?? shipmentData.CustomerName, SQSoldTo = line.SoldTo, SQShipTo = line.ShipTo, SQNotes = line.Notes, SQSeq = line.SequenceNumber
                        });
                }
                // Only new shipments move tblLastIDs.lngSHNumber, and they set it to the caller's
                // NextDocNumber rather than incrementing it. Adjusting reuses an existing number,
                // so the counter is left alone.
                if (!shipmentData.IsAdjusting)
                    ShipmentPickerService.SetLastNumber(db, "lngSHNumber", shipmentData.NextDocNumber);
                // Files attached before the number was known are re-keyed from the temporary key
                // to the shipment number. Nothing is done when the two are equal.
                if (!string.IsNullOrEmpty(shipmentData.TempGuid) && shipmentData.TempGuid != id)
                    db.Execute("UPDATE tblDocuments SET strDocumentNumber = @SQDocID WHERE strDocumentNumber = @SQTemp", new { SQDocID = id, SQTemp = shipmentData.TempGuid });
                db.Commit();
            }
            return id;
        }

        /// <summary>Removes the shipment with its lines and files, so that its invoice lines can be shipped again.</summary>
        public string RemoveShipment(string documentNumber)
        {
            // Lines are deleted before the header, then the attached files kept under the shipment
            // number. Once the tblShipmentsDT rows are gone, the pickers no longer count their
            // quantities as shipped.
            using (var db = Open(true))
            {
                db.Execute("DELETE FROM tblShipmentsDT WHERE strShpDocID = @SQDocID", new { SQDocID = documentNumber });
                db.Execute("DELETE FROM tblShipments WHERE strShpDocID = @SQDocID", new { SQDocID = documentNumber });
                db.Execute("DELETE FROM tblDocuments WHERE strDocumentNumber = @SQDocID", new { SQDocID = documentNumber });
                db.Commit();
            }
            return Success;
        }

        /// <summary>The shipment's header (who recorded it and when, its sizes) for the user-entered view and the packing slip.</summary>
        public ShipmentEntity GetShipmentUserData(string documentNumber)
        {
            return Single<ShipmentEntity>("SELECT strShpDocID AS ShipDocID, strReference, dteJournalDate, dteRequired AS Required, strCustName AS CustomerName, strTrackingNo, strWayBillNo, strDelVehicleCode, strDelDriverCode, strDelRouteCode, " +
                "decVolW, decVolH, decVolD, decCuVol, decWeight, strUserName, strNotes, dteSystemDate FROM tblShipments WHERE strShpDocID = @SQDocID", new { SQDocID = documentNumber });
        }

        /// <summary>
        /// isEmail picks which flag is set. ProcessDocument writes both flags back to 0 when a
        /// shipment is adjusted.
        /// </summary>
        public string UpdatePrintedFlagForShipments(string docNumber, bool isEmail = false)
        {
            Execute("UPDATE tblShipments SET " + (isEmail ? "bitEmailed" : "bitPrinted") + " = 1 WHERE strShpDocID = @SQDocID", new { SQDocID = docNumber });
            return Success;
        }

        /// <summary>
        /// The customer to email: the one named, or for a multi-customer shipment or container
        /// (number given) the customer of its first line.
        /// </summary>
        public CustomerEntity GetCustomerInfoForEmail(string number, bool isMultiCustomer)
        {
            // With isMultiCustomer, number is a shipment or container number. The customer is
            // taken from the lowest-intSeqNo line that names one, across the shipment itself or
            // every shipment in that container. Otherwise number is already the customer name.
            string customer = isMultiCustomer
                ? Scalar<string>("SELECT TOP 1 strCustName FROM tblShipmentsDT WHERE strCustName IS NOT NULL AND (strShpDocID = @SQNumber OR strShpDocID IN (SELECT strShpDocID FROM tblContainersDT WHERE strCntDocID = @SQNumber)) ORDER BY intSeqNo", new { SQNumber = number })
                : number;
            // An unknown or missing customer yields an empty CustomerEntity instead of null.
            return Single<CustomerEntity>("SELECT strCustName AS CustomerName, strCustDesc AS CustomerDesc, strEmail AS Email, strPhone AS Phone FROM tblCustomers WHERE strCustName = @SQCust", new { SQCust = customer ?? string.Empty }) ?? new CustomerEntity();
        }

        /// <summary>How many containers hold the shipment (a shipment in a container is not adjusted).</summary>
        public int CheckContainerShipmentCreatedForThisShipment(string documentNumber) => Scalar<int>("SELECT COUNT(*) FROM tblContainersDT WHERE strShpDocID = @SQDocID", new { SQDocID = documentNumber });
    }
}
