using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.Warehouse
{
    /// <summary>
    /// The invoice (or sales order) lines still to ship, for 001's shipment picker, and marking
    /// lines as shipped without a real shipment (a history shipment per line).
    /// </summary>
    public class ShipmentPickerService : ServiceBase
    {
        /// <summary>
        /// Customers the user may see outside BPTools mode: those of categories without security
        /// rows, or with a row for the user (tblCustomerCatSec), as 001 filters them.
        /// </summary>
        internal const string CategorySecurity = "C.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory " +
            "WHERE ISNULL((SELECT COUNT(S.strCustCategory) FROM tblCustomerCatSec S WHERE S.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR tblCustomerCatSec.strUserName = @SQUserName)";

        /// <summary>
        /// Stock lines (types 1 and 11) of the customer's (or the delivery route's) invoices
        /// dated in the range, not history nor reserved, with more invoiced than shipped; from
        /// open sales orders instead when isShipmentsFromSO. While a shipment is adjusted its own
        /// lines do not count as shipped.
        /// </summary>
        public IEnumerable<ShipmentPickEntity> GetShipmentPickerData(string id, bool isCustomer, DateTime startDate, DateTime endDate, bool isShipmentsFromSO, bool isAdjusting = false, string adjustingDocnumber = "",
            string userName = "", bool isBPToolsMode = false)
        {
            string head = isShipmentsFromSO ? "tblOrderDoc" : "tblInvoiceDoc";
            string lines = isShipmentsFromSO ? "tblOrderDocDT" : "tblInvoiceDocDT";
            string key = isShipmentsFromSO ? "strOrdDocID" : "strInvDocID";
            string shipped = "(SELECT ISNULL(SUM(decShpQty), 0) FROM tblShipmentsDT WHERE strInvDocID = H." + key + " AND intLineNo = L.intLineNo AND strShpDocID <> @SQAdjusting)";
            string sql = "SELECT H.strCustName AS CustomerName, H." + key + " AS InvoiceID, H.strShipTo, L.intLineNo, L.strPartNumber, L.strPartDesc, L.decQty AS Quantity, " + shipped + " AS ShippedQty " +
                "FROM " + head + " H INNER JOIN " + lines + " L ON L." + key + " = H." + key + " INNER JOIN tblCustomers C ON C.strCustName = H.strCustName " +
                "WHERE H.dteJournalDate BETWEEN @SQStart AND @SQEnd AND L.intType IN (1, 11) AND L.decQty > 0 AND L.decQty > " + shipped +
                (isShipmentsFromSO ? " AND H.intDocType = 1 AND H.bitCleared = 0" : " AND H.bitHistoryTrans = 0 AND H.bitReserved = 0") +
                (isCustomer ? " AND H.strCustName = @SQID" : " AND H.strCustName IN (SELECT strCustName FROM tblCustomerLoc WHERE strDelRouteCode = @SQID)") +
                (isBPToolsMode ? "" : " AND " + CategorySecurity) + " ORDER BY H." + key + ", L.intLineNo";
            return Query<ShipmentPickEntity>(sql, new { SQID = id ?? string.Empty, SQStart = startDate, SQEnd = endDate, SQAdjusting = isAdjusting ? adjustingDocnumber ?? string.Empty : string.Empty, SQUserName = userName ?? string.Empty });
        }

        /// <summary>
        /// Marks each line as shipped for good: a history shipment of its own (numbered from
        /// tblLastIDs.lngSHNumber) ships what remains of the line.
        /// </summary>
        public string MarkAsShipped(List<ShipmentPickEntity> shipmentList, string userSHNumber, string userName, string customerName, DateTime sessionDate)
        {
            const string history = "History / Cleared Trans";
            using (var db = Open(true))
            {
                foreach (var line in shipmentList ?? new List<ShipmentPickEntity>())
                {
                    long number = db.Scalar<long>("SELECT ISNULL(MAX(lngSHNumber), 0) + 1 FROM tblLastIDs");
                    string id = DocumentNumber("SH-", number, userSHNumber);
                    db.Execute("INSERT INTO tblShipments (strShpDocID, dteSystemDate, dteJournalDate, dteRequired, strUserName, strCustName, strSoldTo, strShipTo, strReference, bitHistoryTrans, strNotes, strTrackingNo, strWayBillNo, bitPrinted, bitEmailed, strType, bitCustMultiple) " +
                        "VALUES (@SQID, @SQToday, @SQDate, @SQDate, @SQUser, @SQCust, @SQHistory, @SQHistory, @SQHistory, 1, @SQHistory, @SQHistory, @SQHistory, 1, 1, '', 0)",
                        new { SQID = id, SQToday = DateTime.Today, SQDate = sessionDate, SQUser = userName, SQCust = string.IsNullOrEmpty(customerName) ? line.CustomerName : customerName, SQHistory = history });
                    db.Execute("INSERT INTO tblShipmentsDT (strShpDocID, strInvDocID, intLineNo, strPartNumber, strPartDesc, decInvQty, decInvRemQty, strUnit, decShpQty, decPriceEaExc, decPriceEaInc, decTotalValueExc, decTotalValueInc, strReference) " +
                        "VALUES (@SQID, @SQDoc, @SQLine, @SQPart, @SQDesc, @SQQty, @SQRemain, 'Each', @SQRemain, 0, 0, 0, 0, '')",
                        new { SQID = id, SQDoc = line.InvoiceID, SQLine = line.LineNo, SQPart = line.PartNumber, SQDesc = line.PartDesc, SQQty = line.Quantity, SQRemain = line.Quantity - line.ShippedQty });
                    SetLastNumber(db, "lngSHNumber", number);
                }
                db.Commit();
            }
            return Success;
        }

        /// <summary>The prefix, the user's number prefix if any, and the number padded to nine digits (SH-000000042, SH-A-000000042).</summary>
        internal static string DocumentNumber(string prefix, long number, string userPrefix)
        {
            return prefix + (string.IsNullOrEmpty(userPrefix) ? string.Empty : userPrefix + "-") + number.ToString().PadLeft(9, '0');
        }

        internal static void SetLastNumber(Db db, string column, long number)
        {
            if (db.Execute("UPDATE tblLastIDs SET " + column + " = @SQNum", new { SQNum = number }) == 0)
                db.Execute("INSERT INTO tblLastIDs (" + column + ") VALUES (@SQNum)", new { SQNum = number });
        }
    }

    /// <summary>Shipments not yet in a container, for 001's container picker, and marking them as shipped without one.</summary>
    public class ContainerPickerService : ServiceBase
    {
        /// <summary>
        /// The customer's (or delivery route's) shipments that are no history and in no
        /// container; while a container is adjusted its own shipments are offered too.
        /// </summary>
        public IEnumerable<ContainerEntity> GetContainerPickerData(string id, bool isCustomer, bool isAdjusting = false, string adjustingDocnumber = "", string userName = "", bool isBPToolsMode = false)
        {
            string sql = "SELECT S.strShpDocID AS ShpDocID, S.strCustName AS CustomerName, S.strSoldTo, S.strShipTo, S.strNotes, S.strReference, S.dteRequired AS Required, S.dteJournalDate, S.strUserName, S.strTrackingNo, S.strWayBillNo, " +
                "S.decTotalValue, S.decVolW, S.decVolH, S.decVolD, S.decCuVol AS CubeVolume, S.decWeight, S.decVolW AS Width, S.decVolH AS Height, S.decVolD AS Depth, S.bitCustMultiple AS IsCustMultiple, " +
                "S.strDelRouteCode AS DeliveryRouteCode, S.strDelVehicleCode AS DeliveryVehicleCode, S.strDelDriverCode AS DeliveryDriverCode " +
                "FROM tblShipments S INNER JOIN tblCustomers C ON C.strCustName = S.strCustName " +
                "WHERE S.bitHistoryTrans = 0 AND S.strShpDocID NOT IN (SELECT strShpDocID FROM tblContainersDT WHERE strCntDocID <> @SQAdjusting) " +
                (isCustomer ? "AND S.strCustName = @SQID" : "AND S.strDelRouteCode = @SQID") +
                (isBPToolsMode ? "" : " AND " + ShipmentPickerService.CategorySecurity) + " ORDER BY S.strShpDocID";
            return Query<ContainerEntity>(sql, new { SQID = id ?? string.Empty, SQAdjusting = isAdjusting ? adjustingDocnumber ?? string.Empty : string.Empty, SQUserName = userName ?? string.Empty });
        }

        /// <summary>
        /// Marks each shipment as shipped without a container: a history container of its own
        /// (numbered from tblLastIDs.lngMSNumber) holds it, so it is never offered again.
        /// </summary>
        public string MarkAsShippedContainer(List<ContainerEntity> containerList, string userMSNumber, string userName, string customerName, DateTime sessionDate)
        {
            const string history = "History / Cleared Trans";
            using (var db = Open(true))
            {
                foreach (var shipment in containerList ?? new List<ContainerEntity>())
                {
                    long number = db.Scalar<long>("SELECT ISNULL(MAX(lngMSNumber), 0) + 1 FROM tblLastIDs");
                    string id = ShipmentPickerService.DocumentNumber("MS-", number, userMSNumber);
                    db.Execute("INSERT INTO tblContainers (strCntDocID, dteSystemDate, dteJournalDate, dteRequired, strUserName, strCustName, strSoldTo, strShipTo, strReference, strType, bitHistoryTrans, strNotes, strTrackingNo, strWayBillNo, bitPrinted, bitEmailed) " +
                        "VALUES (@SQID, @SQToday, @SQDate, @SQDate, @SQUser, @SQCust, @SQHistory, @SQHistory, @SQHistory, @SQHistory, 1, @SQHistory, @SQHistory, @SQHistory, 1, 1)",
                        new { SQID = id, SQToday = DateTime.Today, SQDate = sessionDate, SQUser = userName, SQCust = string.IsNullOrEmpty(customerName) ? shipment.CustomerName : customerName, SQHistory = history });
                    db.Execute("INSERT INTO tblContainersDT (strCntDocID, strShpDocID, decTotalValue, decVolW, decVolH, decVolD, decCuVol, decWeight) VALUES (@SQID, @SQShp, 0, 0, 0, 0, 0, 0)", new { SQID = id, SQShp = shipment.ShpDocID });
                    ShipmentPickerService.SetLastNumber(db, "lngMSNumber", number);
                }
                db.Commit();
            }
            return Success;
        }
    }
}
