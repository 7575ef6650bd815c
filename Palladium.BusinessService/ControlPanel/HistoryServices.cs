using System;
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// Finishing the entry of history (opening balances and history documents): the balances
    /// that must agree before it is closed, and closing it (tblHistoryOn), as 001 does.
    /// </summary>
    public class HistoryClearService : ServiceBase
    {
        /// <summary>
        /// The ledger's debits and credits, the receivable and payable control accounts against
        /// the open customer and vendor documents, inventory against the items' value, and the
        /// deposit and prepayment accounts (when kept apart) against the open deposits and
        /// prepayments.
        /// </summary>
        public IEnumerable<FinishHistoryDisplayEntity> GetFinishEnteringHistoryData()
        {
            return Query<FinishHistoryDisplayEntity>("SELECT " +
                "ISNULL((SELECT SUM(decBalance) FROM tblAccounts WHERE decBalance > 0), 0) AS TotalDebits, ISNULL((SELECT -SUM(decBalance) FROM tblAccounts WHERE decBalance < 0), 0) AS TotalCredits, " +
                "ISNULL((SELECT SUM(decBalance) FROM tblAccounts WHERE bitLinkAR = 1), 0) AS ARBal, ISNULL((SELECT SUM(D.decAmount) FROM tblCustTransDT D WHERE ISNULL(D.bitReversed, 0) = 0), 0) AS OpenRecInv, " +
                "ISNULL((SELECT -SUM(decBalance) FROM tblAccounts WHERE bitLinkAP = 1), 0) AS APBal, ISNULL((SELECT SUM(D.decAmount) FROM tblVendTransDT D WHERE ISNULL(D.bitReversed, 0) = 0), 0) AS OpenPayInv, " +
                "ISNULL((SELECT SUM(decBalance) FROM tblAccounts WHERE bitInventory = 1), 0) AS InvBal, ISNULL((SELECT SUM(decSumValue) FROM tblInv), 0) AS ActInventoryBal, " +
                "CASE WHEN EXISTS (SELECT 1 FROM tblAccounts WHERE bitLinkDeposit = 1 AND ISNULL(bitLinkAR, 0) = 0) THEN '1' ELSE '0' END AS SeparateDepositAccount, ISNULL((SELECT -SUM(decBalance) FROM tblAccounts WHERE bitLinkDeposit = 1), 0) AS DepositBalance, " +
                "ISNULL((SELECT -SUM(D.decAmount) FROM tblCustTransDT D INNER JOIN tblCustTrans T ON T.lngCustTrID = D.lngCustTrID WHERE T.strOrdDocID IS NOT NULL AND T.strInvDocID IS NULL AND ISNULL(D.bitReversed, 0) = 0), 0) AS SalesDeposits, " +
                "CASE WHEN EXISTS (SELECT 1 FROM tblAccounts WHERE bitLinkPrePay = 1 AND ISNULL(bitLinkAP, 0) = 0) THEN '1' ELSE '0' END AS SeparatePrePayAccount, ISNULL((SELECT SUM(decBalance) FROM tblAccounts WHERE bitLinkPrePay = 1), 0) AS PrePayBalance, " +
                "ISNULL((SELECT -SUM(D.decAmount) FROM tblVendTransDT D INNER JOIN tblVendTrans T ON T.lngVendTrID = D.lngVendTrID WHERE T.strPoNumber IS NOT NULL AND T.strInvPDocID IS NULL AND ISNULL(D.bitReversed, 0) = 0), 0) AS PurchasePrepayments");
        }

        /// <summary>Items whose quantity on hand differs from that of their locations together.</summary>
        public IEnumerable<InvClearHistoryEntity> GetInventoryClearHistoryData()
        {
            return Query<InvClearHistoryEntity>("SELECT I.strPartNumber, I.strDesc AS Description, ISNULL(I.decSumOnHand, 0) AS OnHand, ISNULL(E.OnHand, 0) AS LocationOnHand FROM tblInv I " +
                "LEFT JOIN (SELECT strPartNumber, SUM(decOnHand) AS OnHand FROM tblInvExt GROUP BY strPartNumber) E ON E.strPartNumber = I.strPartNumber WHERE ISNULL(I.decSumOnHand, 0) <> ISNULL(E.OnHand, 0) ORDER BY I.strPartNumber");
        }

        /// <summary>Closes history: opening balances and history documents can no longer be entered.</summary>
        public string UpdateHistory()
        {
            Execute("UPDATE tblHistoryOn SET blnHistoryOn = 0");
            return Success;
        }
    }

    /// <summary>Archiving (001's control panel): customers, vendors and items no longer in use become inactive.</summary>
    public class DataArchiveService : ServiceBase
    {
        /// <summary>
        /// Marks inactive, in one transaction, the customers without an invoice since archiveDate,
        /// the vendors without a purchase invoice since then, and the items (not of type 5) last
        /// sold on or before it with nothing on hand. Returns how many were marked.
        /// </summary>
        public int ArchiveData(DateTime archiveDate, bool isCustomer, bool isVendors, bool isInv)
        {
            int count = 0;
            using (var db = Open(true))
            {
                if (isCustomer)
                    count += db.Execute("UPDATE tblCustomers SET bitInactive = 1 WHERE strCustName NOT IN (SELECT strCustName FROM tblInvoiceDoc WHERE dteJournalDate >= @SQClear)", new { SQClear = archiveDate });
                if (isVendors)
                    count += db.Execute("UPDATE tblVendors SET bitInactive = 1 WHERE strVendName NOT IN (SELECT strVendName FROM tblInvoiceDocP WHERE dteJournalDate >= @SQClear)", new { SQClear = archiveDate });
                if (isInv)
                    count += db.Execute("UPDATE tblInv SET bitInactive = 1 WHERE dteDateLastSale <= @SQClear AND intType <> 5 AND decSumOnHand = 0", new { SQClear = archiveDate });
                db.Commit();
            }
            return count;
        }
    }
}
