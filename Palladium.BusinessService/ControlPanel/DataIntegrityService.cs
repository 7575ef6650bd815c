using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// The control panel's data-integrity checks, as 001's frmDataCheck makes them: the ledger's
    /// balances against the open customer and vendor documents and the items' value, the accounts'
    /// balances against their journal entries and last year's records, the items' own figures
    /// against their locations and tracking, serial/lot tracking and bin quantities; and the
    /// inventory fix, a journal that moves the variances between the inventory accounts.
    /// </summary>
    public class DataIntegrityService : ServiceBase
    {
        private const string AccountMap = "strDesc=Description,bitLinkWorkshopWIP=IsLinkWorkshopWIP,bitLinkGoodsInTransit=IsGoodsInTransit";
        // A line's effect on its account's balance: assets (1) and expenses (5) carry debit balances, the other types credit balances.
        private const string Effect = "CASE WHEN A.intAccType IN (1, 5) THEN J.decAmount ELSE -J.decAmount END";
        private const string OpenCustomerDocs = "SELECT ISNULL(SUM(D.decAmount), 0) FROM tblCustTransDT D INNER JOIN tblCustTrans T ON T.lngCustTrID = D.lngCustTrID WHERE ISNULL(D.bitReversed, 0) = 0";
        private const string OpenVendorDocs = "SELECT ISNULL(SUM(D.decAmount), 0) FROM tblVendTransDT D INNER JOIN tblVendTrans T ON T.lngVendTrID = D.lngVendTrID WHERE ISNULL(D.bitReversed, 0) = 0";
        // A deposit is a receipt on a sales order not yet invoiced; a prepayment one on a purchase order.
        private const string Deposit = "T.strOrdDocID IS NOT NULL AND T.strInvDocID IS NULL";
        private const string Prepayment = "T.strPoNumber IS NOT NULL AND T.strInvPDocID IS NULL";

        public IEnumerable<AccountEntity> GetAllAccounts()
        {
            return Query<AccountEntity>("SELECT intGLNumber, strDesc, intAccType, intAccClass, ISNULL(decBalance, 0) AS decBalance, ISNULL(decOpenBalance, 0) AS decOpenBalance, ISNULL(decLYOpenBalance, 0) AS decLYOpenBalance, " +
                "ISNULL(decLYEndBalance, 0) AS decLYEndBalance, bitLinkAR, bitLinkAP, bitLinkCEarnings, bitLinkREarnings, bitLinkDeposit, bitLinkPrePay, bitLinkPurDisc, bitLinkSalesDisc, bitLinkAssCosts, bitLinkAdjWriteOff, " +
                "bitDefBank, bitLinkExc, bitLinkGRV, bitLinkAddCost, bitLinkDelAdvice, bitLinkWIP, bitLinkManStandardCost, bitLinkWorkshopWIP, bitLinkGoodsInTransit FROM tblAccounts ORDER BY intGLNumber", null, AccountMap);
        }

        /// <summary>
        /// Each inventory account's balance against the value of the items whose account set puts
        /// their stock on it; the variance is the balance less that value.
        /// </summary>
        public IEnumerable<InvSummaryEntity> GetAccountSummary()
        {
            return Query<InvSummaryEntity>("SELECT A.intGLNumber AS GLNumber, A.strDesc AS Description, ISNULL(A.decBalance, 0) AS AccBal, ISNULL(V.InvBal, 0) AS InvBal, ISNULL(A.decBalance, 0) - ISNULL(V.InvBal, 0) AS Variance " +
                "FROM tblAccounts A LEFT JOIN (SELECT S.intGLAsset, SUM(ISNULL(I.decSumValue, 0)) AS InvBal FROM tblInv I INNER JOIN tblAccountSets S ON S.strAcctSet = I.strAcctSet GROUP BY S.intGLAsset) V ON V.intGLAsset = A.intGLNumber " +
                "WHERE A.bitInventory = 1 OR V.intGLAsset IS NOT NULL ORDER BY A.intGLNumber");
        }

        /// <summary>What the customers owe on their open documents, deposits included.</summary>
        public decimal GetOpenRecInv() => Scalar<decimal>(OpenCustomerDocs);

        /// <summary>What the customers owe on their open documents, deposits left out (they stand on their own account).</summary>
        public decimal GetOpenRecInvSeparate() => Scalar<decimal>(OpenCustomerDocs + " AND NOT (" + Deposit + ")");

        /// <summary>The customers' deposits not yet taken up by an invoice (held, so shown positive).</summary>
        public decimal GetSalesDeposite() => -Scalar<decimal>(OpenCustomerDocs + " AND " + Deposit);

        public decimal GetOpenPayInv() => Scalar<decimal>(OpenVendorDocs);

        public decimal GetOpenPayInvSeparate() => Scalar<decimal>(OpenVendorDocs + " AND NOT (" + Prepayment + ")");

        public decimal GetPurchasePrepayments() => -Scalar<decimal>(OpenVendorDocs + " AND " + Prepayment);

        /// <summary>
        /// Last year's ending balances that last year's records do not give: OpenBalance is last
        /// year's opening balance with last year's journal entries, LYEndBalance the ending balance kept.
        /// </summary>
        public IEnumerable<AccountWithLY> GetAccountWithLYBal()
        {
            return Query<AccountWithLY>("SELECT Z.intGLNumber AS GLNumber, Z.strDesc AS [Desc], Z.Computed AS OpenBalance, Z.Kept AS LYEndBalance, Z.Computed - Z.Kept AS Variance FROM (" +
                "SELECT A.intGLNumber, A.strDesc, ISNULL(A.decLYOpenBalance, 0) + ISNULL((SELECT SUM(" + Effect + ") FROM tblJournalEntLY J WHERE J.intGLNumber = A.intGLNumber), 0) AS Computed, ISNULL(A.decLYEndBalance, 0) AS Kept " +
                "FROM tblAccounts A WHERE A.intAccType < 4 AND ISNULL(A.intAccClass, 0) NOT IN (27, 28) AND ISNULL(A.bitLinkCEarnings, 0) = 0) Z WHERE Z.Computed <> Z.Kept ORDER BY Z.intGLNumber");
        }

        /// <summary>
        /// Balances that the opening balance and this year's journal entries do not give:
        /// OpenBalance is the opening balance with the entries, LYEndBalance the balance kept. The
        /// current earnings account is left out (its balance moves with revenue and expenses, not by entries).
        /// </summary>
        public IEnumerable<AccountWithLY> GetAccountWithJournalVariance()
        {
            return Query<AccountWithLY>("SELECT Z.intGLNumber AS GLNumber, Z.strDesc AS [Desc], Z.Computed AS OpenBalance, Z.Kept AS LYEndBalance, Z.Kept - Z.Computed AS Variance FROM (" +
                "SELECT A.intGLNumber, A.strDesc, ISNULL(A.decOpenBalance, 0) + ISNULL((SELECT SUM(" + Effect + ") FROM tblJournalEnt J WHERE J.intGLNumber = A.intGLNumber), 0) AS Computed, ISNULL(A.decBalance, 0) AS Kept " +
                "FROM tblAccounts A WHERE ISNULL(A.bitLinkCEarnings, 0) = 0) Z WHERE Z.Computed <> Z.Kept ORDER BY Z.intGLNumber");
        }

        /// <summary>Serials moved twice the same way in a row (IN after IN, OUT after OUT): frmDataCheck's query.</summary>
        public IEnumerable<SerialTrackingEntity> GetDuplicateStatusMove()
        {
            DataTable rows = Table("SELECT Z.strPartNumber, Z.strSerialNumber, CASE WHEN Z.intStatus = 1 THEN 'IN' ELSE 'OUT' END, " +
                                       "CASE WHEN Z.intStatusNext = 1 THEN 'IN' ELSE 'OUT' END FROM (" +
                                       "SELECT lngID, tblSerialNumberTracking.strPartNumber, strSerialNumber, intStatus, ISNULL((" +
                                       "SELECT SNT2.intStatus FROM tblSerialNumberTracking SNT2 WHERE SNT2.lngID = (" +
                                       "SELECT MIN(SNT.lngID) FROM tblSerialNumberTracking SNT WHERE SNT.strPartNumber = tblSerialNumberTracking.strPartNumber " +
                                       "AND SNT.strSerialNumber = tblSerialNumberTracking.strSerialNumber AND SNT.lngID > tblSerialNumberTracking.lngID)), 0) " +
                                       "AS intStatusNext FROM tblSerialNumberTracking INNER JOIN tblInv ON tblSerialNumberTracking.strPartNumber = tblInv.strPartNumber" + "\t" +
                                       "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInvSerialTypes.intType = 0) Z WHERE Z.intStatus = Z.intStatusNext ORDER BY Z.strPartNumber, Z.strSerialNumber");
            return rows.Rows.Cast<DataRow>().Select(r => new SerialTrackingEntity { PartNumber = Convert.ToString(r[0]), SerialNumber = Convert.ToString(r[1]), Status = Convert.ToString(r[2]), StatusNext = Convert.ToString(r[3]) }).ToList();
        }

        /// <summary>Serials whose next movement starts from another location than the last one left them in: frmDataCheck's query.</summary>
        public IEnumerable<SerialTrackingEntity> GetLocationVariance()
        {
            DataTable rows = Table("SELECT Z.strPartNumber, Z.strSerialNumber, Z.strLocation, Z.strLocationNext FROM (" +
                                       "SELECT lngID, tblSerialNumberTracking.strPartNumber, strSerialNumber, strLocation, tblSerialNumberTracking.intType, " +
                                       "CASE WHEN tblSerialNumberTracking.intType = 9 THEN strLocation ELSE " +
                                       "CASE WHEN tblSerialNumberTracking.intType = 7 AND intStatus = 2 THEN strLocation ELSE " +
                                       "CASE WHEN tblSerialNumberTracking.intType = 4 AND intStatus = 2 THEN strLocation ELSE " +
                                       "ISNULL((SELECT CASE WHEN SNT2.intType = 4 AND SNT2.intStatus = 1 THEN 'NO RECORD' ELSE SNT2.strLocation " +
                                       "END FROM tblSerialNumberTracking SNT2 WHERE SNT2.lngID = (SELECT MIN(SNT.lngID) FROM tblSerialNumberTracking SNT " +
                                       "WHERE SNT.strPartNumber = tblSerialNumberTracking.strPartNumber AND SNT.strSerialNumber = tblSerialNumberTracking.strSerialNumber " +
                                       "AND SNT.lngID > tblSerialNumberTracking.lngID)), 'NO RECORD') END END END AS strLocationNext " +
                                       "FROM tblSerialNumberTracking INNER JOIN tblInv ON tblSerialNumberTracking.strPartNumber = tblInv.strPartNumber " +
                                       "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " +
                                       "WHERE tblInvSerialTypes.intType = 0) Z WHERE Z.strLocationNext <> 'NO RECORD' AND Z.strLocation <> Z.strLocationNext " +
                                       "ORDER BY Z.strPartNumber, Z.strSerialNumber");
            return rows.Rows.Cast<DataRow>().Select(r => new SerialTrackingEntity { PartNumber = Convert.ToString(r[0]), SerialNumber = Convert.ToString(r[1]), Location = Convert.ToString(r[2]), LocationNext = Convert.ToString(r[3]) }).ToList();
        }

        /// <summary>Locations whose on hand, full tracking and quick tracking (serials / lots) counts differ: frmDataCheck's query.</summary>
        public IEnumerable<SerialTrackingEntity> GetQuantityVariance()
        {
            DataTable rows = Table("SELECT tblInvExt.strPartNumber, tblInvExt.strLocName, CONVERT(INT, tblInvExt.decOnHand) AS LocExt_Cnt, ISNULL(Z.SNCount, 0) AS Track_Cnt, ISNULL(y.SNCount, 0) AS SerialExt_Cnt " +
                                       "FROM tblInvExt INNER JOIN tblInv ON tblInvExt.strPartNumber = tblInv.strPartNumber INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " +
                                       "LEFT JOIN (SELECT tblSerialNumberTracking.strPartNumber, tblSerialNumberTracking.strLocation, COUNT(tblSerialNumberTracking.strSerialNumber) " +
                                       "AS SNCount FROM tblSerialNumberTracking INNER JOIN tblInv ON tblSerialNumberTracking.strPartNumber = tblInv.strPartNumber " +
                                       "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " +
                                       "WHERE tblInv.intType <> 4 AND tblInv.intType <> 11 AND tblInvSerialTypes.intType = 0 AND intStatus = 1 AND lngID IN (SELECT MAX(lngID) FROM tblSerialNumberTracking GROUP BY strPartNumber, strLocation, strSerialNumber) " +
                                       "GROUP BY tblSerialNumberTracking.strPartNumber, tblSerialNumberTracking.strLocation) Z ON " +
                                       "tblInvExt.strPartNumber = Z.strPartNumber AND tblInvExt.strLocName = Z.strLocation LEFT JOIN " +
                                       "(SELECT tblInvSerialExt.strPartNumber, tblInvSerialExt.strLocName, COUNT(tblInvSerialExt.strSerialNumber) AS SNCount FROM tblInvSerialExt " +
                                       "INNER JOIN tblInv ON tblInvSerialExt.strPartNumber = tblInv.strPartNumber " +
                                       "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInvSerialTypes.intType = 0 AND tblInvSerialExt.intStatus = 1 GROUP BY tblInvSerialExt.strPartNumber, " +
                                       "tblInvSerialExt.strLocName) Y ON tblInvExt.strPartNumber = Y.strPartNumber AND tblInvExt.strLocName = Y.strLocName " +
                                       "WHERE tblInvSerialTypes.intType = 0 AND (CONVERT(INT, tblInvExt.decOnHand) <> ISNULL(Z.SNCount, 0) OR " +
                                       "CONVERT(INT, tblInvExt.decOnHand) <> ISNULL(Y.SNCount, 0) OR ISNULL(Z.SNCount, 0) <> ISNULL(Y.SNCount, 0)) AND " +
                                       "(ISNULL(Z.SNCount, 0) <> 0 AND ISNULL(Y.SNCount, 0) <> 0) UNION ALL " +
                                       "SELECT tblInvExt.strPartNumber, tblInvExt.strLocName, tblInvExt.decOnHand AS LocExt_Cnt, ISNULL(Z.SNCount, 0) AS " +
                                       "Track_Cnt, ISNULL(y.SNCount, 0) AS SerialExt_Cnt FROM tblInvExt INNER JOIN tblInv ON tblInvExt.strPartNumber = tblInv.strPartNumber " +
                                       "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " +
                                       "LEFT JOIN (SELECT tblSerialNumberTracking.strPartNumber, tblSerialNumberTracking.strLocation, " +
                                       "SUM(CASE WHEN tblSerialNumberTracking.intStatus = 2 THEN tblSerialNumberTracking.decQty * -1 ELSE tblSerialNumberTracking.decQty END) " +
                                       "AS SNCount FROM tblSerialNumberTracking INNER JOIN tblInv ON tblSerialNumberTracking.strPartNumber = tblInv.strPartNumber " +
                                       "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInvSerialTypes.intType = 1 " +
                                       "GROUP BY tblSerialNumberTracking.strPartNumber, tblSerialNumberTracking.strLocation) Z ON tblInvExt.strPartNumber = Z.strPartNumber AND tblInvExt.strLocName = Z.strLocation " +
                                       "LEFT JOIN (SELECT tblInvLotExt.strPartNumber, tblInvLotExt.strLocName, " +
                                       "SUM(tblInvLotExt.decQty) AS SNCount FROM tblInvLotExt INNER JOIN tblInv ON tblInvLotExt.strPartNumber = tblInv.strPartNumber " +
                                       "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInvSerialTypes.intType = 1 GROUP BY " +
                                       "tblInvLotExt.strPartNumber, tblInvLotExt.strLocName) Y ON tblInvExt.strPartNumber = Y.strPartNumber AND tblInvExt.strLocName = Y.strLocName " +
                                       "WHERE tblInvSerialTypes.intType = 1 AND (tblInvExt.decOnHand <> ISNULL(Z.SNCount, 0) OR " +
                                       "tblInvExt.decOnHand <> ISNULL(Y.SNCount, 0) OR ISNULL(Z.SNCount, 0) <> ISNULL(Y.SNCount, 0)) AND (ISNULL(Z.SNCount, 0) <> 0 AND " +
                                       "ISNULL(Y.SNCount, 0) <> 0) ORDER BY strPartNumber, strLocName");
            return rows.Rows.Cast<DataRow>().Select(r => new SerialTrackingEntity
            {
                PartNumber = Convert.ToString(r[0]), Location = Convert.ToString(r[1]), LocExtCount = Convert.ToDecimal(r[2]), TrackCount = Convert.ToDecimal(r[3]), SerialExtCount = Convert.ToDecimal(r[4])
            }).ToList();
        }

        /// <summary>Whether the company lets the moving average cost go negative (tblCoOpts).</summary>
        public bool GetNegInvMovingAvg() => Scalar<bool>("SELECT bitNegInvMovingAvg FROM tblCoOpts");

        /// <summary>Items whose on hand or value differs from that of their locations together.</summary>
        public int GetUnbalancedInvCount()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblInv I LEFT JOIN (SELECT strPartNumber, SUM(ISNULL(decOnHand, 0)) AS OnHand, SUM(ISNULL(decValue, 0)) AS Value FROM tblInvExt GROUP BY strPartNumber) E ON E.strPartNumber = I.strPartNumber " +
                "WHERE ISNULL(I.decSumOnHand, 0) <> ISNULL(E.OnHand, 0) OR ISNULL(I.decSumValue, 0) <> ISNULL(E.Value, 0)");
        }

        /// <summary>The items with their type and value (the view model looks for negative values and values on items that carry none).</summary>
        public IEnumerable<InvEntity> GetInvEntity() => Query<InvEntity>("SELECT strPartNumber, strDesc, intType, ISNULL(decSumValue, 0) AS decSumValue FROM tblInv ORDER BY strPartNumber");

        /// <summary>Stock item locations left with a value but nothing on hand.</summary>
        public int GetOrphanedValuesCount()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblInvExt E INNER JOIN tblInv I ON I.strPartNumber = E.strPartNumber WHERE I.intType = 1 AND ISNULL(E.decOnHand, 0) = 0 AND ISNULL(E.decValue, 0) <> 0");
        }

        /// <summary>Stock item locations whose on hand or value differs from what their tracking (tblInvTrackingDT) adds up to.</summary>
        public int GetInvTrackingDataCount()
        {
            return Scalar<int>("SELECT COUNT(*) FROM tblInvExt E INNER JOIN tblInv I ON I.strPartNumber = E.strPartNumber " +
                "LEFT JOIN (SELECT strPartNumber, strLocName, SUM(ISNULL(decQty, 0)) AS Qty, SUM(ISNULL(decValue, 0)) AS Value FROM tblInvTrackingDT GROUP BY strPartNumber, strLocName) T ON T.strPartNumber = E.strPartNumber AND T.strLocName = E.strLocName " +
                "WHERE I.intType = 1 AND (ISNULL(E.decOnHand, 0) <> ISNULL(T.Qty, 0) OR ISNULL(E.decValue, 0) <> ISNULL(T.Value, 0))");
        }

        /// <summary>The company connection (the view model re-runs the database scripts on it).</summary>
        public string GetConnection() => new ManageConnectionString().GetConnection("");

        /// <summary>
        /// One general journal that clears each inventory account's variance: a positive variance
        /// (balance above the items' value) is credited, a negative one debited, so the balances move
        /// between the inventory accounts.
        /// </summary>
        public string FixInventory(List<InvSummaryEntity> inventorySummaryEntities, GLEntryHelperEntity glHelper)
        {
            using (var db = Open(true))
            {
                var journal = new JournalPosting(db, NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate, JournalPosting.ModuleGeneral, 0, glHelper.InventoryFix, glHelper.InventoryFix);
                foreach (InvSummaryEntity row in inventorySummaryEntities.Where(r => r.Variance != 0))
                    journal.Add(row.GLNumber, Math.Abs(row.Variance), row.Variance > 0, glHelper.InventoryFix);
                journal.Post();
                db.Commit();
            }
            return Success;
        }

        /// <summary>The locations with the stock items' quantity on hand (named through tblInvExt: tblInv has a strLocName of its own); ParentId numbers them from 1.</summary>
        public IEnumerable<InvExtBinEntity> GetCheckIntegrityLocations()
        {
            var rows = Query<InvExtBinEntity>("SELECT tblInvExt.strLocName, ISNULL(SUM(tblInvExt.decOnHand), 0) AS decOnHand FROM tblInvExt INNER JOIN tblInv ON tblInv.strPartNumber = tblInvExt.strPartNumber WHERE tblInv.intType = 1 GROUP BY tblInvExt.strLocName ORDER BY tblInvExt.strLocName");
            for (int i = 0; i < rows.Count; i++)
                rows[i].ParentId = i + 1;
            return rows;
        }

        /// <summary>The location's bins with the stock items' quantity on hand.</summary>
        public IEnumerable<InvExtBinEntity> GetCheckIntegrityBinLocations(string location)
        {
            return Query<InvExtBinEntity>("SELECT tblInvExtBin.strLocName, lngBinID AS BinId, tblInvLocBin.strBinCode, ISNULL(SUM(decOnHand),0) AS decOnHand FROM tblInvExtBin INNER JOIN tblInvLocBin ON tblInvExtBin.lngBinID = tblInvLocBin.lngID " +
                "INNER JOIN tblInv ON tblInv.strPartNumber = tblInvExtBin.strPartNumber WHERE intType = 1 AND tblInvExtBin.strLocName = @SQLocation GROUP BY tblInvExtBin.strLocName, lngBinID, tblInvLocBin.strBinCode ORDER BY tblInvLocBin.strBinCode", new { SQLocation = location });
        }

        /// <summary>The stock items in the bin with their quantity on hand.</summary>
        public IEnumerable<InvExtBinEntity> GetCheckIntegrityBinLocationsItems(long binId)
        {
            return Query<InvExtBinEntity>("SELECT tblInvExtBin.strLocName, lngBinID AS BinId, tblInvLocBin.strBinCode, tblInvExtBin.strPartNumber, tblInv.strDesc AS Description, SUM(decOnHand) AS decOnHand " +
                "FROM tblInvExtBin INNER JOIN tblInvLocBin ON tblInvExtBin.lngBinID = tblInvLocBin.lngID INNER JOIN tblInv ON tblInv.strPartNumber = tblInvExtBin.strPartNumber WHERE intType = 1 AND tblInvExtBin.lngBinID = @SQBin " +
                "GROUP BY tblInvExtBin.strLocName, lngBinID, tblInvExtBin.strPartNumber, tblInvLocBin.strBinCode, tblInv.strDesc ORDER BY tblInvExtBin.strPartNumber", new { SQBin = binId });
        }
    }
}
