using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.Warehouse
{
    /// <summary>Pick tickets still to be printed (tblPickTickets) and the orders they pick.</summary>
    public class PrintPickTicketsService : ServiceBase
    {
        /// <summary>Whether the warehouse records serial / lot numbers when receiving.</summary>
        public bool GetWHRecSerialLotNum() => Scalar<bool>("SELECT TOP 1 ISNULL(bitWHRecSerialLotNum, 0) FROM tblCoOpts");

        /// <summary>
        /// Unprinted, uncleared pick tickets of orders with the delivery method and department
        /// (blank / 0: any) that pick from the location (blank: any).
        /// </summary>
        public IEnumerable<PickTicketsPartialEntity> GetPrintPickTicketData(string deliveryMethod, string location, int department)
        {
            return Query<PickTicketsPartialEntity>("SELECT P.strPkTkDocID AS DocumentNumber, P.strCustName AS CustomerName, P.dteJournalDate, P.dteRequired AS Required, P.strUserName, P.strReference FROM tblPickTickets P INNER JOIN tblOrderDoc O ON O.strOrdDocID = P.strOrdDocID " +
                "WHERE ISNULL(P.bitPrinted, 0) = 0 AND ISNULL(P.bitCleared, 0) = 0 AND (@SQDelMethod = '' OR O.strDelMethodCode = @SQDelMethod) AND (@SQDept = 0 OR O.intDept = @SQDept) " +
                "AND (@SQLocation = '' OR EXISTS (SELECT 1 FROM tblPickTicketsDT D WHERE D.strPkTkDocID = P.strPkTkDocID AND D.strLocation = @SQLocation)) ORDER BY P.strPkTkDocID",
                new { SQDelMethod = deliveryMethod ?? string.Empty, SQDept = department, SQLocation = location ?? string.Empty });
        }

        /// <summary>Open sales orders with an uncleared pick ticket still to be picked.</summary>
        public IEnumerable<PickTicketsPartialEntity> GetPickTicketOrderData()
        {
            return Query<PickTicketsPartialEntity>("SELECT strOrdDocID AS DocumentNumber, strCustName AS CustomerName, dteJournalDate, dteRequired AS Required, strUserName, strReference FROM tblOrderDoc " +
                "WHERE (intDocType = 1) AND (bitCleared = 0) AND ( strOrdDocID IN ( SELECT strOrdDocID FROM tblPickTickets WHERE bitCleared = 0 AND bitPicked = 0 )) ORDER BY strOrdDocID");
        }

        public bool? GetAPToMDaP() => Scalar<bool?>("SELECT TOP 1 bitAPToMDaP FROM tblCoOpts");

        /// <summary>Marks the pick tickets (comma-separated numbers) as printed.</summary>
        public string SetPickTicketAsPrinted(string documentIds)
        {
            using (var db = Open(true))
            {
                foreach (string id in (documentIds ?? string.Empty).Split(',').Select(i => i.Trim().Trim('\'')).Where(i => i.Length > 0))
                    db.Execute("UPDATE tblPickTickets SET bitPrinted = 1 WHERE strPkTkDocID = @SQDocID", new { SQDocID = id });
                db.Commit();
            }
            return Success;
        }
    }
}
