/*
 * Reads the counters, company options and lookups that a freehand quote screen needs, changes
 * single flags on one quote (approval, printing, clearing, customer transfer), and saves a whole
 * quote through ProcessDocument. Several lookups are handed on to SalesService, CommonService or
 * POSDashboardService, so their rules come from those classes. ProcessDocument is the one
 * multi-step write. It picks the quote number, replaces the header and lines, and advances
 * tblLastIDs.lngQuSysNumber inside one Open(true) scope that ends in Commit. The other writes are
 * single statements on one quote, keyed by strOrdDocID.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Common.Enums;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Palladium.Entities.CommonEntity;

namespace Palladium.BusinessService.AccountsReceivable
{
    /// <summary>
    /// Freehand quotes (tblOrderDocQ, lines tblOrderDocQDT, numbered from tblLastIDs.lngQuSysNumber):
    /// quotes priced freely from cost and markup, approved or declined, and transferred to a
    /// customer.
    /// </summary>
    public class FreehandQuotesService : ServiceBase
    {
        /// <summary>
        /// MAX over tblLastIDs with ISNULL to 0, so an empty table or a null counter yields 1.
        /// These Next methods only read and reserve nothing, and ProcessDocument reads the counter
        /// again before it numbers a quote.
        /// </summary>
        public long GetNextQuoteSystemNumber() => Scalar<long>("SELECT ISNULL(MAX(lngQuSysNumber), 0) + 1 FROM tblLastIDs");
        /// <summary>
        /// Unlike GetNextQuoteSystemNumber, this gives the last number used, 0 when there is none.
        /// </summary>
        public long GetQuoteSysNumber() => Scalar<long>("SELECT ISNULL(MAX(lngQuSysNumber), 0) FROM tblLastIDs");
        public long GetNextInvNumber() => Scalar<long>("SELECT ISNULL(MAX(lngInvNumber), 0) + 1 FROM tblLastIDs");
        public long GetNextSONumber() => Scalar<long>("SELECT ISNULL(MAX(lngSONumber), 0) + 1 FROM tblLastIDs");
        public long GetNextQuoteNumber() => Scalar<long>("SELECT ISNULL(MAX(lngQuoteNumber), 0) + 1 FROM tblLastIDs");

        public DefaultNotesOptionsEntity GetDefaultNotesOptions()
        {
            // ISNULL turns each null flag and the percentage into 0, while the pricelist and
            // AutoQu text come back as stored. Only the first company-options row is read.
            return Single<DefaultNotesOptionsEntity>("SELECT TOP 1 ISNULL(bitFHQRequireApproval, 0) AS RequireApproval, strFHQPricelist AS DefaultPricelist, ISNULL(bitQSUseMarkup, 0) AS UseMarkup, ISNULL(decQSPct, 0) AS MarkMargPercent, strAutoQU AS AutoQu, " +
                "ISNULL(intSalesPersonReq, 0) AS SalesPersonRequired, ISNULL(bitARClearDocs, 0) AS ARClearDocs, ISNULL(bitARSalesPersonLevel, 0) AS SPLineLevel FROM tblCoOpts");
        }

        public CoOptEntity GetSalesPersonDepartment() => Single<CoOptEntity>("SELECT TOP 1 * FROM tblCoOpts");
        public string GetDefaultTaxCode() => Scalar<string>("SELECT TOP 1 strTaxCode FROM tblTaxCodes WHERE ISNULL(bitDefCustomers, 0) = 1");
        public IEnumerable<CurrencyEntity> GetAllCurrencies() => new PointOfSale.POSDashboardService().GetAllCurrencies();
        public IEnumerable<TermEntity> GetAllTerms() => Query<TermEntity>("SELECT strTerm AS Term, intNetDue AS NetDue, ISNULL(bitCOD, 0) AS COD, ISNULL(bitDefCustomers, 0) AS DefCustomers FROM tblTerms ORDER BY strTerm");

        /// <summary>
        /// Lines come back in intLineNo order, the order in which ProcessDocument numbered them
        /// from 1.
        /// </summary>
        public IEnumerable<OrderDocDTEntity> GetOrderDocQDT(string docNumber) => Query<OrderDocDTEntity>("SELECT * FROM tblOrderDocQDT WHERE strOrdDocID = @SQDoc ORDER BY intLineNo", new { SQDoc = docNumber });

        /// <summary>
        /// Only lines flagged bitDelCost are read. PriceEaInc and LineTotInc are both filled from
        /// the line's inclusive total, so each delivery line reads as one unit at that amount.
        /// </summary>
        public IEnumerable<OrderDocQDTEntity> FetchDeliveryCosts(string docNumber) => Query<OrderDocQDTEntity>("SELECT strPartNumber AS PartNumber, strPartDesc AS PartDesc, strUnit AS Unit, decLineTotInc AS PriceEaInc, decLineTotInc AS LineTotInc, strTaxCode AS TaxCode, ISNULL(intBillingMethod, 0) AS BillingMethod FROM tblOrderDocQDT WHERE strOrdDocID = @SQDoc AND ISNULL(bitDelCost, 0) = 1", new { SQDoc = docNumber });

        public string GetCurrencyCust(string custName) => Scalar<string>("SELECT strCurrency FROM tblCustomers WHERE strCustName = @SQName", new { SQName = custName });
        public string GetCurrencyVend(string vendorName) => Scalar<string>("SELECT strCurrency FROM tblVendors WHERE strVendName = @SQName", new { SQName = vendorName });

        /// <summary>Gives the quote to the customer it was made for.</summary>
        public string UpdateTranferAR(string docNumber, string customerNumber, string customerInfo)
        {
            // customerNumber goes into strCustName and customerInfo into strSoldTo; the quote's
            // other fields keep their values.
            Execute("UPDATE tblOrderDocQ SET strCustName = @SQCust, strSoldTo = @SQInfo WHERE strOrdDocID = @SQDoc", new { SQCust = customerNumber, SQInfo = customerInfo, SQDoc = docNumber });
            return Success;
        }

        public string UpdatePrintedFlag(string docNumber) { Execute("UPDATE tblOrderDocQ SET bitPrinted = 1 WHERE strOrdDocID = @SQDoc", new { SQDoc = docNumber }); return Success; }

        public IEnumerable<UpsellItemEntity> GetInvUpsellList(string partNumber) => new SalesService().GetInvUpsellList(partNumber, "", ARSalesType.Quote, 1);

        /// <summary>Closes the quote with the reason.</summary>
        public string RemoveDocument(string userName, string soReasonCode, string docNumber)
        {
            // Clearing keeps the row and sets bitCleared and the reason, and the clearing user
            // replaces strUserName.
            Execute("UPDATE tblOrderDocQ SET bitCleared = 1, strSOReasonCode = @SQReason, strUserName = @SQUser WHERE strOrdDocID = @SQDoc", new { SQReason = soReasonCode, SQUser = userName, SQDoc = docNumber });
            return Success;
        }

        public string NavigateDocumentByNumber(string documentId, bool isPrevious)
        {
            // strOrdDocID is compared as text, so the order is the database's text order: with
            // "Q1", "Q2" and "Q10", the next id after "Q1" is "Q10". An empty or null id matches
            // every row, giving the first id, or the last when isPrevious. When no row is found
            // the given id comes back unchanged, so the caller stays on the current quote at
            // either end.
            return Scalar<string>("SELECT TOP 1 strOrdDocID FROM tblOrderDocQ WHERE @SQDoc = '' OR strOrdDocID " + (isPrevious ? "<" : ">") + " @SQDoc ORDER BY strOrdDocID" + (isPrevious ? " DESC" : ""), new { SQDoc = documentId ?? "" }) ?? documentId;
        }

        /// <summary>
        /// The mapping argument renames strOrdDocID to DocumentNumber; only these audit fields are
        /// read.
        /// </summary>
        public OrderDocEntity GetUserData(string docNumber) => Single<OrderDocEntity>("SELECT strOrdDocID, strUserName, dteJournalDate, dteSystemDate, bitApproved, strApprovedBy FROM tblOrderDocQ WHERE strOrdDocID = @SQDoc", new { SQDoc = docNumber }, "strOrdDocID=DocumentNumber");

        /// <summary>Approves (or declines) the quote.</summary>
        public string UpdateOrderDocQ(string userName, string docNumber, bool isApprove)
        {
            // bitDeclined is always the opposite of bitApproved. The user and the server time are
            // written either way, so a decline also records who declined and when.
            Execute("UPDATE tblOrderDocQ SET bitApproved = @SQApprove, bitDeclined = @SQDecline, strApprovedBy = @SQUser, dteApprovedDate = GETDATE() WHERE strOrdDocID = @SQDoc", new { SQApprove = isApprove, SQDecline = !isApprove, SQUser = userName, SQDoc = docNumber });
            return Success;
        }

        /// <summary>
        /// A null priceList becomes an empty string, the location is left empty and CalcLPP is set
        /// to 1 before CommonService.GetInventoryData does the lookup.
        /// </summary>
        public InvEntity GetFreehandInventoryData(string partNumber, string priceList, DateTime docDate) => new CommonService().GetInventoryData(new InventoryDataEntity { Part = partNumber, PriceList = priceList ?? "", CalcLPP = 1, InvLocation = "" });

        /// <summary>The item as a freehand line takes it: description, unit, its last cost and its vendor.</summary>
        public OrderDocQDTEntity GetGridData(string partNumber, string selectedCurrency)
        {
            // Location is the strLocName of the item's tblInvExt row flagged bitDefault, or null
            // when there is none. A missing last purchase price reads as a cost of 0.
            return Single<OrderDocQDTEntity>("SELECT strDesc AS PartDesc, strStockUnit AS Unit, ISNULL(decLastPPUnit, 0) AS Cost, (SELECT TOP 1 x.strLocName FROM tblInvExt x WHERE x.strPartNumber = tblInv.strPartNumber AND x.bitDefault = 1) AS Location, strVendName AS VendName, strField1 AS InvField1, strField2 AS InvField2, strField3 AS InvField3, strField4 AS InvField4, strField5 AS InvField5, strField6 AS InvField6 FROM tblInv WHERE strPartNumber = @SQPart",
                new { SQPart = partNumber });
        }

        /// <summary>The vendor's price for the item (its last purchase price).</summary>
        public decimal GetVendorPrice(string partNumber, string vendorName) => Scalar<decimal>("SELECT ISNULL(decLastPPUnit, 0) FROM tblInv WHERE strPartNumber = @SQPart", new { SQPart = partNumber });

        public decimal GetVendorLocalPrice(string partNumber) => GetVendorPrice(partNumber, null);

        /// <summary>Keeps the cost and vendor the quote found for the item.</summary>
        public string UpdateVendorInfo(decimal cost, string vendorName, string partNumber)
        {
            // Writes straight to the inventory master, so later GetGridData and GetVendorPrice
            // calls for any quote see this cost and vendor.
            Execute("UPDATE tblInv SET decLastPPUnit = @SQCost, strVendName = @SQVend WHERE strPartNumber = @SQPart", new { SQCost = cost, SQVend = vendorName, SQPart = partNumber });
            return Success;
        }

        public IEnumerable<InvPriceEntity> GetPriceData(string partNumber)
        {
            // The LEFT JOIN keeps prices that have no dated price list, with a null StartDate. A
            // missing finish date reads as 9999-12-31, so the price stays open-ended. Rows are
            // ordered by pricelist, then by start date.
            return Query<InvPriceEntity>("SELECT P.strPartNumber AS PartNumber, P.strPricelist AS Pricelist, P.uidPriceBasedID AS PriceBasedID, P.decSelling AS Selling, D.dteStartDate AS StartDate, ISNULL(D.dteFinishDate, '9999-12-31') AS EndDate FROM tblInvPrice P LEFT JOIN tblPriceListsByDate D ON D.uidPriceBasedID = P.uidPriceBasedID WHERE P.strPartNumber = @SQPart ORDER BY P.strPricelist, D.dteStartDate",
                new { SQPart = partNumber });
        }

        /// <summary>
        /// Lets the caller tell a part that exists (a count of 1 or more) from one typed in freely
        /// (0).
        /// </summary>
        public int GetPartNumberCount(string partNumber) => Scalar<int>("SELECT COUNT(*) FROM tblInv WHERE strPartNumber = @SQPart", new { SQPart = partNumber });

        public IEnumerable<DisplayDeliveryMethodRateServicesAndBillingEntity> GetDeliveryMethodRateBillingFreehand(string selectedDeliveryMethod) => new SalesService().GetDeliveryMethodRateBilling(selectedDeliveryMethod);

        public DeliveryCostHelperEntity CalcDeliveryCostFreehand(CalcDeliveryCostHelperEntity calcDeliveryCostHelperEntity)
        {
            var c = calcDeliveryCostHelperEntity;
            return new SalesService().CalcDeliveryCost(c.SelectedDeliveryMethod, null, c.CustName, c.LocationName, c.Weight, c.Volumetric, c.DeliveryCostList);
        }

        public string GetLocation(string partNumber, string location) => new SalesService().FetchInvLocation(partNumber, location);

        public IEnumerable<string> GetPartNumbersInvContainers() => new SalesService().GetPartNumberInvContainers();

        public IEnumerable<DocumentEntity> DocumentsSearch(DocumentEntity documentEntity)
        {
            // A null entity passes a null number, and under SQL null comparison the equality then
            // matches no row.
            return Query<DocumentEntity>("SELECT strDocumentNumber AS DocumentNumber, strFileName AS FileName, strDescription AS Description, strExtension AS Extension, dteModified AS Modified, intSize AS Size, strUserName AS UserName, ISNULL(bitEnc, 0) AS IsEnc FROM tblDocuments WHERE strDocumentNumber = @SQDoc ORDER BY strFileName",
                new { SQDoc = documentEntity?.DocumentNumber });
        }

        /// <summary>
        /// Saves the freehand quote (a new one numbered from the user's QuSys prefix and the next
        /// system number) with its lines in place of those it had; returns it with its number.
        /// </summary>
        public SalesHelperEntity ProcessDocument(SalesHelperEntity salesHelperEntity)
        {
            var quote = salesHelperEntity;
            using (var db = Open(true))
            {
                // Takes the larger of the number the client held and the stored counter plus one,
                // so a number taken by another save since the screen loaded is not reused.
                // Example: the client held 40 and the counter is now 42, so the number becomes 43.
                long number = Math.Max(quote.NextQuoteSystemNumber, db.Scalar<long>("SELECT ISNULL(MAX(lngQuSysNumber), 0) + 1 FROM tblLastIDs"));
                // && binds before ||, so the quote is renumbered when it has no number, or when
                // its number is not yet in tblOrderDocQ and IsFixDocNumber is false. A quote
                // already stored keeps its number. Example: prefix "QU " and number 43 give "QU43"
                // after trimming.
                if (string.IsNullOrEmpty(quote.DocumentNumber) || db.Scalar<int>("SELECT COUNT(*) FROM tblOrderDocQ WHERE strOrdDocID = @SQDoc", new { SQDoc = quote.DocumentNumber }) == 0 && !quote.IsFixDocNumber)
                    quote.DocumentNumber = (quote.QuSysNumber ?? "").Trim() + number;
                var key = new { SQDoc = quote.DocumentNumber };
                // Lines are deleted before the header and both are written anew, so the save
                // replaces the stored quote wholesale rather than merging with it.
                db.Execute("DELETE FROM tblOrderDocQDT WHERE strOrdDocID = @SQDoc", key);
                db.Execute("DELETE FROM tblOrderDocQ WHERE strOrdDocID = @SQDoc", key);
                // The cleared and printed flags start at 0 and intDocType at 2. A missing journal
                // date takes today, and the quote counts as approved when approval is not required
                // or it is already approved.
                db.Execute("INSERT INTO tblOrderDocQ (strOrdDocID, dteJournalDate, dteRequired, strReference, bitIsForeign, decSubTotal, decVAT, decTotal, bitCleared, intDocType, strCustName, strUserName, strSoldTo, strShipTo, strCurrency, bitApproved, dteSystemDate, bitPrinted, strSalesName) " +
                    "VALUES (@SQDoc, @SQDate, @SQRequired, @SQRef, @SQForeign, @SQSub, @SQVAT, @SQTotal, 0, 2, @SQCust, @SQUser, @SQSoldTo, @SQShipTo, @SQCurrency, @SQApproved, GETDATE(), 0, @SQSales)",
                    new { SQDoc = quote.DocumentNumber, SQDate = quote.JournalDate ?? DateTime.Today, SQRequired = quote.Required, SQRef = quote.Reference, SQForeign = quote.IsForeign, SQSub = quote.SubTotal, SQVAT = quote.VAT, SQTotal = quote.Total, SQCust = quote.CustName,
                        SQUser = quote.UserName, SQSoldTo = quote.SoldTo, SQShipTo = quote.ShipTo, SQCurrency = quote.CustomerCurrencyCode, SQApproved = !quote.IsRequiredApproval || quote.IsQuoteApproved, SQSales = quote.SelectedSalesPerson });
                // Lines without a part number are dropped, and the kept lines are numbered 1, 2, 3
                // with no gaps, whatever their places on the screen. A null collection saves a
                // header with no lines.
                int line = 0;
                // decLineTotExc is stored as Amount minus Tax, so Amount is taken as
                // tax-inclusive: an Amount of 115 with Tax 15 stores 100.
                foreach (var item in (quote.FreehandEntites ?? new System.Collections.ObjectModel.ObservableCollection<FreehandQuotesEntity>()).Where(i => !string.IsNullOrEmpty(i.PartNumber)))
                    db.Execute("INSERT INTO tblOrderDocQDT (strOrdDocID, intLineNo, strPartNumber, strPartDesc, decQty, decPriceEaExc, strTaxCode, decLineTaxAmt, decLineTotExc, decLineTotInc, strSalesName) VALUES (@SQDoc, @SQLine, @SQPart, @SQDesc, @SQQty, @SQPrice, @SQTaxCode, @SQTax, @SQExcl, @SQAmount, @SQSales)",
                        new { SQDoc = quote.DocumentNumber, SQLine = ++line, SQPart = item.PartNumber, SQDesc = item.PartDesc, SQQty = item.Qty, SQPrice = item.Price, SQTaxCode = item.TaxCode, SQTax = item.Tax, SQExcl = item.Amount - item.Tax, SQAmount = item.Amount, SQSales = item.SalesName });
                // The counter is only raised, never lowered. It is set to number even when an
                // existing quote kept its own number. When no row was updated and tblLastIDs has
                // no rows at all, one row is inserted to start the counter.
                if (db.Execute("UPDATE tblLastIDs SET lngQuSysNumber = @SQNum WHERE ISNULL(lngQuSysNumber, 0) < @SQNum", new { SQNum = number }) == 0 && db.Scalar<int>("SELECT COUNT(*) FROM tblLastIDs") == 0)
                    db.Execute("INSERT INTO tblLastIDs (lngQuSysNumber) VALUES (@SQNum)", new { SQNum = number });
                // Commit comes after the header, the lines and the counter are all written.
                db.Commit();
            }
            // Returns the same object, with DocumentNumber set to the number used.
            return quote;
        }
    }
}
