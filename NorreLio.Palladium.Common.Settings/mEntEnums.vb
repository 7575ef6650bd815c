''' <summary>
''' Enumerations of the enterprise modules. The numbers are the ones stored in the company
''' database and compared in the code; names for the same choice share one number.
''' </summary>
Public Module mEntEnums

    ''' <summary>
    ''' Active/inactive flag of customers, vendors and items; Inactive matches bitInactive = 1.
    ''' </summary>
    Public Enum eActivityType
        ''' <summary>
        ''' Active is 0, so an eActivityType field that is never set reads as Active.
        ''' </summary>
        Active = 0
        Inactive = 1
    End Enum

    ''' <summary>
    ''' intCalculationMethod of a depreciation method (same numbers as the fixed asset screens).
    ''' </summary>
    Public Enum PL_DepreciationCalcMethod
        ''' <summary>
        ''' Names that share a number are the same value and compare equal: StraightLine =
        ''' PL_DC_STRAIGHT_LINE is True. ToString on such a value returns one of its names with no
        ''' fixed choice, so store and compare the number, not the text. Values 0 to 10 are all
        ''' named; 1 and 5 to 10 have one name each.
        ''' </summary>
        StraightLine = 0
        PL_DC_STRAIGHT_LINE = 0
        EqualAllowance = 1
        ReducingBalance = 2
        ReducingBalanceMethod = 2
        PL_DC_REDUCING_BALANCE = 2
        ImmediateWriteOff = 3
        PL_DC_IMMEDIATE_WRITEOFF = 3
        PlantAndMachinery = 4
        PL_DC_PLANT_AND_MACHINERY = 4
        NoDepreciation = 5
        MachineryAndHardware = 6
        AgricultureplantsNg = 7
        PlantAndMachineryNg = 8
        PL_DC_IMMEDIATE_WRITEOFF_STRAIGHT_LINE_REMAINING_MONTHS = 9
        PL_DC_SUM_OF_YEARS_DIGIT = 10
    End Enum

    Public Enum PL_AutoCompleteModule
        ''' <summary>
        ''' The three purchases names are all 2, the same number PL_JournalEntryModules gives AP.
        ''' Each of the values 0 to 4 names one module.
        ''' </summary>
        Sales = 0
        SalesInvoicing = 0
        modCustSales = 0
        SalesQuote = 1
        SQuote = 1
        PURCHASES = 2
        PL_MODULE_PURCHASES = 2
        AccountsPay = 2
        POS = 3
        Warehouse = 4
    End Enum

    Public Enum PL_SOUnavailable
        ''' <summary>
        ''' Most names cluster on 0, 1 and 2. Authorization 3 and RestrictQty 4 have one name each
        ''' and sort above 2, so a check written as value &gt;= 2 also catches them.
        ''' </summary>
        Allow = 0
        None = 0
        Direct = 0
        ALLOW_ANY_STOCK_LEVELS = 0
        mSOUnavailable_Ignore = 0
        AllowSalesOrderStockUnavailable = 0
        AllowSelling_AndGeneration = 0
        Warn = 1
        Warning = 1
        ShowWarning = 1
        DisplayMessage = 1
        Prompt_but_Allow = 1
        WARN_STOCK_LEVELS = 1
        mSOUnavailable_Warn = 1
        Unavailable = 1
        AllowSellingBut_NoGeneration = 1
        XError = 2
        NotAllow = 2
        NotAllowSalesOrderStockUnavailable = 2
        Dont_Allow = 2
        Prevent = 2
        DENY_STOCK_LEVELS = 2
        mSOUnavailable_Block = 2
        Stop_2 = 2
        AllowNeitherSaleNorGeneration = 2
        Authorization = 3
        RestrictQty = 4
    End Enum

    Public Enum PL_SerialNumberStatus
        ''' <summary>
        ''' In is a Visual Basic keyword, so the member needs brackets when written alone;
        ''' PL_SerialNumberStatus.In works without them. Values 0 to 4 are all named.
        ''' </summary>
        InStock = 0
        SerialNumberInStock = 0
        [In] = 0
        Active = 0
        OutOfStock = 1
        Out = 1
        Sold = 1
        Issued = 1
        Outbound = 1
        Closed = 1
        Allocated = 2
        Assigned = 2
        OrderProcessed = 2
        PL_Sernum_Included = 2
        ProductionReceiptOrIssue = 3
        InvTransferred = 4
    End Enum

    Public Enum PL_AccountNumberCodeCon
        ''' <summary>
        ''' TwoSegment is 4, while OneSegment shares 2 with SEGMENTS and the mask names, so the two
        ''' segment members are not consecutive numbers.
        ''' </summary>
        NONE = 0
        FreeForm = 0
        Manual = 0
        PL_NumberInput = 0
        ConSQLManualEntry = 0
        emsaacc_No_Convention = 0
        axnNone = 0
        OnesFieldAlphaNumberCode = 0
        SystemGenerated = 1
        Automatic = 1
        PL_AutoNumbering = 1
        ConSQLIncremental = 1
        emsaacc_Automatic_Numbering = 1
        axnAuto = 1
        SEGMENTS = 2
        PL_AutoMask = 2
        ConSQLMask = 2
        axnMask = 2
        OneSegment = 2
        TwoFieldFixedLengthIdentifier = 2
        USERPREFIX = 3
        emsaacc_VendorPrefix = 3
        CategoryBased = 3
        GreaterThan3AlphaNumericCode = 3
        TwoSegment = 4
    End Enum

    ''' <summary>
    ''' tblManJob.intType: the job close writes 1 when it closes a job and 2 when it part-closes it,
    ''' refuses one already at 1, and the production schedule reads 3 as work in progress.
    ''' </summary>
    Public Enum PL_JobCloseType
        ''' <summary>
        ''' The members are grouped by name, not sorted by number: 3 comes before 2 and 1. Moving
        ''' lines changes nothing, but changing a number breaks the stored intType values. Values 0
        ''' to 7 are all named; 6 and 7 have one name each.
        ''' </summary>
        Open = 0
        eOpen = 0
        pljOpen = 0
        WIP = 3
        eWIP = 3
        WorkInProgress = 3
        Operation = 3
        pljPartiallyComplete = 3
        PartClosed = 2
        ePartClosed = 2
        pljPartClosed = 2
        PartClose = 2
        PartCloseQty = 2
        Closed = 1
        eComplete = 1
        pljClosed = 1
        CloseDoc = 1
        lngIndividual = 1
        Removed = 4
        pljRemoved = 4
        JC_Cancelled = 4
        Reversed = 5
        CloseJobReversed = 5
        pljReversed = 5
        ReversalDoc = 5
        JC_CompletedNoProduction = 6
        JC_ClosedProdDontUseDontEven = 7
    End Enum

    Public Enum PL_ProjectStatus
        ''' <summary>
        ''' Values 0 to 14 are all named; Closed 8 and Terminated 10 have one name each, and 11 to
        ''' 14 each pair a Field name with a PL_CUSTOM name.
        ''' </summary>
        Open = 0
        Active = 0
        Draft = 0
        Projected = 0
        Proposal_Requested = 0
        PL_RFQ = 0
        BidSubmitted = 1
        BID_SUBMITTED = 1
        Submitted = 1
        PL_OPEN_QUOTE = 1
        Accepted = 2
        Contract = 2
        PL_CLOSE_QUOTE = 2
        InProgress = 3
        IN_PROGRESS = 3
        PL_OPEN_PO = 3
        Delayed = 4
        OnHold = 4
        Awaiting_Equipment = 4
        Waiting = 5
        Equipment_Return = 5
        PL_CLOSE_PO = 5
        Retainage = 6
        Monitoring = 6
        PL_ADJUST = 6
        CompletedNotClosed = 7
        COMPLETED = 7
        Done = 7
        Service_Only = 7
        Closed = 8
        NotAccepted = 9
        NOT_ACCEPTED = 9
        Challenged = 9
        Terminated = 10
        Field1 = 11
        PL_CUSTOM_ONE = 11
        Field2 = 12
        PL_CUSTOM_TWO = 12
        Field3 = 13
        PL_CUSTOM_THREE = 13
        Field4 = 14
        PL_CUSTOM_FOUR = 14
    End Enum

    Public Enum PL_TermsCalNetCalculatedBy
        ''' <summary>
        ''' Days shares 0 with the end-of-current-month names, so a stored 0 cannot tell them apart.
        ''' Each of the three values carries five to seven names.
        ''' </summary>
        EndCurMonth = 0
        ThisMonth = 0
        EndCurrentMonth = 0
        emtctcb_Current = 0
        _eEOM = 0
        axcntc_basedOnLastDayOfMonthInvoiceDate = 0
        Days = 0
        EndNextMonth = 1
        NextMonth = 1
        emtctcb_Next = 1
        _eEOMPlus1 = 1
        axcntc_BasedOnLastDayOfNextMonth = 1
        EndAfterNextMonth = 2
        NextNextMonth = 2
        MonthAfterNext = 2
        EndNext2Month = 2
        emtctcb_Future = 2
        _eEOMPlus2 = 2
        axcntc_BasedOnLastDayOfAfterNextMonth = 2
    End Enum

    Public Enum PL_TermType
        ''' <summary>
        ''' An unset term type is 0, which is the Net group. PL_TermType_IS 2 is the only value with
        ''' a single name.
        ''' </summary>
        Net = 0
        Normal = 0
        NormalTerm = 0
        _eNET = 0
        TERM_STANDARD = 0
        PL_TermType_Standard = 0
        emttt_Net = 0
        axtt_TimeAfterInvoice = 0
        TERM_CALENDAR = 1
        PL_TermType_Calendar = 1
        PL_TermType_IS = 2
    End Enum

    Public Enum PL_ApproverType
        ''' <summary>
        ''' PO and PQ share 0, so a stored 0 cannot say which of the two was meant.
        ''' CTR_Company_Reroute 3 has no alias.
        ''' </summary>
        PO = 0
        PQ = 0
        GeneralLedger = 1
        GL = 1
        JE = 1
        JEApprover = 1
        CreditNote = 2
        CR = 2
        CreditNoteApprover = 2
        CTR_Company_Reroute = 3
    End Enum

    Public Enum PL_SerialLotType
        ''' <summary>
        ''' Lots are 0 and serials 1 here and in PL_SerialNumberType, but mEnums.InvSerialLotType
        ''' makes Lot 1, so a number taken from one of these must not be cast into the other.
        ''' </summary>
        Lot = 0
        LotNumber = 0
        mLot = 0
        PL_DoNotAssignQuantities = 0
        Serial = 1
        SerialNumber = 1
        SerialNumbers = 1
        mSerial = 1
        iSerialNumber = 1
        All = 2
    End Enum

    Public Enum PL_POSEmbeddingType
        ''' <summary>
        ''' Unset shares 0 with Main_Tender, so a field that is never set equals Main_Tender. Both
        ''' is 3.
        ''' </summary>
        Unset = 0
        Main_Tender = 0
        QuantityOnly = 1
        QtyOnly = 1
        ItemQty = 1
        Quantity = 1
        BarcodeEmbeddingQuantity = 1
        _1_Mode1 = 1
        PriceOnly = 2
        Price = 2
        BarcodeEmbeddingPrice = 2
        _2_Mode2 = 2
        Both = 3
        BarcodeEmbeddingBoth = 3
    End Enum

    Public Enum PL_PosTypeEnum
        ''' <summary>
        ''' Values 0 to 3, each with one name.
        ''' </summary>
        STOCK = 0
        SERVICE = 1
        BUYOUT = 2
        NONSTOCK = 3
    End Enum

    Public Enum PL_NationalAccounts
        ''' <summary>
        ''' Detail and Customer share 0, so an unset value equals Detail; ASN 2 stands alone.
        ''' </summary>
        Detail = 0
        Customer = 0
        Consolidated = 1
        ConsolidatedAccounts = 1
        ConsolidatedbyAccount = 1
        ASN = 2
    End Enum

    Public Enum PL_GPCalcLPP
        ''' <summary>
        ''' The many cost-basis names collapse to the eight values 0 to 7; 4 has three names, 5 and
        ''' 6 one each, and 7 two.
        ''' </summary>
        LastReceivedCost = 0
        LastReceiptCost = 0
        LastRecCost = 0
        LRC = 0
        LastReceivedPrice = 0
        LastPurchasePP = 0
        LastPurchasePrice = 0
        Last_Purchase_Price = 0
        PL_LatestPP = 0
        decLPP = 0
        UsePurchPricePerUnit = 0
        StandardCost = 1
        Standard = 1
        StockCost = 1
        UseStandardCost = 1
        Standard_Total_Cost = 1
        PL_StdCost = 1
        decStandardCost = 1
        LSC = 1
        MovingAverage = 2
        MovingAverageCost = 2
        True_Margin = 2
        UseMovingAverage = 2
        PL_MovingAverageCost = 2
        MA = 2
        AvgCost = 2
        UseLastCostIfLowerMovingAverage = 3
        MAandLRC = 3
        Margin_Adjusted_LRC = 3
        LRCAvgCost = 3
        WeightedAverage = 4
        WeightedAverageCost = 4
        PL_FifoCost = 4
        PreferedSupplierCost = 5
        Highest = 6
        AutoBuild = 7
        BOMCost = 7
    End Enum

    Public Enum PL_DocLineOptType
        ''' <summary>
        ''' Date is a Visual Basic type keyword, so the member needs brackets when written alone.
        ''' Values 0 to 4 are all named; Tick 4 has one name.
        ''' </summary>
        None = 0
        PL_DocLineMemoNone = 0
        FreeText = 1
        Text_Box = 1
        PL_DocLineMemoText = 1
        ListData = 2
        List = 2
        Drop_List = 2
        PL_DocLineMemoCombo = 2
        Datefield = 3
        [Date] = 3
        Date_Box = 3
        Tick = 4
    End Enum

    Public Enum PL_TermsSettleCalculatedFrom
        ''' <summary>
        ''' This enum uses the same 0 and 1 as PL_TermsNetCalculatedFrom, and the invoice-date names
        ''' mostly match, so a value cast between the two keeps its meaning.
        ''' </summary>
        InvoiceDate = 0
        FromInvoiceDate = 0
        _eInvoiceDate = 0
        tlcCalcoDateInvReceive = 0
        emtscf_TransactionDate = 0
        StrInvDate = 0
        StatementDate = 1
        axsettc_BasedOnLastDayOfMonthInvoiceDate = 1
    End Enum

    Public Enum PL_GPCalcInvLevel
        ''' <summary>
        ''' Default is a Visual Basic keyword, hence the brackets. Its 0 is the location level, so
        ''' an unset field equals Location.
        ''' </summary>
        Location = 0
        ByLocation = 0
        LocationLevel = 0
        PL_Location = 0
        [Default] = 0
        Locational_Moving_Average_Cost = 0
        Main = 1
        ByMain = 1
        PL_Main = 1
        Company = 1
        Total = 1
        InventoryLevel = 1
        Item = 1
        Instance_Moving_Average_Cost = 1
    End Enum

    Public Enum PL_TermsNetCalculatedFrom
        InvoiceDate = 0
        FromInvoiceDate = 0
        _eInvoiceDateAddedTo = 0
        tlcCalcoDateInvReceive = 0
        emtncf_TransactionDate = 0
        StrInvDate = 0
        StatementDate = 1
        axntc_basedOnLastDayOfMonthInvoiceDate = 1
    End Enum

    Public Enum PL_SerialNumberTypes
        ''' <summary>
        ''' Values 0 to 13 are all named; 4, 6, 7, 8, 9, 11, 12 and 13 have one name each, and
        ''' CustomerReturn shares 10 with FinanceReturn.
        ''' </summary>
        Inventory = 0
        PL_Sernum_Doc = 0
        Sales = 1
        Invoice = 1
        Order = 1
        Purchasing = 2
        PIC = 2
        StockAdjustment = 3
        Uncnted_Inventory_Adjustment = 3
        SerialNumberAuditAdjustment = 3
        StockTake = 3
        InventoryTransfer = 4
        Manufacturing = 5
        ASY = 5
        intJobCloseTransaction = 5
        SNT_JOB_BY_PROD_FINISHED = 6
        SNT_JOB_BY_PROD_COMPONENTS = 7
        Finance = 8
        FinanceCredit = 9
        FinanceReturn = 10
        CustomerReturn = 10
        FinanceCreditReturn = 11
        Investigation = 12
        IssuedOnSDA = 13
    End Enum

    Public Enum PL_POSPriceOpts
        ''' <summary>
        ''' systemdefault and Use_item_definition share 0 with None; PriceFreedom 1 has no alias.
        ''' </summary>
        None = 0
        systemdefault = 0
        Use_item_definition = 0
        PriceFreedom = 1
        No_price_change = 2
        PriceBlocked = 2
        OnlyAtHardCodedBasePrice = 2
        Manager_required = 3
        POSDrawer = 3
        Administrator_Auth = 4
        POSAdmin = 4
    End Enum

    Public Enum PL_JournalEntryModules
        ''' <summary>
        ''' None shares 0 with the general-ledger names, so an unset module equals the general
        ''' ledger.
        ''' </summary>
        None = 0
        General = 0
        General_Ledger = 0
        GeneralLedger = 0
        AR = 1
        AccountsReceivable = 1
        CustomerReceivables = 1
        AP = 2
        AccountsPayable = 2
    End Enum

    Public Enum PL_DocLineOptModule
        ''' <summary>
        ''' Receivables are 0 and payables 1 here, while PL_JournalEntryModules numbers them AR 1
        ''' and AP 2, so a value cannot be cast between the two enums.
        ''' </summary>
        Accounts_Receivable = 0
        SO = 0
        COS = 0
        Accounts_Payable = 1
        Projects = 2
        Project = 2
        PL_PROJECT = 2
    End Enum

    Public Enum PL_TermsStatementDateIs
        ''' <summary>
        ''' There is only one named value; any other Integer still converts to this type with CType
        ''' but has no name.
        ''' </summary>
        EndOfMonth = 0
    End Enum

    Public Enum PL_ProjectType
        Budget = 0
        PL_BUDGET = 0
        Draw = 1
        Drawing = 1
        PL_DRAW = 1
        Progress = 2
        PL_PROGRESS = 2
        Time = 3
        TimeandExpenses = 3
        PL_TIME = 3
    End Enum

    Public Enum PL_MatrixTypes
        None = 0
        Include = 1
        Items = 1
        Exclude = 2
        Exceptions = 2
    End Enum

    Public Enum PL_ValueBased
        Value_Based = 0
        Pricing = 0
        Cmp = 0
        Item_Exclusion = 1
        Excl = 1
        Inclusions = 2
        Incl = 2
    End Enum

    Public Enum PL_SetSystemPricingRound
        No_change = 0
        First_decimal_place = 1
        Whole_number = 2
        Multiple_of_five = 3
        Multiple_of_fifty = 4
    End Enum

    Public Enum PL_TradeDiscTracking
        ''' <summary>
        ''' The same 0 to 2 as PL_ValueBasedTracking, and DiscPerc and Discount share 2.
        ''' </summary>
        ValueFrom = 0
        ValueTo = 1
        DiscPerc = 2
        Discount = 2
    End Enum

    Public Enum PL_CreateReturn
        Invoice = 0
        Screen_Icon = 1
        Both = 2
    End Enum

    Public Enum PL_SerialNumberType
        ''' <summary>
        ''' Lot 0 and Serial 1 match PL_SerialLotType, PL_LotSerialTypes and
        ''' PL_SerialNumberTracking.
        ''' </summary>
        Lot = 0
        Serial = 1
    End Enum

    Public Enum PL_POSDrawerStatus
        ''' <summary>
        ''' Closed is 0, so a drawer status that is never set reads as Closed.
        ''' </summary>
        Closed = 0
        OpenPOS = 1
        ClosedAtDayEnd = 2
    End Enum

    Public Enum PL_SetSystemPricingUpdate
        LastPurchasePrice = 0
        NewLastCost = 0
        ItemValueLastCost = 1
        NewItemCost = 1
    End Enum

    Public Enum PL_AttachInvFilesOn
        ''' <summary>
        ''' Invoice and billing share 2; the other values have one name each.
        ''' </summary>
        no = 0
        All = 1
        Invoice = 2
        billing = 2
        SalesOrder = 3
        Quote = 4
    End Enum

    Public Enum PL_ValueBasedTracking
        ValueFromEdit = 0
        ValueToEdit = 1
        SpecialValueEdit = 2
    End Enum

    Public Enum PL_POSReferenceReq
        ''' <summary>
        ''' Warning shares 1 with Yes; Mandatory and Required share 2.
        ''' </summary>
        No = 0
        Yes = 1
        Warning = 1
        Mandatory = 2
        Required = 2
    End Enum

    Public Enum PL_ManufactureWIP
        eWip = 0
        ReturnComponents = 1
    End Enum

    Public Enum PL_FileType
        Incoming = 0
        Outgoing = 1
    End Enum

    Public Enum PL_DepHistTrack
        Delete_Run = 0
        Deleted = 1
        DeletedAssetDepreciation = 1
    End Enum

    Public Enum PL_POSProcessingMode
        CashSales = 0
        CustomerAccounts = 1
        MixedMode = 2
    End Enum

    Public Enum ChangeType
        ''' <summary>
        ''' Values 0 to 9 are all named; only 1 has two names.
        ''' </summary>
        Price = 0
        LineDiscount = 1
        LineDisc = 1
        Discount = 2
        Returns = 3
        AR_Adjust = 4
        Laybys = 5
        SalesOrders = 6
        SalesPerson = 7
        BlockOnOverdueSI = 8
        Other = 9
    End Enum

    Public Enum PL_AuthID
        SalesOrder = 0
    End Enum

    Public Enum PL_BackOrders
        ''' <summary>
        ''' This is the same 0, 1, 2 order as mEnums.PL_ARPartialBackorders.
        ''' </summary>
        AllowBackOrders = 0
        WarnOnBackOrders = 1
        CancelBackOrders = 2
    End Enum

    Public Enum PL_DepreciationCalc
        DefaultToFirstOfMonth = 0
        FromPurchaseDate = 1
    End Enum

    Public Enum PL_DocumentItemType
        PL_Itm_Stock = 0
        PL_Itm_Serial = 1
    End Enum

    Public Enum PL_LotSerialTypes
        PL_Lot = 0
        PL_Serial = 1
    End Enum

    Public Enum PL_FileStatus
        Open = 0
        Closed = 1
    End Enum

    Public Enum PL_POSOfflineOpts
        Online = 0
        Terminal = 1
    End Enum

    Public Enum PL_SerialNumberTracking
        LotNumber = 0
        SerialNumber = 1
    End Enum

    Public Enum PL_POSPriceOptions
        ItemDetersPrice = 0
    End Enum

    Public Enum AuthType
        ''' <summary>
        ''' mEnums declares an AuthType with the same names and numbers. Because module members are
        ''' visible without the module name, an unqualified AuthType is ambiguous and must be
        ''' written as mEntEnums.AuthType or mEnums.AuthType.
        ''' </summary>
        Sales = 0
        Purchases = 1
        Pur_obj_cmdDisc = 1
        Inventory = 2
        Manufacture = 3
        POS = 4
        RefChg = 5
    End Enum

End Module
