using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.Warehouse
{
    /// <summary>
    /// Issues pick tickets (tblPickTickets / tblPickTicketsDT, numbered from tblLastIDs.lngTKNumber)
    /// for open sales orders, as 001's pick ticket form does.
    /// </summary>
    public class PickTicketsService : ServiceBase
    {
        /// <summary>Which orders each document type lists: without an open ticket, with one not picked, with one picked.</summary>
        private static readonly string[] TicketFilters =
        {
            "strOrdDocID NOT IN (SELECT strOrdDocID FROM tblPickTickets WHERE bitCleared = 0)",
            "strOrdDocID IN (SELECT strOrdDocID FROM tblPickTickets WHERE bitCleared = 0 AND bitPicked = 0)",
            "strOrdDocID IN (SELECT strOrdDocID FROM tblPickTickets WHERE bitCleared = 0 AND bitPicked = 1)"
        };

        private static readonly string[] Statuses = { "New", "Not Picked", "Picked" };

        /// <summary>
        /// Open sales orders of the document type (0 without a pick ticket, 1 with one not picked,
        /// 2 with one picked), delivery method (a LIKE pattern, blank: any), location ("%%": any;
        /// else orders with a line there) and department (0: any), newest first.
        /// </summary>
        public IEnumerable<PickTicketsPartialEntity> GetPickTicketData(int documentType, string deliveryMethod, string location, int department)
        {
            int type = documentType >= 0 && documentType < TicketFilters.Length ? documentType : 0;
            string sql = "SELECT strOrdDocID AS DocumentNumber, strOrdDocID AS OrderDocID, O.dteJournalDate, O.dteRequired AS Required, O.strUserName, O.strCustName AS CustomerName, O.strReference, " +
                "CASE WHEN (SELECT COUNT(DISTINCT strLocation) FROM tblOrderDocDT WHERE strOrdDocID = O.strOrdDocID) > 1 THEN '<MULTIPLE>' ELSE ISNULL((SELECT MAX(strLocation) FROM tblOrderDocDT WHERE strOrdDocID = O.strOrdDocID), '') END AS Location, " +
                "ISNULL((SELECT CAST(intDept AS NVARCHAR(4)) + ' ' + strDesc FROM tblDepartments WHERE intDept = O.intDept), '') AS Department, " +
                "(SELECT COUNT(*) FROM tblOrderDocDT WHERE strOrdDocID = O.strOrdDocID AND bitDelCost = 0 AND bitDiscountTax = 0) AS TotalItems, " +
                "(SELECT COUNT(*) FROM tblOrderDocDT WHERE strOrdDocID = O.strOrdDocID AND decQtyRemaining > 0 AND bitDelCost = 0 AND bitDiscountTax = 0) AS ItemsRemain, @SQStatus AS PickStatus " +
                "FROM tblOrderDoc O WHERE O.intDocType = 1 AND O.bitCleared = 0 AND (O.decTotal > 0 OR (O.decTotal = 0 AND O.strOrdDocID NOT LIKE 'CR-%')) AND O." + TicketFilters[type] +
                " AND (@SQDelMethod = '' OR O.strDelMethodCode LIKE @SQDelMethod) AND (@SQDept = 0 OR O.intDept = @SQDept) " +
                "AND (@SQLocation = '%%' OR EXISTS (SELECT 1 FROM tblOrderDocDT WHERE strOrdDocID = O.strOrdDocID AND strLocation = @SQLocation)) ORDER BY O.strOrdDocID DESC";
            return Query<PickTicketsPartialEntity>(sql, new { SQStatus = Statuses[type], SQDelMethod = deliveryMethod ?? string.Empty, SQDept = department, SQLocation = string.IsNullOrEmpty(location) ? "%%" : location });
        }

        public bool? GetAPToMDaP() => Scalar<bool?>("SELECT TOP 1 bitAPToMDaP FROM tblCoOpts");

        /// <summary>The next pick ticket number: one past tblLastIDs.lngTKNumber (1 on an empty table).</summary>
        public long GetLastTKNumber() => Scalar<long>("SELECT ISNULL(MAX(lngTKNumber), 0) + 1 FROM tblLastIDs");

        /// <summary>
        /// The ticket lines issued for the orders (comma-separated numbers) at the location (a LIKE
        /// pattern, "%%": any): issued, picked and remaining quantities.
        /// </summary>
        public IEnumerable<PickTicketsPartialEntity> GetIssuedTickets(string documentIds, string location)
        {
            return Query<PickTicketsPartialEntity>("SELECT T.strOrdDocID AS DocumentNumber, T.strOrdDocID AS OrderDocID, T.strPkTkDocID AS PickTicketID, T.dteJournalDate, T.dteRequired AS Required, T.strUserName, T.strCustName AS CustomerName, T.strReference, " +
                "D.strLocation AS Location, D.decQty AS QtyIssued, D.decQtyPicked AS QtyPicked, D.decQty - D.decQtyPicked AS QtyRemain " +
                "FROM tblPickTickets T INNER JOIN tblPickTicketsDT D ON D.strPkTkDocID = T.strPkTkDocID " +
                "WHERE T.strOrdDocID IN (SELECT * FROM fnSplitStringAsTable(@SQSelectedSO, ',')) AND D.strLocation LIKE @SQLocation ORDER BY T.strOrdDocID, T.strPkTkDocID, D.intLineNo",
                new { SQSelectedSO = documentIds ?? string.Empty, SQLocation = string.IsNullOrEmpty(location) ? "%%" : location });
        }

        /// <summary>
        /// Issues a pick ticket for each selected order: one per location of its lines when
        /// isAPToMDap (picking by location), else one. A ticket's lines are the order lines with a
        /// quantity remaining, less what earlier tickets of the order picked. An order that
        /// already has an open ticket is issued again only when isRemainingToBePicked. A customer
        /// on credit hold stops the run: "Customer on credit hold:&lt;customer&gt;".
        /// </summary>
        public string IssueSelected(List<PickTicketsPartialEntity> pickTicetsList, bool isAPToMDap, string userTKNumber, bool isRemainingToBePicked)
        {
            using (var db = Open(true))
            {
                long number = db.Scalar<long>("SELECT ISNULL(MAX(lngTKNumber), 0) FROM tblLastIDs");
                foreach (var order in pickTicetsList ?? new List<PickTicketsPartialEntity>())
                {
                    string orderNr = order.DocumentNumber;
                    string customer = db.Scalar<string>("SELECT strCustName FROM tblOrderDoc WHERE strOrdDocID = @SQSoNumber", new { SQSoNumber = orderNr });
                    if (customer == null) continue;
                    if (db.Scalar<bool>("SELECT ISNULL(bitCreditHold, 0) FROM tblCustomers WHERE strCustName = @SQCust", new { SQCust = customer }))
                        return "Customer on credit hold:" + customer;
                    if (!isRemainingToBePicked && db.Scalar<int>("SELECT COUNT(*) FROM tblPickTickets WHERE strOrdDocID = @SQSoNumber AND bitCleared = 0", new { SQSoNumber = orderNr }) > 0)
                        continue;
                    List<string> locations = isAPToMDap
                        ? db.Values<string>("SELECT DISTINCT ISNULL(strLocation, '') FROM tblOrderDocDT WHERE strOrdDocID = @SQSoNumber AND decQtyRemaining <> 0", new { SQSoNumber = orderNr })
                        : new List<string> { null };
                    foreach (string location in locations)
                    {
                        string ticket = TicketNumber(++number, userTKNumber);
                        if (WriteDetailLines(db, orderNr, ticket, location) == 0)
                        {
                            number--;
                            continue;
                        }
                        db.Execute("INSERT INTO tblPickTickets (strPkTkDocID, dteJournalDate, bitPicked, strOrdDocID, bitCleared, bitDA, strCustName, strReference, dteRequired, strUserName, bitPrinted, intDocType, decTotal, bitStockTransferred, dteSystemDate) " +
                            "SELECT @SQTicket, @SQToday, 0, strOrdDocID, 0, 0, strCustName, strReference, dteRequired, strUserName, 0, intDocType, decTotal, 0, @SQToday FROM tblOrderDoc WHERE strOrdDocID = @SQSoNumber",
                            new { SQTicket = ticket, SQToday = DateTime.Today, SQSoNumber = orderNr });
                    }
                }
                if (db.Execute("UPDATE tblLastIDs SET lngTKNumber = @SQNum", new { SQNum = number }) == 0)
                    db.Execute("INSERT INTO tblLastIDs (lngTKNumber) VALUES (@SQNum)", new { SQNum = number });
                db.Commit();
            }
            return Success;
        }

        /// <summary>"TK-" with the user's TK prefix, if any, and the number padded to nine digits.</summary>
        internal static string TicketNumber(long number, string userTKNumber)
        {
            string prefix = string.IsNullOrEmpty(userTKNumber) ? string.Empty : userTKNumber + "-";
            return "TK-" + prefix + number.ToString().PadLeft(9, '0');
        }

        /// <summary>Copies the order's lines still to pick (at the location when one is given) to the ticket; the number of lines.</summary>
        private static int WriteDetailLines(Db db, string orderNr, string ticket, string location)
        {
            return db.Execute("INSERT INTO tblPickTicketsDT (strPkTkDocID, intLineNo, strPartNumber, strLocation, strPartDesc, decQty, decQtyPicked, strUnit, strBinLoc) " +
                "SELECT @SQTicketNumber, D.intLineNo, D.strPartNumber, D.strLocation, D.strPartDesc, D.decQty - ISNULL((SELECT SUM(P.decQtyPicked) FROM tblPickTicketsDT P INNER JOIN tblPickTickets T ON T.strPkTkDocID = P.strPkTkDocID WHERE T.strOrdDocID = @SQSoNumber AND P.intLineNo = D.intLineNo), 0), 0, D.strUnit, ISNULL(E.strBinLoc, '') " +
                "FROM tblOrderDocDT D LEFT JOIN tblInvExt E ON E.strPartNumber = D.strPartNumber AND E.strLocName = D.strLocation " +
                "WHERE D.strOrdDocID = @SQSoNumber AND D.decQtyRemaining <> 0 AND (@SQSoLocation IS NULL OR ISNULL(D.strLocation, '') = @SQSoLocation) " +
                "AND D.decQty - ISNULL((SELECT SUM(P.decQtyPicked) FROM tblPickTicketsDT P INNER JOIN tblPickTickets T ON T.strPkTkDocID = P.strPkTkDocID WHERE T.strOrdDocID = @SQSoNumber AND P.intLineNo = D.intLineNo), 0) > 0",
                new { SQTicketNumber = ticket, SQSoNumber = orderNr, SQSoLocation = location });
        }
    }
}
