/*
 * Loads opening figures, with each import working on one connection opened by Open(true) and
 * keeping its writes only through the Commit at its end, so an early error return leaves Commit
 * unrun. The customer and vendor imports reject a document that name already holds. Each new
 * transaction gets the id one past the current highest, and is written as a header row plus one
 * detail row carrying the signed amount. Each name touched then has its balance recomputed. The
 * inventory import adds entered differences to the item's totals and to its location row, and the
 * Get methods supply the screen's pick lists and current stock figures.
 */
using System;
using System.Collections.Generic;
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// The opening balances import: customers' and vendors' documents open at the start (their
    /// transactions, and the balances due they make) and items' opening stock (as 001's
    /// clInvOpenBal: the differences move on hand, value and the opening figures).
    /// </summary>
    public class OpeningBalancesService : ServiceBase
    {
        /// <summary>The error number SQL Server gives a duplicate key, which the import screen reports as a duplicate document.</summary>
        private const int DuplicateKey = 2627;

        /// <summary>
        /// Terms come from TermService rather than from a query here.
        /// </summary>
        public IEnumerable<TermEntity> GetTermInfo() => new TermService().GetAllTerms();

        /// <summary>
        /// The department number is cast to text so it reaches the entity as a string; customers
        /// come back sorted by name.
        /// </summary>
        public IEnumerable<CustomerEntity> GetCustomerInfo() =>
            Query<CustomerEntity>("SELECT strCustName AS CustomerName, strTerm AS Term, CAST(intDept AS nvarchar(20)) AS Department, strCurrency AS Currency FROM tblCustomers ORDER BY strCustName");

        public IEnumerable<VendorEntity> GetVendorInfo() =>
            Query<VendorEntity>("SELECT strVendName AS VendorName, strTerm AS Term, strCurrency AS Currency FROM tblVendors ORDER BY strVendName");

        /// <summary>
        /// Adds the customers' opening documents (an invoice owes, a deposit or receipt is owed
        /// back); "Success", or "Error 2627:&lt;document&gt;" when the customer already has the
        /// document (nothing is kept then).
        /// </summary>
        public string OpeningBalanceCustomers(List<OpeningBalanceEntity> custTransEntity)
        {
            using (var db = Open(true))
            {
                // Holds each customer once, however many of their documents the list has, so the
                // balance refresh below runs once per customer after all inserts.
                var customers = new HashSet<string>();
                foreach (OpeningBalanceEntity entry in custTransEntity)
                {
                    // Checked against rows already written on this connection, so a document
                    // repeated inside the same list is caught on its second copy, as well as one
                    // already on file.
                    if (db.Scalar<int>("SELECT COUNT(*) FROM tblCustTrans WHERE strCustName = @SQName AND strInvDocID = @SQDoc", new { SQName = entry.Name, SQDoc = entry.InvNo }) > 0)
                        return "Error " + DuplicateKey + ":" + entry.InvNo;
                    // Read inside the loop after the previous entry's insert, so successive
                    // entries get consecutive ids; an empty table gives 1.
                    long trans = db.Scalar<long>("SELECT ISNULL(MAX(lngCustTrID), 0) + 1 FROM tblCustTrans");
                    // Type 2 documents are stored negative: an Amount of 150 with TransType 2
                    // becomes -150 in the header, in the detail amount and in the amount owing at
                    // the time.
                    int sign = entry.TransType == 2 ? -1 : 1;
                    db.Execute("INSERT INTO tblCustTrans (lngCustTrID, strCustName, dteSystemDate, dteJournalDate, strUserName, strInvDocID, intTransType, decInvAmount, decInvAmountF, strCurrency, bitIsForeign, bitSettled, decDiscAvail, decDiscAvailF, dteDiscExpires, dteDueDate) " +
                        "VALUES (@SQTrans, @SQName, @SQSystem, @SQDate, @SQUser, @SQDoc, @SQType, @SQAmount, @SQAmountF, @SQCurrency, @SQForeign, 0, @SQDisc, @SQDiscF, @SQDiscExpires, @SQDue)",
                        new { SQTrans = trans, SQName = entry.Name, SQSystem = entry.SystemDate ?? DateTime.Now, SQDate = entry.JournalDate, SQUser = entry.UserName, SQDoc = entry.InvNo, SQType = entry.TransType, SQAmount = sign * entry.Amount, SQAmountF = sign * entry.AmountF,
                            SQCurrency = entry.Currency, SQForeign = entry.IsForeign, SQDisc = entry.DiscAvail, SQDiscF = entry.DiscAvailF, SQDiscExpires = entry.DiscExpires, SQDue = entry.DueDate });
                    // The detail row takes TransTypeDT rather than TransType, records the signed
                    // amount both as the movement and as what was owing at the time, and is
                    // written unreversed.
                    db.Execute("INSERT INTO tblCustTransDT (dteJournalDate, lngCustTrID, decAmount, decAmountF, intTransType, decAmtOwingAtTime, bitReversed, bitIsForeign) VALUES (@SQDate, @SQTrans, @SQAmount, @SQAmountF, @SQType, @SQAmount, 0, @SQForeign)",
                        new { SQDate = entry.JournalDate, SQTrans = trans, SQAmount = sign * entry.Amount, SQAmountF = sign * entry.AmountF, SQType = entry.TransTypeDT, SQForeign = entry.IsForeign });
                    customers.Add(entry.Name);
                }
                // Runs after every insert and on the same db, so each refresh sees all the new
                // documents before Commit.
                foreach (string customer in customers)
                    ReceiptsService.RefreshCustomer(db, customer);
                // An empty list reaches here with nothing inserted and still returns Success.
                db.Commit();
            }
            return Success;
        }

        /// <summary>As OpeningBalanceCustomers, for the vendors' opening documents (tblVendTrans).</summary>
        public string OpeningBalanceVendors(List<OpeningBalanceEntity> vendTransEntity)
        {
            using (var db = Open(true))
            {
                var vendors = new HashSet<string>();
                foreach (OpeningBalanceEntity entry in vendTransEntity)
                {
                    if (db.Scalar<int>("SELECT COUNT(*) FROM tblVendTrans WHERE strVendName = @SQName AND strInvPDocID = @SQDoc", new { SQName = entry.Name, SQDoc = entry.InvNo }) > 0)
                        return "Error " + DuplicateKey + ":" + entry.InvNo;
                    long trans = db.Scalar<long>("SELECT ISNULL(MAX(lngVendTrID), 0) + 1 FROM tblVendTrans");
                    int sign = entry.TransType == 2 ? -1 : 1;
                    db.Execute("INSERT INTO tblVendTrans (lngVendTrID, strVendName, dteSystemDate, dteJournalDate, strUserName, strInvPDocID, intTransType, decInvAmount, decInvAmountF, strCurrency, bitIsForeign, bitSettled, decDiscAvail, decDiscAvailF, dteDiscExpires, dteDueDate) " +
                        "VALUES (@SQTrans, @SQName, @SQSystem, @SQDate, @SQUser, @SQDoc, @SQType, @SQAmount, @SQAmountF, @SQCurrency, @SQForeign, 0, @SQDisc, @SQDiscF, @SQDiscExpires, @SQDue)",
                        new { SQTrans = trans, SQName = entry.Name, SQSystem = entry.SystemDate ?? DateTime.Now, SQDate = entry.JournalDate, SQUser = entry.UserName, SQDoc = entry.InvNo, SQType = entry.TransType, SQAmount = sign * entry.Amount, SQAmountF = sign * entry.AmountF,
                            SQCurrency = entry.Currency, SQForeign = entry.IsForeign, SQDisc = entry.DiscAvail, SQDiscF = entry.DiscAvailF, SQDiscExpires = entry.DiscExpires, SQDue = entry.DueDate });
                    db.Execute("INSERT INTO tblVendTransDT (dteJournalDate, lngVendTrID, decAmount, decAmountF, intTransType, decAmtOwingAtTime, bitReversed, bitIsForeign) VALUES (@SQDate, @SQTrans, @SQAmount, @SQAmountF, @SQType, @SQAmount, 0, @SQForeign)",
                        new { SQDate = entry.JournalDate, SQTrans = trans, SQAmount = sign * entry.Amount, SQAmountF = sign * entry.AmountF, SQType = entry.TransTypeDT, SQForeign = entry.IsForeign });
                    vendors.Add(entry.Name);
                }
                // The balance due is rebuilt from all of the vendor's detail rows, not only this
                // import's, and a null bitReversed counts as unreversed: existing detail of 200
                // plus a new type 2 document of 50 gives 200 + (-50) = 150 in decBalDue, and the
                // foreign amounts are summed the same way into decBalDueF.
                foreach (string vendor in vendors)
                    db.Execute("UPDATE tblVendors SET decBalDue = (SELECT ISNULL(SUM(D.decAmount), 0) FROM tblVendTrans T JOIN tblVendTransDT D ON D.lngVendTrID = T.lngVendTrID WHERE T.strVendName = @SQVend AND ISNULL(D.bitReversed, 0) = 0), " +
                        "decBalDueF = (SELECT ISNULL(SUM(D.decAmountF), 0) FROM tblVendTrans T JOIN tblVendTransDT D ON D.lngVendTrID = T.lngVendTrID WHERE T.strVendName = @SQVend AND ISNULL(D.bitReversed, 0) = 0) WHERE strVendName = @SQVend", new { SQVend = vendor });
                db.Commit();
            }
            return Success;
        }

        /// <summary>The stock items' locations with their opening, on hand and value figures.</summary>
        public IEnumerable<InvExtEntity> GetInvInfo() =>
            Query<InvExtEntity>("SELECT E.strPartNumber, E.strLocName, ISNULL(E.decOnHand, 0) AS decOnHand, ISNULL(E.decOpenQty, 0) AS decOpenQty, ISNULL(E.decOpenValue, 0) AS decOpenValue, CAST(ISNULL(E.decValue, 0) AS nvarchar(50)) AS Value " +
                "FROM tblInvExt E INNER JOIN tblInv I ON I.strPartNumber = E.strPartNumber WHERE I.intType = 1 ORDER BY E.strPartNumber, E.strLocName");

        /// <summary>
        /// Moves each item location by its differences to the entered opening quantity and value;
        /// "Success", or "Inventory item not found:&lt;part&gt;" / "Inventory ext item not found:&lt;part&gt;"
        /// with nothing kept.
        /// </summary>
        public string OpeningBalanceInventory(List<OpeningBalanceInvEntity> openingBalanceInvList)
        {
            using (var db = Open(true))
            {
                // Several entries for one part each add to that part's tblInv totals, while each
                // location update touches only its own part and location pair.
                foreach (OpeningBalanceInvEntity entry in openingBalanceInvList)
                {
                    // Both updates share these values, so AdjQty moves available, on hand and
                    // opening quantity together and AdjVal moves value and opening value; an
                    // AdjQty of 5 on a location with 10 on hand and 10 opening leaves 15 in each.
                    var p = new { SQQty = entry.AdjQty, SQVal = entry.AdjVal, SQPart = entry.PartNumber, SQLoc = entry.Location };
                    // Execute's result is the count of rows changed, so zero means no item has
                    // that part number; ISNULL lets a null total start from 0.
                    if (db.Execute("UPDATE tblInv SET decSumAvail = ISNULL(decSumAvail, 0) + @SQQty, decSumOnHand = ISNULL(decSumOnHand, 0) + @SQQty, decSumValue = ISNULL(decSumValue, 0) + @SQVal, " +
                        "decSumOpenQty = ISNULL(decSumOpenQty, 0) + @SQQty, decSumOpenValue = ISNULL(decSumOpenValue, 0) + @SQVal, dteLastUpdated = GETDATE() WHERE strPartNumber = @SQPart", p) == 0)
                        return "Inventory item not found:" + entry.PartNumber;
                    // Runs after the item totals were changed, so a missing location returns with
                    // that change made but Commit not run.
                    if (db.Execute("UPDATE tblInvExt SET decAvail = ISNULL(decAvail, 0) + @SQQty, decOnHand = ISNULL(decOnHand, 0) + @SQQty, decValue = ISNULL(decValue, 0) + @SQVal, " +
                        "decOpenQty = ISNULL(decOpenQty, 0) + @SQQty, decOpenValue = ISNULL(decOpenValue, 0) + @SQVal WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", p) == 0)
                        return "Inventory ext item not found:" + entry.PartNumber;
                }
                db.Commit();
            }
            return Success;
        }
    }
}
