/*
 * Records and removes delivery advices and supplies the reads their screen needs.
 * ProcessDeliveryAdvice numbers the advice and prices each line at the location's average cost.
 * For stock items it reduces the stock and adds a pair of equal journal entries, and it lowers the
 * sales order's remaining quantities. All of this runs on one connection with a single commit at
 * the end. The cost it stores on each line in decCOGS is what RemoveDocumentDML later adds back to
 * stock. The journal id it stores on the header tells the removal which entries to post back, and
 * the header's cleared flag stops a second removal.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Common.Enums;
using Palladium.Entities;
using InvalidUserOperationException = Palladium.Common.Helpers.InvalidUserOperationException;

namespace Palladium.BusinessService.AccountsReceivable
{
    /// <summary>
    /// Delivery advices: stock delivered on a sales order before it is invoiced (tblOrderDocDA,
    /// lines tblOrderDocDADT). The stock leaves its location at cost, posted from the items' stock
    /// accounts to the linked delivery advice account through JournalPosting; what the order still
    /// has to deliver goes down.
    /// </summary>
    public class DeliveryAdviceService : ServiceBase
    {
        /// <summary>
        /// Column=property pairs used by GetUserData when reading the header row.
        /// </summary>
        private const string Map = "decDiscPerc=DiscPerc,decExchange=Exchange";

        /// <summary>
        /// The count comes back as text, so "0" means the document number is not yet used.
        /// </summary>
        public string GetOrdDADocIDCount(string documentId) => Convert.ToString(Scalar<int>("SELECT COUNT(*) FROM tblOrderDocDA WHERE strOrdDADocID = @SQDoc", new { SQDoc = documentId }));

        /// <summary>
        /// A NULL journal id on an existing header comes back as 0.
        /// </summary>
        public long GetJourID(string documentId) => Scalar<long>("SELECT ISNULL(lngJourID, 0) FROM tblOrderDocDA WHERE strOrdDADocID = @SQDoc", new { SQDoc = documentId });

        public long GetJournalId(string docNumber) => GetJourID(docNumber);

        public string GetDimensionProfilesCount() => Convert.ToString(Scalar<int>("SELECT COUNT(*) FROM tblDimensionProfiles WHERE ISNULL(bitInactive, 0) = 0"));

        /// <summary>The last delivery advice number used.</summary>
        public long GetDeliveryAdviceNumber() => Scalar<long>("SELECT ISNULL(MAX(lngDANumber), 0) FROM tblLastIDs");

        public CoOptEntity GetCompanyInformation() => Single<CoOptEntity>("SELECT TOP 1 * FROM tblCoOpts");

        /// <summary>Delivery advices take stock out, as invoices do.</summary>
        public int GetSerialLotTypes() => 1;

        /// <summary>
        /// ProcessDeliveryAdvice stores PriceEaInc and LineTotInc in decPriceEaExc and
        /// decLineTotExc, and these aliases read them back into the same properties. A NULL
        /// bitDelCost reads as false.
        /// </summary>
        private const string LineColumns = "strOrdDADocID, intLineNo AS [LineNo], strPartNumber AS PartNumber, strPartDesc AS PartDesc, strLocation AS Location, decQty AS Qty, decQtyRemain AS QtyRemaining, decStockQty AS StockQty, decStockQtyRemain AS StockQtyRemain, strStockUnit AS StockUnit, decPriceEaExc AS PriceEaInc, decLineTotExc AS LineTotInc, ISNULL(bitDelCost, 0) AS IsDelCost";

        public IEnumerable<OrderDocDADTEntity> GetOrderDocDADTData(string docNumber) => Query<OrderDocDADTEntity>("SELECT " + LineColumns + " FROM tblOrderDocDADT WHERE strOrdDADocID = @SQDoc ORDER BY intLineNo", new { SQDoc = docNumber });

        public IEnumerable<OrderDocDADTEntity> GetOrderDocDADTDataForRecord(string docNumber) => GetOrderDocDADTData(docNumber);

        /// <summary>The sales order a delivery advice is made from.</summary>
        public OrderDocEntity GetOrderDocLoadSO(string docNumber, string tempGuid) => new SalesService().GetOrderDoc(docNumber);

        /// <summary>The order's lines still to deliver, as delivery advice lines.</summary>
        public IEnumerable<OrderDocDADTEntity> GetOrderDocDADTForLoadSO(string docNumber)
        {
            // Qty and QtyRemaining both come from the order line's remaining quantity, so a new
            // advice defaults to delivering everything still open. Example: an order line of 10
            // with 4 remaining gives a line with Qty 4, and a line with 0 remaining is left out.
            return Query<OrderDocDADTEntity>("SELECT intLineNo AS [LineNo], strPartNumber AS PartNumber, strPartDesc AS PartDesc, strLocation AS Location, decQtyRemaining AS Qty, decQtyRemaining AS QtyRemaining, decStockQtyRemain AS StockQty, decStockQtyRemain AS StockQtyRemain, strStockUnit AS StockUnit, " +
                "decPriceEaInc AS PriceEaInc, decLineTotInc AS LineTotInc, strTaxCode AS TaxCode, decLineTaxAmt AS LineTaxAmt, intType AS Type FROM tblOrderDocDT WHERE strOrdDocID = @SQDoc AND ISNULL(decQtyRemaining, 0) > 0 ORDER BY intLineNo", new { SQDoc = docNumber });
        }

        public OrderDocDAEntity GetUserData(string docNumber) => Single<OrderDocDAEntity>("SELECT * FROM tblOrderDocDA WHERE strOrdDADocID = @SQDoc", new { SQDoc = docNumber }, Map);

        public string OptDocLinesUpdate(List<OptDocLinesGridDataFillEntity> optDocLinesGridDataFillEntity)
        {
            using (var db = Open(true))
            {
                // Each line entity is the parameter object, so its members supply @Field1 to
                // @Field12, @DocID and @LineNo. A null list updates nothing but still commits.
                foreach (var line in optDocLinesGridDataFillEntity ?? new List<OptDocLinesGridDataFillEntity>())
                    db.Execute("UPDATE tblOrderDocDADT SET strLineField1 = @Field1, strLineField2 = @Field2, strLineField3 = @Field3, strLineField4 = @Field4, strLineField5 = @Field5, strLineField6 = @Field6, strLineField7 = @Field7, strLineField8 = @Field8, " +
                        "strLineField9 = @Field9, strLineField10 = @Field10, strLineField11 = @Field11, strLineField12 = @Field12 WHERE strOrdDADocID = @DocID AND intLineNo = @LineNo", line);
                db.Commit();
            }
            return Success;
        }

        public OrderDocDADTEntity GetStockQtyRemaining(string docNumber, string lineNumber)
        {
            return Single<OrderDocDADTEntity>("SELECT " + LineColumns + " FROM tblOrderDocDADT WHERE strOrdDADocID = @SQDoc AND CAST(intLineNo AS nvarchar(10)) = @SQLine", new { SQDoc = docNumber, SQLine = lineNumber });
        }

        public IEnumerable<GetInvInvExtDataEntity> GetDataFromInvInvExt(string partNumber, string locName)
        {
            // The LEFT JOIN keeps the item row with NULL location columns when the item has no
            // stock record at that location. An unknown part number returns no row.
            return Query<GetInvInvExtDataEntity>("SELECT I.strPartNumber, I.strDesc, I.intType, E.strLocName, E.decOnHand, E.decAvail, E.decValue FROM tblInv I LEFT JOIN tblInvExt E ON E.strPartNumber = I.strPartNumber AND E.strLocName = @SQLoc WHERE I.strPartNumber = @SQPart", new { SQPart = partNumber, SQLoc = locName });
        }

        /// <summary>The average cost of the item at the location.</summary>
        public decimal GetCOG(string partNumber, string locName)
        {
            // Average cost is total value over total on hand. Example: 10 on hand valued 125 gives
            // 12.5. Zero or NULL on hand gives 0 instead of dividing by zero.
            return Scalar<decimal>("SELECT CASE WHEN ISNULL(SUM(decOnHand), 0) = 0 THEN 0 ELSE SUM(decValue) / SUM(decOnHand) END FROM tblInvExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", new { SQPart = partNumber, SQLoc = locName });
        }

        public IEnumerable<PickTicketsDTEntity> GetPickTicketsBinData(string docNumber, string lineNumber, string partNumber, string location)
        {
            // Returns pick-ticket lines of the order's pick tickets that match this line, part and
            // location, with the line number compared as text as in GetStockQtyRemaining.
            return Query<PickTicketsDTEntity>("SELECT D.strPkTkDocID AS PkTkDocID, D.intLineNo AS [LineNo], D.strPartNumber AS PartNumber, D.strLocation AS Location, D.decQtyPicked AS QuantityPicked, D.strBinLoc AS Bin FROM tblPickTicketsDT D JOIN tblPickTickets P ON P.strPkTkDocID = D.strPkTkDocID " +
                "WHERE P.strOrdDocID = @SQDoc AND CAST(D.intLineNo AS nvarchar(10)) = @SQLine AND D.strPartNumber = @SQPart AND D.strLocation = @SQLoc", new { SQDoc = docNumber, SQLine = lineNumber, SQPart = partNumber, SQLoc = location });
        }

        public IEnumerable<OrderDocDADTEntity> GetOrderDocDADTBin(string docNumber)
        {
            return Query<OrderDocDADTEntity>("SELECT intLineNo AS [LineNo], CAST(lngBinId AS nvarchar(20)) AS BinId, decQty AS Qty FROM tblOrderDocDADTBin WHERE strOrdDADocID = @SQDoc ORDER BY intLineNo", new { SQDoc = docNumber });
        }

        public string UpdateOrderDocDAPrint(string docNumber) { Execute("UPDATE tblOrderDocDA SET bitPrinted = 1 WHERE strOrdDADocID = @SQDoc", new { SQDoc = docNumber }); return Success; }

        public string NavigateDocumentNumberByCustomer(string customerName, string documentId, bool isPrevious)
        {
            // An empty customer matches any customer, and an empty document id lets the first or
            // last advice match. Previous takes the nearest lower id by sorting descending, and
            // next takes the nearest higher id. With no match, the current documentId is returned,
            // so the screen stays put.
            return Scalar<string>("SELECT TOP 1 strOrdDADocID FROM tblOrderDocDA WHERE (@SQCust = '' OR strCustName = @SQCust) AND (@SQDoc = '' OR strOrdDADocID " + (isPrevious ? "<" : ">") + " @SQDoc) ORDER BY strOrdDADocID" + (isPrevious ? " DESC" : ""),
                new { SQCust = customerName ?? "", SQDoc = documentId ?? "" }) ?? documentId;
        }

        public string NavigateDocumentNumberByNumber(string documentId, bool isPrevious) => NavigateDocumentNumberByCustomer("", documentId, isPrevious);

        /// <summary>
        /// Records the delivery advice: its number (the user's DA prefix and the next number), header
        /// and lines, the stock leaving each location at its average cost, the journal moving that
        /// cost from stock to the delivery advice account, and the order's remaining quantities.
        /// </summary>
        public DAHelperEntity ProcessDeliveryAdvice(DAHelperEntity daHelper)
        {
            var da = daHelper;
            // Lines without a part number or with zero quantity are dropped, and a null collection
            // counts as empty.
            var lines = (da.OrderDocDADTData ?? new System.Collections.ObjectModel.ObservableCollection<OrderDocDADTEntity>()).Where(l => !string.IsNullOrEmpty(l.PartNumber) && l.Qty != 0).ToList();
            if (lines.Count == 0)
                throw new InvalidUserOperationException("The delivery advice has no lines to deliver.");
            using (var db = Open(true))
            {
                // Uses the higher of the caller's next number and the stored last number plus one.
                // Example: NextDANumber 15 with 20 stored gives 21.
                long number = Math.Max(da.NextDANumber, db.Scalar<long>("SELECT ISNULL(MAX(lngDANumber), 0) + 1 FROM tblLastIDs"));
                // A new number is assigned unless an existing advice is being adjusted. The
                // trimmed prefix and number are joined, for example "DA" and 21 give "DA21".
                if (string.IsNullOrEmpty(da.DocNumber) || !da.IsAdjusting)
                    da.DocNumber = (da.DANumber ?? "").Trim() + number;
                string clearing = JournalPosting.LinkedAccount(db, "DelAdvice");
                // An unset DocDate (DateTime.MinValue) posts the journal, and later the header, on
                // today's date.
                var journal = new JournalPosting(db, da.DocDate == DateTime.MinValue ? DateTime.Today : da.DocDate, JournalPosting.ModuleInventory, JournalPosting.EntrySalesInvoice, da.DocNumber, "Delivery advice " + da.DocNumber + " - " + da.CustNumber);
                // Counter for lines arriving without a line number, so those get 1, 2, 3 and so on
                // in list order.
                int lineNo = 0;
                foreach (var line in lines)
                {
                    // A line with no stock quantity is treated as already in stock units.
                    decimal stockQty = line.StockQty != 0 ? line.StockQty : line.Qty;
                    // Same average as GetCOG, read on this connection before this line reduces the
                    // location's stock.
                    decimal unitCost = db.Scalar<decimal>("SELECT CASE WHEN ISNULL(SUM(decOnHand), 0) = 0 THEN 0 ELSE SUM(decValue) / SUM(decOnHand) END FROM tblInvExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", new { SQPart = line.PartNumber, SQLoc = line.Location });
                    // Example: average 12.5 times 3 gives 37.50, and 3.333 times 3 gives 9.999,
                    // rounded to 10.00.
                    decimal cost = Math.Round(unitCost * stockQty, 2);
                    var item = db.Table("SELECT intType, intGLAsset FROM tblInv WHERE strPartNumber = @SQPart", new { SQPart = line.PartNumber });
                    // An unknown part aborts the whole advice before anything is committed.
                    if (item.Rows.Count == 0) throw new NorreLio.Palladium.Common.Settings.InventoryNotFoundException("The item " + line.PartNumber + " does not exist.");
                    int type = item.Rows[0]["intType"] == DBNull.Value ? 0 : Convert.ToInt32(item.Rows[0]["intType"]);
                    // Only stock and inventory item types move stock and post cost, and only when
                    // stock is integrated. Other lines are still recorded below, with their cost.
                    if ((type == (int)ItemType.StockItem || type == (int)ItemType.Inventory) && !da.PL_NonIntegratedStock)
                    {
                        journal.Add(clearing, cost, false, da.DocNumber);
                        journal.Add(Convert.ToString(item.Rows[0]["intGLAsset"]), cost, true, da.DocNumber);
                        // Quantity and value fall together, which keeps the average near its old
                        // level. Example: 10 on hand valued 125, delivering 3 at 37.50, leaves 7
                        // valued 87.50, still 12.50 each.
                        db.Execute("UPDATE tblInvExt SET decOnHand = ISNULL(decOnHand, 0) - @SQQty, decAvail = ISNULL(decAvail, 0) - @SQQty, decValue = ISNULL(decValue, 0) - @SQCost WHERE strPartNumber = @SQPart AND strLocName = @SQLoc",
                            new { SQQty = stockQty, SQCost = cost, SQPart = line.PartNumber, SQLoc = line.Location });
                    }
                    // Every kept line is stored with its remaining quantities equal to the
                    // delivered ones and its cost in decCOGS, which RemoveDocumentDML adds back.
                    db.Execute("INSERT INTO tblOrderDocDADT (strOrdDADocID, intLineNo, strPartNumber, strPartDesc, strLocation, decQty, decQtyRemain, decStockQty, decStockQtyRemain, decStockDAQtyRemain, strStockUnit, decPriceEaExc, decLineTotExc, bitDelCost, decCOGS) " +
                        "VALUES (@SQDoc, @SQLine, @SQPart, @SQDesc, @SQLoc, @SQQty, @SQQty, @SQStock, @SQStock, @SQStock, @SQUnit, @SQPrice, @SQTotal, @SQDelCost, @SQCost)",
                        new { SQDoc = da.DocNumber, SQLine = line.LineNo != 0 ? line.LineNo : ++lineNo, SQPart = line.PartNumber, SQDesc = line.PartDesc, SQLoc = line.Location, SQQty = line.Qty, SQStock = stockQty, SQUnit = line.StockUnit ?? line.Unit, SQPrice = line.PriceEaInc, SQTotal = line.LineTotInc, SQDelCost = line.IsDelCost, SQCost = cost });
                    // Remaining quantities are floored at zero. Example: 4 remaining and 6
                    // delivered leaves 0. The order line is matched by the line's own LineNo, not
                    // the generated counter.
                    if (!string.IsNullOrEmpty(da.SONumber))
                        db.Execute("UPDATE tblOrderDocDT SET decQtyRemaining = CASE WHEN ISNULL(decQtyRemaining, 0) > @SQQty THEN decQtyRemaining - @SQQty ELSE 0 END, decStockQtyRemain = CASE WHEN ISNULL(decStockQtyRemain, 0) > @SQStock THEN decStockQtyRemain - @SQStock ELSE 0 END WHERE strOrdDocID = @SQOrder AND intLineNo = @SQLine",
                            new { SQQty = line.Qty, SQStock = stockQty, SQOrder = da.SONumber, SQLine = line.LineNo });
                }
                // The journal is posted once after the loop, so it carries every line's entries,
                // and its id goes onto the header.
                da.JourID = journal.Post();
                // The header starts uncleared, unprinted and unemailed, and records the order it
                // came from.
                db.Execute("INSERT INTO tblOrderDocDA (strOrdDADocID, strCustName, dteJournalDate, dteSystemDate, strUserName, strReference, decTotal, bitIsForeign, strCurrency, strSalesName, strTerm, decDiscPerc, strDelMethodCode, decDeliveryCost, bitCleared, lngJourID, bitPrinted, bitEmailed, strOrdDocID) " +
                    "VALUES (@SQDoc, @SQCust, @SQDate, GETDATE(), @SQUser, @SQRef, @SQTotal, @SQForeign, @SQCurrency, @SQSales, @SQTerm, @SQDisc, @SQDel, @SQDelCost, 0, @SQJournal, 0, 0, @SQOrder)",
                    new { SQDoc = da.DocNumber, SQCust = da.CustNumber, SQDate = da.DocDate == DateTime.MinValue ? DateTime.Today : da.DocDate, SQUser = da.UserName, SQRef = da.Reference, SQTotal = da.Total, SQForeign = da.IsForeign, SQCurrency = da.CustomerCurrencyCode,
                        SQSales = da.SalesName, SQTerm = da.Term, SQDisc = da.DiscountPerc, SQDel = da.SelectedDeliveryMethod, SQDelCost = da.DeliveryCost, SQJournal = da.JourID, SQOrder = da.SONumber });
                // The last number only ever rises: the UPDATE changes nothing when the stored
                // value is already higher. A row is inserted only when the table is empty.
                if (db.Execute("UPDATE tblLastIDs SET lngDANumber = @SQNum WHERE ISNULL(lngDANumber, 0) < @SQNum", new { SQNum = number }) == 0 && db.Scalar<int>("SELECT COUNT(*) FROM tblLastIDs") == 0)
                    db.Execute("INSERT INTO tblLastIDs (lngDANumber) VALUES (@SQNum)", new { SQNum = number });
                db.Commit();
            }
            return da;
        }

        /// <summary>
        /// Removes a delivery advice not yet invoiced: its journal posted back, the stock returned,
        /// the order's remaining quantities restored; the advice is kept cleared with the reason.
        /// </summary>
        public CustomSetDARemoveDocumentEntity RemoveDocumentDML(CustomSetDARemoveDocumentEntity customSetDARemoveDocumentEntity)
        {
            var remove = customSetDARemoveDocumentEntity;
            using (var db = Open(true))
            {
                var head = db.Table("SELECT lngJourID, strOrdDocID, ISNULL(bitCleared, 0) AS bitCleared FROM tblOrderDocDA WHERE strOrdDADocID = @SQDoc", new { SQDoc = remove.DocNumber });
                // A missing or already cleared advice is refused, so stock and journal are never
                // reversed twice.
                if (head.Rows.Count == 0 || Convert.ToBoolean(head.Rows[0]["bitCleared"]))
                    throw new InvalidUserOperationException("The delivery advice " + remove.DocNumber + " is not open.");
                // A NULL journal id becomes 0, which finds no journal lines, so the reversing
                // journal is posted with no entries.
                long original = head.Rows[0]["lngJourID"] == DBNull.Value ? 0 : Convert.ToInt64(head.Rows[0]["lngJourID"]);
                var journal = new JournalPosting(db, remove.DocDate == DateTime.MinValue ? DateTime.Today : remove.DocDate, JournalPosting.ModuleInventory, JournalPosting.EntrySalesInvoice, remove.DocNumber, "Removal of " + remove.DocNumber);
                // Each original entry is added again with its absolute amount, and the flag is
                // true exactly when the stored amount is positive.
                foreach (System.Data.DataRow row in db.Table("SELECT intGLNumber, decAmount FROM tblJournalEnt WHERE lngJourID = @SQJournal", new { SQJournal = original }).Rows)
                {
                    decimal amount = Convert.ToDecimal(row["decAmount"]);
                    journal.Add(Convert.ToString(row["intGLNumber"]), Math.Abs(amount), amount > 0, remove.DocNumber);
                }
                journal.Post();
                // A NULL decCOGS reads as 0, so such a line returns quantity without value.
                foreach (System.Data.DataRow line in db.Table("SELECT D.intLineNo, D.strPartNumber, D.strLocation, D.decQty, D.decStockQty, ISNULL(D.decCOGS, 0) AS decCOGS FROM tblOrderDocDADT D WHERE D.strOrdDADocID = @SQDoc", new { SQDoc = remove.DocNumber }).Rows)
                {
                    // One parameter object serves both updates. The order id comes from the advice
                    // header, not from the caller.
                    var p = new { SQPart = line["strPartNumber"], SQLoc = line["strLocation"], SQQty = line["decQty"], SQStock = line["decStockQty"], SQCost = line["decCOGS"], SQOrder = head.Rows[0]["strOrdDocID"], SQLine = line["intLineNo"] };
                    // Adds back the stock quantity and the cost stored when the line was
                    // delivered.
                    db.Execute("UPDATE tblInvExt SET decOnHand = ISNULL(decOnHand, 0) + @SQStock, decAvail = ISNULL(decAvail, 0) + @SQStock, decValue = ISNULL(decValue, 0) + @SQCost WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", p);
                    // The order's remaining quantities go up by the delivered amounts, so the
                    // order can be delivered again.
                    db.Execute("UPDATE tblOrderDocDT SET decQtyRemaining = ISNULL(decQtyRemaining, 0) + @SQQty, decStockQtyRemain = ISNULL(decStockQtyRemain, 0) + @SQStock WHERE strOrdDocID = @SQOrder AND intLineNo = @SQLine", p);
                }
                // The advice row is kept, marked cleared with the reason code, which makes the
                // check above refuse it next time.
                db.Execute("UPDATE tblOrderDocDA SET bitCleared = 1, strSOReasonCode = @SQReason WHERE strOrdDADocID = @SQDoc", new { SQReason = remove.SOReasonCode, SQDoc = remove.DocNumber });
                db.Commit();
            }
            return remove;
        }
    }
}
