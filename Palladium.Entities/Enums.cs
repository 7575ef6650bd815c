/*
 * Declares four enumerations for the entities: a long list of sales and inventory document kinds,
 * a four-member document-origin kind, five option keys and account types. Each member has an
 * explicit value, so the stored numbers stay the same if members are reordered.
 */
namespace Palladium.Entities
{
    /// <summary>
    /// Members run from 0 to 55 with one value each, so look-alike names are different values:
    /// SalesInvoice (4) and SALES_INVOICE (5) compare unequal, as do SalesOrder (2) and SALES_ORDER
    /// (6).
    /// </summary>
    public enum PL_INV_SO_DocType
    {
        SalesQuote = 0,
        FreehandQuotes = 1,
        SalesOrder = 2,
        CreditRequest = 3,
        SalesInvoice = 4,
        SALES_INVOICE = 5,
        SALES_ORDER = 6,
        CREDIT_REQUEST = 7,
        SALES_QUOTE = 8,
        InvSORepair = 9,
        None = 10,
        SalesInvoiceCopy = 11,
        TaxInvoice = 12,
        CashSO = 13,
        Invoice = 14,
        Receipt = 15,
        INVOICE = 16,
        Sales_Order = 17,
        InvoiceDocType = 18,
        ReceiptDocType = 19,
        ReceiptCopyDocType = 20,
        SERVICE_INVOICE_COPY = 21,
        SalesCreditRequest = 22,
        Quotation = 23,
        Label = 24,
        DeliveryNote = 25,
        POSReceipt = 26,
        CREDIT = 27,
        DISPATCHNOTE = 28,
        DISPATCHNOTE_WITHBACKORDER = 29,
        LayBy = 30,
        FreeHandQuote = 31,
        MobileSalesInvoice = 32,
        ReceiptCopy = 33,
        DEFAULTINVOICE = 34,
        SALEORDERHEADER = 35,
        DEFAULTRECEIPT = 36,
        MONEYEXCHANGE = 37,
        SalesOrderDocType = 38,
        LaybyDocType = 39,
        QuoteDocType = 40,
        CreditDocType = 41,
        QuoteFreehandDocType = 42,
        InvoiceDocTypeCopy = 43,
        InvoiceDocTypeMobile = 44,
        ReturnAuthorityDebit = 45,
        Lay_By = 46,
        Sales_Quote = 47,
        CREDITREQUEST = 48,
        SALESORDER = 49,
        QUOTATION = 50,
        PL_INV_SO_TypNull = 51,
        PL_INV_SO_SO = 52,
        PL_INV_SO_InvPostedAR = 53,
        StockReceiption = 54,
        JobOrder = 55,
    }

    public enum eDocType
    {
        FromBulkConvert = 0,
        FromPurchases = 1,
        TakeAway = 2,
        WorkingOrder = 3,
    }

    public enum DefaultOptions
    {
        ARRequestVAT = 0,
        ARMinValueForVAT = 1,
        IsESDEnabled = 2,
        ESDCountry = 3,
        ReqRec = 4,
    }

    public enum AccountType
    {
        /// <summary>
        /// Numbering starts at 1, so default(AccountType) is 0, which matches no member, and
        /// Enum.IsDefined returns false for it.
        /// </summary>
        Assets = 1,
        Liabilities = 2,
        Equity = 3,
        /// <summary>
        /// Financial shares 3 with Equity, and Revenue shares 4 with Income, so they are aliases of
        /// one value, and ToString or Enum.GetName on 3 or 4 may return either name.
        /// </summary>
        Financial = 3,
        Income = 4,
        Revenue = 4,
        Expense = 5,
        CurrentEarnings = 6,
    }

}
