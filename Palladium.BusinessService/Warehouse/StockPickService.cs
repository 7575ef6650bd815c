/*
 * Serves the stock pick form for pick tickets. The read methods load a ticket's header, its lines
 * with each item's serial/lot settings and default picking bin, and the stock lots and serials on
 * hand to choose from. ProcessDocument records a picking by first deleting the ticket's serial and
 * bin rows and then writing the new ones. RemoveStockPick undoes a picking unless the ticket is
 * cleared. The navigation methods move only between tickets that are picked and not cleared, the
 * same set that ProcessDocument and RemoveStockPick switch a ticket into and out of.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.Warehouse
{
    /// <summary>
    /// Picking a pick ticket (001's stock pick form): the picked quantity of each ticket line
    /// (tblPickTicketsDT), the serial / lot numbers picked (tblPickTicketsDTSerial) and the bins
    /// picked from (tblPickTicketsDTBin); a picked ticket has bitPicked set.
    /// </summary>
    public class StockPickService : ServiceBase
    {
        /// <summary>
        /// Reads every tblCoOpts row; a NULL over-picking setting comes back as 0.
        /// </summary>
        public IEnumerable<CoOptEntity> GetStockPickDefaultNotes() => Query<CoOptEntity>("SELECT bitWHAutoAssignPT, bitAPToMDaP, bitNegInv, intGPCalcLPP, intGPCalcInvLevel, ISNULL(intWHOverPicking, 0) AS intWHOverPicking FROM tblCoOpts");

        public int GetInventorySerialTypesCount() => Scalar<int>("SELECT COUNT(strInvSerialType) FROM tblInvSerialTypes");

        /// <summary>The ticket's header with the order's sold-to and ship-to.</summary>
        public IEnumerable<PickTicketsEntity> LoadDocumentForConversion(string pickTicketsDocId)
        {
            // The order is LEFT JOINed, so a ticket whose order is missing still loads, with null
            // sold-to and ship-to.
            return Query<PickTicketsEntity>("SELECT T.strPkTkDocID, T.dteJournalDate, T.dtePicked AS Picked, T.bitPicked AS IsPicked, T.strOrdDocID, T.dteRequired AS Required, T.strCustName, O.strSoldTo, O.strShipTo, T.strReference, T.bitCleared AS IsCleared, T.strUserName, T.dteSystemDate " +
                "FROM tblPickTickets T LEFT JOIN tblOrderDoc O ON O.strOrdDocID = T.strOrdDocID WHERE T.strPkTkDocID = @SQDocNumber", new { SQDocNumber = pickTicketsDocId });
        }

        /// <summary>
        /// The ticket's lines with their items' serial / lot type and picking bin; a ticket being
        /// picked (isLoadDocumentForConversion) starts each line at its full quantity, a picked
        /// one shows what was picked.
        /// </summary>
        public IEnumerable<PickTicketsDTEntity> LoadDocumentForConversionDetails(string pickTicketsDocId, bool isLoadDocumentForConversion)
        {
            // When picking (isLoadDocumentForConversion), QuantityPicked starts at the full line
            // quantity. OldQty always holds what was stored as picked. PickingBin is the lowest-id
            // active picking bin at the line's location, or 0 with a null BinId and BinCode when
            // there is none. RowId repeats intLineNo and is the key ProcessDocument uses to match
            // bin rows to lines.
            return Query<PickTicketsDTEntity>("SELECT D.strPkTkDocID, D.intLineNo, D.strPartNumber, D.strLocation, D.decQty AS Quantity, " + (isLoadDocumentForConversion ? "D.decQty" : "D.decQtyPicked") + " AS QuantityPicked, D.decQtyPicked AS OldQty, D.strUnit, D.strBinLoc AS Bin, " +
                "ISNULL(I.bitInvSerialType, 0) AS IsInventorySerialType, ISNULL(S.intType, 0) AS SerialLotType, ISNULL(S.bitDimensionExist, 0) AS IsDimensionExist, ISNULL(S.bitMethod, 0) AS IsMethod, ISNULL(I.decSellFromStock, 0) AS SellFromStock, I.intType AS Type, " +
                "ISNULL(B.lngId, 0) AS PickingBin, CAST(B.lngId AS nvarchar(20)) AS BinId, B.strBinCode AS BinCode, D.intLineNo AS RowId " +
                "FROM tblPickTicketsDT D LEFT JOIN tblInv I ON I.strPartNumber = D.strPartNumber LEFT JOIN tblInvSerialTypes S ON S.strInvSerialType = I.strInvSerialType " +
                "LEFT JOIN tblInvLocBin B ON B.lngId = (SELECT MIN(lngId) FROM tblInvLocBin WHERE strLocName = D.strLocation AND bitPickingBin = 1 AND bitInactive = 0) " +
                "WHERE D.strPkTkDocID = @SQDocNumber ORDER BY D.intLineNo", new { SQDocNumber = pickTicketsDocId });
        }

        /// <summary>The serial / lot numbers picked on the ticket's lines, with their bins.</summary>
        public IEnumerable<PickTicketsDTSerialEntity> GetPickTicketsDetailSerialData(string pickTicketsDocId, bool isPickTickets = false)
        {
            // The INNER JOIN to the ticket line supplies the part number for the serial lookup.
            // Dimension data is filled only for intSerialLotType 0 and is empty or 0 otherwise.
            // Rows come back in the order they were saved within each line.
            return Query<PickTicketsDTSerialEntity>("SELECT P.intLineNo, D.strPartNumber, P.strSerialNumber, P.decQty AS Quantity, P.decQty AS SerialLotQty, P.strUnit, P.bitExpiryDate AS IsExpiryDate, P.dteExpiryDate, P.intSerialLotType, " +
                "CAST(P.lngBinID AS nvarchar(20)) AS BinId, (SELECT strBinCode FROM tblInvLocBin WHERE lngId = P.lngBinID) AS BinCode, " +
                "CASE WHEN P.intSerialLotType = 0 THEN ISNULL(E.bitDimensionExist, 0) ELSE 0 END AS IsDimensionExists, CASE WHEN P.intSerialLotType = 0 THEN ISNULL(E.strDimension, '') ELSE '' END AS Dimension " +
                "FROM tblPickTicketsDTSerial P INNER JOIN tblPickTicketsDT D ON D.strPkTkDocID = P.strPkTkDocID AND D.intLineNo = P.intLineNo " +
                "LEFT JOIN tblInvSerialExt E ON E.strPartNumber = D.strPartNumber AND E.strSerialNumber = P.strSerialNumber WHERE P.strPkTkDocID = @SQDocNumber ORDER BY P.intLineNo, P.lngID", new { SQDocNumber = pickTicketsDocId });
        }

        /// <summary>The item's lots in stock at the location, those expiring (else updated) first.</summary>
        public IEnumerable<InvLotExtEntity> GetInventoryLotExtData(string partNumber, string locationName)
        {
            // Only lots with stock above zero are listed. Expiring lots sort by expiry date and
            // the others by last update, so both kinds mix in one date order.
            return Query<InvLotExtEntity>("SELECT strPartNumber, strLotNumber, decQty AS Quantity, bitExpiryDate AS IsExpiryDate, dteExpiryDate FROM tblInvLotExt WHERE strPartNumber = @SQPartNumber AND strLocName = @SQLocation AND decQty > 0 " +
                "ORDER BY CASE WHEN bitExpiryDate = 1 THEN dteExpiryDate ELSE dteUpdatedDate END", new { SQPartNumber = partNumber, SQLocation = locationName });
        }

        /// <summary>The item's serial numbers in stock at the location, oldest first.</summary>
        public IEnumerable<InvSerialExtEntity> GetInventorySerialExtData(string partNumber, string locationName)
        {
            // A NULL update date sorts as the current time, which puts it after any past date;
            // ties go by serial number.
            return Query<InvSerialExtEntity>("SELECT strSerialNumber, decQty AS Quantity, 0 AS IsExpiryDate, dteUpdatedDate FROM tblInvSerialExt WHERE strPartNumber = @SQPartNumber AND strLocName = @SQLocation AND decQty > 0 " +
                "ORDER BY ISNULL(dteUpdatedDate, GETDATE()), strSerialNumber", new { SQPartNumber = partNumber, SQLocation = locationName });
        }

        public PickTicketsEntity GetStockPickUserData(string pickTicketsDocId) => Single<PickTicketsEntity>("SELECT strPkTkDocID, strUserName, dteSystemDate FROM tblPickTickets WHERE strPkTkDocID = @SQDocID", new { SQDocID = pickTicketsDocId });

        /// <summary>
        /// A missing customer or a NULL flag reads as no credit hold; a null customer number is
        /// searched as "".
        /// </summary>
        public bool GetCreditHoldsData(string customerNumber) => Scalar<bool>("SELECT ISNULL(bitCreditHold, 0) FROM tblCustomers WHERE strCustName = @SQCustID", new { SQCustID = customerNumber ?? string.Empty });

        public IEnumerable<InvEntity> GetAllInventoryData() => Query<InvEntity>("SELECT strPartNumber, strDesc, intType FROM tblInv");

        public IEnumerable<InvExtEntity> GetAllInventoryExtData() => Query<InvExtEntity>("SELECT strPartNumber, strLocName, decOnHand, decAlloc, decAvail FROM tblInvExt");

        /// <summary>
        /// Records the picking: the ticket is picked on documentDate by the user with its note,
        /// each line's picked quantity is kept, and the picked serial / lot numbers and bins
        /// replace those kept before. Files under tempGuid move to the ticket.
        /// </summary>
        public string ProcessDocument(string userName, DateTime systemDate, DateTime documentDate, string documentNumber, string pickTicketNotes, List<PickTicketsDTEntity> stockPickTicketsDTEntities, string tempGuid, List<InvExtBinEntity> invBinExtRowId, bool isPickingAllow, bool isAdjusting, string customerName, List<SerialNumberAdjustEntity> serialNumberAdjust, bool isInvEntries)
        {
            // Every write below goes through this one db and is committed once at the end.
            using (var db = Open(true))
            {
                // The header is updated first. When no ticket has that number it throws before any
                // line, serial or bin row is touched.
                if (db.Execute("UPDATE tblPickTickets SET strUserName = @SQstrUserName, dteSystemDate = @SQdteSystemDate, bitPicked = 1, dtePicked = @SQdtePicked, strPTNote = @SQPTNote WHERE strPkTkDocID = @SQstrPkTkDocID",
                    new { SQstrUserName = userName, SQdteSystemDate = systemDate, SQdtePicked = documentDate, SQPTNote = pickTicketNotes, SQstrPkTkDocID = documentNumber }) == 0)
                    throw new InvalidOperationException("Pick ticket " + documentNumber + " was not found.");
                // Clearing the old serial and bin rows first makes a re-save replace the previous
                // picking rather than add to it.
                db.Execute("DELETE FROM tblPickTicketsDTSerial WHERE strPkTkDocID = @SQDocID", new { SQDocID = documentNumber });
                db.Execute("prPickTicketsDTBin_Delete", new { SQstrPkTkDocID = documentNumber });
                foreach (var line in stockPickTicketsDTEntities ?? new List<PickTicketsDTEntity>())
                {
                    // Lines are updated by LineNo; a line missing from the list keeps its earlier
                    // picked quantity.
                    db.Execute("UPDATE tblPickTicketsDT SET decQtyPicked = @SQdecQtyPicked WHERE strPkTkDocID = @SQDocID AND intLineNo = @SQLineNo", new { SQdecQtyPicked = line.QuantityPicked, SQDocID = documentNumber, SQLineNo = line.LineNo });
                    // Bin rows are matched to the line by RowId, and those with zero quantity or
                    // no bin are skipped. For example, a bin row for RowId 3 with IssueQty 0 saves
                    // nothing.
                    foreach (var bin in (invBinExtRowId ?? new List<InvExtBinEntity>()).Where(b => b.RowId == line.RowId && b.IssueQty != 0 && b.BinId != 0))
                        db.Execute("prPickTicketsDTBin_Save", new { SQstrPkTkDocID = documentNumber, SQintLineNo = line.LineNo, SQlngBinId = bin.BinId, SQdecQty = bin.IssueQty, SQbitPickingBin = bin.PickingBin });
                }
                // Serial/lot rows come from their own list and carry their line number, not the
                // line loop's. A BinID of 0 is stored as NULL.
                foreach (var serial in serialNumberAdjust ?? new List<SerialNumberAdjustEntity>())
                {
                    db.Execute("INSERT INTO tblPickTicketsDTSerial (strPkTkDocID, intLineNo, strSerialNumber, decQty, strUnit, bitExpiryDate, dteExpiryDate, intSerialLotType, lngBinID) VALUES (@SQDocID, @SQintLineNo, @SQstrSerialNumber, @SQdecQty, @SQstrUnit, @SQbitExpiryDate, @SQdteExpiryDate, @SQintSerialLotType, @SQlngBinID)",
                        new { SQDocID = documentNumber, SQintLineNo = serial.LineNumber, SQstrSerialNumber = serial.SerialNumber, SQdecQty = serial.Quantity, SQstrUnit = serial.Unit, SQbitExpiryDate = serial.IsExpiryDateExists, SQdteExpiryDate = serial.ExpiryDate, SQintSerialLotType = serial.SerialLotType, SQlngBinID = serial.BinID != 0 ? (object)serial.BinID : null });
                }
                // Re-keys files attached under the temporary key to the ticket number, unless the
                // two are equal.
                if (!string.IsNullOrEmpty(tempGuid) && tempGuid != documentNumber)
                    db.Execute("UPDATE tblDocuments SET strDocumentNumber = @SQDocID WHERE strDocumentNumber = @SQTemp", new { SQDocID = documentNumber, SQTemp = tempGuid });
                db.Commit();
            }
            return Success;
        }

        /// <summary>The customer's picked ticket before (or after) the given one, not cleared; "" when there is none.</summary>
        public string NavigateDocumentNumberByCustomer(string customerName, string documentId, bool isPrevious)
        {
            // Only picked, uncleared tickets of the customer count. String comparison finds the
            // nearest lower or higher number, and no match gives "".
            return Scalar<string>("SELECT " + (isPrevious ? "MAX" : "MIN") + "(strPkTkDocID) FROM tblPickTickets WHERE strCustName = @SQCustomer AND strPkTkDocID " + (isPrevious ? "<" : ">") + " @SQDocNumber AND bitCleared = 0 AND bitPicked = 1",
                new { SQCustomer = customerName ?? string.Empty, SQDocNumber = documentId ?? string.Empty }) ?? string.Empty;
        }

        /// <summary>The picked ticket numbered before (or after) the given one, not cleared; "" when there is none.</summary>
        public string NavigateDocumentNumberByNumber(string documentId, bool isPrevious)
        {
            // Same stepping as by customer but across all customers.
            return Scalar<string>("SELECT " + (isPrevious ? "MAX" : "MIN") + "(strPkTkDocID) FROM tblPickTickets WHERE strPkTkDocID " + (isPrevious ? "<" : ">") + " @SQDocNumber AND bitCleared = 0 AND bitPicked = 1",
                new { SQDocNumber = documentId ?? string.Empty }) ?? string.Empty;
        }

        /// <summary>
        /// Undoes the picking of a ticket that is not yet cleared: it is unpicked, its lines have
        /// nothing picked, and its serial / lot numbers and bins are dropped.
        /// </summary>
        public string RemoveStockPick(string documentNumber, string userName, bool isPickingAllow, DateTime documentDate, string customerName, List<SerialNumberAdjustEntity> serialNumberAdjust, List<PickTicketsDTEntity> stockPickTicketsDTEntities)
        {
            using (var db = Open(true))
            {
                // A cleared ticket cannot be unpicked and throws before anything changes; a NULL
                // flag counts as not cleared.
                if (db.Scalar<bool>("SELECT ISNULL(bitCleared, 0) FROM tblPickTickets WHERE strPkTkDocID = @SQDocID", new { SQDocID = documentNumber }))
                    throw new InvalidOperationException("Pick ticket " + documentNumber + " is cleared and can no longer be removed.");
                // The ticket records who unpicked it with today's date, not documentDate.
                db.Execute("UPDATE tblPickTickets SET bitPicked = 0, dtePicked = NULL, strUserName = @SQUser, dteSystemDate = @SQToday WHERE strPkTkDocID = @SQDocID", new { SQDocID = documentNumber, SQUser = userName, SQToday = DateTime.Today });
                // Picked quantities go to 0 and the serial and bin rows are deleted, leaving the
                // ticket as it was before any picking.
                db.Execute("UPDATE tblPickTicketsDT SET decQtyPicked = 0 WHERE strPkTkDocID = @SQDocID", new { SQDocID = documentNumber });
                db.Execute("DELETE FROM tblPickTicketsDTSerial WHERE strPkTkDocID = @SQDocID", new { SQDocID = documentNumber });
                db.Execute("prPickTicketsDTBin_Delete", new { SQstrPkTkDocID = documentNumber });
                db.Commit();
            }
            return Success;
        }

        /// <summary>
        /// The INNER JOIN returns no rows for an item without a serial/lot type.
        /// </summary>
        public IEnumerable<InventorySerialTypesEntity> GetInventorySerialTypeData(string partNumber)
        {
            return Query<InventorySerialTypesEntity>("SELECT I.bitInvSerialType AS IsInventorySerialType, S.bitMethod AS IsMethod, S.intMin AS Minimum, S.intMax AS Maximum, S.intFormat, S.intType, S.bitTrackExpiryDate, I.strBuyUnit, S.intExpiryDateAuthAD, S.strInvSerialType AS InventorySerialType, S.strDimProCode " +
                "FROM tblInv I INNER JOIN tblInvSerialTypes S ON S.strInvSerialType = I.strInvSerialType WHERE I.strPartNumber = @SQPartNumber", new { SQPartNumber = partNumber });
        }

        /// <summary>
        /// Passes false, so customerNumber is used directly as the customer name; an unknown
        /// customer gives an empty entity.
        /// </summary>
        public CustomerEntity GetCustomerInfoByCustomerNo(string customerNumber) => new ShipmentsService().GetCustomerInfoForEmail(customerNumber, false);
    }
}
