using System;
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.Warehouse
{
    /// <summary>The shipments (tblShipments) or containers (tblContainers) journalled between two dates, for a customer or a delivery route (all when none is given).</summary>
    public class ShipmentEnquiriesService : ServiceBase
    {
        public IEnumerable<ShipmentEnquiryEntity> GetShipmentEnquiryData(DateTime startDate, DateTime endDate, string id, bool isShipment, bool isCustomer)
        {
            string table = isShipment ? "tblShipments" : "tblContainers", docId = isShipment ? "strShpDocID" : "strCntDocID", by = isCustomer ? "strCustName" : "strDelRouteCode";
            return Query<ShipmentEnquiryEntity>("SELECT " + docId + " AS DocumentID FROM " + table + " WHERE dteJournalDate >= @SQStart AND dteJournalDate < @SQEnd AND (@SQId = '' OR " + by + " = @SQId) ORDER BY " + docId,
                new { SQStart = startDate.Date, SQEnd = endDate.Date.AddDays(1), SQId = id ?? "" });
        }
    }
}
