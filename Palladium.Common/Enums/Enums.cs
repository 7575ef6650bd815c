/*
 * Declares the enums that the program's screens and services share, all in one namespace. Each
 * member carries an explicit number, so reordering members keeps their values, and several enums
 * give two names one number, which makes those names compare equal. Many members carry a
 * [Description] text that EnumHelper.GetDescriptionAttribute reads back through the member's name,
 * and that text can differ from the name in spacing, case or wording. A value cast from an integer
 * that no member holds has no field to read, so GetDescriptionAttribute returns its number as text
 * by default, or an empty string when nameIfMissing is false.
 */
using System.ComponentModel;

namespace Palladium.Common.Enums
{
    /// <summary>
    /// Fourteen kinds numbered 0 to 13 in declaration order, so Invoice (0) is what an unset field
    /// holds. Only Invoice and Order line up with AssetEnums.PurchaseType. For example, Requisition
    /// is 7 here but 3 there, so casting between the two enums changes the member.
    /// </summary>
    public enum APPurchaseType
    {
        Invoice = 0,
        Order = 1,
        Purchase = 2,
        Return = 3,
        Adjustment = 4,
        ProvisionalInvoice = 5,
        DebitNote = 6,
        Requisition = 7,
        Debit = 8,
        Quote = 9,
        Blank = 10,
        DRIP = 11,
        DRINV = 12,
        MOFF = 13,
    }

    /// <summary>
    /// NoMessage (0) is what an unset field holds, and Warning is 1.
    /// </summary>
    public enum ARConfirmDeliveryDateOnSaleEnum
    {
        NoMessage = 0,
        Warning = 1,
    }

    /// <summary>
    /// True and False here are ordinary members, not booleans. True is 0 and False is 1, so
    /// (ARPartialBackordersEnum)1 is False. Yes (4) and No (5) are separate members with their own
    /// numbers, and Unknown (2) and None (3) sit between them.
    /// </summary>
    public enum ARPartialBackordersEnum
    {
        True = 0,
        False = 1,
        Unknown = 2,
        None = 3,
        Yes = 4,
        No = 5,
    }

    /// <summary>
    /// Sales document kinds numbered 0 to 172 in declaration order, with one exception: INVOICE,
    /// declared near the end, is 0. Many members differ only in case or underscores yet hold
    /// different numbers, so they never compare equal. SalesOrder is 2, SALESORDER 3, Sales_Order
    /// 56 and SALES_ORDER 57.
    /// </summary>
    public enum ARSalesType
    {
        Invoice = 0,
        CreditNote = 1,
        SalesOrder = 2,
        SALESORDER = 3,
        SalesInvoice = 4,
        Quote = 5,
        /// <summary>
        /// Layby (6), LayBy (7), LAY_BY (120), Lay_by (121) and Laybye (164) are five distinct
        /// values. A name lookup must use the exact spelling of the member that the reading code
        /// compares against.
        /// </summary>
        Layby = 6,
        LayBy = 7,
        Order = 8,
        CreditRequest = 9,
        SalesQuote = 10,
        Quotation = 11,
        Credit = 12,
        INV_Ignore_CN_Level = 13,
        Return = 14,
        RecurringInvoice = 15,
        ReceiveReturn = 16,
        Sales = 17,
        SALES_INVOICE = 18,
        Repayment = 19,
        CashSale = 20,
        CREDIT_NOTE = 21,
        Credit_Note = 22,
        SalesQuotes = 23,
        DEBIT_NOTE = 24,
        Open = 25,
        Returns = 26,
        DeliveryAdvice = 27,
        Sale = 28,
        SORule = 29,
        Cash_Sales = 30,
        SalesOrders = 31,
        PickTicket = 32,
        CreditForm = 33,
        Credit_Memo = 34,
        SQ = 35,
        Cash = 36,
        ReceiveCredit = 37,
        CashRefund = 38,
        SaleOrder = 39,
        SalesCreditRequest = 40,
        CreditPickup = 41,
        InvoiceTransaction = 42,
        ReturnAuthorityDebit = 43,
        SalesInvoiceCopy = 44,
        CRRule = 45,
        QOTSORule = 46,
        StandardSale = 47,
        AR_ACCOUNT_INVOICE = 48,
        SalesReturn = 49,
        QuickInvoice = 50,
        SO = 51,
        So = 52,
        LB = 53,
        StockOrder = 54,
        SalesCreditNote = 55,
        Sales_Order = 56,
        SALES_ORDER = 57,
        OrderSlipTransaction = 58,
        ISP_Layby = 59,
        CreditInvoice = 60,
        CreditRequestForm = 61,
        LaybyPaid = 62,
        LayBuild = 63,
        JobOrder = 64,
        POSRECORDSALE = 65,
        WorkshopInvoice = 66,
        CRN = 67,
        ProformaInvoice = 68,
        CreditMemo = 69,
        SIN = 70,
        Refund = 71,
        Estimate = 72,
        CreditReturn = 73,
        DirectAR = 74,
        InvoiceForm = 75,
        ClosedJob = 76,
        CreditNoteNonStock = 77,
        PaymentBack = 78,
        LayByOrder = 79,
        SalesFreeHand = 80,
        POS = 81,
        Inventory = 82,
        WorkshopCreditNote = 83,
        Settlement = 84,
        ARCreditMemo = 85,
        POSInvoice = 86,
        POSEntry = 87,
        RMA = 88,
        POSReturn = 89,
        CashReturn = 90,
        CreditSales = 91,
        SalesOrderStandard = 92,
        DebitNotes = 93,
        ReprintCredit = 94,
        OrderForm = 95,
        BackorderForm = 96,
        PickingList = 97,
        ARInvoice = 98,
        SALES_QUOTES = 99,
        PICK_INVOICE = 100,
        Delivery = 101,
        Counter = 102,
        POSOrder = 103,
        DirectPrePayment = 104,
        AR_Invoice = 105,
        StockIssue = 106,
        LayByBill = 107,
        CashSales = 108,
        CommercialInvoice = 109,
        InventoryChange = 110,
        FabricSalesDelivery = 111,
        FabricSalesInvoice = 112,
        YarnInvoice = 113,
        CreditReversal = 114,
        INV = 115,
        SIV = 116,
        SCIV = 117,
        POSSales = 118,
        CASH_SALE = 119,
        LAY_BY = 120,
        Lay_by = 121,
        SalesDocument = 122,
        SalesInvoices = 123,
        CustomerReturn = 124,
        CreditNotes = 125,
        Label = 126,
        BO = 127,
        CR = 128,
        DeliverySchedule = 129,
        SalesCreditMemo = 130,
        PrePaymentSales = 131,
        Allocation = 132,
        Retoure = 133,
        WebOrder = 134,
        Normal = 135,
        Proforma = 136,
        ARStatement = 137,
        ProFormaBilling = 138,
        QuotationTransaction = 139,
        DAETransaction = 140,
        CustomerRepairCredit = 141,
        Reprint = 142,
        DA = 143,
        CreditQuote = 144,
        QuoteForm = 145,
        FreehandQuotes = 146,
        DirectInvoice = 147,
        AdjustCost = 148,
        AddCost = 149,
        Receipt = 150,
        CNOnAccount = 151,
        CompletionLayby = 152,
        ARPOSInvoice = 153,
        FreeHand = 154,
        CreditNoteStock = 155,
        DebitNote = 156,
        InvoiceToDelivery = 157,
        CustomerReturns = 158,
        Tax = 159,
        PickList = 160,
        AR_Transit_Invoice = 161,
        Sales_Enquiry = 162,
        Event = 163,
        Laybye = 164,
        InvAdj = 165,
        InvOrdPending = 166,
        InvForced = 167,
        InvoiceSales = 168,
        Credit_Request = 169,
        Adjust = 170,
        /// <summary>
        /// Shares 0 with Invoice, so ARSalesType.INVOICE == ARSalesType.Invoice is true and
        /// ToString on 0 gives one of the two names. The next member, ChangeOrder, resumes at 171
        /// rather than following on from 0.
        /// </summary>
        INVOICE = 0,
        ChangeOrder = 171,
        CreditConverted = 172,
    }

    /// <summary>
    /// Document labels numbered 0 to 52, each with a Description that GetDescriptionAttribute
    /// returns as its caption. Descriptions are not unique: "Sales Order" belongs to both
    /// SalesOrder (0) and Sales_Order (32), and "Sales Invoice" to both SalesInvoice (26) and
    /// Sales_Invoice (34). Mapping a caption back to a member by its text therefore cannot tell
    /// those pairs apart.
    /// </summary>
    public enum ARSalesTypeCRM
    {
        [Description("Sales Order")]
        SalesOrder = 0,
        [Description("QUOTE")]
        QUOTE = 1,
        /// <summary>
        /// Many descriptions are the member name split into words, for example frmSalesQuote reads
        /// "frm Sales Quote" and tINV_REF reads "t INV REF".
        /// </summary>
        [Description("frm Sales Quote")]
        frmSalesQuote = 2,
        [Description("t INV REF")]
        tINV_REF = 3,
        [Description("t ORD REF")]
        tORD_REF = 4,
        [Description("t QUO REF")]
        tQUO_REF = 5,
        [Description("Invoice")]
        Invoice = 6,
        [Description("Credit Request")]
        CreditRequest = 7,
        [Description("Credit Note")]
        CreditNote = 8,
        [Description("Workshop Quotation")]
        WorkshopQuotation = 9,
        [Description("Process Job")]
        ProcessJob = 10,
        [Description("Workshop Invoice")]
        WorkshopInvoice = 11,
        [Description("WORKSHOPINVOICE")]
        WORKSHOPINVOICE = 12,
        [Description("QUOTES")]
        QUOTES = 13,
        [Description("ORDERS")]
        ORDERS = 14,
        [Description("INVOICES")]
        INVOICES = 15,
        [Description("CREDIT NOTES")]
        CREDIT_NOTES = 16,
        [Description("AGED BALANCE")]
        AGED_BALANCE = 17,
        [Description("AVAILABLE CREDIT")]
        AVAILABLE_CREDIT = 18,
        [Description("OUTSTANDING OVERDUE INVOICE")]
        OUTSTANDING_OVERDUE_INVOICE = 19,
        [Description("POSINVOICE")]
        POSINVOICE = 20,
        [Description("WRKSHP QUOTES")]
        WRKSHP_QUOTES = 21,
        [Description("WRKSHP ORDERS")]
        WRKSHP_ORDERS = 22,
        [Description("WRKSHP INVOICES")]
        WRKSHP_INVOICES = 23,
        [Description("BACKORDER")]
        BACKORDER = 24,
        [Description("SALESINVOICE")]
        SALESINVOICE = 25,
        [Description("Sales Invoice")]
        SalesInvoice = 26,
        [Description("WORKSHOPCREDITMEMO")]
        WORKSHOPCREDITMEMO = 27,
        [Description("CREDITMEMO")]
        CREDITMEMO = 28,
        /// <summary>
        /// NONE is 29, not 0, so an unset ARSalesTypeCRM field holds SalesOrder.
        /// </summary>
        [Description("NONE")]
        NONE = 29,
        [Description("Sales Enquiry")]
        Sales_Enquiry = 30,
        [Description("Sales Quote")]
        Sales_Quote = 31,
        [Description("Sales Order")]
        Sales_Order = 32,
        [Description("Despatch")]
        Despatch = 33,
        [Description("Sales Invoice")]
        Sales_Invoice = 34,
        [Description("Fixed Asset")]
        Fixed_Asset = 35,
        [Description("Meeting Minutes")]
        Meeting_Minutes = 36,
        [Description("Project")]
        Project = 37,
        [Description("BOM Services")]
        BOM_Services = 38,
        [Description("Stock Reservation")]
        Stock_Reservation = 39,
        [Description("AR Invoice")]
        ARInvoice = 40,
        [Description("AR Quote")]
        ARQuote = 41,
        [Description("AR Order")]
        AROrder = 42,
        [Description("AR Pro Forma")]
        ARProForma = 43,
        [Description("AR Customer PO")]
        ARCustomerPO = 44,
        [Description("AR Shipping")]
        ARShipping = 45,
        [Description("WS Invoice")]
        WSInvoice = 46,
        [Description("WS Job Card")]
        WSJobCard = 47,
        [Description("WS Quote")]
        WSQuote = 48,
        [Description("ARPOS Trans Accounting")]
        ARPOSTransAccounting = 49,
        [Description("ARPOS Trans Non Accounting")]
        ARPOSTransNonAccounting = 50,
        [Description("Quotation")]
        Quotation = 51,
        /// <summary>
        /// SALESORDER (52) and SalesOrder (0) are different values with different descriptions,
        /// "SALESORDER" and "Sales Order".
        /// </summary>
        [Description("SALESORDER")]
        SALESORDER = 52,
    }

    /// <summary>
    /// Numeric (0) is what an unset field holds. The description "Alpha Numeric" adds a space that
    /// the name AlphaNumeric lacks.
    /// </summary>
    public enum AccountNumberFormat
    {
        [Description("Numeric")]
        Numeric = 0,
        [Description("Alpha Numeric")]
        AlphaNumeric = 1,
    }

    /// <summary>
    /// Members are declared out of numeric order, and no member holds 0 or 3. So an unset field, or
    /// a cast from 3, has no name, and GetDescriptionAttribute returns "0" or "3". Income shares 4
    /// with Revenue, and Liabilty shares 2 with Liability.
    /// </summary>
    public enum AccountTypeEnum
    {
        [Description("Expense")]
        Expense = 5,
        [Description("Asset")]
        Asset = 1,
        [Description("Revenue")]
        Revenue = 4,
        [Description("Liability")]
        Liability = 2,
        /// <summary>
        /// Income == Revenue is true. ToString on 4 gives one of the two names, so
        /// GetDescriptionAttribute on either member may return "Revenue" or "Income", whichever
        /// name the runtime picks. Compare these by value, not by description text.
        /// </summary>
        [Description("Income")]
        Income = 4,
        /// <summary>
        /// Same value as Liability (2), so for the same reason the description read for 2 may be
        /// "Liability" or "Liabilty".
        /// </summary>
        [Description("Liabilty")]
        Liabilty = 2,
    }

    /// <summary>
    /// Account filters numbered 0 to 52 in declaration order, and AccountDebtors (0) is what an
    /// unset field holds. Similar names are separate values: Asset (11) and Assets (44), Receipt
    /// (22) and Receipts (50), AccountDebtors (0) and Debtors (35).
    /// </summary>
    public enum AcctToFind
    {
        AccountDebtors = 0,
        AccountsCosting = 1,
        AccountsExpenses = 2,
        AccountCreditors = 3,
        AccountReserves = 4,
        AccountSundry = 5,
        AccountWIP = 6,
        AllAccts = 7,
        ExpensesCostOfSales = 8,
        AllGLAccounts = 9,
        AllGLAccountsForEntireCompany = 10,
        Asset = 11,
        Equity = 12,
        Expense = 13,
        Liability = 14,
        Revenue = 15,
        AllGLAcctOnlyLinked = 16,
        RevenueExpense = 17,
        InventoryAssetsAccount = 18,
        AllGLAcctForGLEntry = 19,
        ReconOnly = 20,
        Payment = 21,
        Receipt = 22,
        PaymentsCalcBank = 23,
        SPaymentsDirectAccountForYTDCalc = 24,
        BankTransferFrom = 25,
        AssetLiabilityNoBank = 26,
        VATAccounts = 27,
        POSClearingAccounts = 28,
        LandedCostAccounts = 29,
        ServiceSetsAccounts = 30,
        AllAcctsNoBank = 31,
        AllGLAcctForGLEntryNoBank = 32,
        AccountsAdditionalCost = 33,
        AccountBank = 34,
        Debtors = 35,
        SharedASSets = 36,
        GLSales = 37,
        FindItemAcct = 38,
        FindSupAcct = 39,
        PURCH = 40,
        SALES = 41,
        ItemCosts = 42,
        BalanceSheet = 43,
        Assets = 44,
        ProfitandLoss = 45,
        ReceiptBankUnrealGl = 46,
        CashReceipts = 47,
        AcAllBankTranGL = 48,
        GeneralLedger = 49,
        Receipts = 50,
        FindMe = 51,
        Banks = 52,
    }

    /// <summary>
    /// Open (0) is what an unset field holds. InProgress (2) and InProcess (4) are distinct.
    /// ToString keeps the trailing underscore of New_, so text built from it is "New_", not "New".
    /// </summary>
    public enum ActionStatusEnums
    {
        Open = 0,
        Outstanding = 1,
        InProgress = 2,
        NotDone = 3,
        InProcess = 4,
        New_ = 5,
        Normal = 6,
    }

    /// <summary>
    /// Edit (0) is what an unset field holds. All_ReadOnly (1) and All (2) are distinct values.
    /// </summary>
    public enum ActionUpdateMode
    {
        Edit = 0,
        All_ReadOnly = 1,
        All = 2,
        Self = 3,
        CalendarAction = 4,
        View = 5,
    }

    /// <summary>
    /// One member, CostCodes, at 0, so every unset field of this type holds it.
    /// </summary>
    public enum AssetCostTypes
    {
        CostCodes = 0,
    }

    /// <summary>
    /// Authorisation kinds numbered 0 to 36 in declaration order, and Admin (0) is what an unset
    /// field holds. CreditLimit (1), BlockCreditLimit (3), CreditNote (5), Credit (6) and
    /// CreditBlockSI (26) are all separate values, as are Discount (4) and DiscountChange (15).
    /// </summary>
    public enum AuthorizationType
    {
        Admin = 0,
        CreditLimit = 1,
        User = 2,
        BlockCreditLimit = 3,
        Discount = 4,
        CreditNote = 5,
        Credit = 6,
        PINN_OVERDUEINVOICES = 7,
        AP = 8,
        Default = 9,
        SalesOrder = 10,
        AdministratorUserAuthorization = 11,
        Returns = 12,
        REVISIONADJUST = 13,
        ArAdjustInvoice = 14,
        DiscountChange = 15,
        RetrieveRecordsAdjust = 16,
        Transaction = 17,
        ReprintInvoiceFromHistory = 18,
        AllowARTransactionsEditing = 19,
        ReversePreviousReceipts = 20,
        Passcode = 21,
        OpenMarginPercentage = 22,
        Cash_Drawer_Open = 23,
        PointOfSaleReceipts = 24,
        Utilities = 25,
        CreditBlockSI = 26,
        CashGaurd = 27,
        POSVoid = 28,
        ARConfirmDelivery = 29,
        AR = 30,
        AutorisationReasons = 31,
        OrderScreen = 32,
        SaleInvoiceApprove = 33,
        InvoiceNumber = 34,
        SalesPerson = 35,
        Save = 36,
    }

    /// <summary>
    /// AutoCompleteModuleTypeSales (0) and Sales (1) are different values, although both names
    /// contain Sales.
    /// </summary>
    public enum AutoCompleteModuleEnum
    {
        AutoCompleteModuleTypeSales = 0,
        Sales = 1,
        SOCredits = 2,
    }

    /// <summary>How a lot number's counter part grows: by letter or by date.</summary>
    public enum AutoIncrementTypes
    {
        [Description("Alpha")]
        Alpha = 0,
        [Description("Date")]
        Date = 1,
    }

    /// <summary>
    /// Budgets (0) is what an unset field holds, and Targets is 1. The descriptions equal the
    /// names.
    /// </summary>
    public enum BudgetTargetTypes
    {
        [Description("Budgets")]
        Budgets = 0,
        [Description("Targets")]
        Targets = 1,
    }

    /// <summary>
    /// None (0) is what an unset field holds, while NoChange (9) is a different value, so the two
    /// never compare equal. UpdateAction (2), Update (8) and UpdatedOrInsert (10) are likewise
    /// distinct.
    /// </summary>
    public enum CRMActionUpdateFlag
    {
        None = 0,
        Delete = 1,
        UpdateAction = 2,
        InsertAction = 3,
        UpdateAssignee = 4,
        Create = 5,
        Close = 6,
        Reopen = 7,
        Update = 8,
        NoChange = 9,
        UpdatedOrInsert = 10,
        UpdatedOrInsertFromNotification = 11,
        NewActivityFromNotification = 12,
        NewPartActivityFromNotification = 13,
    }

    /// <summary>
    /// Actionupdate (1) and ActionUpdated (5), and ActionAssign (2) and ActionAssigned (6), differ
    /// in number as well as spelling. ActionEmailNotification (0) is what an unset field holds.
    /// </summary>
    public enum CRMNotificationEnums
    {
        ActionEmailNotification = 0,
        Actionupdate = 1,
        ActionAssign = 2,
        EmailActionNotification = 3,
        ActivityCreated = 4,
        ActionUpdated = 5,
        ActionAssigned = 6,
        Activityadd = 7,
        Assignment = 8,
        ActionOwnerDescription = 9,
        ActionOwnerShip = 10,
    }

    /// <summary>
    /// InvoiceDate (0) is what an unset field holds, and StatementDate is 1. The descriptions
    /// insert spaces between the words.
    /// </summary>
    public enum CalCalcBy
    {
        [Description("Invoice Date")]
        InvoiceDate = 0,
        [Description("Statement Date")]
        StatementDate = 1,
    }

    /// <summary>
    /// Increase (0) is what an unset field holds, and Decrease is 1.
    /// </summary>
    public enum CalculationDirection
    {
        [Description("Increase")]
        Increase = 0,
        [Description("Decrease")]
        Decrease = 1,
    }

    /// <summary>
    /// Whole (0) is what an unset field holds, and Proportionally is 1.
    /// </summary>
    public enum CentersAllocationType
    {
        [Description("Whole")]
        Whole = 0,
        [Description("Proportionally")]
        Proportionally = 1,
    }

    /// <summary>
    /// Members are in alphabetical order, numbered 0 to 10, and LineDisc (4) and LineDiscount (5)
    /// are distinct. The numbers are explicit, so a member added in its alphabetical place still
    /// needs a new number of its own rather than shifting the others.
    /// </summary>
    public enum ChangeType
    {
        AR_Adjust = 0,
        BlockOnOverdueSI = 1,
        Discount = 2,
        Laybys = 3,
        LineDisc = 4,
        LineDiscount = 5,
        Other = 6,
        Price = 7,
        Returns = 8,
        SalesOrders = 9,
        SalesPerson = 10,
    }

    /// <summary>
    /// Validation kinds numbered 0 to 8. AlphaNumerals (0), AlphaCharacters (1), AlphaNumeric (4)
    /// and AlphabetOnly (7) are each a separate value, and IntegerOnly (3) is distinct from
    /// Numericals (2).
    /// </summary>
    public enum CharactersValidationEnum
    {
        AlphaNumerals = 0,
        AlphaCharacters = 1,
        Numericals = 2,
        IntegerOnly = 3,
        AlphaNumeric = 4,
        AlphaNumericWithHypen = 5,
        AlphaNumericWithHypenForwardSlash = 6,
        AlphabetOnly = 7,
        AlphabetOrIntegerOnly = 8,
    }

    /// <summary>
    /// Grid column keys numbered 0 to 15. Qty (0) and Quantity (1) are separate keys, as are
    /// Discount (3), DiscountPercentage (4) and DiscountPercent (12). None is 13, so an unset field
    /// holds Qty, not None.
    /// </summary>
    public enum CommonGridPropertyEnum
    {
        Qty = 0,
        Quantity = 1,
        TaxCode = 2,
        Discount = 3,
        DiscountPercentage = 4,
        Price = 5,
        PartNumber = 6,
        UnitCost = 7,
        winContractBillingInvoices = 8,
        Markup = 9,
        TaxValue = 10,
        ConvertionFactor = 11,
        DiscountPercent = 12,
        None = 13,
        InvoicedQty = 14,
        Amount = 15,
    }

    /// <summary>
    /// The names are lower case, so ToString gives "customer" or "vendor" exactly as written.
    /// customer (0) is what an unset field holds.
    /// </summary>
    public enum ContactOptions
    {
        customer = 0,
        vendor = 1,
    }

    /// <summary>
    /// TextBox (0), Textbox (1), Text (3) and TB (4) are four values. Names that differ only in
    /// case are still distinct members, and Date (6) is separate from DatePicker (5).
    /// </summary>
    public enum ControlType
    {
        TextBox = 0,
        Textbox = 1,
        ComboBox = 2,
        Text = 3,
        TB = 4,
        DatePicker = 5,
        Date = 6,
    }

    /// <summary>
    /// Places named in several ways hold different numbers. For Kenya these are Kenya 0, KE 3,
    /// KENYAPhoneCode 6 and KEN 8. Uganda 2, UG 5 and UGA 9 are another such group, and so are
    /// Zambia 1 and ZMB 7.
    /// </summary>
    public enum CountryTeleCodesEnum
    {
        Kenya = 0,
        Zambia = 1,
        Uganda = 2,
        KE = 3,
        MOZAMBIQUE = 4,
        UG = 5,
        KENYAPhoneCode = 6,
        ZMB = 7,
        KEN = 8,
        UGA = 9,
        Mauritius = 10,
        Tanzania = 11,
        UK = 12,
        South_Africa = 13,
    }

    /// <summary>
    /// The first member (0) is what an unset field holds, and Other is 1.
    /// </summary>
    public enum CourierType
    {
        [Description("Dawn Wing")]
        DawnWing = 0,
        [Description("Other")]
        Other = 1,
    }

    /// <summary>
    /// Order (0) is what an unset field holds. SALES (2) and SalesControl (3) are distinct,
    /// followed by Vendor (4) and Customer (5).
    /// </summary>
    public enum CreditInfoModuleType
    {
        Order = 0,
        WorkshopPickUpIn = 1,
        SALES = 2,
        SalesControl = 3,
        Vendor = 4,
        Customer = 5,
        CreateQuotation = 6,
    }

    /// <summary>
    /// The number of decimals lives in the description, not in the value. TwoDecimals is 1 but its
    /// description is "2", and NoDecimals is 0 with "0". Reading the digit count therefore takes
    /// GetDescriptionAttribute and then a parse, not a cast to int, unlike InventoryDecimals, whose
    /// values equal their digits.
    /// </summary>
    public enum CurrencyDecimal
    {
        [Description("0")]
        NoDecimals = 0,
        [Description("2")]
        TwoDecimals = 1,
    }

    /// <summary>
    /// Sales (0) is what an unset field holds. Only GeneralLedger has a description, "General
    /// Ledger", that differs from its name.
    /// </summary>
    public enum CustomReportModules
    {
        [Description("Sales")]
        Sales = 0,
        [Description("Purchases")]
        Purchases = 1,
        [Description("Inventory")]
        Inventory = 2,
        [Description("General Ledger")]
        GeneralLedger = 3,
        [Description("Workshop")]
        Workshop = 4,
    }

    /// <summary>
    /// AllCustomers (0) is what an unset field holds. The 0, 1 and 2 layout matches
    /// AssetEnums.VendorFilter (All, Orders, Balance).
    /// </summary>
    public enum CustomerFilter
    {
        AllCustomers = 0,
        CustomersWithOrders = 1,
        CustomersWithBalance = 2,
    }

    /// <summary>
    /// Field keys in alphabetical order, numbered 0 to 10, whatever their case. BIN (0) and BinCode
    /// (1) are different keys.
    /// </summary>
    public enum DAFieldName
    {
        BIN = 0,
        BinCode = 1,
        DOCNUMBER = 2,
        ITEM = 3,
        Location = 4,
        NOTES = 5,
        PartDesc = 6,
        PartNumber = 7,
        Qty = 8,
        SerialOrLot = 9,
        StockQty = 10,
    }

    /// <summary>
    /// None (0) is what an unset field holds. The other three steps have descriptions "Nearest
    /// Cent", "Nearest Ten Cents" and "Nearest Whole Amount", at 1 to 3.
    /// </summary>
    public enum DCRounding
    {
        [Description("None")]
        None = 0,
        [Description("Nearest Cent")]
        NearestCent = 1,
        [Description("Nearest Ten Cents")]
        NearestTenCents = 2,
        [Description("Nearest Whole Amount")]
        NearestWholeAmount = 3,
    }

    /// <summary>
    /// Today (0) is what an unset field holds. ThisWeek, ThisMonth and ThisYear follow at 1 to 3,
    /// and Custom is 4.
    /// </summary>
    public enum DateFilter
    {
        Today = 0,
        ThisWeek = 1,
        ThisMonth = 2,
        ThisYear = 3,
        Custom = 4,
    }

    /// <summary>
    /// Replace (0) is what an unset field holds, and Add is 1.
    /// </summary>
    public enum DefaultUpdateMethod
    {
        [Description("Replace")]
        Replace = 0,
        [Description("Add")]
        Add = 1,
    }

    /// <summary>
    /// CustomerDefault (0) is what an unset field holds. None is 3, not 0, so an unset field is
    /// CustomerDefault rather than None.
    /// </summary>
    public enum DelMethodEnum
    {
        CustomerDefault = 0,
        PrintOnly = 1,
        InvoiceAndPrint = 2,
        None = 3,
        Delivery = 4,
        Email = 5,
        Courier = 6,
    }

    /// <summary>
    /// Billing bases numbered 0 to 28, each with a spaced description. Several pairs read alike yet
    /// hold different numbers: Weight (0) and ByWeight (23), Volumetric (1) and ByVolumetricWeight
    /// (24), Pallet (8) and ByPallet (28), and Distance (20) and ByDistance (27).
    /// </summary>
    public enum DeliveryCostBillingMethodEnum
    {
        [Description("Weight")]
        Weight = 0,
        [Description("Volumetric")]
        Volumetric = 1,
        [Description("Flat")]
        Flat = 2,
        [Description("Volume")]
        Volume = 3,
        [Description("Amount")]
        Amount = 4,
        [Description("Weight Or Volumetric")]
        WeightOrVolumetric = 5,
        [Description("Quantity")]
        Quantity = 6,
        [Description("Kilometer")]
        Kilometer = 7,
        [Description("Pallet")]
        Pallet = 8,
        [Description("Highest")]
        Highest = 9,
        [Description("Number Of Units")]
        NumberOfUnits = 10,
        [Description("Delivery In Km")]
        DeliveryInKm = 11,
        [Description("Drums Or Pallets")]
        DrumsOrPallets = 12,
        [Description("Job Charge")]
        JobCharge = 13,
        /// <summary>
        /// The descriptions keep the word runs of their names, for example "Fixed Basis Largerof
        /// Volume Weight" and, later, "Noof Pallet". Text matching against them must use these
        /// exact strings.
        /// </summary>
        [Description("Fixed Basis Largerof Volume Weight")]
        FixedBasisLargerofVolumeWeight = 14,
        [Description("Units")]
        Units = 15,
        [Description("KM Miles Distance")]
        KMMilesDistance = 16,
        [Description("Layer Skids")]
        LayerSkids = 17,
        [Description("Greaterof Volume Weight")]
        GreaterofVolumeWeight = 18,
        [Description("Noof Items")]
        NoofItems = 19,
        [Description("Distance")]
        Distance = 20,
        [Description("Noof Pallet")]
        NoofPallet = 21,
        [Description("Fix")]
        Fix = 22,
        [Description("By Weight")]
        ByWeight = 23,
        [Description("By Volumetric Weight")]
        ByVolumetricWeight = 24,
        [Description("Maximum Between Weight And Volumetric Weight")]
        MaximumBetweenWeightAndVolumetricWeight = 25,
        [Description("By Units")]
        ByUnits = 26,
        [Description("By Distance")]
        ByDistance = 27,
        [Description("By Pallet")]
        ByPallet = 28,
    }

    /// <summary>
    /// Issue (0) is what an unset field holds, and TransferOrder is 3.
    /// </summary>
    public enum DocTypeToFind
    {
        Issue = 0,
        JobCosting = 1,
        InvRepackingDoc = 2,
        TransferOrder = 3,
    }

    /// <summary>
    /// Purchase documents take 0 to 2, sales documents 3 to 5, and SupplierPayment and
    /// CustomerReceipt take 6 and 7.
    /// </summary>
    public enum DocumentTransaction
    {
        PurchaseInvoice = 0,
        PurchaseOrder = 1,
        PurchaseRequisition = 2,
        SalesInvoice = 3,
        SalesOrder = 4,
        SalesQuote = 5,
        SupplierPayment = 6,
        CustomerReceipt = 7,
    }

    /// <summary>
    /// Singular and plural forms are different values: Invoice 0 and Invoices 4, Quote 3 and Quotes
    /// 5, and SalesOrder 7 and SalesOrders 2.
    /// </summary>
    public enum DocumentTypeEnum
    {
        Invoice = 0,
        Order = 1,
        SalesOrders = 2,
        Quote = 3,
        Invoices = 4,
        Quotes = 5,
        FreehandQuotes = 6,
        SalesOrder = 7,
        Layby = 8,
    }

    /// <summary>
    /// Three members numbered 0 to 2, and the first is what an unset field holds.
    /// </summary>
    public enum EFTIntegrationEnum
    {
        Innervation = 0,
        Fortified = 1,
        MrGreenAfrica = 2,
    }

    /// <summary>
    /// None (0) is what an unset field holds, and the other two members are 1 and 2.
    /// GetDescriptionAttribute gives each member's spaced caption.
    /// </summary>
    public enum ERPSystemList
    {
        [Description("None")]
        None = 0,
        [Description("Acumatica")]
        Acumatica = 1,
        [Description("Quick Books")]
        QuickBooks = 2,
    }

    /// <summary>
    /// Trading (0) is what an unset field holds, followed by Delivery, DeliveryAdvice and
    /// AccountReceivable at 1 to 3.
    /// </summary>
    public enum EnquiryType
    {
        Trading = 0,
        Delivery = 1,
        DeliveryAdvice = 2,
        AccountReceivable = 3,
    }

    /// <summary>
    /// No is 0 and Yes is 1, so the value casts to an integer flag where 1 means Yes.
    /// SelectAllPriceList uses the same numbering, whereas ARPartialBackordersEnum puts True at 0.
    /// </summary>
    public enum EstimateCost
    {
        [Description("No")]
        No = 0,
        [Description("Yes")]
        Yes = 1,
    }

    /// <summary>
    /// Operations listed in alphabetical order, numbered 0 to 15. Purchase (11), PurchaseOffline
    /// (12) and PurchaseOnline (13) are separate values, as are Preauth, PreauthOffline and
    /// PreauthOnline at 8 to 10.
    /// </summary>
    public enum FEFTTransactionEnum
    {
        Balance = 0,
        CashOut = 1,
        CheckCardType = 2,
        Disconnect = 3,
        GetSubCard = 4,
        InitiateSession = 5,
        Login = 6,
        Logoff = 7,
        Preauth = 8,
        PreauthOffline = 9,
        PreauthOnline = 10,
        Purchase = 11,
        PurchaseOffline = 12,
        PurchaseOnline = 13,
        Reconcile = 14,
        Refund = 15,
    }

    /// <summary>
    /// Document kinds numbered 0 to 59, with spaced descriptions. None is 17, not 0, so an unset
    /// field holds CreditNote. ToString on WarehouseShipment_ keeps the trailing underscore, while
    /// its description reads "Warehouse Shipment".
    /// </summary>
    public enum FileBrowserTransactionTypes
    {
        [Description("Credit Note")]
        CreditNote = 0,
        [Description("Sales Order")]
        SalesOrder = 1,
        [Description("Purchase Credit Note")]
        PurchaseCreditNote = 2,
        [Description("Purch Order")]
        PurchOrder = 3,
        [Description("Purch Order Quote")]
        PurchOrderQuote = 4,
        [Description("Return Order")]
        ReturnOrder = 5,
        [Description("Sales Order Quote")]
        SalesOrderQuote = 6,
        [Description("Sales Quote Request")]
        SalesQuoteRequest = 7,
        [Description("Customer Advance Invoice")]
        CustomerAdvanceInvoice = 8,
        [Description("Customer Cash Sale")]
        CustomerCashSale = 9,
        [Description("Customer Proforma Invoice")]
        CustomerProformaInvoice = 10,
        [Description("Debit Note")]
        DebitNote = 11,
        [Description("Service Quotation")]
        ServiceQuotation = 12,
        [Description("Non Stock Consumption")]
        NonStockConsumption = 13,
        [Description("Quote Request")]
        QuoteRequest = 14,
        [Description("Hire")]
        Hire = 15,
        [Description("Quotation")]
        Quotation = 16,
        [Description("None")]
        None = 17,
        [Description("Job Card")]
        JobCard = 18,
        [Description("Emails")]
        Emails = 19,
        [Description("Purchase Invoice")]
        PurchaseInvoice = 20,
        [Description("GRN")]
        GRN = 21,
        [Description("RFQ From Vendor")]
        RFQFromVendor = 22,
        [Description("Customer Order")]
        CustomerOrder = 23,
        [Description("Sales Invoice")]
        SalesInvoice = 24,
        [Description("Stock Adj")]
        StockAdj = 25,
        [Description("Stock Issue")]
        StockIssue = 26,
        [Description("Stock Receive")]
        StockReceive = 27,
        [Description("Stock Transfer")]
        StockTransfer = 28,
        [Description("Process Job")]
        ProcessJob = 29,
        [Description("Invoice Job")]
        InvoiceJob = 30,
        [Description("Service")]
        Service = 31,
        [Description("Sales Delivery")]
        SalesDelivery = 32,
        [Description("Warehouse Shipment")]
        WarehouseShipment_ = 33,
        [Description("STOCKPICK")]
        STOCKPICK = 34,
        [Description("Cash")]
        Cash = 35,
        [Description("Invoice")]
        Invoice = 36,
        [Description("Proforma")]
        Proforma = 37,
        [Description("Price Condtion Agreement")]
        PriceCondtionAgreement = 38,
        [Description("Billing Sale")]
        BillingSale = 39,
        [Description("INVREQUISITION")]
        INVREQUISITION = 40,
        [Description("OA Receipts")]
        OA_Receipts = 41,
        [Description("Receipts AFS")]
        ReceiptsAFS = 42,
        [Description("Receipt Payments Form")]
        ReceiptPaymentsForm = 43,
        [Description("Ar Credit Notes")]
        ArCreditNotes = 44,
        [Description("Ar Invoices")]
        ArInvoices = 45,
        [Description("Ar Reprint")]
        ArReprint = 46,
        [Description("Ar Delivery Advice")]
        ArDeliveryAdvice = 47,
        [Description("Ar Quotes")]
        ArQuotes = 48,
        [Description("Blank")]
        Blank = 49,
        [Description("Freehand Quote")]
        FreehandQuote = 50,
        [Description("Delivery Advice Attachment")]
        DeliveryAdviceAttachment = 51,
        [Description("POD")]
        POD = 52,
        [Description("APRC")]
        APRC = 53,
        [Description("Customer Service Invoices Attach Docs")]
        CustomerServiceInvoicesAttachDocs = 54,
        [Description("Quotations")]
        Quotations = 55,
        [Description("Process Jobs")]
        ProcessJobs = 56,
        [Description("Invoice Jobs")]
        InvoiceJobs = 57,
        [Description("No Action Selected")]
        NoActionSelected = 58,
        [Description("Inv Repacking")]
        InvRepacking = 59,
    }

    /// <summary>
    /// Asset (6) and Assets (7) are two values. All is 5, not 0, so an unset field holds Category.
    /// </summary>
    public enum FilterItemsEnum
    {
        Category = 0,
        AccountSets = 1,
        Items = 2,
        Service = 3,
        Buyout = 4,
        All = 5,
        Asset = 6,
        Assets = 7,
    }

    /// <summary>
    /// Control keys numbered 0 to 15. RecReceiptDocNameTextEdit (10) and RecReceiptDocNameTextEdit1
    /// (15) are separate keys.
    /// </summary>
    public enum FocusControlType
    {
        LableDocName = 0,
        InvoiceDocForm = 1,
        SODocName = 2,
        SODocForm = 3,
        InvDocNameCbo = 4,
        InvDocNameTxtBx = 5,
        ReceiptDocNameCbo = 6,
        ReceiptDocNameTxt = 7,
        RecInvoice = 8,
        RecInvoiceDocNameTextEdit = 9,
        RecReceiptDocNameTextEdit = 10,
        RecOrder = 11,
        ReceivedLabel = 12,
        RecLabelDocNameTextEdit = 13,
        ReceivedReceipt = 14,
        RecReceiptDocNameTextEdit1 = 15,
    }

    /// <summary>
    /// Button keys numbered 0 to 56, named by short codes used as they stand. POSRC (34) and
    /// POSRCCopy (35) are distinct, and Collection1 to Collection3 are 10 to 12.
    /// </summary>
    public enum FormSetupFindButtonType
    {
        DN = 0,
        DA = 1,
        HP = 2,
        ST = 3,
        STBBF = 4,
        STSLS = 5,
        OSOS = 6,
        RC = 7,
        Voucher = 8,
        HPCS = 9,
        Collection1 = 10,
        Collection2 = 11,
        Collection3 = 12,
        PO = 13,
        PI = 14,
        GR = 15,
        LBL = 16,
        RM = 17,
        RQ = 18,
        RFQ = 19,
        RMApproved = 20,
        TK = 21,
        SP = 22,
        SH = 23,
        MS = 24,
        SHLBL = 25,
        MSLBL = 26,
        ManJob = 27,
        ManWIP = 28,
        POS = 29,
        POSSO = 30,
        POSSQ = 31,
        POSLB = 32,
        POSVP = 33,
        POSRC = 34,
        POSRCCopy = 35,
        POSDE = 36,
        POSCD = 37,
        POSMR = 38,
        InvPL = 39,
        InvADJ = 40,
        InvIntReq = 41,
        InvIssReq = 42,
        InvTRF = 43,
        InvWO = 44,
        InvBTO = 45,
        InvBT = 46,
        InvBRC = 47,
        InvDoc = 48,
        ReceiptDoc = 49,
        LblDoc = 50,
        SODoc = 51,
        WSIJB = 52,
        WSPJB = 53,
        WSQU = 54,
        WSWIP = 55,
        WSSI = 56,
    }

    /// <summary>
    /// Field keys in alphabetical order, numbered 0 to 18. Tax (13), TaxCidCode (14), TaxCode (15)
    /// and TaxCodeButton (16) are four separate keys.
    /// </summary>
    public enum FreehandFieldName
    {
        Amount = 0,
        Cost = 1,
        Description = 2,
        DiscountPercentage = 3,
        Location = 4,
        MarkUp = 5,
        NumberField = 6,
        PartDesc = 7,
        PartNumber = 8,
        Price = 9,
        Qty = 10,
        SalesName = 11,
        SalesPerson = 12,
        Tax = 13,
        TaxCidCode = 14,
        TaxCode = 15,
        TaxCodeButton = 16,
        Unit = 17,
        VendName = 18,
    }

    /// <summary>
    /// Detailed (0) is what an unset field holds, followed by Daily (1) and Monthly (2).
    /// </summary>
    public enum GLConsolidation
    {
        [Description("Detailed")]
        Detailed = 0,
        [Description("Daily")]
        Daily = 1,
        [Description("Monthly")]
        Monthly = 2,
    }

    /// <summary>
    /// LocWHse (0) is what an unset field holds. Warehouse is 1, MA_Location 2 and Main 3.
    /// </summary>
    public enum GPCalcInvLevelEnum
    {
        LocWHse = 0,
        Warehouse = 1,
        MA_Location = 2,
        Main = 3,
    }

    /// <summary>
    /// LRC_Or_SC (6) and SC_Or_LRC (7) hold the same two names in opposite order and are different
    /// values. LRC (4) and SC (5) stand alone.
    /// </summary>
    public enum GPCalcLPPEnum
    {
        MAvailReplCost = 0,
        MAvailOwnCost = 1,
        HAvailable = 2,
        LAvailable = 3,
        LRC = 4,
        SC = 5,
        LRC_Or_SC = 6,
        SC_Or_LRC = 7,
    }

    /// <summary>
    /// LastPurchasePriceEx (0) is what an unset field holds, and WeightedAveCost is 3.
    /// </summary>
    public enum GPCalculatorSettings
    {
        LastPurchasePriceEx = 0,
        LiveReplacementCost = 1,
        StandardCost = 2,
        WeightedAveCost = 3,
    }

    /// <summary>
    /// Warning (0) is what an unset field holds. PromptUser (1), Prompt (2) and Ask (3) are
    /// separate values that never compare equal, and so are Auth (5) and Authorize (6).
    /// </summary>
    public enum InvAlertOnMinMarginPercEnum
    {
        Warning = 0,
        PromptUser = 1,
        Prompt = 2,
        Ask = 3,
        RequirePassword = 4,
        Auth = 5,
        Authorize = 6,
    }

    /// <summary>
    /// NumConv (0), described "Num Conv", is what an unset field holds, not Standard (1).
    /// </summary>
    public enum InvFormat
    {
        [Description("Num Conv")]
        NumConv = 0,
        [Description("Standard")]
        Standard = 1,
    }

    /// <summary>
    /// Picker modes numbered 0 to 14, and MultipleIssueQty (0) is what an unset field holds. The
    /// Issue and Add variants are not at matching offsets: MultipleIssueQty 0 and MultipleAddQty 1,
    /// but SingleSelectAddQty 2 and SingleSelectIssueQty 3.
    /// </summary>
    public enum InvLocationBinPickerModuleType
    {
        MultipleIssueQty = 0,
        MultipleAddQty = 1,
        SingleSelectAddQty = 2,
        SingleSelectIssueQty = 3,
        INVReq = 4,
        InvoiceIssueQty = 5,
        InvoiceToBill = 6,
        WorkshopJobClosing = 7,
        SalesBin = 8,
        POSerialNumbers = 9,
        Job_Issue_IR = 10,
        CallOff = 11,
        SalesReturn = 12,
        INVRet = 13,
        OrderDetail = 14,
    }

    /// <summary>
    /// All (0) is what an unset field holds, and Inactive is 1.
    /// </summary>
    public enum InvStatus
    {
        [Description("All")]
        All = 0,
        [Description("Inactive")]
        Inactive = 1,
    }

    /// <summary>
    /// Field keys in alphabetical order: Amount 0, PartNumber 1, Qty 2, UnitCost 3.
    /// </summary>
    public enum InvTransferFieldName
    {
        Amount = 0,
        PartNumber = 1,
        Qty = 2,
        UnitCost = 3,
    }

    /// <summary>
    /// Here the value equals the digit count in the description (ThreeDecimals is 3, described
    /// "3"), so a cast to int gives the number of decimals directly. CurrencyDecimal does not
    /// follow this rule.
    /// </summary>
    public enum InventoryDecimals
    {
        [Description("0")]
        NoDecimals = 0,
        [Description("1")]
        OneDecimal = 1,
        [Description("2")]
        TwoDecimals = 2,
        [Description("3")]
        ThreeDecimals = 3,
        [Description("4")]
        FourDecimals = 4,
    }

    /// <summary>
    /// None (0) is what an unset field holds, followed by Forecast (1) and ExcludedForeCast (2).
    /// </summary>
    public enum InventoryForeCast
    {
        None = 0,
        Forecast = 1,
        ExcludedForeCast = 2,
    }

    /// <summary>
    /// Lot (0) is what an unset field holds. Serial (1) and SerialNumber (2) differ, and All is 3.
    /// SerialNumberType also has Lot at 0 and Serial at 1.
    /// </summary>
    public enum InventorySerialLotType
    {
        Lot = 0,
        Serial = 1,
        SerialNumber = 2,
        All = 3,
    }

    /// <summary>
    /// All (1) and ALL (2) are separate values, as are AllInventory (13), AllItems (25) and
    /// AllInvPartType (29), and Part (9), Parts (16) and PartNumber (17). None is 32, so an unset
    /// field holds PODeliveryAssets.
    /// </summary>
    public enum InventoryTypeFind
    {
        PODeliveryAssets = 0,
        All = 1,
        ALL = 2,
        NewDelivery = 3,
        NewReceipt = 4,
        NewReservation = 5,
        GoodsRetrunWOPONew = 6,
        PODeliveryMilk = 7,
        POSerialUpdate = 8,
        Part = 9,
        POSITEM = 10,
        SalesFreehandQuotes = 11,
        BothBundledAndManufactured = 12,
        AllInventory = 13,
        JOBTEMPLATE = 14,
        Item = 15,
        Parts = 16,
        PartNumber = 17,
        FinanceCharge = 18,
        INVENTORYSOLD = 19,
        Entity = 20,
        AvailableOnly = 21,
        PartsAdjustment = 22,
        WOSerialNumber = 23,
        ItemLink = 24,
        AllItems = 25,
        ExIncItemBom = 26,
        LocationWise = 27,
        Stock = 28,
        AllInvPartType = 29,
        FindToGrid = 30,
        Regular = 31,
        None = 32,
        ServiceType = 33,
    }

    /// <summary>
    /// BuyOut (0) is what an unset field holds, and StockItem is 1. ItemType uses the same two
    /// numbers for BuyoutItem and StockItem.
    /// </summary>
    public enum InvoiceLineType
    {
        BuyOut = 0,
        StockItem = 1,
    }

    /// <summary>
    /// Item kinds numbered 0 to 19, with spaced descriptions. Labour (4) and Labor (8), BuyoutItem
    /// (0) and Buyout (18), and Service (5) and ServiceItem (12) are separate values.
    /// ItemTypeEnum.Inventory is 0 while ItemType.Inventory is 2, so casting ItemTypeEnum.Inventory
    /// to ItemType gives BuyoutItem.
    /// </summary>
    public enum ItemType
    {
        [Description("Buyout Item")]
        BuyoutItem = 0,
        [Description("Stock Item")]
        StockItem = 1,
        [Description("Inventory")]
        Inventory = 2,
        [Description("Gift Voucher")]
        GiftVoucher = 3,
        [Description("Labour")]
        Labour = 4,
        [Description("Service")]
        Service = 5,
        [Description("Material")]
        Material = 6,
        [Description("Item")]
        Item = 7,
        [Description("Labor")]
        Labor = 8,
        [Description("Auto Kit")]
        AutoKit = 9,
        [Description("Non Stock")]
        NonStock = 10,
        [Description("Fixed Inventory")]
        FixedInventory = 11,
        [Description("Service Item")]
        ServiceItem = 12,
        [Description("Process")]
        Process = 13,
        [Description("Buyout Labor")]
        BuyoutLabor = 14,
        [Description("Group")]
        Group = 15,
        [Description("Manual Kit")]
        ManualKit = 16,
        [Description("Time Charge")]
        TimeCharge = 17,
        [Description("Buyout")]
        Buyout = 18,
        [Description("BTO Parent")]
        BTO_Parent = 19,
    }

    public enum ItemTypeEnum
    {
        Inventory = 0,
    }

    /// <summary>
    /// One member, InProgress at 0, so every unset field of this type reads as InProgress.
    /// </summary>
    public enum JobStatusEnum
    {
        InProgress = 0,
    }

    /// <summary>
    /// DESCRIPTION (0) and Description (1) differ only in case and are separate keys. The rest
    /// follow alphabetically from Disc (2) to Unit (7).
    /// </summary>
    public enum JobTemplateFieldName
    {
        DESCRIPTION = 0,
        Description = 1,
        Disc = 2,
        Location = 3,
        PartNumber = 4,
        Price = 5,
        Qty = 6,
        Unit = 7,
    }

    /// <summary>The connection mode stored in tblEFDRegisterConfigKenya.intKenyaConfigurationType.</summary>
    public enum KenyaEFDType
    {
        /// <summary>
        /// CentraliseAPI is 0, so it is also what an unset field holds.
        /// </summary>
        CentraliseAPI = 0,
        Pergamon = 1,
        ETIMS = 2,
    }

    /// <summary>
    /// One member, TIMS at 0, so every unset field of this type holds it.
    /// </summary>
    public enum KenyaTISType
    {
        TIMS = 0,
    }

    /// <summary>
    /// Account pickers numbered 0 to 43. Nineteen accounts come in pairs, a base member and a
    /// matching _Last member. The offset between them is not fixed: AP 5 to AP_Last 20 is 15, but
    /// Deposits 1 to Deposits_Last 28 is 27, so find the partner by name. AccountsReceivable (41),
    /// AccountsPayable (42) and Prepayments (43) are separate from AR (6), AP (5) and
    /// PrepaymentAccount (0).
    /// </summary>
    public enum LinkedAccountPickerType
    {
        PrepaymentAccount = 0,
        Deposits = 1,
        Vendor = 2,
        ARAccountPicker = 3,
        CustomerDepositPicker = 4,
        AP = 5,
        AR = 6,
        AssemblyCosts = 7,
        AdjustmentWriteoff = 8,
        CurrentEarnings = 9,
        CurrencyExchange = 10,
        DefaultBank = 11,
        DeliveryAdvice = 12,
        DirectSalesCost = 13,
        PurchaseDiscount = 14,
        GRV = 15,
        RetainedEarnings = 16,
        SalesDiscount = 17,
        StandardCostVariance = 18,
        WorkInProgress = 19,
        AP_Last = 20,
        AR_Last = 21,
        AssemblyCosts_Last = 22,
        AdjustmentWriteoff_Last = 23,
        CurrentEarnings_Last = 24,
        CurrencyExchange_Last = 25,
        DefaultBank_Last = 26,
        DeliveryAdvice_Last = 27,
        Deposits_Last = 28,
        DirectSalesCost_Last = 29,
        PrepaymentAccount_Last = 30,
        PurchaseDiscount_Last = 31,
        GRV_Last = 32,
        RetainedEarnings_Last = 33,
        SalesDiscount_Last = 34,
        StandardCostVariance_Last = 35,
        WorkInProgress_Last = 36,
        /// <summary>
        /// Unlike the earlier pairs, WorkshopWorkInProgress and GoodsInTransit each sit directly
        /// before their _Last member (37 and 38, 39 and 40).
        /// </summary>
        WorkshopWorkInProgress = 37,
        WorkshopWorkInProgress_Last = 38,
        GoodsInTransit = 39,
        GoodsInTransit_Last = 40,
        AccountsReceivable = 41,
        AccountsPayable = 42,
        Prepayments = 43,
    }

    /// <summary>
    /// Sales (0) is what an unset field holds. POS is 1, SalesDoc 2, SalesOrder 3 and SalesInvoice
    /// 4.
    /// </summary>
    public enum LoadType
    {
        Sales = 0,
        POS = 1,
        SalesDoc = 2,
        SalesOrder = 3,
        SalesInvoice = 4,
    }

    /// <summary>
    /// Warning (0) is what an unset field holds, not Error (1) or Information (2).
    /// </summary>
    public enum MessageType
    {
        Warning = 0,
        Error = 1,
        Information = 2,
    }

    /// <summary>
    /// CustomerDefault (0) is what an unset field holds, and Overwright is 1.
    /// </summary>
    public enum NAPrintMethod
    {
        CustomerDefault = 0,
        Overwright = 1,
    }

    /// <summary>
    /// Quantity (0), Qty (7) and OIQuantity (14) are three separate keys. Likewise PartNo (1) and
    /// OIPartNumber (11) are separate, and so are TotalWeight (5), LineWeight (10), UnitWeight (17)
    /// and Weight (19).
    /// </summary>
    public enum OIEnum
    {
        Quantity = 0,
        PartNo = 1,
        Number = 2,
        SerialQnty = 3,
        InvNo = 4,
        TotalWeight = 5,
        Amount = 6,
        Qty = 7,
        LineCost = 8,
        Item_Type = 9,
        LineWeight = 10,
        OIPartNumber = 11,
        OIWarehouseLocation = 12,
        OISerialLot = 13,
        OIQuantity = 14,
        Location = 15,
        SerialLotButton = 16,
        UnitWeight = 17,
        Price = 18,
        Weight = 19,
        UnitCost = 20,
    }

    /// <summary>
    /// Driver (0) and DRIVER (1), and Vehicle (2) and VEHICLE (3), differ only in case and are
    /// distinct values. DELIVERY_DRIVERS (5) and DELIVERY_VEHICLES (6) are further separate
    /// members.
    /// </summary>
    public enum PL_DeliveryType
    {
        Driver = 0,
        DRIVER = 1,
        Vehicle = 2,
        VEHICLE = 3,
        ZONE = 4,
        DELIVERY_DRIVERS = 5,
        DELIVERY_VEHICLES = 6,
        DeliveryRoute = 7,
        Route = 8,
        BOTH = 9,
        RET = 10,
    }

    /// <summary>
    /// PL_SalesPersonReq_Warn (0) is what an unset field holds. PL_SalesPersonReq_Stop is 1,
    /// IsRequired 2 and Enforced 3.
    /// </summary>
    public enum PL_SalesPersonReq
    {
        PL_SalesPersonReq_Warn = 0,
        PL_SalesPersonReq_Stop = 1,
        IsRequired = 2,
        Enforced = 3,
    }

    /// <summary>
    /// Assigned (0) is what an unset field holds, followed by InUse (1) and CashedOut (2).
    /// PosDrawerTransactionType numbers Cashout 0, so it does not equal POSDrawerStatus.CashedOut
    /// as an integer.
    /// </summary>
    public enum POSDrawerStatus
    {
        Assigned = 0,
        InUse = 1,
        CashedOut = 2,
    }

    /// <summary>
    /// Issue (0) is what an unset field holds, and UploadData is 1.
    /// </summary>
    public enum PickTicketFlowScenario
    {
        Issue = 0,
        UploadData = 1,
    }

    /// <summary>
    /// All (0) is what an unset field holds. SalesOrderToPick (1) is described "Sales Order To
    /// Pick".
    /// </summary>
    public enum PickTicketsDocumentTypes
    {
        [Description("All")]
        All = 0,
        [Description("Sales Order To Pick")]
        SalesOrderToPick = 1,
    }

    /// <summary>
    /// Cashout (0) is what an unset field holds, and Unassign is 1.
    /// </summary>
    public enum PosDrawerTransactionType
    {
        Cashout = 0,
        Unassign = 1,
    }

    /// <summary>
    /// The names end in Match but the descriptions do not: PartNumberMatch reads "Part Number" and
    /// BarCodeMatch reads "Bar Code".
    /// </summary>
    public enum PriceMatch
    {
        [Description("Part Number")]
        PartNumberMatch = 0,
        [Description("Bar Code")]
        BarCodeMatch = 1,
    }

    /// <summary>
    /// Selling (0) is what an unset field holds, and Stocking is 1.
    /// </summary>
    public enum PriceUnit
    {
        [Description("Selling")]
        Selling = 0,
        [Description("Stocking")]
        Stocking = 1,
    }

    /// <summary>
    /// Print (0) is what an unset field holds, and Email (6) and Email_Print (7) are separate
    /// values. Name lookups need the names exactly as declared, for example "PrinAndtPreview".
    /// </summary>
    public enum PrintOption
    {
        Print = 0,
        PrinAndtPreview = 1,
        PrintAndClose = 2,
        SaveAsPDF = 3,
        SaveAndPrint = 4,
        SingleCopy = 5,
        Email = 6,
        Email_Print = 7,
    }

    /// <summary>
    /// Modes numbered 0 to 38, and Invoice (0) is what an unset field holds. ProcessJob (4),
    /// Process (28), ProcessUpdate (29) and Processing (30) are separate values. So are Quotes (3)
    /// and Quote (36), SalesOrder (9), Order (25) and Sales_Order (37), and New (13) and NewRecord
    /// (15).
    /// </summary>
    public enum ProcessingEnum
    {
        Invoice = 0,
        ActivateProcessingDocument_Manual = 1,
        JumpToNextLine = 2,
        Quotes = 3,
        ProcessJob = 4,
        Edit = 5,
        EnterNextRecord = 6,
        CreateNewDocument = 7,
        PickinOrderReturn = 8,
        SalesOrder = 9,
        Delivery = 10,
        Pricing = 11,
        AllocateIssue = 12,
        New = 13,
        Import = 14,
        NewRecord = 15,
        Normal = 16,
        AutoLoadInventoryUpsell = 17,
        Pending = 18,
        PickPending = 19,
        EnterNewLineItem = 20,
        SaveCloseDocument = 21,
        AutoSwitchToNextLineForFaster = 22,
        AlwaysInsertNewLine = 23,
        PartiallyProcessed = 24,
        Order = 25,
        GoodsReceiptReturn = 26,
        PurchaseOrder = 27,
        Process = 28,
        ProcessUpdate = 29,
        Processing = 30,
        Easpack = 31,
        Lookup = 32,
        LookupProcess = 33,
        Convert = 34,
        Copy = 35,
        Quote = 36,
        Sales_Order = 37,
        View = 38,
    }

    /// <summary>
    /// Estimate (0) is what an unset field holds. Quote (4), FreehandQuote (6) and Quotation (7)
    /// are different values, as are SaleOrder (5) and SalesOrder (8).
    /// </summary>
    public enum ProjectAllocationType
    {
        Estimate = 0,
        Sales = 1,
        Return = 2,
        CashReturn = 3,
        Quote = 4,
        SaleOrder = 5,
        FreehandQuote = 6,
        Quotation = 7,
        SalesOrder = 8,
        TaxInvoice = 9,
        DeliveryAdvice = 10,
        InvRepack = 11,
        AR_SalesInvoice = 12,
        InventoryChangeAllocation = 13,
        FabricSalesDelivery = 14,
        FabricDeliveryNote = 15,
        YarnInventoryTransaction = 16,
    }

    /// <summary>
    /// One member at 0, so every unset field of this type holds it.
    /// </summary>
    public enum Providers
    {
        [Description("Infobip")]
        Infobip = 0,
    }

    /// <summary>
    /// All (0) is what an unset field holds. Some descriptions add text that the names lack, for
    /// example "Purchases (Only)" for PurchasesOnly.
    /// </summary>
    public enum PurchaseBookMarks
    {
        [Description("All")]
        All = 0,
        [Description("Purchases (Only)")]
        PurchasesOnly = 1,
        [Description("Sales (Only)")]
        SalesOnly = 2,
        [Description("Orders")]
        Orders = 3,
        [Description("Invoices")]
        Invoices = 4,
        [Description("Quotes")]
        Quotes = 5,
        [Description("Returns")]
        Returns = 6,
        [Description("Requisitions")]
        Requisitions = 7,
        [Description("Credit Notes")]
        CreditNotes = 8,
    }

    /// <summary>
    /// AllOrders (0) is what an unset field holds, and OutstandingOrders is 1, each with a spaced
    /// description.
    /// </summary>
    public enum PurchasesCopySOFilter
    {
        [Description("All Orders")]
        AllOrders = 0,
        [Description("Outstanding Orders")]
        OutstandingOrders = 1,
    }

    /// <summary>
    /// ReceiptAmount (0) and Receipt (3) are separate keys, and so are DiscTaken (1) and Discount
    /// (2).
    /// </summary>
    public enum ReceiptFieldName
    {
        ReceiptAmount = 0,
        DiscTaken = 1,
        Discount = 2,
        Receipt = 3,
        Payment = 4,
        Invoice = 5,
        TransactionReference = 6,
    }

    /// <summary>
    /// None (0) is what an unset field holds. Warn (1) and Warning (4), and Block (2) and
    /// BlockPosting (5), are separate values. False (3) is an ordinary member, unrelated to a bool.
    /// </summary>
    public enum RefCheckEnum
    {
        None = 0,
        Warn = 1,
        Block = 2,
        False = 3,
        Warning = 4,
        BlockPosting = 5,
    }

    /// <summary>
    /// Sales (0) is what an unset field holds, followed by Purchase, Receipt and ARReversal at 1 to
    /// 3.
    /// </summary>
    public enum ReversalType
    {
        Sales = 0,
        Purchase = 1,
        Receipt = 2,
        ARReversal = 3,
    }

    /// <summary>
    /// None (0) is what an unset field holds. NoCheck (3), ShowWarning (4) and Warn (11) are
    /// separate values, and so are RestrictDocument (2) and RestrictSave (10).
    /// </summary>
    public enum SOUnavailableEnum
    {
        None = 0,
        Allow = 1,
        RestrictDocument = 2,
        NoCheck = 3,
        ShowWarning = 4,
        PreventInvoicing = 5,
        Order = 6,
        Ask = 7,
        DoNot = 8,
        InformMessage = 9,
        RestrictSave = 10,
        Warn = 11,
        NoExcess = 12,
    }

    /// <summary>
    /// Margin (0) is what an unset field holds, and Markup is 1.
    /// </summary>
    public enum SSPMargMarkup
    {
        [Description("Margin")]
        Margin = 0,
        [Description("Markup")]
        Markup = 1,
    }

    /// <summary>
    /// One member, Zero at 0, described "Zero".
    /// </summary>
    public enum SalesDecimalQuantity
    {
        [Description("Zero")]
        Zero = 0,
    }

    /// <summary>
    /// This enum and the five after it each have one member at 0. GetDescriptionAttribute gives
    /// their texts: "CREDITMEMO", "All Delivery Advice", "Alllaybys", "Allorders", "Allquotes" and
    /// "DATE".
    /// </summary>
    public enum SalesDocPickerCR
    {
        [Description("CREDITMEMO")]
        CREDITMEMO = 0,
    }

    public enum SalesDocPickerDeliveryAdvice
    {
        [Description("All Delivery Advice")]
        AllDeliveryAdvice = 0,
    }

    public enum SalesDocPickerLaybys
    {
        [Description("Alllaybys")]
        Alllaybys = 0,
    }

    public enum SalesDocPickerOrders
    {
        [Description("Allorders")]
        Allorders = 0,
    }

    public enum SalesDocPickerQuotes
    {
        [Description("Allquotes")]
        Allquotes = 0,
    }

    public enum SalesDocPickerSortFields
    {
        [Description("DATE")]
        DATE = 0,
    }

    /// <summary>
    /// Search kinds numbered 0 to 51, and ConvertDocument (0) is what an unset field holds.
    /// CreaditNote (9) and CreditNote (20) are separate values, as are Order (4), SalesOrder (14),
    /// OpenOrders (33) and SalesOrders (43).
    /// </summary>
    public enum SalesDocPickerTypeToFind
    {
        ConvertDocument = 0,
        DeliveryAdvice = 1,
        Invoice = 2,
        Quote = 3,
        Order = 4,
        SalesOffice = 5,
        ExternalTransferDoc = 6,
        AllInvoices = 7,
        CreditRequest = 8,
        CreaditNote = 9,
        CustomerPO = 10,
        Shipping = 11,
        RetailInvoice = 12,
        POSReturnInvoice = 13,
        SalesOrder = 14,
        SalesQuote = 15,
        POSUnconvertedQuote = 16,
        WorkShopRepair = 17,
        POSLayBy = 18,
        POSSalesOrder = 19,
        CreditNote = 20,
        POSToFind = 21,
        Inventory = 22,
        WorkshopCreditNote = 23,
        WorkshopInvoice = 24,
        Pickings = 25,
        LoadPickTickets = 26,
        PostedStock = 27,
        Adjustment = 28,
        WHShipment = 29,
        StockPickTickets = 30,
        StockPicking = 31,
        OpenInvoices = 32,
        OpenOrders = 33,
        OpenQuotes = 34,
        OpenCreditNote = 35,
        OpenCreditRequest = 36,
        CreditRequestCSI = 37,
        SalesOrderSalesQuote = 38,
        ARInvoice = 39,
        Sales = 40,
        ProForma = 41,
        Delivery = 42,
        SalesOrders = 43,
        SR = 44,
        OSALSCRR = 45,
        CRR = 46,
        QuoteSysNum = 47,
        DAForConvert = 48,
        POSInvoice = 49,
        ProformaInvoice = 50,
        POSQuote = 51,
    }

    /// <summary>
    /// Grid field keys in alphabetical order, numbered 0 to 45. Part (30) and PartNumber (31) are
    /// separate keys, as are MarginPercentage (24), MarginalPercentage (25) and SOMarginPercentage
    /// (35), and Discount (7), Discount2 (8), Discount3 (9) and DiscountPercentage (13).
    /// </summary>
    public enum SalesFieldName
    {
        AlternateTaxCode = 0,
        Amount = 1,
        Bin = 2,
        BinCode = 3,
        BinLocation = 4,
        Cost = 5,
        Description = 6,
        Discount = 7,
        Discount2 = 8,
        Discount3 = 9,
        DiscountAmount = 10,
        DiscountAmount2 = 11,
        DiscountAmount3 = 12,
        DiscountPercentage = 13,
        FrgtValue = 14,
        GrossPrice = 15,
        HeaderDiscount = 16,
        InvoicedQty = 17,
        IsMajorDimension = 18,
        IsSerialDimension = 19,
        IsService = 20,
        ItemNumber = 21,
        JobQty = 22,
        Location = 23,
        MarginPercentage = 24,
        MarginalPercentage = 25,
        NetPercentage = 26,
        NetPrice = 27,
        Number = 28,
        OpenQty = 29,
        Part = 30,
        PartNumber = 31,
        Price = 32,
        Qty = 33,
        Row = 34,
        SOMarginPercentage = 35,
        SalesEntities = 36,
        SalesPerson = 37,
        SerialOrLot = 38,
        StandardCost = 39,
        StockQty = 40,
        StockUnit = 41,
        Tax = 42,
        TaxCode = 43,
        Unit = 44,
        UsedQty = 45,
    }

    /// <summary>
    /// Sales documents take 0 to 2 and purchase documents 3 to 5, both in the order Invoices,
    /// Orders, Quotes. The purchase member is therefore the sales member plus 3, for example
    /// OrdersSales 1 and OrdersPurchase 4.
    /// </summary>
    public enum SalesPurchaseDocEnums
    {
        InvoicesSales = 0,
        OrdersSales = 1,
        QuotesSales = 2,
        InvoicesPurchase = 3,
        OrdersPurchase = 4,
        QuotesPurchase = 5,
    }

    public enum SelectAllPriceList
    {
        [Description("No")]
        No = 0,
        [Description("Yes")]
        Yes = 1,
    }

    /// <summary>
    /// The names with Single (0, 1, 6, 7) and with Multi (2 to 5) are each a separate value with
    /// its own description, so an equality test against one of them never matches the others.
    /// </summary>
    public enum SelectionType
    {
        [Description("Single")]
        Single = 0,
        [Description("SINGLE")]
        SINGLE = 1,
        [Description("Multiple")]
        Multiple = 2,
        [Description("Multi")]
        Multi = 3,
        [Description("MULTI")]
        MULTI = 4,
        [Description("Multi Selection")]
        MultiSelection = 5,
        [Description("Single Selection")]
        SingleSelection = 6,
        [Description("Single Select")]
        SingleSelect = 7,
    }

    /// <summary>
    /// Assigned (0) is what an unset field holds, followed by New (1) and Unassigned (2).
    /// </summary>
    public enum SerialLotStatus
    {
        Assigned = 0,
        New = 1,
        Unassigned = 2,
    }

    public enum SerialNumberType
    {
        Lot = 0,
        Serial = 1,
        /// <summary>
        /// Same value as Serial: SerialNumberType.isSerial == SerialNumberType.Serial is true, and
        /// ToString on 1 gives one of the two names.
        /// </summary>
        isSerial = 1,
    }

    /// <summary>
    /// Shipment (0) is what an unset field holds, and Container is 1.
    /// </summary>
    public enum ShipmentType
    {
        [Description("Shipment")]
        Shipment = 0,
        [Description("Container")]
        Container = 1,
    }

    /// <summary>
    /// AsYouType (0), described "As You Type", is what an unset field holds, and OnDemand is 1.
    /// </summary>
    public enum SpellMode
    {
        [Description("As You Type")]
        AsYouType = 0,
        [Description("On Demand")]
        OnDemand = 1,
    }

    /// <summary>
    /// Same numbering as TermsStatementDateIsEnum (InvoiceDate 0, EndOfMonth 1), so a cast between
    /// the two maps each member to the one of the same name. CalCalcBy shares only InvoiceDate at
    /// 0.
    /// </summary>
    public enum StatCalculated
    {
        [Description("Invoice Date")]
        InvoiceDate = 0,
        [Description("End of Month")]
        EndOfMonth = 1,
    }

    /// <summary>
    /// Open (0) is what an unset field holds. A cast to ActionStatusEnums keeps Open (0) and
    /// InProgress (2) under their names but turns Assigned (1) into ActionStatusEnums.Outstanding.
    /// </summary>
    public enum TaskStatusEnums
    {
        Open = 0,
        Assigned = 1,
        InProgress = 2,
        OverdueTask = 3,
    }

    /// <summary>
    /// None (0) is what an unset field holds, followed by SL (1) and PL (2). The descriptions equal
    /// the names.
    /// </summary>
    public enum TaxCodeJournalAllowedInEnum
    {
        [Description("None")]
        None = 0,
        [Description("SL")]
        SL = 1,
        [Description("PL")]
        PL = 2,
    }

    /// <summary>
    /// Taxable (0) is what an unset field holds. NotTaxable (1) is described "Not Taxable", and
    /// Exempt is 2.
    /// </summary>
    public enum TaxStatusEnum
    {
        [Description("Taxable")]
        Taxable = 0,
        [Description("Not Taxable")]
        NotTaxable = 1,
        [Description("Exempt")]
        Exempt = 2,
    }

    /// <summary>
    /// Inclusive (0) is what an unset field holds, and Exclusive is 1.
    /// </summary>
    public enum TaxType
    {
        Inclusive = 0,
        Exclusive = 1,
    }

    /// <summary>
    /// All (0) is what an unset field holds, followed by Sales (1) and Purchases (2).
    /// </summary>
    public enum TermAllowedIn
    {
        [Description("All")]
        All = 0,
        [Description("Sales")]
        Sales = 1,
        [Description("Purchases")]
        Purchases = 2,
    }

    /// <summary>
    /// DaysAfterInvoice (0), described "Days After Invoice Date", is what an unset field holds, and
    /// the end-of-month choices are 1 to 3. TermsCalNetCalculatedByEnum numbers its three members 0
    /// to 2, so a direct cast is off by one position: EndOfNextMonth (2) becomes EoMNext2.
    /// </summary>
    public enum TermCalcBy
    {
        [Description("Days After Invoice Date")]
        DaysAfterInvoice = 0,
        [Description("End Of Current Month")]
        EndOfCurrentMonth = 1,
        [Description("End Of Next Month")]
        EndOfNextMonth = 2,
        [Description("End Of Month After Next")]
        EndOfMonthAfterNext = 3,
    }

    public enum TermsCalNetCalculatedByEnum
    {
        EoM = 0,
        EoMNext = 1,
        EoMNext2 = 2,
    }

    public enum TermsStatementDateIsEnum
    {
        InvoiceDate = 0,
        EndOfMonth = 1,
    }

    /// <summary>
    /// Members are in alphabetical order, not by period, so Last7 (0) is what an unset field holds
    /// and Today is 4.
    /// </summary>
    public enum TimeFrameEnum
    {
        Last7 = 0,
        LastYear = 1,
        MonthToDate = 2,
        Other = 3,
        Today = 4,
        YearToDate = 5,
    }

    /// <summary>
    /// Top20Vendors (0) is what an unset field holds, followed by Top20Customers (1) and
    /// Top20Inventory (2).
    /// </summary>
    public enum Top20Enums
    {
        Top20Vendors = 0,
        Top20Customers = 1,
        Top20Inventory = 2,
    }

    /// <summary>
    /// Kinds numbered 0 to 25. SI (0) and SalesInvoice (3), SQ (2) and SalesQuote (23), and
    /// SalesOrder (12) and SalesOrderHistory (17) are separate values. ToString gives CREDIT_NOTE
    /// with its upper case and underscore.
    /// </summary>
    public enum TranType
    {
        SI = 0,
        SD = 1,
        SQ = 2,
        SalesInvoice = 3,
        PI = 4,
        PD = 5,
        PQ = 6,
        PB = 7,
        SB = 8,
        WO = 9,
        FH = 10,
        IN = 11,
        SalesOrder = 12,
        InvTransferOut = 13,
        InventoryStockIn = 14,
        CREDIT_NOTE = 15,
        SalesHistory = 16,
        SalesOrderHistory = 17,
        SalesQuoteHistory = 18,
        SalesHistoryBookMarks = 19,
        SalesInvoiceFromSalesInvoice = 20,
        SalesOrderFromSalesOrder = 21,
        FreehandQuoteFromFreehandQuote = 22,
        SalesQuote = 23,
        Bookmarks = 24,
        InvoiceAdj = 25,
    }

    /// <summary>
    /// InventoryStockIn is 0 here but 14 in TranType, so values of the two enums cannot be cast
    /// into each other. Unknown (4) and Undefined (17) are separate, as are RepackItems (22) and
    /// InvRepack (23).
    /// </summary>
    public enum TranTypeSerialNumbers
    {
        InventoryStockIn = 0,
        Sales = 1,
        InventoryTransferOut = 2,
        SalesOrder = 3,
        Unknown = 4,
        InventoryAdjOut = 5,
        GRV = 6,
        InventoryStockOut = 7,
        InventoryTransferIn = 8,
        InventoryTransferComp = 9,
        InventoryAdjIn = 10,
        Return = 11,
        WorkInProgressReceipt = 12,
        ManRevCredit = 13,
        Adjustment = 14,
        WorkInProgressIssue = 15,
        DirectInvoice = 16,
        Undefined = 17,
        ReturnToWIP = 18,
        Manual = 19,
        DeliveryAdvice = 20,
        InvJobDelivery = 21,
        RepackItems = 22,
        InvRepack = 23,
        SalesInvoice = 24,
    }

    /// <summary>
    /// All (0) is what an unset field holds, with New (1) through Complete (4) after it.
    /// </summary>
    public enum WSJobStatus
    {
        All = 0,
        New = 1,
        WIP = 2,
        Outstanding = 3,
        Complete = 4,
    }

    /// <summary>
    /// Workshop document kinds. The screens name one document under several names (the invoice job as
    /// Invoice/InvoiceJob/IJB/PL_IJB, the process job as Process/ProcessJob/PJB, the quote as
    /// Quote/Quotation/WSQ/QuotationJob): those names share one value.
    /// </summary>
    public enum WSTransactionType
    {
        /// <summary>
        /// Declared before InvoiceJob, which enum members allow, and it takes 4. No member holds 0
        /// or 3, so an unset field, or a cast from 0, has no name, and GetDescriptionAttribute
        /// returns "0".
        /// </summary>
        Invoice = InvoiceJob,
        Quote = 1,
        ProcessJob = 2,
        Quotation = Quote,
        InvoiceJob = 4,
        SalesInvoice = 5,
        SalesOrder = 6,
        /// <summary>
        /// Names that differ only in case are separate values here: SalesOrder 6 and salesOrder 7,
        /// Job 8 and JOB 9, JobTemplate 19 and JOBTEMPLATE 20, and Order 48 and ORDER 49.
        /// </summary>
        salesOrder = 7,
        Job = 8,
        JOB = 9,
        SalesQuotation = 10,
        salesQuotation = 11,
        InvoiceRegular = 12,
        Sales = 13,
        JobOrder = 14,
        /// <summary>
        /// Because of the shared names, no member holds 15, 16, 28, 32, 33 or 79, so a cast from
        /// any of these has no name.
        /// </summary>
        PJB = ProcessJob,
        Process = ProcessJob,
        Estimate = 17,
        Workshop = 18,
        JobTemplate = 19,
        JOBTEMPLATE = 20,
        ReworkJob = 21,
        OrderProcessing = 22,
        JobCosting = 23,
        InvoiceRecords = 24,
        ProcessRequest = 25,
        ProcessingJob = 26,
        JobCard = 27,
        PL_IJB = InvoiceJob,
        Jobs = 29,
        TakeJobs = 30,
        ActualFixedQtyBill = 31,
        IJB = InvoiceJob,
        WSQ = Quote,
        Quotations = 34,
        Invo = 35,
        OpenProcessingJobOnInvoice = 36,
        RequisitionRequest = 37,
        Return = 38,
        WorkshopInvoice = 39,
        WorkOrder = 40,
        StartJob = 41,
        JobCompletion = 42,
        Weighin = 43,
        Actual = 44,
        WorkShopTaxInvoice = 45,
        OpenRequisitionRequest = 46,
        ReceiveCashTender = 47,
        Order = 48,
        ORDER = 49,
        AddSalesInvoice = 50,
        JobQuotation = 51,
        Quoted = 52,
        ProcessRecords = 53,
        SalesInvoices = 54,
        PL_JQ = 55,
        TaxInvoice = 56,
        WorkShopJobClosing = 57,
        WorkShopJobSave = 58,
        Work = 59,
        Quot = 60,
        salesJob = 61,
        ServiceableItem = 62,
        NewOrder = 63,
        PL_Q = 64,
        GetAllocations = 65,
        AddProductionOrderReceipt = 66,
        WorksOrder = 67,
        CustomerOrder = 68,
        ServiceQuotation = 69,
        TRAN_TYPE_IR = 70,
        FinalisedJobs = 71,
        DeliveryJob = 72,
        QuickInvoice = 73,
        ProcessJobForRequisition = 74,
        Inventory = 75,
        ServicableItemSearch = 76,
        Forward = 77,
        None = 78,
        QuotationJob = Quote,
        QuotationProcess = 80,
        SalesOrderProcess = 81,
        InvoiceProcess = 82,
        QuotationWorkshop = 83,
        WorksOrderWorkshop = 84,
        CUSTOMER_INVOICE = 85,
        IJ = 86,
        SellStock = 87,
        ProcessJobForIssue = 88,
        Quotes = 89,
        Orders = 90,
        OrderDocuments = 91,
        WorkshopQuote = 92,
        InvoiceEmbedded = 93,
        SI = 94,
        NonStock = 95,
        INR = 96,
        EdtCust = 97,
        RepairOrder = 98,
        WSJob = 99,
        TrafficJobInvoice = 100,
        JobInvoice = 101,
        tiInvoiceJobSheet = 102,
        WorkshopRepairs = 103,
        Analysis = 104,
        InvoiceToCustomer = 105,
        WIP = 106,
        WSInvoice = 107,
        WSJobCard = 108,
        /// <summary>
        /// WSQuote (109) is not the same value as WSQ (1), and Quotes (89) and Quotations (34) also
        /// differ from Quote (1).
        /// </summary>
        WSQuote = 109,
        /// <summary>
        /// The fifth name for 4. ToString on 4 returns one of Invoice, InvoiceJob, PL_IJB, IJB and
        /// INVOICE, so code that needs a particular text cannot rely on ToString of this value.
        /// </summary>
        INVOICE = Invoice,
    }

    /// <summary>
    /// InvLocationLevel (0) is what an unset field holds, and MainInventoryLevel is 1.
    /// </summary>
    public enum Warning
    {
        InvLocationLevel = 0,
        MainInventoryLevel = 1,
    }

}
