/*
 * Four services build on the ServiceBase helpers (Query, Single, Scalar, Execute, Open) and run
 * parameterized SQL against the sales tables. They cover price lists sent to customers, order
 * forms with their prices, tax and discount matrices, EDI partners with their customers, order
 * files and orders, and interest billing. Most reads are a single statement. The multi-table
 * writes open one db, run their statements in a fixed order and call Commit at the end. Order
 * files and EDI orders have a flag (intStatus, blnUTrans) that moves from 0 to 1 once they are
 * handled, and each interest run takes the highest existing tracking id plus one.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;

namespace Palladium.BusinessService.AccountsReceivable
{
    /// <summary>Price lists sent to customers: the lists, their dated versions and the prices a customer gets.</summary>
    public class CustomerPricelistSendService : ServiceBase
    {
        /// <summary>
        /// Lists the names of active price lists, in name order. A missing bitInactive counts as
        /// active.
        /// </summary>
        public IEnumerable<string> GetPricelists() => Values<string>("SELECT strPricelist FROM tblPriceData WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strPricelist");

        /// <summary>
        /// The customers to send a price list to. A null searchText or selectedPricelist becomes
        /// '', and '' turns that filter off. The search matches part of the name or the
        /// description. isCheckedInActive true also brings back inactive customers.
        /// </summary>
        public IEnumerable<CustomerEntity> SearchCustomerForPricelistsSend(bool isCheckedInActive, string searchText, string selectedPricelist)
        {
            return Query<CustomerEntity>("SELECT strCustName AS CustomerName, strCustDesc AS CustomerDesc, strEmail AS Email, strPricelist AS Pricelist, ISNULL(bitInactive, 0) AS IsInactive FROM tblCustomers WHERE (@SQInactive = 1 OR ISNULL(bitInactive, 0) = 0) " +
                "AND (@SQSearch = '' OR strCustName LIKE '%' + @SQSearch + '%' OR strCustDesc LIKE '%' + @SQSearch + '%') AND (@SQList = '' OR strPricelist = @SQList) ORDER BY strCustName", new { SQInactive = isCheckedInActive, SQSearch = searchText ?? "", SQList = selectedPricelist ?? "" });
        }

        /// <summary>
        /// The active dated versions of one price list, oldest start date first. Only the list
        /// named exactly is matched.
        /// </summary>
        public IEnumerable<PriceListsByDateEntity> GetPricelistsByDate(string selectedPricelists)
        {
            return Query<PriceListsByDateEntity>("SELECT strPricelist AS PriceList, uidPriceBasedID AS PriceBasedID, dteStartDate AS StartDate, dteFinishDate AS FinishDate FROM tblPriceListsByDate WHERE strPricelist = @SQList AND ISNULL(bitInactive, 0) = 0 ORDER BY dteStartDate", new { SQList = selectedPricelists });
        }

        /// <summary>
        /// Lists the active customers that have a non-empty email, in name order.
        /// </summary>
        public IEnumerable<CustomerEntity> GetCustomerListForEmail() => Query<CustomerEntity>("SELECT strCustName AS CustomerName, strCustDesc AS CustomerDesc, strEmail AS Email, strPricelist AS Pricelist FROM tblCustomers WHERE ISNULL(strEmail, '') <> '' AND ISNULL(bitInactive, 0) = 0 ORDER BY strCustName");

        /// <summary>The id of the list's version with the dates given (the undated prices when none is).</summary>
        public string GetPriceBasedID(string pricelist, string priceListStartDate, string priceListEndDate)
        {
            // Both dates are parsed with & rather than &&, so both TryParse calls always run. That
            // leaves start and end definitely assigned before the ternary uses them.
            DateTime start, end;
            // dated is true only when both strings parse. For example, a start of "2/1" with an
            // empty end falls back to the undated lookup.
            bool dated = DateTime.TryParse(priceListStartDate, out start) & DateTime.TryParse(priceListEndDate, out end);
            // Dated versions are matched on the calendar day only, because both sides are cast to
            // date. The undated version is a tblInvPrice version id that has no
            // tblPriceListsByDate row. A null result comes back from Convert.ToString as an empty
            // string.
            return Convert.ToString(dated
                ? Scalar<Guid?>("SELECT TOP 1 uidPriceBasedID FROM tblPriceListsByDate WHERE strPricelist = @SQList AND CAST(dteStartDate AS date) = @SQStart AND CAST(dteFinishDate AS date) = @SQEnd", new { SQList = pricelist, SQStart = start.Date, SQEnd = end.Date })
                : Scalar<Guid?>("SELECT TOP 1 P.uidPriceBasedID FROM tblInvPrice P WHERE P.strPricelist = @SQList AND NOT EXISTS (SELECT 1 FROM tblPriceListsByDate D WHERE D.uidPriceBasedID = P.uidPriceBasedID)", new { SQList = pricelist }));
        }

        /// <summary>The items with their prices on the list's version (items priced at nil only when asked for).</summary>
        public IEnumerable<InvEntity> GetPriceListReportData(string customerName, string pricelist, string uidPriceBasedID, bool isCheckedIncludeZeroPrices)
        {
            // An unparsable or empty uidPriceBasedID leaves version at Guid.Empty. That is sent as
            // null, and null makes the join take the list's prices from any version.
            Guid.TryParse(uidPriceBasedID, out Guid version);
            // The LEFT JOIN keeps active items that have no price on the list, with Selling set to
            // 0. The zero filter therefore drops both unpriced items and items priced at 0, unless
            // isCheckedIncludeZeroPrices is set.
            return Query<InvEntity>("SELECT I.strPartNumber AS PartNumber, I.strDesc AS [Desc], I.strCategory AS Category, I.strStockUnit AS StockUnit, ISNULL(P.decSelling, 0) AS Selling FROM tblInv I LEFT JOIN tblInvPrice P ON P.strPartNumber = I.strPartNumber AND P.strPricelist = @SQList " +
                "AND (@SQVersion IS NULL OR P.uidPriceBasedID = @SQVersion) WHERE ISNULL(I.bitInactive, 0) = 0 AND (@SQZero = 1 OR ISNULL(P.decSelling, 0) <> 0) ORDER BY I.strPartNumber",
                new { SQList = pricelist, SQVersion = version == Guid.Empty ? (Guid?)null : version, SQZero = isCheckedIncludeZeroPrices });
        }
    }

    /// <summary>Order forms sent to customers: the items they buy, at their prices and tax, with their discount matrices.</summary>
    public partial class CustomerOrderFormSendService : ServiceBase
    {

        /// <summary>
        /// Returns the active customers with the pricing and tax fields the order form needs: price
        /// list, tax code and matrix type.
        /// </summary>
        public IEnumerable<CustomerEntity> GetCustomers() => Query<CustomerEntity>("SELECT strCustName AS CustomerName, strCustDesc AS CustomerDesc, strEmail AS Email, strPricelist AS Pricelist, strTaxCode AS TaxCode, strMatrixType AS MatrixType FROM tblCustomers WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strCustName");

        public TaxCodeExtEntity GetCustomerTaxCode(string taxCode)
        {
            // Adds up every rate row of the tax code into one Rate. For example, rows of 10 and 5
            // give 15.
            return Single<TaxCodeExtEntity>("SELECT strTaxCode AS TaxCode, SUM(ISNULL(decRate, 0)) AS Rate FROM tblTaxCodeExt WHERE strTaxCode = @SQCode GROUP BY strTaxCode", new { SQCode = taxCode });
        }

        /// <summary>The items the customer has its own codes for.</summary>
        public IEnumerable<InvEntity> GetInvCustomerData(string customerName)
        {
            // Only items that have a tblInvCust row for this customer are returned. The inner join
            // drops links to part numbers missing from tblInv.
            return Query<InvEntity>("SELECT I.strPartNumber AS PartNumber, I.strDesc AS [Desc], I.strStockUnit AS StockUnit FROM tblInvCust C JOIN tblInv I ON I.strPartNumber = C.strPartNumber WHERE C.strCustName = @SQCust ORDER BY I.strPartNumber", new { SQCust = customerName });
        }

        /// <summary>The list's version in force today.</summary>
        public PriceListsByDateEntity GetPriceListData(string priceList)
        {
            // Picks the active version whose range contains the server's current time. When ranges
            // overlap, the one with the latest start wins.
            return Single<PriceListsByDateEntity>("SELECT TOP 1 strPricelist AS PriceList, uidPriceBasedID AS PriceBasedID, dteStartDate AS StartDate, dteFinishDate AS FinishDate FROM tblPriceListsByDate WHERE strPricelist = @SQList AND ISNULL(bitInactive, 0) = 0 AND GETDATE() BETWEEN dteStartDate AND dteFinishDate ORDER BY dteStartDate DESC",
                new { SQList = priceList });
        }

        /// <summary>
        /// Returns the active price lists as PriceListEntity rows, in name order.
        /// </summary>
        public IEnumerable<PriceListEntity> GetPriceList() => Query<PriceListEntity>("SELECT strPricelist AS PriceList FROM tblPriceData WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strPricelist");

        /// <summary>The customer's trade discount matrix periods still in force at the expiry date.</summary>
        public IEnumerable<TradeDiscountMatrixEntity> GetTradeDiscountMatrixData(string customerName, DateTime expiryDate)
        {
            // Matrix rows are reached through the customer's strMatrixType. A matrix type with no
            // finish date always passes the date test, because ISNULL turns the missing date into
            // @SQDate itself. The last argument names which columns fill Description, Inactive and
            // ApplyDisc.
            return Query<TradeDiscountMatrixEntity>("SELECT M.* FROM tblTradeDiscMatrix M JOIN tblCustomers C ON C.strMatrixType = M.strMatrixType WHERE C.strCustName = @SQCust AND EXISTS (SELECT 1 FROM tblTradeDiscMatrixTypes T WHERE T.strMatrixType = M.strMatrixType AND ISNULL(T.dteFinishDate, @SQDate) >= @SQDate)",
                new { SQCust = customerName, SQDate = expiryDate }, "strDesc=Description,bitInactive=Inactive,bitApplyDisc=ApplyDisc");
        }

        /// <summary>
        /// Returns the same rows as GetTradeDiscountMatrixData under a second name.
        /// </summary>
        public IEnumerable<TradeDiscountMatrixEntity> GetMatrixData(string customerName, DateTime expiryDate) => GetTradeDiscountMatrixData(customerName, expiryDate);

        /// <summary>The items on the customer's price list with their prices in force at the date.</summary>
        public IEnumerable<InvEntity> GetCustomerOrderInvData(string customerName, DateTime expiryDate)
        {
            // For each item, the subquery takes the first price of the customer's list, either
            // from an undated version or from a dated one whose range contains the date. The ORDER
            // BY puts undated prices last, so a dated version in force beats the undated price. An
            // item with neither gets a null Selling. The CROSS JOIN with the one named customer
            // row is what supplies strPricelist; an unknown customer gives no rows.
            return Query<InvEntity>("SELECT I.strPartNumber AS PartNumber, I.strDesc AS [Desc], I.strCategory AS Category, I.strStockUnit AS StockUnit, (SELECT TOP 1 P.decSelling FROM tblInvPrice P LEFT JOIN tblPriceListsByDate D ON D.uidPriceBasedID = P.uidPriceBasedID " +
                "WHERE P.strPartNumber = I.strPartNumber AND P.strPricelist = C.strPricelist AND (D.uidPriceBasedID IS NULL OR @SQDate BETWEEN D.dteStartDate AND D.dteFinishDate) ORDER BY CASE WHEN D.uidPriceBasedID IS NULL THEN 1 ELSE 0 END) AS Selling " +
                "FROM tblInv I CROSS JOIN tblCustomers C WHERE C.strCustName = @SQCust AND ISNULL(I.bitInactive, 0) = 0 ORDER BY I.strPartNumber", new { SQCust = customerName, SQDate = expiryDate });
        }

        /// <summary>The items with the customer's tax code (exempt customers' taxes left out).</summary>
        public IEnumerable<InvEntity> GetCustomerTaxCodeData(string customerName, DateTime expiryDate)
        {
            // Pairs every active item with the customer's single tax code, in part-number order.
            return Query<InvEntity>("SELECT I.strPartNumber AS PartNumber, C.strTaxCode AS TaxCode FROM tblInv I CROSS JOIN tblCustomers C WHERE C.strCustName = @SQCust AND ISNULL(I.bitInactive, 0) = 0 ORDER BY I.strPartNumber", new { SQCust = customerName });
        }

        /// <summary>The value-based pricing lines of the customer's contract pricing code.</summary>
        public IEnumerable<ValueBasedPricingDTEntity> GetCustomerValueBasedData(string customerName, string custContractPricingCode)
        {
            // Matches matrix types whose strMatrixType equals the contract pricing code. Only the
            // Type column of each detail line is filled.
            return Query<ValueBasedPricingDTEntity>("SELECT intType AS Type FROM tblTradeDiscMatrixTypesDT WHERE uidMatrixID IN (SELECT uidMatrixID FROM tblTradeDiscMatrixTypes WHERE strMatrixType = @SQCode)", new { SQCode = custContractPricingCode });
        }
    }

    /// <summary>
    /// EDI partners for sales orders (tblSalesOrderEDIs) with the customers they order for
    /// (tblSalesOrderEDICustomers by GLN), the order files (tblSalesOrderEDIF, status 1 once
    /// processed) and the orders they became (tblSalesOrderEDIOrders).
    /// </summary>
    public class SalesOrderEDIService : ServiceBase
    {
        public IEnumerable<SalesOrderEDIEntity> GetSalesOrderEDI()
        {
            // Lists every partner, inactive ones included, in EDI code order.
            return Query<SalesOrderEDIEntity>("SELECT strEDI AS EDI, strEDIDescription AS EDIDescription, strFTPAddress AS FTPAddress, strFTPUser AS FTPUser, strFTPPassword AS FTPPassword, strGLN AS GLN, ISNULL(bitInactive, 0) AS IsInactive, strEDISwitch FROM tblSalesOrderEDIs ORDER BY strEDI");
        }

        /// <summary>Adds or saves (renamed from oldEDI) the partner with its customers and files.</summary>
        public string AddEditSalesOrderEDI(SalesOrderEDIEntity NewSalesOrderEDIEntity, string oldEDI, ObservableCollection<SalesOrderEDICustomerEntity> CustomerEntities, ObservableCollection<FileEntity> FileEntities, bool isEdit)
        {
            // On add, old equals the new code, so the child-table updates below change nothing. On
            // edit, old is oldEDI when it is given. For example, renaming "A" to "B" moves every
            // child row from "A" to "B".
            var edi = NewSalesOrderEDIEntity;
            string old = isEdit && !string.IsNullOrEmpty(oldEDI) ? oldEDI : edi.EDI;
            using (var db = Open(true))
            {
                // The duplicate check runs only on add. An edit that renames onto an existing code
                // is not checked here.
                if (!isEdit && db.Scalar<int>("SELECT COUNT(*) FROM tblSalesOrderEDIs WHERE strEDI = @SQEDI", new { SQEDI = edi.EDI }) > 0)
                    throw new Palladium.Common.Helpers.InvalidUserOperationException("The EDI partner " + edi.EDI + " already exists.");
                // Child rows are re-pointed before the header row is replaced, so customers, files
                // and orders follow a rename. The table names come from this fixed array.
                foreach (string table in new[] { "tblSalesOrderEDICustomers", "tblSalesOrderEDIF", "tblSalesOrderEDIOrders" })
                    db.Execute("UPDATE " + table + " SET strEDI = @SQNew WHERE strEDI = @SQOld", new { SQNew = edi.EDI, SQOld = old });
                // The partner is saved by deleting the old header row and inserting the new one,
                // rather than by updating it.
                db.Execute("DELETE FROM tblSalesOrderEDIs WHERE strEDI = @SQOld", new { SQOld = old });
                db.Execute("INSERT INTO tblSalesOrderEDIs (strEDI, strEDIDescription, strEDISwitch, strFTPAddress, strFTPUser, strFTPPassword, bitInactive, strGLN, dteRowUpdated) VALUES (@SQEDI, @SQDesc, @SQSwitch, @SQFTP, @SQUser, @SQPassword, @SQInactive, @SQGLN, GETDATE())",
                    new { SQEDI = edi.EDI, SQDesc = edi.EDIDescription, SQSwitch = edi.EDISwitch, SQFTP = edi.FTPAddress, SQUser = edi.FTPUser, SQPassword = edi.FTPPassword, SQInactive = edi.IsInactive, SQGLN = edi.GLN });
                // The customer links are replaced wholesale. Every existing row is removed and the
                // passed collection is reinserted; a null collection leaves the partner with no
                // customers.
                db.Execute("DELETE FROM tblSalesOrderEDICustomers WHERE strEDI = @SQEDI", new { SQEDI = edi.EDI });
                foreach (var customer in CustomerEntities ?? new ObservableCollection<SalesOrderEDICustomerEntity>())
                    db.Execute("INSERT INTO tblSalesOrderEDICustomers (strEDI, strCustName, strGLN) VALUES (@SQEDI, @SQCust, @SQGLN)", new { SQEDI = edi.EDI, SQCust = customer.Code, SQGLN = customer.GLN });
                // Everything above is committed together at this point.
                db.Commit();
            }
            // Files are saved after the commit through their own db. They are therefore not part
            // of the partner's commit.
            SaveFilesSalesOrderEDI(edi.EDI, FileEntities);
            return Success;
        }

        public IEnumerable<SalesOrderEDICustomerEntity> LoadCustomersSalesOrderEDI(string EDI)
        {
            // The LEFT JOIN keeps links to names missing from tblCustomers, whose Description then
            // comes back null.
            return Query<SalesOrderEDICustomerEntity>("SELECT E.strGLN AS GLN, E.strCustName AS Code, C.strCustDesc AS Description FROM tblSalesOrderEDICustomers E LEFT JOIN tblCustomers C ON C.strCustName = E.strCustName WHERE E.strEDI = @SQEDI ORDER BY E.strCustName", new { SQEDI = EDI });
        }

        /// <summary>
        /// The status is returned as text, and a null status reads as "0".
        /// </summary>
        public IEnumerable<FileEntity> LoadFilesSalesOrderEDI(string EDI) => Query<FileEntity>("SELECT strFileName AS FileName, CAST(ISNULL(intStatus, 0) AS nvarchar(10)) AS Status FROM tblSalesOrderEDIF WHERE strEDI = @SQEDI ORDER BY strFileName", new { SQEDI = EDI });

        /// <summary>The order files not yet processed.</summary>
        public IEnumerable<FileEntity> LoadOrders(string EDI) => Query<FileEntity>("SELECT strFileName AS FileName, '0' AS Status FROM tblSalesOrderEDIF WHERE strEDI = @SQEDI AND ISNULL(intStatus, 0) = 0 ORDER BY strFileName", new { SQEDI = EDI });

        /// <summary>Adds the files the partner has not had yet (unprocessed).</summary>
        public string SaveFilesSalesOrderEDI(string EDI, ObservableCollection<FileEntity> FileEntities)
        {
            using (var db = Open(true))
            {
                foreach (var file in FileEntities ?? new ObservableCollection<FileEntity>())
                    db.Execute("INSERT INTO tblSalesOrderEDIF (strEDI, strFileName, intStatus) SELECT @SQEDI, @SQFile, 0 WHERE NOT EXISTS (SELECT 1 FROM tblSalesOrderEDIF WHERE strEDI = @SQEDI AND strFileName = @SQFile)", new { SQEDI = EDI, SQFile = file.FileName });
                db.Commit();
            }
            return Success;
        }

        /// <summary>
        /// Marks one file as processed (status 1), which removes it from LoadOrders.
        /// </summary>
        public string SetProcessed(string EDI, string fileName) { Execute("UPDATE tblSalesOrderEDIF SET intStatus = 1 WHERE strEDI = @SQEDI AND strFileName = @SQFile", new { SQEDI = EDI, SQFile = fileName }); return Success; }

        /// <summary>The partner's orders not yet taken up.</summary>
        public IEnumerable<SalesOrderEDIOrdersEntity> GetSalesOrderEDIOrdersUTrans(string EDI)
        {
            // Orders with blnUTrans 0 or null are returned, lowest id first.
            return Query<SalesOrderEDIOrdersEntity>("SELECT lngID AS ID, strCustomerGLN AS CustomerGLN, strStoreGLN AS StoreGLN, strOrdDocID AS Reference FROM tblSalesOrderEDIOrders WHERE strEDI = @SQEDI AND ISNULL(blnUTrans, 0) = 0 ORDER BY lngID", new { SQEDI = EDI });
        }

        /// <summary>
        /// Setting blnUTrans to 1 removes the order from GetSalesOrderEDIOrdersUTrans.
        /// </summary>
        public string UpdateSalesOrderEDIOrders(long ID) { Execute("UPDATE tblSalesOrderEDIOrders SET blnUTrans = 1 WHERE lngID = @SQID", new { SQID = ID }); return Success; }
    }

    /// <summary>
    /// Interest billing: interest on customers' overdue documents, billed as an invoice and tracked
    /// (tblIntBillTracking, per document tblIntBillTrackingDT).
    /// </summary>
    public class InterestBillingService : ServiceBase
    {
        /// <summary>
        /// Distinct codes are counted, so a code with several rows counts once.
        /// </summary>
        public int GetTaxCodeCount() => Scalar<int>("SELECT COUNT(DISTINCT strTaxCode) FROM tblTaxCodes");

        /// <summary>The tax code and service item the user billed interest with last.</summary>
        public IntBillTrackingEntity GetTaxCodeForUser(string userName)
        {
            // The user's latest run is the one with the highest tracking id.
            return Single<IntBillTrackingEntity>("SELECT TOP 1 strTaxCode AS TaxCode, strPartNumber AS PartNumber FROM tblIntBillTracking WHERE strUserName = @SQUser ORDER BY lngIntBillTrackID DESC", new { SQUser = userName });
        }

        /// <summary>The customers with documents overdue at the run date (instalment-sale customers only, or the others).</summary>
        public IEnumerable<CustomerTransactionEntity> FillCustomerData(bool isHPCheck, DateTime runDate)
        {
            // Gives one row per customer: the sum of non-reversed detail amounts on unsettled
            // transactions due before the run date. Only customers with a positive interest rate
            // are included. A customer with no category counts as non-HP. HAVING drops customers
            // whose total is zero or in credit.
            return Query<CustomerTransactionEntity>("SELECT C.strCustName AS Number, C.strCustName AS CustName, C.strCurrency AS Currency, SUM(D.decAmount) AS Amount FROM tblCustomers C JOIN tblCustTrans T ON T.strCustName = C.strCustName JOIN tblCustTransDT D ON D.lngCustTrID = T.lngCustTrID AND ISNULL(D.bitReversed, 0) = 0 " +
                "LEFT JOIN tblCustomerCat K ON K.strCustCategory = C.strCustCategory WHERE ISNULL(T.bitSettled, 0) = 0 AND T.dteDueDate < @SQDate AND ISNULL(C.decIntRate, 0) > 0 AND ISNULL(K.bitIsHP, 0) = @SQHP GROUP BY C.strCustName, C.strCurrency HAVING SUM(D.decAmount) > 0 ORDER BY C.strCustName",
                new { SQDate = runDate, SQHP = isHPCheck });
        }

        public IEnumerable<IntBillTrackingEntity> GetIntBillTrackingData(string customerName)
        {
            // Returns the customer's interest runs, newest (highest id) first.
            return Query<IntBillTrackingEntity>("SELECT lngIntBillTrackID AS IntBillTrackID, strCustName AS CustName, strTaxCode AS TaxCode, strPartNumber AS PartNumber, strUserName AS UserName, dteIntRunDate AS IntRunDate, decIntSubTotal AS IntSubTotal, decIntVAT AS IntVAT, decIntTotal AS IntTotal, strDocNumber AS DocNumber " +
                "FROM tblIntBillTracking WHERE strCustName = @SQCust ORDER BY lngIntBillTrackID DESC", new { SQCust = customerName });
        }

        /// <summary>
        /// Returns null when no run has that id.
        /// </summary>
        public IntBillTrackingEntity GetTrackingData(long trackID) => GetTrackingRows("lngIntBillTrackID = @SQID", new { SQID = trackID }).FirstOrDefault();

        private List<IntBillTrackingEntity> GetTrackingRows(string where, object parameters)
        {
            // where is concatenated into the SQL as given, so callers pass only column conditions
            // and send their values through parameters.
            return Query<IntBillTrackingEntity>("SELECT lngIntBillTrackID AS IntBillTrackID, strCustName AS CustName, strTaxCode AS TaxCode, strPartNumber AS PartNumber, strUserName AS UserName, dteIntRunDate AS IntRunDate, decIntSubTotal AS IntSubTotal, decIntVAT AS IntVAT, decIntTotal AS IntTotal, strDocNumber AS DocNumber FROM tblIntBillTracking WHERE " + where, parameters);
        }

        public IEnumerable<IntBillTrackingDTEntity> GetTrackingDataDTForGrid(long trackID)
        {
            // IntDays is cast to text for the grid.
            return Query<IntBillTrackingDTEntity>("SELECT lngIntBillTrackID AS ID, strDocNumber AS DocNumber, dteIntFromDate AS IntFromDate, decDocAmount AS DocAmount, CAST(intIntDays AS nvarchar(10)) AS IntDays, decIntAmtExcl AS IntAmtExcl, decIntAmtTax AS IntAmtTax, decIntAmtIncl AS IntAmtIncl FROM tblIntBillTrackingDT WHERE lngIntBillTrackID = @SQID", new { SQID = trackID });
        }

        /// <summary>
        /// The customer's documents overdue between the dates, each with the interest on what it
        /// still owes: the customer's rate a year over the days past due (or from AsAt when
        /// interest was billed already).
        /// </summary>
        public IEnumerable<InterestItemEntity> GetInterestBillingCustomerTransactions(IBRunEntity iBRunEntity)
        {
            var run = iBRunEntity;
            // The rate is read first, as a yearly percentage. An unset rate reads as 0, which
            // gives no interest and so no items.
            decimal rate = GetIntRate(run.CustName);
            // Only unsettled transactions due before the end date are read. A null or empty DocNum
            // takes all of the customer's invoices; otherwise only that invoice is read.
            var items = Query<InterestItemEntity>("SELECT T.lngCustTrID AS ID, ISNULL(T.strInvDocID, T.strJEDocID) AS DocNumber, T.dteJournalDate AS JournalDate, T.dteDueDate AS DueDate, " +
                "(SELECT SUM(D.decAmount) FROM tblCustTransDT D WHERE D.lngCustTrID = T.lngCustTrID AND ISNULL(D.bitReversed, 0) = 0) AS Amount FROM tblCustTrans T WHERE T.strCustName = @SQCust AND ISNULL(T.bitSettled, 0) = 0 AND T.dteDueDate < @SQTo " +
                "AND (@SQDoc IS NULL OR @SQDoc = '' OR T.strInvDocID = @SQDoc) ORDER BY T.dteDueDate", new { SQCust = run.CustName, SQTo = run.AsAt2 == DateTime.MinValue ? run.AsAt : run.AsAt2, SQDoc = run.DocNum });
            // The end date is AsAt2, or AsAt when AsAt2 was never set.
            DateTime to = run.AsAt2 == DateTime.MinValue ? run.AsAt : run.AsAt2;
            foreach (var item in items)
            {
                // Interest runs from the later of the due date and AsAt.
                DateTime from = item.DueDate > run.AsAt ? item.DueDate : run.AsAt;
                item.InterestDate = from;
                // Days are counted on whole dates and never go below 0.
                item.InterestDays = Math.Max(0, (int)(to.Date - from.Date).TotalDays);
                // For example, 1000 owed at a 12 % rate for 30 days gives 1000 × 12 / 100 × 30 /
                // 365 = 9.863…, which rounds to 9.86.
                item.InterestAmount = Math.Round(item.Amount * rate / 100m * item.InterestDays / 365m, 2);
            }
            // Credits and documents that earn no interest are dropped.
            return items.Where(i => i.Amount > 0 && i.InterestAmount > 0).ToList();
        }

        /// <summary>How many interest runs were made since the date.</summary>
        public int GetRecCount(DateTime fromDate) => Scalar<int>("SELECT COUNT(*) FROM tblIntBillTracking WHERE dteIntRunDate >= @SQDate", new { SQDate = fromDate });

        /// <summary>
        /// A null rate reads as 0.
        /// </summary>
        public decimal GetIntRate(string customerName) => Scalar<decimal>("SELECT ISNULL(decIntRate, 0) FROM tblCustomers WHERE strCustName = @SQCust", new { SQCust = customerName });

        /// <summary>
        /// A null delivery method reads as 0.
        /// </summary>
        public int GetDelMethod(string customerName) => Scalar<int>("SELECT ISNULL(intDelMethod, 0) FROM tblCustomers WHERE strCustName = @SQCust", new { SQCust = customerName });

        /// <summary>The customer's latest installment plan.</summary>
        public PaymentPlanEntity GetPaymentPlanData(string customerName)
        {
            // Returns the latest plan by first installment date among the plans on the customer's
            // invoices.
            return Single<PaymentPlanEntity>("SELECT TOP 1 strInvDocId AS InvDocID, strInvDocId AS InvoiceNr, InstallmentPeriod, Deposit, FirstInstallmentDate, InstallmentAmount, LastInstallment, " +
                "InterestRate, InsuranceRate, Total, decPenaltyInterestRate AS PenaltyInterestRate, strCurrency AS Currency, decExchange AS Exchange FROM tblPaymentPlan WHERE strInvDocId IN (SELECT strInvDocID FROM tblInvoiceDoc WHERE strCustName = @SQCust) ORDER BY FirstInstallmentDate DESC", new { SQCust = customerName });
        }

        /// <summary>Tracks the interest invoice just made: the run, and per document what interest it carried.</summary>
        public string UpdateInvFromInterestBilling(IntBillTrackingEntity intBillTrackingEntity)
        {
            var track = intBillTrackingEntity;
            using (var db = Open(true))
            {
                // The new id is the highest existing id plus one, and 1 when the table is empty.
                long id = db.Scalar<long>("SELECT ISNULL(MAX(lngIntBillTrackID), 0) + 1 FROM tblIntBillTracking");
                db.Execute("INSERT INTO tblIntBillTracking (lngIntBillTrackID, strCustName, strTaxCode, strPartNumber, strUserName, dteIntRunDate, decIntSubTotal, decIntVAT, decIntTotal, strDocNumber) VALUES (@SQID, @SQCust, @SQTax, @SQPart, @SQUser, @SQRun, @SQSub, @SQVAT, @SQTotal, @SQDoc)",
                    new { SQID = id, SQCust = track.CustName, SQTax = track.TaxCode, SQPart = track.PartNumber, SQUser = track.UserName, SQRun = track.IntRunDate, SQSub = track.IntSubTotal, SQVAT = track.IntVAT, SQTotal = track.IntTotal, SQDoc = track.DocNumber });
                // Every detail line gets the same run id. A null list writes the run without any
                // detail lines.
                foreach (var line in track.IntBillTrackingDTEntityList ?? new List<IntBillTrackingDTEntity>())
                    db.Execute("INSERT INTO tblIntBillTrackingDT (lngIntBillTrackID, strDocNumber, dteIntFromDate, decDocAmount, intIntDays, decIntAmtExcl, decIntAmtTax, decIntAmtIncl) VALUES (@SQID, @SQDoc, @SQFrom, @SQAmount, @SQDays, @SQExcl, @SQTax, @SQIncl)",
                        new { SQID = id, SQDoc = line.DocNumber, SQFrom = line.IntFromDate, SQAmount = line.DocAmount, SQDays = line.IntDays, SQExcl = line.IntAmtExcl, SQTax = line.IntAmtTax, SQIncl = line.IntAmtIncl });
                // The run date is stamped on the details of the transactions whose invoice number
                // is the run's DocNumber.
                db.Execute("UPDATE tblCustTransDT SET dteIntDate = @SQRun WHERE lngCustTrID IN (SELECT lngCustTrID FROM tblCustTrans WHERE strInvDocID = @SQDoc)", new { SQRun = track.IntRunDate, SQDoc = track.DocNumber });
                // The run, its detail lines and the stamped dates are committed together here.
                db.Commit();
            }
            return Success;
        }

        /// <summary>
        /// Returns the highest transaction id carrying that invoice number, or 0 when there is
        /// none.
        /// </summary>
        public long GetCustomerTransactionId(string custName, string invoiceNr) => Scalar<long>("SELECT ISNULL(MAX(lngCustTrID), 0) FROM tblCustTrans WHERE strCustName = @SQCust AND strInvDocID = @SQDoc", new { SQCust = custName, SQDoc = invoiceNr });

        /// <summary>The interest billed on the customer's document up to the date.</summary>
        public decimal GetSumOfAllPeriodIB(string custName, string customerTransactionId, DateTime periodInterestDate)
        {
            // Sums the interest, tax included, billed on the transaction in runs up to the date.
            // The tracking lines are joined to tblCustTrans by document number, and the
            // transaction id is compared as text. No matching rows gives 0.
            return Scalar<decimal>("SELECT ISNULL(SUM(DT.decIntAmtIncl), 0) FROM tblIntBillTrackingDT DT JOIN tblIntBillTracking T ON T.lngIntBillTrackID = DT.lngIntBillTrackID JOIN tblCustTrans C ON C.strInvDocID = DT.strDocNumber " +
                "WHERE T.strCustName = @SQCust AND CAST(C.lngCustTrID AS nvarchar(20)) = @SQTrans AND T.dteIntRunDate <= @SQDate", new { SQCust = custName, SQTrans = customerTransactionId, SQDate = periodInterestDate });
        }
    }
}
