/*
 * Reads inventory repack documents, their lines and their serials for display and navigation, and
 * records a new document in FileRecordInvRepacking. Recording runs on one connection. A
 * JournalPosting collects the entries, and a StockMovement built on it removes each original item
 * and adds each repackaged one. Each line is written to tblInvRepackDocDT, the journal is posted,
 * the stock movement is recorded against it, and the header is inserted before Commit. Lines share
 * one number sequence, with the originals first.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;
using Palladium.Entities.Inventory;

namespace Palladium.BusinessService.Inventory
{
    /// <summary>
    /// Inventory repacking (as 001's frmInvRepacking): the original items leave their locations at
    /// their average cost and the repackaged items come in at their amounts, in one inventory
    /// journal; a difference between the two values goes to the variance account of the first
    /// repackaged item's account set.
    /// </summary>
    public class InvRepackingService : ServiceBase
    {
        /// <summary>
        /// Entry type handed to JournalPosting for the repack journal.
        /// </summary>
        private const int EntryInventoryAdjustments = 3;

        /// <summary>
        /// The next number is the largest numeric document ID plus one, or 1 when the table is
        /// empty.
        /// </summary>
        public long GetNextDocNumber() => Scalar<long>("SELECT ISNULL(MAX(intRepackDocID), 0) + 1 FROM tblInvRepackDoc");

        public bool GetIsAutoProjects() => Scalar<bool>("SELECT bitProjInvRepack FROM tblCoOpts");

        public IEnumerable<string> GetReasons() => Values<string>("SELECT strRepackagingReasonCode FROM tblRepackReasons WHERE bitInactive = 0");

        /// <summary>The document before or after the given one ("" when there is none).</summary>
        public string NavigateDocumentRepacking(string docNumber, bool isPrevious) =>
            Scalar<string>(isPrevious
                ? "SELECT TOP 1 strRepackDocID FROM tblInvRepackDoc WHERE strRepackDocID < @SQDoc OR @SQDoc = '' ORDER BY strRepackDocID DESC"
                : "SELECT TOP 1 strRepackDocID FROM tblInvRepackDoc WHERE strRepackDocID > @SQDoc ORDER BY strRepackDocID", new { SQDoc = docNumber ?? "" }) ?? "";

        public InvRepackDocEntity GetInvRepackDoc(string docNumber) =>
            Single<InvRepackDocEntity>("SELECT strRepackDocID AS RepackDocIDText, dteJournalDate AS JournalDate, intDept AS Dept, strRepackagingReasonCode AS RepackagingReasonCode, lngJourID AS JourID, strComment AS Comment, decTotalWeightOriginal AS TotalWeightOriginal, decTotalWeightRepackaged AS TotalWeightRepackaged, decTotalCostOriginal AS TotalCostOriginal, decTotalCostRepackaged AS TotalCostRepackaged FROM tblInvRepackDoc WHERE strRepackDocID = @SQDocNumber",
                new { SQDocNumber = docNumber });

        /// <summary>
        /// The left join keeps lines whose item has left tblInv, with a null Description. Lines
        /// come back in line-number order.
        /// </summary>
        public IEnumerable<RepackingItemsEntity> GetInvRepackDocEntities(string docNumber) =>
            Query<RepackingItemsEntity>("SELECT D.strPartNumber AS Number, I.strDesc AS Description, D.decQty AS Quantity, D.decWeight AS UnitWeight, D.decTotalWeight AS TotalWeight, D.strLocName AS Location, D.decUnitCost AS UnitCost, D.decAmount AS Amount, D.bitOriginalItem AS IsOriginalItem FROM tblInvRepackDocDT D LEFT JOIN tblInv I ON I.strPartNumber = D.strPartNumber WHERE D.strRepackDocID = @SQDocNumber ORDER BY D.intLineNo",
                new { SQDocNumber = docNumber });

        /// <summary>
        /// Serials are keyed by document, line number and the original flag together.
        /// </summary>
        public IEnumerable<SerialNumberEntity> GetInvRepackDocDTSerial(string docNumber, int lineNo, bool isOriginalItem) =>
            Query<SerialNumberEntity>("SELECT strSerialNumber AS SerialNumber, decQty AS Quantity, strUnit AS Unit, dteExpiryDate AS ExpiryDate, intSerialLotType AS SerialLotType FROM tblInvRepackDocDTSerial WHERE strRepackDocID = @SQDocNumber AND intLineNo = @SQLine AND bitOriginalItem = @SQOriginal",
                new { SQDocNumber = docNumber, SQLine = lineNo, SQOriginal = isOriginalItem });

        /// <summary>The location if the item is stocked there, else its first location.</summary>
        public string FetchInvLocation(string partNumber, string location) =>
            Scalar<string>("SELECT TOP 1 strLocName FROM tblInvExt WHERE strPartNumber = @SQPart ORDER BY CASE WHEN strLocName = @SQLoc THEN 0 ELSE 1 END, strLocName", new { SQPart = partNumber, SQLoc = location ?? "" });

        /// <summary>
        /// Matches the item by either part number or bar code.
        /// </summary>
        public InventoryEntity GetInvDetails(string partNumber, string barCode) =>
            Single<InventoryEntity>("SELECT strPartNumber AS PartNumber, strDesc AS Description, intType AS Type, bitInvSerialType AS IsInvSerialType, bitInactive AS IsInactive, decLastPPUnit AS LastPPUnit, decSumAvail AS SumAvail FROM tblInv WHERE strPartNumber = @SQPart OR strBarCode = @SQBarCode",
                new { SQPart = partNumber, SQBarCode = barCode });

        public InvExtEntity GetInvExtDetails(string partNumber, string location) =>
            Single<InvExtEntity>("SELECT * FROM tblInvExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", new { SQPart = partNumber, SQLoc = location });

        /// <summary>
        /// Delegates the serial type lookup to SalesService.
        /// </summary>
        public InvSerialTypeEntity GetInvRepackSerialTypeData(string partNumber) => new AccountsReceivable.SalesService().GetInvSerialTypeData(partNumber, 0, false);

        public OrderDocEntity GetUserDataInvRepack(string docNumber) =>
            Single<OrderDocEntity>("SELECT strUserName AS UserName, dteSystemDate AS SystemDate FROM tblInvRepackDoc WHERE strRepackDocID = @SQDocID", new { SQDocID = docNumber });

        /// <summary>
        /// Records the document: moves the stock, posts its journal and writes the document; the
        /// helper comes back with the journal number, or with ExceptionData holding why nothing was
        /// recorded.
        /// </summary>
        public InvRepackingHelperEntity FileRecordInvRepacking(InvRepackingHelperEntity helper)
        {
            // Any exception is stored on the helper, which is still returned. Commit is the last
            // database step, so a failure anywhere before it never reaches Commit.
            try
            {
                using (var db = Open(true))
                {
                    string docId = helper.DocNumber;
                    // The department is the number before the first space, so "12 Sales" gives 12.
                    // Empty or non-numeric text gives 0.
                    int department = int.TryParse((helper.SelectedDepartment ?? "").Split(' ')[0], out int d) ? d : 0;
                    var journal = new JournalPosting(db, helper.DocumentDate, JournalPosting.ModuleInventory, EntryInventoryAdjustments, docId, helper.Comment);
                    var stock = new StockMovement(db, journal);
                    int line = 0;
                    decimal originalValue = 0, repackagedValue = 0;
                    foreach (RepackingItemsEntity item in helper.OriginalItems)
                    {
                        // Remove returns the value taken out of stock. The original side's total
                        // is the sum of these values.
                        decimal value = stock.Remove(item.Number, item.Location, item.Quantity, ++line, 0, department);
                        originalValue += value;
                        WriteLine(db, docId, line, item, true, value);
                    }
                    foreach (RepackingItemsEntity item in helper.RepackagedItems)
                    {
                        // A non-zero Amount wins; otherwise the value is quantity times unit cost,
                        // rounded to cents. For example, 4 × 1.237 = 4.948, which gives 4.95.
                        decimal value = Math.Round(item.Amount != 0 ? item.Amount : item.Quantity * item.UnitCost, 2);
                        stock.Add(item.Number, item.Location, item.Quantity, value, ++line, 0, department);
                        repackagedValue += value;
                        WriteLine(db, docId, line, item, false, value);
                    }
                    // A positive difference means the originals were worth more. For example,
                    // 100.00 − 95.50 gives 4.50 with the flag false, while 100.00 − 102.00 adds
                    // 2.00 with the flag true.
                    decimal difference = originalValue - repackagedValue;
                    if (difference != 0)
                    {
                        // If there are no repackaged items, a non-zero difference makes First
                        // throw, and the catch turns that into ExceptionData.
                        RepackingItemsEntity first = helper.RepackagedItems.First();
                        journal.Add(stock.VarianceAccount(first.Number, first.Location), Math.Abs(difference), difference < 0, null, department);
                    }
                    // Post returns the journal number, which the stock record and the header both
                    // store.
                    long journalId = journal.Post();
                    // Record returns the tracking ID that is saved in lngInvTrackID.
                    long trackId = stock.Record(journalId, helper.DocumentDate, JournalPosting.ModuleInventory, docId, helper.Comment, helper.PL_CurrentUser);
                    // The header stores both the text DocNumber and the numeric NextDocNumber,
                    // plus the computed values on each side.
                    db.Execute("INSERT INTO tblInvRepackDoc (strRepackDocID, intRepackDocID, dteJournalDate, dteSystemDate, strUserName, lngInvTrackID, lngJourID, strComment, decTotalWeightOriginal, decTotalWeightRepackaged, intDept, strRepackagingReasonCode, decTotalCostOriginal, decTotalCostRepackaged) " +
                        "VALUES (@SQDoc, @SQNumber, @SQDate, GETDATE(), @SQUser, @SQTrack, @SQJournal, @SQComment, @SQWeightO, @SQWeightR, @SQDept, @SQReason, @SQCostO, @SQCostR)",
                        new { SQDoc = docId, SQNumber = helper.NextDocNumber, SQDate = helper.DocumentDate, SQUser = helper.PL_CurrentUser, SQTrack = trackId, SQJournal = journalId, SQComment = helper.Comment, SQWeightO = helper.OriginalWeight, SQWeightR = helper.RepackagedWeight, SQDept = department, SQReason = helper.SelectedReason, SQCostO = originalValue, SQCostR = repackagedValue });
                    db.Commit();
                    // These results are set only after a successful commit.
                    helper.JournalID = journalId;
                    helper.OriginalCost = originalValue;
                    helper.RepackagedCost = repackagedValue;
                }
            }
            catch (Exception ex)
            {
                helper.ExceptionData = ex;
            }
            return helper;
        }

        /// <summary>
        /// The stored unit cost is derived from the line value, rounded to 4 places; a zero
        /// quantity stores 0. For example, 7.04 / 3 gives 2.3467.
        /// </summary>
        private static void WriteLine(Db db, string docId, int line, RepackingItemsEntity item, bool original, decimal value)
        {
            db.Execute("INSERT INTO tblInvRepackDocDT (strRepackDocID, intLineNo, bitOriginalItem, strPartNumber, decQty, decWeight, decTotalWeight, strLocName, decUnitCost, decAmount) VALUES (@SQDoc, @SQLine, @SQOriginal, @SQPart, @SQQty, @SQWeight, @SQTotalWeight, @SQLoc, @SQUnitCost, @SQAmount)",
                new { SQDoc = docId, SQLine = line, SQOriginal = original, SQPart = item.Number, SQQty = item.Quantity, SQWeight = item.UnitWeight, SQTotalWeight = item.TotalWeight, SQLoc = item.Location, SQUnitCost = item.Quantity == 0 ? 0 : Math.Round(value / item.Quantity, 4), SQAmount = value });
        }
    }
}
