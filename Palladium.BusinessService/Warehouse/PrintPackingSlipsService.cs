/*
 * Lists shipments whose packing slips are unprinted and flags batches of them as printed. The same
 * file also serves sales-invoice item details: the parcels of a document and the parcel types to
 * choose from. Unprinted means bitPrinted is 0 or null. Marking takes a comma-separated list and
 * commits all the updates together. Parcel reads pick the order or the invoice parcel table by
 * transaction type.
 */
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.Warehouse
{
    /// <summary>Shipments whose packing slips are still to be printed (tblShipments.bitPrinted).</summary>
    public class PrintPackingSlipsService : ServiceBase
    {
        public IEnumerable<ShipmentEntity> GetShipmentPackingSlipData()
        {
            // ISNULL makes shipments whose bitPrinted was never set count as unprinted.
            return Query<ShipmentEntity>("SELECT strShpDocID AS ShipDocID, strReference, dteJournalDate, dteRequired AS Required, strCustName AS CustomerName, strTrackingNo, strWayBillNo, strDelVehicleCode, strDelDriverCode, strDelRouteCode, decVolW, decVolH FROM tblShipments WHERE ISNULL(bitPrinted, 0) = 0 ORDER BY strShpDocID");
        }

        /// <summary>Marks the shipments (comma-separated numbers) as printed.</summary>
        public string SetShipmentAsPrinted(string shipmentsIDs)
        {
            using (var db = Open(true))
            {
                // Pieces are trimmed of spaces and single quotes, and empty ones are skipped, so a
                // null or blank list updates nothing. An unknown number simply matches no row.
                foreach (string id in (shipmentsIDs ?? string.Empty).Split(',').Select(i => i.Trim().Trim('\'')).Where(i => i.Length > 0))
                    db.Execute("UPDATE tblShipments SET bitPrinted = 1 WHERE strShpDocID = @SQDocID", new { SQDocID = id });
                // The updates for the whole batch are committed together here.
                db.Commit();
            }
            return Success;
        }
    }
}

namespace Palladium.BusinessService.AccountsReceivable
{
    /// <summary>The parcels of an invoice or order, and the parcel types they are chosen from.</summary>
    public class SalesInvoiceItemDetailsService : ServiceBase
    {
        /// <summary>The document's parcels: an order's (transaction type 1) or an invoice's (otherwise).</summary>
        public IEnumerable<List<InvoiceDocParcelsEntity>> GetDocParcelData(int transactionType, string documentId)
        {
            // Type 1 reads order parcels keyed by strOrdDocID. Any other value, including 0 or a
            // negative, reads invoice parcels keyed by strInvDocID.
            string sql = transactionType == 1
                ? "SELECT * FROM tblOrderDocParcels WHERE strOrdDocID = @SQDocID"
                : "SELECT * FROM tblInvoiceDocParcels WHERE strInvDocID = @SQDocID";
            // The result is wrapped as a one-element sequence, so callers always get exactly one
            // list, which is empty when no parcel matches.
            return new[] { Query<InvoiceDocParcelsEntity>(sql, new { SQDocID = documentId }, "decNoOfParcel=NoOfParcel") };
        }

        /// <summary>
        /// A parcel type whose bitInactive is null counts as active. Types come back sorted by
        /// their code.
        /// </summary>
        public IEnumerable<string> GetActiveParcelTypes() => Values<string>("SELECT strParcelType FROM tblParcelType WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strParcelType");

        public InvoiceDocParcelsEntity GetParcelTypeData(string parcelType)
        {
            // The dimension columns are renamed to Height, Length and Width, and strParcelType is
            // matched exactly.
            return Single<InvoiceDocParcelsEntity>("SELECT strParcelType, strParcelTypeDescription, decMass, decHeight AS Height, decLength AS Length, decWidth AS Width FROM tblParcelType WHERE strParcelType = @strParcelType", new { strParcelType = parcelType });
        }

        /// <summary>
        /// A missing customer and a null description both come back as an empty string.
        /// </summary>
        public string GetCustomerDesc(string custName) => Scalar<string>("SELECT strCustDesc FROM tblCustomers WHERE strCustName = @SQCustName", new { SQCustName = custName }) ?? string.Empty;
    }
}
