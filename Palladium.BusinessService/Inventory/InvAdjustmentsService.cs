/*
 * Reads and records the three kinds of inventory adjustment document. Tables picks each kind's
 * document and line tables and its id and number columns, so the same SQL serves every kind. The
 * read methods number the next document, step to a neighbouring document id, and load a header
 * with its lines; for a conversion, the header and lines come from the internal requisition that
 * the issue is made from. Each FileRecord method filters and numbers the lines through Lines, then
 * writes everything on one transaction and commits once. The issue and adjustment writers build a
 * JournalPosting and a StockMovement on that transaction, post the journal, record the stock
 * movement under the journal id, and only then insert the header carrying both ids.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;
using Palladium.Entities.Inventory;

namespace Palladium.BusinessService.Inventory
{
    /// <summary>
    /// Inventory adjustments and requisitions (as 001's frmInvAdjustments; the kind is
    /// PL_AdjustmentDocType: 1 adjustment, 2 internal requisition, 3 issue of a requisition). An
    /// adjustment moves each line's stock in (at its amount) or out (at average cost) against the
    /// document's account; an issue takes the stock out to the account; a requisition only asks.
    /// </summary>
    public class InvAdjustmentsService : ServiceBase
    {
        /// <summary>
        /// Kind values used by every method's type argument: 1, 2 and 3 choose the tables in
        /// Tables, and any other value falls through to the adjustment tables.
        /// EntryInventoryAdjustments is a separate value handed to JournalPosting as the entry
        /// type; it only shares the number 3 with IssueRequisition.
        /// </summary>
        private const int Adjustment = 1, InternalRequisition = 2, IssueRequisition = 3, EntryInventoryAdjustments = 3;

        /// <summary>The document and line tables of a kind, its id and number columns.</summary>
        private static (string Doc, string Lines, string Id, string Number) Tables(int type) =>
            type == InternalRequisition ? ("tblInvIntReqDoc", "tblInvIntReqDocDT", "strInvIntReqDocID", "intIntReqDocID")
            : type == IssueRequisition ? ("tblInvIssReqDoc", "tblInvIssReqDocDT", "strInvIssReqDocID", "intInvIssReqDocID")
            : ("tblInvAdjDoc", "tblInvAdjDocDT", "strAdjDocID", "intAdjDocID");

        /// <summary>A conversion loads the issue from the requisition it converts.</summary>
        private static int Source(int type, bool isConversion) => isConversion && type == IssueRequisition ? InternalRequisition : type;

        /// <summary>
        /// Adjustments offer the same locations that CommonService lists for the user's invoices.
        /// </summary>
        public IEnumerable<InvLocEntity> GetInvAdjustmentLocations(string userName) => new CommonService().GetInvoiceLocations(userName);

        public long GetNextDocNumberInvAdjustments(int adjustmentType)
        {
            // The same kind value must be used here as when the document is saved, since it
            // chooses which table's numbers are counted.
            var t = Tables(adjustmentType);
            // One past the largest stored number of the kind; ISNULL turns the MAX of an empty
            // table into 0, so the first document gets 1.
            return Scalar<long>("SELECT ISNULL(MAX(" + t.Number + "), 0) + 1 FROM " + t.Doc);
        }

        /// <summary>
        /// Company-wide switches the form needs, read from tblCoOpts whatever the document kind.
        /// </summary>
        public CoOptEntity GetDefaultInvAdjDetails() => Single<CoOptEntity>("SELECT bitNegInv, bitNegInvMovingAvg, bitPCInvAdj, bitPCAllocPerc, bitProjInvAdj, bitInvAdjustWHTransferCost, bitARDefDept FROM tblCoOpts");

        /// <summary>
        /// Reads the cleared flag stored on the internal requisition with the given id.
        /// </summary>
        public bool GetClearedFromInvIntReqDoc(string docNumber) => Scalar<bool>("SELECT bitCleared FROM tblInvIntReqDoc WHERE strInvIntReqDocID = @SQDocNumber", new { SQDocNumber = docNumber });

        /// <summary>Whether the issue requisition was converted from an internal requisition (1) or not (0).</summary>
        public int GetCountInvIssReqDoc(string docNr) => Scalar<int>("SELECT COUNT(strInvIssReqDocID) FROM tblInvIntReqDoc WHERE strInvIssReqDocID = @SQstrInvIssReqDocID", new { SQstrInvIssReqDocID = docNr });

        public OrderDocEntity GetUserDataInvAdjustments(string docNumber, int adjustmentType)
        {
            var t = Tables(adjustmentType);
            // Only adjustment documents have a system date column, which
            // FileRecordInvAdjAdjustments stamps with GETDATE(); for requisitions and issues the
            // journal date is returned as SystemDate instead.
            string systemDate = adjustmentType == Adjustment ? "dteSystemDate" : "dteJournalDate";
            return Single<OrderDocEntity>("SELECT strUserName AS UserName, " + systemDate + " AS SystemDate FROM " + t.Doc + " WHERE " + t.Id + " = @SQDoc", new { SQDoc = docNumber });
        }

        /// <summary>The document of the kind before or after the given one ("" when there is none).</summary>
        public string NavigateDocumentAdjustments(string docNumber, bool isPrevious, int adjustmentType)
        {
            // Ids are compared as text, so the order is alphabetical: 'A10' sorts before 'A9'.
            var t = Tables(adjustmentType);
            // For previous, an empty or null id makes the @SQDoc = '' test match every row, so the
            // last document is returned. For next, an empty id returns the first document, because
            // any non-empty id sorts after ''.
            return Scalar<string>(isPrevious
                ? "SELECT TOP 1 " + t.Id + " FROM " + t.Doc + " WHERE " + t.Id + " < @SQDoc OR @SQDoc = '' ORDER BY " + t.Id + " DESC"
                : "SELECT TOP 1 " + t.Id + " FROM " + t.Doc + " WHERE " + t.Id + " > @SQDoc ORDER BY " + t.Id, new { SQDoc = docNumber ?? "" }) ?? "";
        }

        public InvAdjustmentsEntity GetInvAdjustmentsDetails(string docNumber, int adjustmentType, bool isConversion)
        {
            // For a conversion to an issue, type becomes 2, so both the tables and the column
            // choice below follow the internal requisition.
            int type = Source(adjustmentType, isConversion);
            var t = Tables(type);
            // Columns a kind's table lacks are filled with typed constants so that every kind maps
            // onto the same entity: adjustments have no cleared flag or employee, and internal
            // requisitions have no journal or total.
            string extra = type == Adjustment ? "lngJourID AS JournalID, decTotal AS Total, CAST(0 AS bit) AS IsCleared, '' AS EmpNumber"
                : type == IssueRequisition ? "lngJourID AS JournalID, decTotal AS Total, bitCleared AS IsCleared, strEmpNumber AS EmpNumber"
                : "CAST(0 AS bigint) AS JournalID, CAST(0 AS decimal(19,4)) AS Total, bitCleared AS IsCleared, strEmpNumber AS EmpNumber";
            // Dept reads as 0 when the document stored none.
            return Single<InvAdjustmentsEntity>("SELECT " + t.Id + " AS DocNumber, dteJournalDate AS JournalDate, strLocName AS LocName, strComment AS Comment, intAccount AS AcctNumber, ISNULL(intDept, 0) AS Dept, strUserName AS UserName, " + extra +
                " FROM " + t.Doc + " WHERE " + t.Id + " = @SQDoc", new { SQDoc = docNumber });
        }

        public IEnumerable<InvAdjustmentsDocEntity> GetInvAdjustmentsGridData(string docNumber, int adjustmentType, bool isConversion)
        {
            int type = Source(adjustmentType, isConversion);
            var t = Tables(type);
            // BinId is selected only for adjustments; other kinds leave it at the entity's
            // default. The LEFT JOIN keeps a line whose item is no longer in tblInv, with a null
            // description.
            return Query<InvAdjustmentsDocEntity>("SELECT D.intLineNo AS [LineNo], D.strPartNumber AS Number, I.strDesc AS Description, D.decQty AS Qty, D.decUnitCost AS UnitCost, D.decAmount AS Amount" + (type == Adjustment ? ", ISNULL(D.lngBinId, 0) AS BinId" : "") +
                " FROM " + t.Lines + " D LEFT JOIN tblInv I ON I.strPartNumber = D.strPartNumber WHERE D." + t.Id + " = @SQDoc ORDER BY D.intLineNo", new { SQDoc = docNumber });
        }

        public IEnumerable<OrderDocDTSerialEntity> GetOrderDocDTSerialDataInvAdjustments(string documentNumber, int docLineNumber, int adjustmentType)
        {
            // Kind 3 reads the issue serial table; every other kind, internal requisitions
            // included, reads the adjustment serial table.
            string table = adjustmentType == IssueRequisition ? "tblInvIssReqDocDTSerial" : "tblInvAdjDocDTSerial";
            string id = adjustmentType == IssueRequisition ? "strInvIssReqDocID" : "strAdjDocID";
            // The bin id comes back as text, and the rows are those of a single document line.
            return Query<OrderDocDTSerialEntity>("SELECT intLineNo AS [LineNo], strSerialNumber AS SerialNumber, intSerialLotType AS SerialLotType, CAST(lngBinId AS nvarchar(20)) AS BinID FROM " + table + " WHERE " + id + " = @SQDoc AND intLineNo = @SQLine",
                new { SQDoc = documentNumber, SQLine = docLineNumber });
        }

        /// <summary>Whether the company allocates adjustments to profit centres; the document does not change it.</summary>
        public bool AllowProfitCenterAllocInvAdjustments(string docNumber) => Scalar<bool>("SELECT bitPCInvAdj FROM tblCoOpts");

        /// <summary>
        /// Missing stock figures for the item at the location read as 0.
        /// </summary>
        public GetInvInvExtDataEntity GetInvAdjustmentsInvExtData(string partNumber, string locName) =>
            Single<GetInvInvExtDataEntity>("SELECT strPartNumber AS PartNumber, strLocName AS LocName, ISNULL(decOnHand, 0) AS OnHand, ISNULL(decAvail, 0) AS Avail, ISNULL(decValue, 0) AS Value FROM tblInvExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc",
                new { SQPart = partNumber, SQLoc = locName });

        /// <summary>The item by number or bar code, when it is stocked at the location.</summary>
        public InventoryEntity GetInvAdjDetails(string partNumber, string barCode, string location) =>
            Single<InventoryEntity>("SELECT I.strPartNumber AS PartNumber, I.strDesc AS Description, I.intType AS Type, I.bitInvSerialType AS IsInvSerialType, I.bitInactive AS IsInactive, I.decLastPPUnit AS LastPPUnit FROM tblInv I " +
                "WHERE (I.strPartNumber = @SQPart OR I.strBarCode = @SQBarCode) AND EXISTS (SELECT 1 FROM tblInvExt E WHERE E.strPartNumber = I.strPartNumber AND E.strLocName = @SQLoc)",
                new { SQPart = partNumber, SQBarCode = barCode, SQLoc = location });

        /// <summary>
        /// Passes 0 and false as the sales service lookup's other two arguments.
        /// </summary>
        public InvSerialTypeEntity GetInvAdjustmentsSerialTypeData(string partNumber) => new AccountsReceivable.SalesService().GetInvSerialTypeData(partNumber, 0, false);

        /// <summary>Records an internal requisition: the request only, no stock moves.</summary>
        public InvAdjustmentsHelperEntity FileRecordInvAdjIntReq(InvAdjustmentsHelperEntity helper)
        {
            InvAdjustmentsEntity doc = helper.InvAdjustments;
            // Header and lines are written on one connection and committed together by the single
            // Commit below.
            using (var db = Open(true))
            {
                // A new requisition starts uncleared. Its id comes from doc.DocNumber and its
                // number from helper.NextDocNumber, both set by the caller.
                db.Execute("INSERT INTO tblInvIntReqDoc (strInvIntReqDocID, intIntReqDocID, dteJournalDate, bitCleared, strLocName, intAccount, strUserName, strEmpNumber, intDept, strComment) VALUES (@SQDoc, @SQNumber, @SQDate, 0, @SQLoc, @SQAccount, @SQUser, @SQEmp, @SQDept, @SQComment)",
                    new { SQDoc = doc.DocNumber, SQNumber = helper.NextDocNumber, SQDate = doc.JournalDate, SQLoc = doc.LocName, SQAccount = doc.AcctNumber, SQUser = doc.UserName, SQEmp = doc.EmpNumber, SQDept = doc.Dept, SQComment = doc.Comment });
                // Each line also stores the document's employee.
                foreach (InvAdjustmentsDocEntity line in Lines(helper))
                    db.Execute("INSERT INTO tblInvIntReqDocDT (strInvIntReqDocID, intLineNo, strPartNumber, decQty, decUnitCost, decAmount, strEmpNumber) VALUES (@SQDoc, @SQLine, @SQPart, @SQQty, @SQUnitCost, @SQAmount, @SQEmp)",
                        new { SQDoc = doc.DocNumber, SQLine = line.LineNo, SQPart = line.Number, SQQty = line.Qty, SQUnitCost = line.UnitCost, SQAmount = line.Amount, SQEmp = doc.EmpNumber });
                db.Commit();
            }
            // The helper comes back as given, apart from any line numbers that Lines filled in.
            return helper;
        }

        /// <summary>Records an issue: each line's stock leaves the location at average cost and is charged to the document's account.</summary>
        public InvAdjustmentsHelperEntity FileRecordInvAdjIssReq(InvAdjustmentsHelperEntity helper)
        {
            InvAdjustmentsEntity doc = helper.InvAdjustments;
            using (var db = Open(true))
            {
                // The journal and the stock movement work on the same transaction, and the
                // movement is given the journal.
                var journal = new JournalPosting(db, doc.JournalDate, JournalPosting.ModuleInventory, EntryInventoryAdjustments, doc.DocNumber, doc.Comment);
                var stock = new StockMovement(db, journal);
                decimal total = 0;
                foreach (InvAdjustmentsDocEntity line in Lines(helper))
                {
                    // The cost that Remove returns for the stock taken out replaces whatever
                    // amount the screen sent.
                    line.Amount = stock.Remove(line.Number, doc.LocName, line.Qty, line.LineNo, line.BinId, doc.Dept);
                    // Unit cost is derived from that cost: 10 units removed for 123.45 give 12.345
                    // at four places. Lines drops zero quantities, so the divisor is never 0.
                    line.UnitCost = Math.Round(line.Amount / line.Qty, 4);
                    // The account is charged each line's cost with false, the opposite side to the
                    // true used for adjustment receipts.
                    journal.Add(doc.AcctNumber, line.Amount, false, null, doc.Dept);
                    total += line.Amount;
                    // The issued quantity is stored both as decQty and as the requested quantity
                    // decReqQty.
                    db.Execute("INSERT INTO tblInvIssReqDocDT (strInvIssReqDocID, intLineNo, strPartNumber, decQty, decAmount, decUnitCost, decReqQty, strEmpNumber) VALUES (@SQDoc, @SQLine, @SQPart, @SQQty, @SQAmount, @SQUnitCost, @SQQty, @SQEmp)",
                        new { SQDoc = doc.DocNumber, SQLine = line.LineNo, SQPart = line.Number, SQQty = line.Qty, SQAmount = line.Amount, SQUnitCost = line.UnitCost, SQEmp = doc.EmpNumber });
                }
                // The journal is posted first so that its id can go with the stock record and on
                // the header.
                long journalId = journal.Post();
                long trackId = stock.Record(journalId, doc.JournalDate, JournalPosting.ModuleInventory, doc.DocNumber, doc.Comment, doc.UserName);
                // The header is inserted last because it needs the total, the journal id and the
                // tracking id. It starts uncleared.
                db.Execute("INSERT INTO tblInvIssReqDoc (strInvIssReqDocID, intInvIssReqDocID, dteJournalDate, decTotal, strComment, strEmpNumber, bitCleared, strLocName, intAccount, strUserName, lngInvTrackID, intDept, lngJourID) VALUES (@SQDoc, @SQNumber, @SQDate, @SQTotal, @SQComment, @SQEmp, 0, @SQLoc, @SQAccount, @SQUser, @SQTrack, @SQDept, @SQJournal)",
                    new { SQDoc = doc.DocNumber, SQNumber = helper.NextDocNumber, SQDate = doc.JournalDate, SQTotal = total, SQComment = doc.Comment, SQEmp = doc.EmpNumber, SQLoc = doc.LocName, SQAccount = doc.AcctNumber, SQUser = doc.UserName, SQTrack = trackId, SQDept = doc.Dept, SQJournal = journalId });
                db.Commit();
                // The ids and total are copied back only after Commit, so the caller sees them
                // only for a saved document.
                helper.JournalID = doc.JournalID = journalId;
                doc.Total = total;
            }
            return helper;
        }

        /// <summary>
        /// Records an adjustment: a line with a positive quantity comes in at its amount (quantity
        /// times unit cost when none), a negative one goes out at average cost; the document's
        /// account takes the other side.
        /// </summary>
        public InvAdjustmentsHelperEntity FileRecordInvAdjAdjustments(InvAdjustmentsHelperEntity helper)
        {
            InvAdjustmentsEntity doc = helper.InvAdjustments;
            using (var db = Open(true))
            {
                var journal = new JournalPosting(db, doc.JournalDate, JournalPosting.ModuleInventory, EntryInventoryAdjustments, doc.DocNumber, doc.Comment);
                var stock = new StockMovement(db, journal);
                decimal total = 0;
                foreach (InvAdjustmentsDocEntity line in Lines(helper))
                {
                    // A negative quantity takes stock out. Remove is given the positive quantity
                    // and its cost is negated: for Qty -5 costing 50, the line stores Amount -50
                    // and the account gets 50 on the false side.
                    if (line.Qty < 0)
                    {
                        line.Amount = -stock.Remove(line.Number, doc.LocName, -line.Qty, line.LineNo, line.BinId, doc.Dept);
                        journal.Add(doc.AcctNumber, -line.Amount, false, null, doc.Dept);
                    }
                    else
                    {
                        // A receipt keeps its given amount, otherwise quantity times unit cost,
                        // rounded to two places: 3 at 2.499 gives 7.497, stored as 7.50.
                        line.Amount = Math.Round(line.Amount != 0 ? line.Amount : line.Qty * line.UnitCost, 2);
                        stock.Add(line.Number, doc.LocName, line.Qty, line.Amount, line.LineNo, line.BinId, doc.Dept);
                        // The account takes the receipt on the true side.
                        journal.Add(doc.AcctNumber, line.Amount, true, null, doc.Dept);
                    }
                    // Unit cost is recomputed from the stored amount: 7.50 / 3 = 2.5 for the
                    // receipt above, and -50 / -5 = 10 for the removal.
                    line.UnitCost = line.Qty == 0 ? 0 : Math.Round(line.Amount / line.Qty, 4);
                    // The total nets receipts against removals, so it can be zero or negative:
                    // 7.50 + -50 = -42.50.
                    total += line.Amount;
                    // A bin of 0 is stored as NULL, and GetInvAdjustmentsGridData reads NULL back
                    // as 0.
                    db.Execute("INSERT INTO tblInvAdjDocDT (strAdjDocID, intLineNo, strPartNumber, decQty, decUnitCost, decAmount, lngBinId) VALUES (@SQDoc, @SQLine, @SQPart, @SQQty, @SQUnitCost, @SQAmount, @SQBin)",
                        new { SQDoc = doc.DocNumber, SQLine = line.LineNo, SQPart = line.Number, SQQty = line.Qty, SQUnitCost = line.UnitCost, SQAmount = line.Amount, SQBin = line.BinId == 0 ? (long?)null : line.BinId });
                }
                long journalId = journal.Post();
                long trackId = stock.Record(journalId, doc.JournalDate, JournalPosting.ModuleInventory, doc.DocNumber, doc.Comment, doc.UserName);
                // The system date is the database server's time when saving, while the journal
                // date is the document's own.
                db.Execute("INSERT INTO tblInvAdjDoc (strAdjDocID, intAdjDocID, lngInvTrackID, lngJourID, dteSystemDate, dteJournalDate, strUserName, strLocName, strComment, intAccount, decTotal, intDept) VALUES (@SQDoc, @SQNumber, @SQTrack, @SQJournal, GETDATE(), @SQDate, @SQUser, @SQLoc, @SQComment, @SQAccount, @SQTotal, @SQDept)",
                    new { SQDoc = doc.DocNumber, SQNumber = helper.NextDocNumber, SQTrack = trackId, SQJournal = journalId, SQDate = doc.JournalDate, SQUser = doc.UserName, SQLoc = doc.LocName, SQComment = doc.Comment, SQAccount = doc.AcctNumber, SQTotal = total, SQDept = doc.Dept });
                db.Commit();
                helper.JournalID = doc.JournalID = journalId;
                doc.Total = total;
            }
            return helper;
        }

        /// <summary>The lines that name an item and a quantity, numbered from 1 when the screen gave no numbers.</summary>
        private static List<InvAdjustmentsDocEntity> Lines(InvAdjustmentsHelperEntity helper)
        {
            // A null line list counts as empty. Lines with no item or a zero quantity are dropped
            // before numbering, so positions follow only the kept lines.
            var lines = (helper.InvAdjustmentsDocEntities ?? new List<InvAdjustmentsDocEntity>()).Where(l => !string.IsNullOrEmpty(l.Number) && l.Qty != 0).ToList();
            // Only numbers of 0 or below are replaced, with the 1-based position in the filtered
            // list: lines numbered 0, 0, 7 become 1, 2, 7.
            for (int i = 0; i < lines.Count; i++)
                if (lines[i].LineNo <= 0) lines[i].LineNo = i + 1;
            return lines;
        }
    }
}
