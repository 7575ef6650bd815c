/*
 * Fills and posts inventory requisitions that issue stock to, or return it from, an open process
 * or invoice job. The read methods supply the requisition screen with open jobs, each job's lines
 * with the net quantity already issued, and item serial or lot details. ProcessWIP then posts a
 * single requisition through one Db handle that is committed only at the end: stock movement and
 * journal first, then the line, bin and serial rows, the tblManWIP header and the last-number
 * counter. The remaining queries reload a requisition or total the issues of a job, summing
 * tblManWIPCompInv across every requisition whose header names that job.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.Common.Enums;
using Palladium.Entities;

namespace Palladium.BusinessService
{
    /// <summary>
    /// Inventory requisitions of workshop jobs: stock issued to (or returned from) a process or
    /// invoice job's work in progress. A requisition is a tblManWIP document against the job
    /// (strJBDocID) with its lines in tblManWIPCompInv (decPostQty this time, decPostedQty in all,
    /// decReturnQty), their serials and bins; posting moves the stock (StockMovement) against the
    /// workshop work-in-progress account.
    /// </summary>
    public class InventoryRequisitionService : ServiceBase
    {
        /// <summary>
        /// Passed to JournalPosting as the entry type of every requisition journal.
        /// </summary>
        private const int EntryInventoryAdjustments = 3;

        /// <summary>
        /// Takes the header with the highest lngID; ProcessWIP assigns lngID as the current maximum
        /// plus one, so this is the newest requisition recorded for the job. A null journal reads
        /// as 0.
        /// </summary>
        public WorkshopWIPEntity GetLatestIRnumberByProcessJob(string DocNumber)
        {
            return Single<WorkshopWIPEntity>("SELECT TOP 1 strWIPDocID AS WIPDocID, dteJournalDate AS JournalDate, strJBDocID AS JBDocID, ISNULL(lngJourID, 0) AS JourID FROM tblManWIP WHERE strJBDocID = @SQDoc ORDER BY lngID DESC", new { SQDoc = DocNumber });
        }

        /// <summary>The process and invoice jobs still open.</summary>
        public IEnumerable<ProcessDocEntity> GetJobNumbersForRequisition()
        {
            // A job whose Cleared is null counts as still open.
            return Query<ProcessDocEntity>("SELECT ProcessDocID, DocType, CustomerCode, OwnerCode, Technician FROM tblWSProcessDoc WHERE DocType IN (@SQProcess, @SQInvoice) AND ISNULL(Cleared, 0) = 0 ORDER BY ProcessDocID",
                new { SQProcess = (int)WSTransactionType.ProcessJob, SQInvoice = (int)WSTransactionType.InvoiceJob });
        }

        /// <summary>The job's stock lines with what its requisitions have issued of each so far.</summary>
        public IEnumerable<WorkshopWIPCompDTEntity> GetProcessDocDTDataForRequisition(string docNumber)
        {
            // PostedQty sums net issues (posted minus returned) over every requisition of the job
            // for the part, whatever the location. For example, issuing 5 and later returning 2
            // shows 3.
            return Query<WorkshopWIPCompDTEntity>("SELECT D.[LineNo], D.PartNumber, D.PartDesc, D.Location, ISNULL(D.ItemType, 0) AS ItemType, ISNULL(D.Qty, 0) AS JobQty, D.Unit, D.BinId, D.BinCode, ISNULL(D.StandardCost, 0) AS StandardCost, ISNULL(D.BuyoutCost, 0) AS BuyoutCost, " +
                "CAST(ISNULL(D.IsInvSerialType, 0) AS bit) AS IsSerailType, (SELECT ISNULL(SUM(C.decPostedQty), 0) FROM tblManWIPCompInv C INNER JOIN tblManWIP W ON W.strWIPDocID = C.strWIPDocID WHERE W.strJBDocID = D.ProcessDocID AND C.strPartNumber = D.PartNumber) AS PostedQty " +
                "FROM tblWSProcessDocDT D WHERE D.ProcessDocID = @SQDoc ORDER BY D.[LineNo]", new { SQDoc = docNumber });
        }

        /// <summary>The item (found by number, else by barcode) with its serial or lot tracking.</summary>
        public WorkshopWIPCompDTEntity GetSerialLotTypesForPartNumber(string partNumber, string barCode)
        {
            // Matches the part number, or the barcode when one is given, with an exact part-number
            // match ordered first. SerialOrLot is empty for untracked items, Lot for a serial type
            // with intType 1, and Serial otherwise.
            return Single<WorkshopWIPCompDTEntity>("SELECT I.strPartNumber AS PartNumber, I.strDesc AS PartDesc, ISNULL(I.intType, 0) AS ItemType, I.strStockUnit AS Unit, ISNULL(I.decStandardCost, 0) AS StandardCost, ISNULL(I.decLastPPUnit, 0) AS LastReceivedCost, " +
                "CAST(CASE WHEN T.strInvSerialType IS NULL THEN 0 ELSE 1 END AS bit) AS IsSerailType, CASE WHEN T.strInvSerialType IS NULL THEN '' WHEN T.intType = 1 THEN 'Lot' ELSE 'Serial' END AS SerialOrLot, CAST(ISNULL(T.bitDimensionExist, 0) AS bit) AS IsDimensionExist " +
                "FROM tblInv I LEFT JOIN tblInvSerialTypes T ON T.strInvSerialType = I.strInvSerialType WHERE I.strPartNumber = @SQPart OR (@SQBarCode <> '' AND I.strBarCode = @SQBarCode) ORDER BY CASE WHEN I.strPartNumber = @SQPart THEN 0 ELSE 1 END",
                new { SQPart = partNumber ?? "", SQBarCode = barCode ?? "" });
        }

        /// <summary>
        /// Posts the requisition: each line's quantity to post leaves its location at average cost
        /// (a quantity returned comes back at what the job was charged for it on average), the
        /// work-in-progress account takes the value; the requisition and its lines, serials and bins
        /// are kept against the job. Returns the helper with the journal and the posted quantities.
        /// </summary>
        public RequisitionHelperEntity ProcessWIP(RequisitionHelperEntity requisitionHelper)
        {
            var helper = requisitionHelper;
            // Both numbers are required because they key the journal, every inserted row and the
            // header.
            if (string.IsNullOrEmpty(helper.DocNumber)) throw new ArgumentException("The requisition has no number.");
            if (string.IsNullOrEmpty(helper.SelectedProcessJobNumber)) throw new ArgumentException("The requisition names no job.");
            // Lines without a part number, or with neither a post nor a return quantity, are
            // dropped. A null collection still writes a header, with journal 0.
            var lines = (helper.InventoryRequisitionEntities ?? new ObservableCollection<WorkshopWIPCompDTEntity>()).Where(l => !string.IsNullOrEmpty(l.PartNumber) && (l.PostQty > 0 || l.ReturnQty > 0)).ToList();
            // An unset date (MinValue) posts as today.
            DateTime date = helper.DocumentDate == DateTime.MinValue ? DateTime.Today : helper.DocumentDate;
            using (var db = Open(true))
            {
                // A WIP account on the helper overrides the linked account named WorkshopWIP.
                string wip = !string.IsNullOrEmpty(helper.LinkedAccountWorkInProgress) ? helper.LinkedAccountWorkInProgress : JournalPosting.LinkedAccount(db, "WorkshopWIP");
                var journal = new JournalPosting(db, date, JournalPosting.ModuleInventory, EntryInventoryAdjustments, helper.DocNumber, helper.SelectedProcessJobNumber);
                var stock = new StockMovement(db, journal);
                // Tracks the highest line number seen, so that unnumbered lines continue after it.
                // For example, lines numbered 0, 5, 0 become 1, 5, 6.
                int number = 0;
                foreach (var line in lines)
                {
                    line.LineNo = line.LineNo != 0 ? line.LineNo : ++number;
                    number = Math.Max(number, line.LineNo);
                    // BinId goes through a string, so a null or non-numeric bin gives 0, which
                    // means no bin row.
                    long bin = long.TryParse(Convert.ToString((object)line.BinId), out long b) ? b : 0;
                    decimal value = 0;
                    // With non-integrated stock, nothing moves and value stays 0. Otherwise the
                    // value Remove returns is booked to WIP, with false here and true for returns.
                    if (line.PostQty > 0 && !helper.PL_NonIntegratedStock)
                    {
                        value = stock.Remove(line.PartNumber, line.Location, line.PostQty, line.LineNo, bin);
                        journal.Add(wip, value, false);
                    }
                    if (line.ReturnQty > 0 && !helper.PL_NonIntegratedStock)
                    {
                        // Reads the job's net issued quantity and amount for the part across all
                        // its requisitions and locations, as posted before this requisition.
                        var issued = db.Table("SELECT ISNULL(SUM(C.decPostedQty), 0) AS decQty, ISNULL(SUM(C.decPostedAmount), 0) AS decAmount FROM tblManWIPCompInv C INNER JOIN tblManWIP W ON W.strWIPDocID = C.strWIPDocID WHERE W.strJBDocID = @SQJob AND C.strPartNumber = @SQPart",
                            new { SQJob = helper.SelectedProcessJobNumber, SQPart = line.PartNumber }).Rows[0];
                        decimal issuedQty = Convert.ToDecimal(issued["decQty"]);
                        // This also stops a return against nothing issued (issuedQty 0) before the
                        // division below. The throw happens before Commit is reached.
                        if (line.ReturnQty > issuedQty) throw new ArgumentException("Item " + line.PartNumber + ": the job was issued " + issuedQty + ", less than the " + line.ReturnQty + " returned.");
                        // Returns come back at the job's average issued cost. For example, 4
                        // issued for 100.00 with 1 returned gives 25.00.
                        decimal back = Math.Round(Convert.ToDecimal(issued["decAmount"]) / issuedQty * line.ReturnQty, 2);
                        stock.Add(line.PartNumber, line.Location, line.ReturnQty, back, line.LineNo, bin);
                        journal.Add(wip, back, true);
                        // value becomes net, so a pure return stores a negative amount.
                        value -= back;
                    }
                    line.PostAmount = value;
                    // Net quantity, e.g. post 5 and return 2 gives 3. This is what the later
                    // PostedQty and Issued sums add up.
                    line.PostedQty = line.PostQty - line.ReturnQty;
                    line.PostedAmount = value;
                    // decAmount, decPostAmount and decPostedAmount all receive the same net value.
                    db.Execute("INSERT INTO tblManWIPCompInv (strWIPDocID, intLineNo, strPartNumber, strLocation, intType, strDesc, decPostQty, decReturnQty, decPostedQty, decAmount, decPostAmount, decPostedAmount) " +
                        "VALUES (@SQDoc, @SQLine, @SQPart, @SQLoc, @SQType, @SQDesc, @SQPost, @SQReturn, @SQPosted, @SQValue, @SQValue, @SQValue)",
                        new { SQDoc = helper.DocNumber, SQLine = line.LineNo, SQPart = line.PartNumber, SQLoc = line.Location, SQType = line.ItemType, SQDesc = line.PartDesc, SQPost = line.PostQty, SQReturn = line.ReturnQty, SQPosted = line.PostedQty, SQValue = value });
                    // The bin row carries the net quantity of the line.
                    if (bin != 0)
                        db.Execute("INSERT INTO tblManWIPCompInvBin (strWIPDocId, intLineNo, lngBinId, decQty) VALUES (@SQDoc, @SQLine, @SQBin, @SQQty)", new { SQDoc = helper.DocNumber, SQLine = line.LineNo, SQBin = bin, SQQty = line.PostQty - line.ReturnQty });
                    // Each serial or lot of the line is stored with type 1 for a lot and 0
                    // otherwise. bitExpiryDate records whether an expiry date was given.
                    foreach (var serial in line.UserData ?? new List<SerialNumberEntity>())
                        db.Execute("INSERT INTO tblManWIPCompInvSerial (intSerialLotType, strWIPDocID, intLineNo, strSerialNumber, decQty, strUnit, bitExpiryDate, dteExpiryDate) VALUES (@SQType, @SQDoc, @SQLine, @SQSerial, @SQQty, @SQUnit, @SQExpires, @SQExpiry)",
                            new { SQType = line.SerialOrLot == "Lot" ? 1 : 0, SQDoc = helper.DocNumber, SQLine = line.LineNo, SQSerial = serial.SerialNumber, SQQty = serial.Quantity, SQUnit = line.Unit, SQExpires = serial.ExpiryDate.HasValue, SQExpiry = serial.ExpiryDate });
                }
                // No journal is posted when nothing was requisitioned or stock is non-integrated.
                // journalId then stays 0, stock.Record is skipped and the header stores 0.
                long journalId = lines.Count == 0 || helper.PL_NonIntegratedStock ? 0 : journal.Post();
                if (journalId != 0)
                    stock.Record(journalId, date, JournalPosting.ModuleInventory, helper.DocNumber, helper.SelectedProcessJobNumber, helper.CurrentUser);
                // The header id is the table's maximum plus one, read on the same Db handle as the
                // inserts.
                long id = db.Scalar<long>("SELECT ISNULL(MAX(lngID), 0) + 1 FROM tblManWIP");
                db.Execute("INSERT INTO tblManWIP (lngID, strWIPDocID, strJBDocID, dteJournalDate, dteSystemDate, strUserName, lngJourID, intType) VALUES (@SQID, @SQDoc, @SQJob, @SQDate, GETDATE(), @SQUser, @SQJournal, 1)",
                    new { SQID = id, SQDoc = helper.DocNumber, SQJob = helper.SelectedProcessJobNumber, SQDate = date, SQUser = helper.CurrentUser, SQJournal = journalId });
                // Runs before Commit, so the counter is raised together with the requisition.
                KeepLastId(db, helper.DocNumber);
                db.Commit();
                helper.JournalID = journalId;
            }
            return helper;
        }

        /// <summary>
        /// Keeps the highest requisition number in tblWSLastIDs. All digits of the number are
        /// joined: "IR-00123" gives 123 and "A1B2" gives 12. No digits, zero, or too many digits
        /// for a long leave the counter unchanged. The row is inserted when the table is empty, and
        /// otherwise is only ever raised.
        /// </summary>
        private static void KeepLastId(Db db, string documentNumber)
        {
            string digits = new string((documentNumber ?? "").Where(char.IsDigit).ToArray());
            if (!long.TryParse(digits, out long used) || used <= 0) return;
            if (db.Scalar<int>("SELECT COUNT(*) FROM tblWSLastIDs") == 0)
                db.Execute("INSERT INTO tblWSLastIDs (lngIRNumber) VALUES (@SQNum)", new { SQNum = used });
            else
                db.Execute("UPDATE tblWSLastIDs SET lngIRNumber = @SQNum WHERE ISNULL(lngIRNumber, 0) < @SQNum", new { SQNum = used });
        }

        public WorkshopWIPEntity LoadWSWIP(string docNumber)
        {
            // Joins the job to get its owner, which is null when the job is not found.
            return Single<WorkshopWIPEntity>("SELECT W.strWIPDocID AS WIPDocID, W.dteJournalDate AS JournalDate, W.strJBDocID AS JBDocID, P.OwnerCode, ISNULL(W.lngJourID, 0) AS JourID FROM tblManWIP W LEFT JOIN tblWSProcessDoc P ON P.ProcessDocID = W.strJBDocID WHERE W.strWIPDocID = @SQDoc",
                new { SQDoc = docNumber });
        }

        /// <summary>
        /// Shared SELECT of the net quantities, returns and amounts a job has been issued. Callers
        /// append further conditions and then group by part and location.
        /// </summary>
        private const string Issued = "SELECT C.strPartNumber AS PartNumber, MAX(C.strDesc) AS PartDesc, C.strLocation AS Location, MAX(ISNULL(C.intType, 0)) AS ItemType, ISNULL(SUM(C.decPostedQty), 0) AS PostedQty, ISNULL(SUM(C.decReturnQty), 0) AS ReturnQty, " +
            "ISNULL(SUM(C.decPostedAmount), 0) AS PostedAmount FROM tblManWIPCompInv C INNER JOIN tblManWIP W ON W.strWIPDocID = C.strWIPDocID WHERE W.strJBDocID = @SQDoc";

        /// <summary>What the job's requisitions issued in all, item by item and location.</summary>
        public IEnumerable<WorkshopWIPCompDTEntity> LoadSelectedProcessJobNumberData(string docNumber)
        {
            return Query<WorkshopWIPCompDTEntity>(Issued + " GROUP BY C.strPartNumber, C.strLocation ORDER BY C.strPartNumber", new { SQDoc = docNumber });
        }

        /// <summary>What the job's requisitions issued of the item (of every item when none is named).</summary>
        public IEnumerable<WorkshopWIPCompDTEntity> GetSelectedProcessJobDataFORIR(string docNumber, string partNumber)
        {
            // The part condition is appended only when a part is named; SQPart is passed either
            // way.
            return Query<WorkshopWIPCompDTEntity>(Issued + (string.IsNullOrEmpty(partNumber) ? "" : " AND C.strPartNumber = @SQPart") + " GROUP BY C.strPartNumber, C.strLocation ORDER BY C.strPartNumber", new { SQDoc = docNumber, SQPart = partNumber });
        }

        /// <summary>The items issued to the job that are not among its own lines.</summary>
        public IEnumerable<WorkshopWIPCompDTEntity> GetProcessJobDataFromWIPOnly(string docNumber)
        {
            // Keeps only parts issued to the job that none of the job's own lines carry.
            return Query<WorkshopWIPCompDTEntity>(Issued + " AND NOT EXISTS (SELECT 1 FROM tblWSProcessDocDT D WHERE D.ProcessDocID = W.strJBDocID AND D.PartNumber = C.strPartNumber) GROUP BY C.strPartNumber, C.strLocation ORDER BY C.strPartNumber", new { SQDoc = docNumber });
        }

        /// <summary>
        /// The argument is matched against strPartNumber, and a null result becomes "".
        /// </summary>
        public string FetchStockUnit(string docNumber) => Scalar<string>("SELECT strStockUnit FROM tblInv WHERE strPartNumber = @SQPart", new { SQPart = docNumber }) ?? "";

        /// <summary>The lines of one requisition.</summary>
        public IEnumerable<WorkshopWIPCompDTEntity> GetWSWorkInProgressData(string docNumber)
        {
            // Null quantities and amounts read as 0.
            return Query<WorkshopWIPCompDTEntity>("SELECT intLineNo AS [LineNo], strPartNumber AS PartNumber, strDesc AS PartDesc, strLocation AS Location, ISNULL(intType, 0) AS ItemType, ISNULL(decPostQty, 0) AS PostQty, ISNULL(decReturnQty, 0) AS ReturnQty, " +
                "ISNULL(decPostedQty, 0) AS PostedQty, ISNULL(decPostedAmount, 0) AS PostedAmount, ISNULL(decPostAmount, 0) AS PostAmount FROM tblManWIPCompInv WHERE strWIPDocID = @SQDoc ORDER BY intLineNo", new { SQDoc = docNumber });
        }

        public IEnumerable<ManWIPCompInvSerialEntity> GetWSWIPCompInvSerial(string docNumber)
        {
            // Rows are ordered by line and then by lngID; a null type reads as 0 (serial).
            return Query<ManWIPCompInvSerialEntity>("SELECT intLineNo AS [LineNo], strSerialNumber AS SerialNumber, ISNULL(decQty, 0) AS Qty, strUnit AS Unit, CAST(ISNULL(bitExpiryDate, 0) AS bit) AS IsExpiryDate, dteExpiryDate AS ExpiryDate, ISNULL(intSerialLotType, 0) AS SerialLotType " +
                "FROM tblManWIPCompInvSerial WHERE strWIPDocID = @SQDoc ORDER BY intLineNo, lngID", new { SQDoc = docNumber });
        }

        public WSInvoiceDocEntity GetInvoiceDocIDDetailData(string docNumber)
        {
            // Reads the job's technician and owner from tblWSProcessDoc.
            return Single<WSInvoiceDocEntity>("SELECT Technician, OwnerCode FROM tblWSProcessDoc WHERE ProcessDocID = @SQDoc", new { SQDoc = docNumber });
        }

        /// <summary>
        /// Takes MAX because a requisition number may have more than one header row; 0 when there
        /// is none.
        /// </summary>
        public long GetJournalIdFromCodeInvReq(string docNumber) => Scalar<long>("SELECT ISNULL(MAX(lngJourID), 0) FROM tblManWIP WHERE strWIPDocID = @SQDoc", new { SQDoc = docNumber });
    }
}
