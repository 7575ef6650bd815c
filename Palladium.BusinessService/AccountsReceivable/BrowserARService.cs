/*
 * Gathers everything the customer browser shows for one customer, each method running its own
 * parameterised SQL query keyed on the customer's name column strCustName and returning rows or a
 * single entity. The methods share no state; the only thing they share is the TransColumns select
 * list, which GetCustomerTransactions uses. GetClientInfo and GetCustomerTargets fetch a single
 * raw row and reshape it into caption rows. GetAgeAnalysisData joins three selects into one ageing
 * list. A few methods hand the work to CustomerService instead of querying here.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;

namespace Palladium.BusinessService.AccountsReceivable
{
    /// <summary>The customer browser: a customer's details, documents, transactions, ageing, trends and items.</summary>
    public class BrowserARService : ServiceBase
    {
        /// <summary>
        /// Every optional-field definition, with no filter.
        /// </summary>
        public IEnumerable<OptFieldsEntity> GetBrowserOptFields() => Query<OptFieldsEntity>("SELECT * FROM tblOptFields");

        /// <summary>
        /// TOP 1 with no ORDER BY takes whichever options row the server returns first.
        /// </summary>
        public CoOptEntity GetCompanyOptions() => Single<CoOptEntity>("SELECT TOP 1 * FROM tblCoOpts");

        /// <summary>The customer's details as caption/value rows (balances in its own currency when foreign).</summary>
        public IEnumerable<DisplayClientInfoBrowserAREntity> GetClientInfo(string customerNumber, bool isForeign)
        {
            // The customer number is matched against strCustName, so callers pass the customer's
            // key name.
            var c = Table("SELECT * FROM tblCustomers WHERE strCustName = @SQCust", new { SQCust = customerNumber });
            var rows = new List<DisplayClientInfoBrowserAREntity>();
            // An unknown customer gives an empty list, not null.
            if (c.Rows.Count == 0) return rows;
            var r = c.Rows[0];
            // Add skips a column the table lacks, so its caption row is simply left out;
            // Convert.ToString turns a DBNull value into an empty string.
            void Add(string caption, string column) { if (c.Columns.Contains(column)) rows.Add(new DisplayClientInfoBrowserAREntity { Customer = caption, Information = Convert.ToString(r[column]) }); }
            Add("Customer", "strCustName"); Add("Name", "strCustDesc"); Add("Street", "strStreet1"); Add("Street 2", "strStreet2"); Add("City", "strCity"); Add("Province", "strProvince"); Add("Postal Code", "strPostal");
            Add("Country", "strCountry"); Add("Phone", "strPhone"); Add("Cell Phone", "strCellPhone"); Add("Email", "strEmail"); Add("VAT No.", "strVAT"); Add("Contact", "strContact"); Add("Terms", "strTerm");
            // isForeign picks decBalDueF over decBalDue; every other row is the same for both
            // kinds of customer.
            Add("Price List", "strPricelist"); Add("Currency", "strCurrency"); Add("Credit Limit", "decCreditLimit"); Add("Balance Due", isForeign ? "decBalDueF" : "decBalDue");
            return rows;
        }

        public IEnumerable<CustomerContactsEntity> GetCustomerContacts(string customerNumber)
        {
            // intJobTitle is cast to nvarchar so it can fill the string JobTitle property.
            return Query<CustomerContactsEntity>("SELECT lngID AS ID, strName AS Name, strCustName AS CustomerName, CAST(intJobTitle AS nvarchar(20)) AS JobTitle, strEmail AS Email, strTel AS Telephone, strFax AS Fax, strCell AS CellPhone, strStreet1 AS Street1, strStreet2 AS Street2, " +
                "strCity AS City, strProvince AS Province, strPostal AS Postal, strNotes AS Notes, strFacebook AS Facebook, strLinkedIn AS LinkedIn, strSkype AS Skype, imgPicture AS Picture FROM tblCustomerContacts WHERE strCustName = @SQCust ORDER BY strName", new { SQCust = customerNumber });
        }

        public IEnumerable<CustomerLocEntity> GetCustomerLocations(string customerNumber)
        {
            return Query<CustomerLocEntity>("SELECT strCustName AS CustomerName, strLocName AS LocationName, strStreet1 AS Street1, strStreet2 AS Street2, strCity AS City, strProvince AS Province, strPostal AS Postal, strCountry AS Country, strSalesName AS SalesName, decDistance AS Distance, strDelMethodCode AS DelMethodCode " +
                "FROM tblCustomerLoc WHERE strCustName = @SQCust ORDER BY strLocName", new { SQCust = customerNumber });
        }

        /// <summary>The customer's sales, cost and gross profit per year.</summary>
        public IEnumerable<DisplayCustomerProfitabilityEntity> GetCustomerProfitability(string customerNumber)
        {
            // Each row is a calendar year of the invoice journal date. A line with no cost counts
            // as zero cost, so a line of 100 with a null decCOGS adds 100 to gross profit. The
            // inner join leaves out invoices that have no lines.
            return Query<DisplayCustomerProfitabilityEntity>("SELECT YEAR(H.dteJournalDate) AS [Year], SUM(D.decLineTotExc) AS Sales, SUM(ISNULL(D.decCOGS, 0)) AS Cost, SUM(D.decLineTotExc - ISNULL(D.decCOGS, 0)) AS GrossProfit FROM tblInvoiceDoc H JOIN tblInvoiceDocDT D ON D.strInvDocID = H.strInvDocID " +
                "WHERE H.strCustName = @SQCust GROUP BY YEAR(H.dteJournalDate) ORDER BY [Year]", new { SQCust = customerNumber });
        }

        public IEnumerable<OrderDocEntity> GetQuotesInfo(string customerNumber, bool isShowQuotes, DateTime fromDate, DateTime toDate)
        {
            // With isShowQuotes set, @SQAll = 1 also lets cleared quotes through; otherwise only
            // quotes whose bitCleared is 0 or null appear. The last argument lists column=property
            // pairs for the columns whose names differ.
            return Query<OrderDocEntity>("SELECT * FROM tblOrderDoc WHERE strCustName = @SQCust AND intDocType = 2 AND (@SQAll = 1 OR ISNULL(bitCleared, 0) = 0) AND dteJournalDate BETWEEN @SQFrom AND @SQTo ORDER BY dteJournalDate DESC",
                new { SQCust = customerNumber, SQAll = isShowQuotes, SQFrom = fromDate, SQTo = toDate }, "strOrdDocID=DocumentNumber,strCurrency=CurrencyCode,decDiscPerc=DiscountPercentage");
        }

        public IEnumerable<DisplayOpenOrdersEntity> GetOpenOrdersInfo(string customerNumber, bool isShowOrders, DateTime fromDate, DateTime toDate)
        {
            // Same rule as GetQuotesInfo, but for sales orders (intDocType 1), and with only
            // summary columns.
            return Query<DisplayOpenOrdersEntity>("SELECT strOrdDocID AS OrdDocID, dteJournalDate AS JournalDate, strReference AS Reference, decTotal AS Total FROM tblOrderDoc WHERE strCustName = @SQCust AND intDocType = 1 AND (@SQAll = 1 OR ISNULL(bitCleared, 0) = 0) AND dteJournalDate BETWEEN @SQFrom AND @SQTo ORDER BY dteJournalDate DESC",
                new { SQCust = customerNumber, SQAll = isShowOrders, SQFrom = fromDate, SQTo = toDate });
        }

        public IEnumerable<DisplayCustomerEnquiryEntity> GetContractBillEnquiriesSelect(string customerNumber)
        {
            // Rows come back in lngId order.
            return Query<DisplayCustomerEnquiryEntity>("SELECT * FROM tblCustomerTradingTimes WHERE strCustName = @SQCust ORDER BY lngId", new { SQCust = customerNumber });
        }

        /// <summary>
        /// Total is a correlated subquery: the sum of the transaction's non-reversed detail
        /// amounts, or 0 when it has none.
        /// </summary>
        private const string TransColumns = "T.lngCustTrID AS CustTrID, T.strCustName AS CustName, T.strInvDocID AS InvDocID, T.strInvDepNumber AS InvDepNumber, T.strSoNumber AS SoNumber, T.dteJournalDate AS JournalDate, T.dteSystemDate AS SystemDate, T.dteDueDate AS DueDate, " +
            "T.intTransType AS TransType, T.decInvAmount AS InvAmount, T.decInvAmountF AS InvAmountF, T.strCurrency AS Currency, ISNULL(T.bitIsForeign, 0) AS IsForeign, T.decExchange AS Exchange, ISNULL(T.bitSettled, 0) AS Settled, T.strUserName AS UserName, " +
            "(SELECT ISNULL(SUM(D.decAmount), 0) FROM tblCustTransDT D WHERE D.lngCustTrID = T.lngCustTrID AND ISNULL(D.bitReversed, 0) = 0) AS Total";

        /// <summary>
        /// The customer's transaction lines up to the year end for the age analysis, as 001's customer
        /// browser reads them: documents settled by the date given are left out; the document is the
        /// receipt's source, the journal's number for journals (transType) or else the invoice (or,
        /// for order-only rows, the order) number; open sales orders not yet posted follow with their
        /// totals, due on their required date.
        /// </summary>
        public IEnumerable<CustTransEntity> GetAgeAnalysisData(string customerNumber, int transType, DateTime currentYearEnds, DateTime includePaidInDate, bool isParameterAvailbale)
        {
            // Lines builds one select, with docColumn as the fallback document number and
            // orderCondition choosing the rows. The SalesOrder column takes the receipt's source
            // when one is joined. Failing that, it takes strJEDocID when the type equals
            // transType, and docColumn otherwise. The NOT IN drops a transaction whose
            // non-reversed details up to includePaidInDate add to zero in both home and foreign
            // amounts. For example, an invoice of 500 with a receipt of -500 dated before that
            // date is dropped, but is kept when the receipt comes later.
            string Lines(string docColumn, string orderCondition) =>
                "SELECT ISNULL(T1.strInvDepNumber, '') AS InvDepNumber, CASE ISNULL(T3.strSource, '') WHEN '' THEN CASE WHEN T1.intTransType = @SQintTransType THEN ISNULL(T1.strJEDocID, '') ELSE ISNULL(" + docColumn + ", '') END ELSE T3.strSource END AS SalesOrder, " +
                "T2.dteJournalDate AS JournalDate, T1.intTransType AS TransType, T2.intTransType AS TransTypeDT, T2.decAmount AS InvAmount, T2.decAmountF AS InvAmountF, T1.dteDueDate AS DueDate " +
                "FROM tblCustTrans T1 INNER JOIN tblCustTransDT T2 ON T1.lngCustTrID = T2.lngCustTrID LEFT JOIN tblCustPay T3 ON T2.lngCustPayID = T3.lngCustPayID " +
                "WHERE T1.strCustName = @SQCustNumber AND T2.bitReversed = 0 AND " + orderCondition + " AND T2.dteJournalDate <= @SQYearEnd " +
                "AND T2.lngCustTrID NOT IN (SELECT D.lngCustTrID FROM tblCustTransDT D WHERE D.bitReversed = 0 AND D.dteJournalDate <= @SQInvEndDate GROUP BY D.lngCustTrID HAVING SUM(D.decAmount) = 0 AND SUM(D.decAmountF) = 0)";
            // The first branch takes rows that have an invoice, the second takes order-only rows,
            // and the third adds open sales orders that have no tblCustTrans row at all. Those
            // orders carry TransType 1 and their required date as the due date. Both dates are cut
            // to their date part, and the ORDER BY sorts the whole union.
            return Query<CustTransEntity>(Lines("T1.strInvDocID", "(T1.strOrdDocID IS NULL OR (T1.strInvDocID IS NOT NULL AND T1.strOrdDocID IS NOT NULL))") + " UNION ALL " +
                Lines("T1.strOrdDocID", "T1.strOrdDocID IS NOT NULL AND T1.strInvDocID IS NULL") + " UNION ALL " +
                "SELECT '' AS InvDepNumber, strOrdDocID AS SalesOrder, dteJournalDate AS JournalDate, 1 AS TransType, 1 AS TransTypeDT, decTotal AS InvAmount, decTotalF AS InvAmountF, dteRequired AS DueDate FROM tblOrderDoc " +
                "WHERE intDocType = 1 AND bitCleared = 0 AND strCustName = @SQCustNumber AND strOrdDocID NOT IN (SELECT strOrdDocID FROM tblCustTrans WHERE strOrdDocID IS NOT NULL) AND dteJournalDate <= @SQYearEnd " +
                "ORDER BY JournalDate, SalesOrder",
                new { SQCustNumber = customerNumber, SQintTransType = transType, SQYearEnd = currentYearEnds.Date, SQInvEndDate = includePaidInDate.Date });
        }

        /// <summary>
        /// Every invoice number of the customer, in number order.
        /// </summary>
        public IEnumerable<string> GetInvDocIDList(string customerNumber) => Values<string>("SELECT strInvDocID FROM tblInvoiceDoc WHERE strCustName = @SQCust ORDER BY strInvDocID", new { SQCust = customerNumber });

        /// <summary>
        /// The customers whose strParentCust names this customer.
        /// </summary>
        public IEnumerable<CustomerEntity> GetLinkedCustomers(string parentCustomerNumber) => Query<CustomerEntity>("SELECT strCustName AS CustomerName, strCustDesc AS CustomerDesc, decBalDue AS BalDue FROM tblCustomers WHERE strParentCust = @SQCust ORDER BY strCustName", new { SQCust = parentCustomerNumber });

        public IEnumerable<DisplayItemSalesEntity> GetItemSalesData(string customerNumber, DateTime fromDate, DateTime toDate)
        {
            // One row per invoice line, sorted by date, then invoice, then line number.
            return Query<DisplayItemSalesEntity>("SELECT H.strInvDocID AS DocumentNumber, H.dteJournalDate AS JournalDate, D.strPartNumber AS PartNumber, D.strPartDesc AS Description, D.decQty AS Qty, D.decLineTotExc AS Amount FROM tblInvoiceDoc H JOIN tblInvoiceDocDT D ON D.strInvDocID = H.strInvDocID " +
                "WHERE H.strCustName = @SQCust AND H.dteJournalDate BETWEEN @SQFrom AND @SQTo ORDER BY H.dteJournalDate, H.strInvDocID, D.intLineNo", new { SQCust = customerNumber, SQFrom = fromDate, SQTo = toDate });
        }

        /// <summary>The customer's monthly targets as rows "Period n: amount".</summary>
        public IEnumerable<DisplayCustomerTargetEntity> GetCustomerTargets(string customerNumber)
        {
            // Only the first row read is used; it must hold the columns decPeriod1 to decPeriod12.
            var t = Table("SELECT * FROM tblCustomersT WHERE strCustName = @SQCust", new { SQCust = customerNumber });
            var rows = new List<DisplayCustomerTargetEntity>();
            if (t.Rows.Count == 0) return rows;
            // Always twelve rows, and a null period shows as 0.00. For example, decPeriod3 =
            // 1500.5 gives "Period 3: 1500.50", with the decimal separator of the current culture.
            for (int i = 1; i <= 12; i++)
                rows.Add(new DisplayCustomerTargetEntity { Targets = "Period " + i + ": " + Convert.ToDecimal(t.Rows[0]["decPeriod" + i] == DBNull.Value ? 0m : t.Rows[0]["decPeriod" + i]).ToString("0.00") });
            return rows;
        }

        /// <summary>
        /// Handled entirely by CustomerService.
        /// </summary>
        public IEnumerable<InvCustomerEntity> GetCustomerItems(string customerNumber) => new CustomerService().GetCustomersImportItems(customerNumber);

        /// <summary>The customer's manufacturing jobs (open ones, or work in progress).</summary>
        public IEnumerable<ManJobEntity> GetCustomerManJobs(string customerNumber, int jobOpen, int jobWIP)
        {
            // A job is returned when its intType equals either jobOpen or jobWIP.
            return Query<ManJobEntity>("SELECT * FROM tblManJob WHERE strCustName = @SQCust AND (intType = @SQOpen OR intType = @SQWIP) ORDER BY dteJournalDate DESC", new { SQCust = customerNumber, SQOpen = jobOpen, SQWIP = jobWIP });
        }

        /// <summary>The customer's transactions of the type (0 all) in the period: open orders and nil receipts only when asked for.</summary>
        public IEnumerable<CustTransEntity> GetCustomerTransactions(string customerNumber, int transType, bool isChkOpenSalesOrder, bool IsChkZeroReceipt, DateTime fromDate, DateTime toDate)
        {
            // A transType of 0 means all types. Unless isChkOpenSalesOrder is set, rows with
            // neither an invoice nor a journal number (order-only rows) are left out. Unless
            // IsChkZeroReceipt is set, every row whose decInvAmount is zero or null is left out,
            // whatever its type.
            return Query<CustTransEntity>("SELECT " + TransColumns + " FROM tblCustTrans T WHERE T.strCustName = @SQCust AND (@SQType = 0 OR T.intTransType = @SQType) AND T.dteJournalDate BETWEEN @SQFrom AND @SQTo " +
                "AND (@SQOrders = 1 OR T.strInvDocID IS NOT NULL OR T.strJEDocID IS NOT NULL) AND (@SQZero = 1 OR ISNULL(T.decInvAmount, 0) <> 0) ORDER BY T.dteJournalDate, T.lngCustTrID",
                new { SQCust = customerNumber, SQType = transType, SQFrom = fromDate, SQTo = toDate, SQOrders = isChkOpenSalesOrder, SQZero = IsChkZeroReceipt });
        }

        /// <summary>What the customer owed before the date (one row, its total the opening balance).</summary>
        public IEnumerable<CustTransEntity> GetCustomerTransactionsOpenBal(string customerNumber, int transType, DateTime fromDate)
        {
            // An aggregate with no GROUP BY, so exactly one row comes back, with Total 0 when
            // nothing matches. Details are filtered on their own journal date, strictly before
            // fromDate.
            return Query<CustTransEntity>("SELECT @SQCust AS CustName, ISNULL(SUM(D.decAmount), 0) AS Total FROM tblCustTransDT D JOIN tblCustTrans T ON T.lngCustTrID = D.lngCustTrID WHERE T.strCustName = @SQCust AND (@SQType = 0 OR T.intTransType = @SQType) AND D.dteJournalDate < @SQFrom AND ISNULL(D.bitReversed, 0) = 0",
                new { SQCust = customerNumber, SQType = transType, SQFrom = fromDate });
        }

        public IEnumerable<DisplayTrendsEntity> GetTrendsData(string customerNumber, DateTime fromDate, DateTime toDate)
        {
            // Sums decSubTotal per month; a month with no invoices produces no row rather than a
            // zero.
            return Query<DisplayTrendsEntity>("SELECT YEAR(dteJournalDate) AS [Year], MONTH(dteJournalDate) AS [Month], SUM(decSubTotal) AS TotalSales FROM tblInvoiceDoc WHERE strCustName = @SQCust AND dteJournalDate BETWEEN @SQFrom AND @SQTo GROUP BY YEAR(dteJournalDate), MONTH(dteJournalDate) ORDER BY [Year], [Month]",
                new { SQCust = customerNumber, SQFrom = fromDate, SQTo = toDate });
        }

        public PaymentPlanEntity GetPaymentPlanData(string invDocID)
        {
            // The invoice number fills both InvDocID and InvoiceNr.
            return Single<PaymentPlanEntity>("SELECT strInvDocId AS InvDocID, strInvDocId AS InvoiceNr, InstallmentPeriod, Deposit, FirstInstallmentDate, InstallmentAmount, LastInstallment, " +
                "InterestRate, Total, decPenaltyInterestRate AS PenaltyInterestRate, strCurrency AS Currency FROM tblPaymentPlan WHERE strInvDocId = @SQDoc", new { SQDoc = invDocID });
        }

        /// <summary>What the customer has paid on the instalment contract and the arrears by the period end.</summary>
        public IEnumerable<HPContractAmountEntity> GetAmountForHPContract(string customerNumber, string invDocID, DateTime perionEndDate)
        {
            // Payments adds up the details that carry a payment id, with the sign turned, so a
            // detail of -200 counts as 200 paid. PenaltyArrears adds up the details that have a
            // dteIntDate. One row always comes back, and both values are 0 when nothing matches.
            return Query<HPContractAmountEntity>("SELECT ISNULL(SUM(CASE WHEN D.lngCustPayID IS NOT NULL THEN -D.decAmount ELSE 0 END), 0) AS Payments, ISNULL(SUM(CASE WHEN D.dteIntDate IS NOT NULL THEN D.decAmount ELSE 0 END), 0) AS PenaltyArrears " +
                "FROM tblCustTransDT D JOIN tblCustTrans T ON T.lngCustTrID = D.lngCustTrID WHERE T.strCustName = @SQCust AND T.strInvDocID = @SQDoc AND D.dteJournalDate <= @SQEnd AND ISNULL(D.bitReversed, 0) = 0", new { SQCust = customerNumber, SQDoc = invDocID, SQEnd = perionEndDate });
        }

        /// <summary>
        /// A null bitHistoryTrans reads as 0.
        /// </summary>
        public InvoiceDocEntity GetHistoryTrans(string invoiceDocID) => Single<InvoiceDocEntity>("SELECT strInvDocID, ISNULL(bitHistoryTrans, 0) AS HistoryTrans, lngJourID, dteJournalDate FROM tblInvoiceDoc WHERE strInvDocID = @SQDoc", new { SQDoc = invoiceDocID });

        /// <summary>
        /// When several payments share the source, TOP 1 with no ORDER BY returns any one of them.
        /// </summary>
        public CustomerPayEntity GetCustPayID(string docNumber) => Single<CustomerPayEntity>("SELECT TOP 1 lngCustPayID AS CustPayID, strSource AS Source, dteJournalDate AS JournalDate, decAmount AS Amount, strCustName AS CustName FROM tblCustPay WHERE strSource = @SQDoc", new { SQDoc = docNumber });

        public IEnumerable<CustomerInvoice> GetCustomerHistory(string customerNumber)
        {
            // Newest invoice first, with home and foreign totals.
            return Query<CustomerInvoice>("SELECT strInvDocID AS InvoiceDocNumber, dteJournalDate AS InvoiceDate, decTotal AS Amount, decTotalF AS AmountF FROM tblInvoiceDoc WHERE strCustName = @SQCust ORDER BY dteJournalDate DESC", new { SQCust = customerNumber });
        }
    }
}
