/*
 * Reads and writes warehouse bins at three levels: bin definitions per location in tblInvLocBin,
 * each item's quantities and settings per bin in tblInvExtBin linked by lngBinID to
 * tblInvLocBin.lngId, and bin quantities of document lines in many tables of one shape.
 * Multi-statement writes run on a Db from Open(true) and call Commit once at the end; single
 * statements use the base Execute, Query, Single and Scalar. The document-line members all funnel
 * through SaveDocBins, ListDocBins and DeleteDocBins with a table and document column, so a
 * document's bin rows are replaced as a whole rather than edited row by row.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;
using static Palladium.Entities.QBEntity;

namespace Palladium.BusinessService
{
    /// <summary>
    /// Bin locations (tblInvLocBin), the items' quantities per bin (tblInvExtBin) and the bins of
    /// document lines (tblXxxDTBin: document number, line, bin, quantity).
    /// </summary>
    public partial class CommonService
    {
        /// <summary>
        /// Column-to-property map in the name=Property form the Query calls below use: lngId and
        /// lngBinId fill BinId, strLocationName fills LocName.
        /// </summary>
        private const string BinMap = "lngId=BinId,lngBinId=BinId,strLocationName=LocName";

        public long SaveInvBinLocation(InvLocationBinEntity invLocationBin)
        {
            using (var db = Open(true))
            {
                db.Upsert("tblInvLocBin", "lngId", invLocationBin);
                // Reads the largest lngId in the table after the write, 0 when the table is empty.
                long id = db.Scalar<long>("SELECT ISNULL(MAX(lngId), 0) FROM tblInvLocBin");
                db.Commit();
                return id;
            }
        }

        /// <summary>Bins whose code or description holds the text.</summary>
        public IEnumerable<InvLocationBinEntity> BinLocationSearch(InvLocationBinEntity invLocationBin, string searchText = "")
        {
            // The text is wrapped in % on both sides, so an empty text matches every bin with a
            // non-NULL code or description; % and _ typed by the user keep their LIKE meaning.
            return Query<InvLocationBinEntity>("SELECT * FROM tblInvLocBin WHERE strBinCode LIKE @SQSearch OR strDescription LIKE @SQSearch ORDER BY strLocName, strBinCode", new { SQSearch = "%" + searchText + "%" });
        }

        public InvExtBinEntity GetTotalBinQtyByLocation(string locName)
        {
            // An aggregate without GROUP BY always yields one row, so a location with no item rows
            // gets zeros through ISNULL; the name is echoed from the parameter so that row still
            // carries it.
            return Single<InvExtBinEntity>("SELECT @SQLocName AS strLocName, ISNULL(SUM(decOnHand), 0) AS decOnHand, ISNULL(SUM(decAvail), 0) AS decAvail, ISNULL(SUM(decAlloc), 0) AS decAlloc FROM tblInvExtBin WHERE strLocName = @SQLocName", new { SQLocName = locName });
        }

        /// <summary>A bin can go while no item holds stock in it.</summary>
        public bool CanDeleteInvBinLocation(long binId)
        {
            // Negative on-hand counts as stock too; a bin whose item rows are all zero can be
            // deleted.
            return Scalar<int>("SELECT COUNT(*) FROM tblInvExtBin WHERE lngBinID = @SQBinId AND decOnHand <> 0", new { SQBinId = binId }) == 0;
        }

        /// <summary>Removes every bin of the location with its item rows.</summary>
        public int DeleteInvBinLocation(string locName)
        {
            using (var db = Open(true))
            {
                // Item rows first, then the bins; the returned count is bins, not item rows.
                db.Execute("DELETE FROM tblInvExtBin WHERE strLocName = @SQLocName", new { SQLocName = locName });
                int rows = db.Execute("DELETE FROM tblInvLocBin WHERE strLocName = @SQLocName", new { SQLocName = locName });
                db.Commit();
                return rows;
            }
        }

        /// <summary>
        /// Removes one bin found by code within the location.
        /// </summary>
        public int DeleteInvBinLocation(string binCode, string locationName)
        {
            using (var db = Open(true))
            {
                // Item rows are matched through the bin's lngId, read from tblInvLocBin, so they
                // must go before the bin row the subquery needs.
                db.Execute("DELETE FROM tblInvExtBin WHERE strLocName = @SQLocName AND lngBinID IN (SELECT lngId FROM tblInvLocBin WHERE strLocName = @SQLocName AND strBinCode = @SQBinCode)", new { SQLocName = locationName, SQBinCode = binCode });
                int rows = db.Execute("DELETE FROM tblInvLocBin WHERE strLocName = @SQLocName AND strBinCode = @SQBinCode", new { SQLocName = locationName, SQBinCode = binCode });
                db.Commit();
                return rows;
            }
        }

        /// <summary>
        /// Shared select for item-in-bin rows, to which callers append WHERE and ORDER BY. The
        /// inner join means an item row whose bin is gone from tblInvLocBin is never returned;
        /// lngBinID is cast to text as BinId.
        /// </summary>
        private const string ItemBins = "SELECT tblInvExtBin.strPartNumber, tblInvExtBin.strLocName, CAST(tblInvExtBin.lngBinID AS nvarchar(20)) AS BinId, tblInvLocBin.strBinCode, tblInvLocBin.strDescription, tblInvExtBin.decAvail, tblInvExtBin.decAlloc, tblInvExtBin.decOnHand, tblInvExtBin.decMaximumQty, tblInvExtBin.bitAllowed, tblInvExtBin.bitDefault, tblInvLocBin.bitPickingBin, tblInvLocBin.bitStockingBin FROM tblInvExtBin INNER JOIN tblInvLocBin ON tblInvLocBin.lngId = tblInvExtBin.lngBinId";

        /// <summary>The item rows of the entity's item and/or location whose bin code or item holds the text.</summary>
        public IEnumerable<InvExtBinEntity> BinExt_Search(InvExtBinEntity invBinExt, string searchText = "")
        {
            // A NULL PartNumber or LocName on the entity switches that filter off; the text must
            // still match the bin code or part number.
            return Query<InvExtBinEntity>(ItemBins + " WHERE (@SQPartNumber IS NULL OR tblInvExtBin.strPartNumber = @SQPartNumber) AND (@SQLocName IS NULL OR tblInvExtBin.strLocName = @SQLocName) AND (tblInvLocBin.strBinCode LIKE @SQSearch OR tblInvExtBin.strPartNumber LIKE @SQSearch) ORDER BY tblInvLocBin.strBinCode",
                new { SQPartNumber = invBinExt.PartNumber, SQLocName = invBinExt.LocName, SQSearch = "%" + searchText + "%" });
        }

        /// <summary>As BinExt_Search, only the bins the item is allowed in (what a transaction may use).</summary>
        public IEnumerable<InvExtBinEntity> BinExt_SearchTrans(InvExtBinEntity invBinExt, string searchText = "")
        {
            // The allowed flag is checked in memory after the full query, so the database returns
            // disallowed rows as well.
            return BinExt_Search(invBinExt, searchText).Where(b => b.IsAllowed).ToList();
        }

        public int SaveInvBinExtItems(List<InvExtBinEntity> invBinExt)
        {
            int results = 0;
            using (var db = Open(true))
            {
                foreach (var bin in invBinExt)
                {
                    // Convert.ToInt64 turns the entity's BinId into the numeric lngBinID key used
                    // in both statements below.
                    var row = new { strPartNumber = bin.PartNumber, strLocName = bin.LocName, lngBinID = Convert.ToInt64(bin.BinId), decMaximumQty = bin.MaximumQty, bitAllowed = bin.IsAllowed, bitDefault = bin.IsDefault };
                    // Update first and insert only when no row matched. Quantities are never
                    // written from the entity, only max quantity and the allowed and default
                    // flags; a new row starts with zero available, allocated and on hand.
                    int rows = db.Execute("UPDATE tblInvExtBin SET decMaximumQty = @decMaximumQty, bitAllowed = @bitAllowed, bitDefault = @bitDefault WHERE strPartNumber = @strPartNumber AND strLocName = @strLocName AND lngBinID = @lngBinID", row);
                    if (rows == 0)
                        rows = db.Execute("INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinID, decAvail, decAlloc, decOnHand, decMaximumQty, bitAllowed, bitDefault) VALUES (@strPartNumber, @strLocName, @lngBinID, 0, 0, 0, @decMaximumQty, @bitAllowed, @bitDefault)", row);
                    // Each entity normally adds 1, from the update or the insert; an update that
                    // matches several duplicate rows adds more.
                    results += rows;
                }
                db.Commit();
            }
            return results;
        }

        /// <summary>Gives the item a row for each bin of the location it has none for.</summary>
        public int SaveInvBinExtByItemByLocation(string partNumber, string locName)
        {
            // One INSERT ... SELECT links the item to every bin of the location it lacks, allowed
            // but not default, with zero quantities and max. A second run inserts nothing, since
            // the NOT IN excludes bins already linked; returns rows inserted.
            return Execute("INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinID, decAvail, decAlloc, decOnHand, decMaximumQty, bitAllowed, bitDefault) SELECT @SQPartNumber, strLocName, lngId, 0, 0, 0, 0, 1, 0 FROM tblInvLocBin WHERE strLocName = @SQLocName AND lngId NOT IN (SELECT lngBinID FROM tblInvExtBin WHERE strPartNumber = @SQPartNumber AND strLocName = @SQLocName)",
                new { SQPartNumber = partNumber, SQLocName = locName });
        }

        public int DeleteInvBinExtItem(List<InvExtBinEntity> invBinExt)
        {
            int results = 0;
            using (var db = Open(true))
            {
                // A row that is already gone adds 0 and the loop carries on.
                foreach (var bin in invBinExt)
                    results += (db.Execute("DELETE FROM tblInvExtBin WHERE strPartNumber = @strPartNumber AND strLocName = @strLocName AND lngBinID = @lngBinID", new { strPartNumber = bin.PartNumber, strLocName = bin.LocName, lngBinID = Convert.ToInt64(bin.BinId) }));
                db.Commit();
            }
            return results;
        }

        public int UpdateLocationNameToInvBinTable(string oldLocationName, string newLocationName)
        {
            using (var db = Open(true))
            {
                // Both tables are renamed in one commit so that location names in bins and item
                // rows keep agreeing; only the tblInvLocBin count is returned.
                int rows = db.Execute("UPDATE tblInvLocBin SET strLocName = @SQNew WHERE strLocName = @SQOld", new { SQNew = newLocationName, SQOld = oldLocationName });
                db.Execute("UPDATE tblInvExtBin SET strLocName = @SQNew WHERE strLocName = @SQOld", new { SQNew = newLocationName, SQOld = oldLocationName });
                db.Commit();
                return rows;
            }
        }

        /// <summary>
        /// The item's allowed bins at the location, matching the text, limited to the listed bin ids
        /// when given, and to bins holding stock unless zero on-hand is asked for; the bins secured
        /// to other users are left out.
        /// </summary>
        public IEnumerable<InvExtBinEntity> GetLocationBins(string locationName, string partNumber, string searchText = "", string binIds = "", bool zeroOnHand = false, string username = "")
        {
            // When the resulting list is empty, no bin-id filter applies below.
            var ids = Csv(binIds).ToList();
            // With no user name every bin passes the security test. Otherwise a bin with no
            // tblInvLocBinSec rows is open to all, and one with rows passes only if a row names
            // this user. A null username becomes '' and so means no check. The id filter runs in
            // memory on BinId's text, e.g. binIds "4,9" keeps bins 4 and 9.
            return Query<InvExtBinEntity>(ItemBins + " WHERE tblInvExtBin.strLocName = @SQLocName AND tblInvExtBin.strPartNumber = @SQPartNumber AND tblInvExtBin.bitAllowed = 1 AND tblInvLocBin.strBinCode LIKE @SQSearch AND (@SQZero = 1 OR tblInvExtBin.decOnHand <> 0) " +
                "AND (@SQUserName = '' OR NOT EXISTS (SELECT 1 FROM tblInvLocBinSec S WHERE S.strLocName = tblInvLocBin.strLocName AND S.strBinCode = tblInvLocBin.strBinCode) OR EXISTS (SELECT 1 FROM tblInvLocBinSec S WHERE S.strLocName = tblInvLocBin.strLocName AND S.strBinCode = tblInvLocBin.strBinCode AND S.strUserName = @SQUserName)) ORDER BY tblInvLocBin.strBinCode",
                new { SQLocName = locationName, SQPartNumber = partNumber, SQSearch = "%" + searchText + "%", SQZero = zeroOnHand, SQUserName = username ?? string.Empty })
                .Where(b => ids.Count == 0 || ids.Contains(b.BinId.ToString())).ToList();
        }

        /// <summary>The bins of a location (isItem false) or the item rows in them (isItem true) for the bin list report.</summary>
        public IEnumerable<InvExtBinEntity> RptListItemBin(string locName, string search = "", bool isIncludeInActive = false, bool isItem = true)
        {
            // Bin definitions only, with no quantities. Bins flagged inactive are left out unless
            // isIncludeInActive is set, a NULL flag counting as active.
            if (!isItem)
                return Query<InvExtBinEntity>("SELECT strLocName, CAST(lngId AS nvarchar(20)) AS BinId, strBinCode, strDescription, bitPickingBin, bitStockingBin FROM tblInvLocBin WHERE strLocName = @SQLocName AND strBinCode LIKE @SQSearch AND (@SQInactive = 1 OR ISNULL(bitInactive, 0) = 0) ORDER BY strBinCode",
                    new { SQLocName = locName, SQSearch = "%" + search + "%", SQInactive = isIncludeInActive });
            // Item rows match when either part number or bin code holds the text; the inactive
            // test looks at the bin, not the item.
            return Query<InvExtBinEntity>(ItemBins + " WHERE tblInvExtBin.strLocName = @SQLocName AND (tblInvExtBin.strPartNumber LIKE @SQSearch OR tblInvLocBin.strBinCode LIKE @SQSearch) AND (@SQInactive = 1 OR ISNULL(tblInvLocBin.bitInactive, 0) = 0) ORDER BY tblInvLocBin.strBinCode, tblInvExtBin.strPartNumber",
                new { SQLocName = locName, SQSearch = "%" + search + "%", SQInactive = isIncludeInActive });
        }

        // ---- bins of document lines -------------------------------------------------------------

        private static long BinOf(InvDocDTBinEntity bin) => bin.ActualBinID != 0 ? bin.ActualBinID : (bin.BinId != 0 ? bin.BinId : Convert.ToInt64(bin.BinID));

        /// <summary>Replaces the bin rows of the documents in the list with the list's rows.</summary>
        private int SaveDocBins(string table, string docColumn, IEnumerable<InvDocDTBinEntity> bins)
        {
            // Each document named in the list first loses all its bin rows, including lines absent
            // from the list, so callers pass a document's complete set; an empty list deletes and
            // inserts nothing.
            int results = 0;
            using (var db = Open(true))
            {
                foreach (string docId in bins.Select(b => b.DocId).Distinct())
                    db.Execute("DELETE FROM " + table + " WHERE " + docColumn + " = @SQDocID", new { SQDocID = docId });
                // The stored bin id comes from BinOf: ActualBinID when non-zero, else BinId when
                // non-zero, else BinID converted to long. E.g. ActualBinID 0 and BinId 12 store
                // 12. The result counts inserted rows only.
                foreach (var bin in bins)
                    results += (db.Execute("INSERT INTO " + table + " (" + docColumn + ", intLineNo, lngBinID, decQty) VALUES (@SQDocID, @SQLineNo, @SQBinID, @SQQty)", new { SQDocID = bin.DocId, SQLineNo = bin.LineNo, SQBinID = BinOf(bin), SQQty = bin.Qty }));
                db.Commit();
            }
            return results;
        }

        /// <summary>
        /// A single row still replaces every bin row of its document, so that document ends up
        /// holding just this one.
        /// </summary>
        private int SaveDocBin(string table, string docColumn, InvDocDTBinEntity bin) => SaveDocBins(table, docColumn, new[] { bin });

        private IEnumerable<InvDocDTBinEntity> ListDocBins(string table, string docColumn, string docId, int? lineNo = null)
        {
            // The LEFT JOIN keeps line rows whose bin no longer exists, with NULL code and
            // location. ActualBinID returns the number, which BinOf prefers when the rows are
            // saved back. A null lineNo lists every line of the document.
            return Query<InvDocDTBinEntity>("SELECT D." + docColumn + " AS DocId, D.intLineNo, CAST(D.lngBinID AS nvarchar(20)) AS BinId, D.lngBinID AS ActualBinID, D.decQty, B.strBinCode, B.strLocName AS Location, B.bitPickingBin FROM " + table + " D LEFT JOIN tblInvLocBin B ON B.lngId = D.lngBinID WHERE D." + docColumn + " = @SQDocID AND (@SQLineNo IS NULL OR D.intLineNo = @SQLineNo) ORDER BY D.intLineNo",
                new { SQDocID = docId, SQLineNo = lineNo });
        }

        /// <summary>
        /// Deletes all bin rows of the document and returns how many.
        /// </summary>
        private int DeleteDocBins(string table, string docColumn, string docId) => Execute("DELETE FROM " + table + " WHERE " + docColumn + " = @SQDocID", new { SQDocID = docId });

        public int SaveInvIssReqDocDTBin(List<InvDocDTBinEntity> invDocDTBin) => SaveDocBins("tblInvIssReqDocDTBin", "strIssReqDocID", invDocDTBin);
        public int SaveInvoiceDocBin(List<InvDocDTBinEntity> invDocDTBin) => SaveDocBins("tblInvoiceDocDTBin", "strInvDocID", invDocDTBin);
        /// <summary>
        /// Recurring-entry bins are keyed by entry name in strREName; saving one row replaces all
        /// of that entry's bin rows.
        /// </summary>
        public int SaveSalesREDTBin(InvDocDTBinEntity invDocDTBin) => SaveDocBin("tblSalesREDTBin", "strREName", invDocDTBin);
        public int SavePurchaseREDTBin(InvDocDTBinEntity invDocDTBin) => SaveDocBin("tblPurchaseREDTBin", "strREName", invDocDTBin);
        /// <summary>
        /// Only the given line's bins; the List methods without a line number return all lines.
        /// </summary>
        public IEnumerable<InvDocDTBinEntity> GetInvoiceDocBin(string docId, int lineNo) => ListDocBins("tblInvoiceDocDTBin", "strInvDocID", docId, lineNo);
        public IEnumerable<InvDocDTBinEntity> GetSalesREBin(string docId, int lineNo) => ListDocBins("tblSalesREDTBin", "strREName", docId, lineNo);
        public IEnumerable<InvDocDTBinEntity> GetPurchaseREBin(string docId, int lineNo) => ListDocBins("tblPurchaseREDTBin", "strREName", docId, lineNo);
        public int SavePickTicketsDTBin(List<InvDocDTBinEntity> invDocDT) => SaveDocBins("tblPickTicketsDTBin", "strPkTkDocID", invDocDT);
        public int DeletePickTicketsDTBin(string PkTkDocID) => DeleteDocBins("tblPickTicketsDTBin", "strPkTkDocID", PkTkDocID);
        public IEnumerable<InvDocDTBinEntity> ListPickTicketsDTBin(string PkTkDocId) => ListDocBins("tblPickTicketsDTBin", "strPkTkDocID", PkTkDocId);
        public int SaveInvRepackDocDTBin(List<InvDocDTBinEntity> invDocDTBin) => SaveDocBins("tblInvRepackDocDTBin", "strRepackDocID", invDocDTBin);
        public int DeleteInvRepackDocDTBin(string repackDockId) => DeleteDocBins("tblInvRepackDocDTBin", "strRepackDocID", repackDockId);
        public int SaveOrderDocPGDTBin(List<InvDocDTBinEntity> invDocDTBin) => SaveDocBins("tblOrderDocPGDTBin", "strOrdPGDocID", invDocDTBin);
        public IEnumerable<InvDocDTBinEntity> ListOrderDocPGDTBin(string ordPGDocId) => ListDocBins("tblOrderDocPGDTBin", "strOrdPGDocID", ordPGDocId);
        public int SaveInvAsmDocDTBin(List<InvDocDTBinEntity> invDocDTBin) => SaveDocBins("tblInvAsmDocDTBin", "strAsmDocID", invDocDTBin);
        public int DeleteInvAsmDocDTBin(string asmDocId) => DeleteDocBins("tblInvAsmDocDTBin", "strAsmDocID", asmDocId);
        public IEnumerable<InvDocDTBinEntity> GetInvAsmDocDTBin(string strDocId, int lineNo) => ListDocBins("tblInvAsmDocDTBin", "strAsmDocID", strDocId, lineNo);

        public string SaveOrderDocDABin(InvDocDTBinEntity invDocDTBin)
        {
            // The inserted count from SaveDocBin is discarded; Success is returned whatever it
            // was.
            SaveDocBin("tblOrderDocDADTBin", "strOrdDADocID", invDocDTBin);
            return Success;
        }

        public IEnumerable<InvDocDTBinEntity> ListOrderDocDADTBin(string orderDADocID) => ListDocBins("tblOrderDocDADTBin", "strOrdDADocID", orderDADocID);
        public int SaveManWIPCompInvBin(List<InvDocDTBinEntity> invDocDTBin) => SaveDocBins("tblManWIPCompInvBin", "strWIPDocID", invDocDTBin);
        public IEnumerable<InvDocDTBinEntity> ListInvoiceDocPDTBin(string docID) => ListDocBins("tblInvoiceDocPDTBin", "strInvPDocID", docID);
        /// <summary>
        /// The job-close table keys its rows by strInvDocID, so the job document id goes into that
        /// column.
        /// </summary>
        public int SaveManCloseJobBin(List<InvDocDTBinEntity> invDocDTBin) => SaveDocBins("tblManJobCloseBin", "strInvDocID", invDocDTBin);
        public IEnumerable<InvDocDTBinEntity> ListManCloseJobBin(string ordPGDocID) => ListDocBins("tblManJobCloseBin", "strInvDocID", ordPGDocID);
        public IEnumerable<InvDocDTBinEntity> ListManWIPBin(string jobDocID) => ListDocBins("tblManWIPCompInvBin", "strWIPDocID", jobDocID);
    }
}
