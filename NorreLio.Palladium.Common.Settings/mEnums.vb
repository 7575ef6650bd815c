''' <summary>
''' Enumerations of the company options and documents. Members that stand for one choice of an
''' option (e.g. Warning, PL_RefCheckWarn, RefCkWarning) share one number: the number is what the
''' company database stores.
''' </summary>
Public Module mEnums

    ''' <summary>
    ''' The document frmInvAdjustments keeps: 1 adjustment (tblInvAdjDoc, IAJ), 2 internal requisition
    ''' (tblInvIntReqDoc, ICR), 3 issue of a requisition (tblInvIssReqDoc, IIR), 4 branch transfer order
    ''' (tblInvTrfOrdDoc, BTO); each name stands where Palladium Enterprise uses it for that document. DataValid asks a
    ''' bin of each line of types 1 and 3, the two that move stock from bins.
    ''' </summary>
    Public Enum PL_AdjustmentDocType
        ''' <summary>
        ''' No member is 0, so a field of this type that is never set matches no document. Because
        ''' the many names collapse to 1 to 4, a Select Case that puts two names of one number in
        ''' separate Case clauses only ever enters the first one.
        ''' </summary>
        InventoryAdjustment = 1
        Adjustment = 1
        Adjust = 1
        StockAdj = 1
        StockAdjustment = 1
        InternalAdjustment = 1
        ClassicAdjustment = 1
        InventoryAdjust = 1
        PL_DocInvAdjustment = 1
        INV_ADJ_IN_OUT = 1
        Association_Adjustment = 1
        Write_Off = 1
        Job = 1
        Addition = 1
        InternalRequisition = 2
        InternalRequisitions = 2
        InternalRequest = 2
        INR = 2
        ICR = 2
        PL_IRApproval = 2
        PL_DocInvAdjustmentReversed = 2
        FromIssue = 2
        adjs = 2
        BillCredit = 2
        InterBranchTransfer = 2
        IssueRequisition = 3
        Issue = 3
        IssuesReturns = 3
        PL_DocInvAdjustmentIssued = 3
        Consumption = 3
        InvIssReq = 3
        FromIntIssueReq = 3
        IssueInternalRequisition = 3
        Internal = 3
        PurchaseRequ = 3
        InvoiceRequest = 3
        INVOICE = 3
        TransferAdj = 3
        InventoryRequisition = 3
        BranchTransferOrder = 4
        FromTransferOrder = 4
        BTO = 4
        IBT = 4
        Trf = 4
        InventoryTransferFrom = 4
        PL_DocInvAdjustmentTransferred = 4
        BackToOrder = 4
        StockRequisition = 4
        InterBranchRequest = 4
        Revaluation = 4
    End Enum

    Public Enum PL_InvItemType
        ''' <summary>
        ''' Values 0 to 12 are all named. Service and the non-stock names share 4, so a stored 4
        ''' cannot tell a service item from a non-stock one. InvType's NonStockInventoryItem 4 and
        ''' Misc 5 use the same numbers as 4 and Journal here.
        ''' </summary>
        Internal = 0
        Comment = 0
        PL_Desc = 0
        Stock = 1
        PL_Stock = 1
        Inventory = 1
        InventoryItem = 1
        Inventory_Item = 1
        pInventory = 1
        iItem = 1
        Stocked = 1
        Items = 1
        KIT = 2
        iKit = 2
        Kit_Container = 2
        ContainerItem = 2
        Assembly = 2
        Build = 2
        BOM = 2
        BillOfMaterials = 2
        Asset = 3
        Service = 4
        PL_Service = 4
        ItemService = 4
        LabourItem = 4
        Labour = 4
        TimeSheet = 4
        ItemNonStock = 4
        EnNonStock = 4
        Supplies = 4
        rEnumMaintenanceItem = 4
        Journal = 5
        iPrintingItem = 6
        iQuickSaleItem = 7
        ConsignmentItem = 8
        PL_INV_DELCOST = 9
        PL_INV_SERIAL = 10
        Buyout = 11
        eBuyout = 11
        External = 11
        Allocated = 12
    End Enum

    ''' <summary>A user's sales entry mode (clUserSet.SalesEntryMode): which item picker a new line opens.</summary>
    Public Enum PL_PurchSalesModeType
        ''' <summary>
        ''' clUserSet.SalesEntryMode has no initialiser, so a user with no stored row starts at 0,
        ''' Items.
        ''' </summary>
        Items = 0
        Service = 1
        Journal = 2
    End Enum

    Public Enum PL_AllocationSource
        ''' <summary>
        ''' _None is 0, so an unset source reads as none. Values 1 to 5 are all named; 2 and 4 have
        ''' one name each.
        ''' </summary>
        _None = 0
        AS_SO = 1
        SalesOrderAllocation = 1
        SOCleared = 1
        AS_IBT = 2
        eJob = 3
        ManufactureJob = 3
        mptoJobs = 3
        eWIP = 4
        eProdSchedule = 5
        ProductionSchedule = 5
    End Enum

    Public Enum PL_DepartmentReq
        ''' <summary>
        ''' Numbers 0 to 2 follow the same pattern as PL_RefReq and PL_SalesPersonReq.
        ''' eAllowOnlyDept 3 lies beyond it, so a test written as value &gt;= 2 also takes 3.
        ''' </summary>
        None = 0
        No = 0
        NotRequired = 0
        None_Required = 0
        DeptReqAllow = 0
        NO_ALERT_IF_EMPTY = 0
        Hide = 0
        Warning = 1
        PL_DepartmentReq_Warn = 1
        PL_DepartmentReqWarn = 1
        DeptReqWarning = 1
        DEPARTMENT_REQ_PROMPT = 1
        Yes = 1
        blnPanelReq = 1
        Required = 2
        IsRequired = 2
        Enforced = 2
        Mandatory = 2
        Enabled = 2
        PL_DepartmentReq_Stop = 2
        PL_DepartmentReqStop = 2
        DeptReqError = 2
        DEPARTMENT_REQ_STOP = 2
        eAllowOnlyDept = 3
    End Enum

    Public Enum PL_DepreciationCalculationMethod
        ''' <summary>
        ''' This enum differs from mEntEnums.PL_DepreciationCalcMethod: both have ReducingBalance 2,
        ''' but 1 there is EqualAllowance, so values cannot be cast between them.
        ''' </summary>
        Monthly = 0
        Daily = 1
        PerDay = 1
        ReducingBalance = 2
    End Enum

    Public Enum PL_CustTransType
        ''' <summary>
        ''' All shares 0 with the journal names, so a 0 used to mean all and a 0 used to mean a
        ''' journal are the same stored number. clTT_PREPAY 3, CRNOTE 4 and Reversing 5 have one
        ''' name each.
        ''' </summary>
        Journal = 0
        Jrn = 0
        All = 0
        Invoice = 1
        tt_Invoice = 1
        CustInvoice = 1
        xInvoice = 1
        INV = 1
        arctt_ClientInvoice = 1
        PL_CUSTTRANSTYPE_STANDARD = 1
        TransType_Order = 1
        Payment = 2
        RECEIPT = 2
        clTT_RECEIPT = 2
        AP_CUST_RECEIPT = 2
        PL_CASH_RECEIPT = 2
        intSettlement = 2
        clTT_PREPAY = 3
        CRNOTE = 4
        Reversing = 5
    End Enum

    Public Enum PL_Processing
        ''' <summary>
        ''' Values 0 to 24 are all named; the pairs that share a number are 0, 4, 7, 9, 16, 17 and
        ''' 18.
        ''' </summary>
        None = 0
        No = 0
        Yes = 1
        Quick_Yes = 2
        Quick_No = 3
        AutomaticSourceReference = 4
        AutomaticReferenceSource = 4
        PL_Picking_Pack = 5
        PL_Time_Better_Pricing = 6
        ScanBarcode = 7
        refScan = 7
        ScanQRCode = 8
        Description = 9
        refSearch_text = 9
        refBarcode_text = 10
        Invoice = 11
        SaleOrder = 12
        SaleQuote = 13
        Estimate = 14
        Receivings = 15
        Continue_to_Next_Column = 16
        Tab = 16
        Auto_Add_New_Line = 17
        NewLine = 17
        Enter_Invoice_Type = 18
        Enter = 18
        Process_Doc = 19
        ToLastColumn = 20
        IgnoreNewLine = 21
        AddNewDeleteBlank = 22
        Beginning = 23
        Ending = 24
    End Enum

    Public Enum PL_AccountType
        ''' <summary>
        ''' Numbering starts at 1, so 0 has no name and a field that is never set matches no account
        ''' type.
        ''' </summary>
        ASSET = 1
        Assets = 1
        plAsset = 1
        pltAsset = 1
        PL_AccountType_Asset = 1
        LIABILITY = 2
        plLiability = 2
        pltLiability = 2
        EQUITY = 3
        pltFinancing = 3
        NetAssetWithoutDR = 3
        INCOME = 4
        Revenue = 4
        plRevenue = 4
        pltIncome = 4
        PL_AccountType_Revenue = 4
        EXPENSE = 5
        Expenditure = 5
        plExpense = 5
        pltExpense = 5
        OperatingExpense = 5
        CostOfSales = 5
        PL_AccountType_Expense = 5
        ''' <summary>
        ''' These names come after the expense names but reuse 1 to 5, so they add names, not
        ''' values.
        ''' </summary>
        EnAsset = 1
        EnLiability = 2
        EnEquity = 3
        EnIncome = 4
        EnExpense = 5
    End Enum

    Public Enum PL_DelMethod
        ''' <summary>
        ''' NoDelivery shares 0 with Print, so an unset method equals Print.
        ''' </summary>
        Print = 0
        PL_Print = 0
        NoDelivery = 0
        Email = 1
        PL_Email = 1
        PrintAndEmail = 2
        PL_PrintandEmail = 2
        Hybrid = 2
        Fax = 3
        BothEmailAndFax = 4
        PrintBatch = 5
        EmailBatch = 6
        Delivery = 7
        Collection = 8
    End Enum

    Public Enum PL_DeliveryCostBillingMethod
        ''' <summary>
        ''' Values 0 to 8 are all named; 4, 6 and 8 have one name each.
        ''' </summary>
        not_charge_based__per_delivery_method = 0
        FixedRate = 0
        Flat_Rate = 0
        Base_on_Actual_Weight = 1
        Weight = 1
        Base_on_Volumetric_Weight = 2
        Volume = 2
        Base_on_largest_of_Actual_Weight_or_Volumetric_Weight = 3
        Heaviest = 3
        Base_on_Line_Dollar_Value = 4
        Base_on_Total_GPS_Distance = 5
        Miles_Distance = 5
        Base_on_Selected_Product_Line_Dollar_Value = 6
        PerPallet = 7
        Pallet = 7
        Quantity = 8
    End Enum

    Public Enum PL_ARPartialBackorders
        ''' <summary>
        ''' The same 0, 1, 2 order as mEntEnums.PL_BackOrders.
        ''' </summary>
        Allowed = 0
        Allow = 0
        AllowPartialBackorders = 0
        PL_ARBackOrdersAllow = 0
        ARPB_ALLOW = 0
        Acceptable = 0
        Always_Ask_to_Backorder_Short_Delivery_Quantity = 1
        PL_ARBackOrdersWarn = 1
        ARPB_WARN = 1
        AcceptWarning = 1
        NotAllowed = 2
        DoNotAllowPartial = 2
        Do_Not_Allow_Partial_Backorders = 2
        DontAllowPartials = 2
        PL_ARBackOrdersCancel = 2
        ARPB_CANCEL = 2
        NotAcceptable = 2
        Deny = 2
    End Enum

    Public Enum PL_DeliveryRateType
        ''' <summary>
        ''' FixedRate is 0 here and in PL_DeliveryCostBillingMethod, while FixedCost is 1.
        ''' </summary>
        flat_rate = 0
        FixedRate = 0
        FixedCost = 1
        rate_per_unit = 2
        CostPerUnit = 2
    End Enum

    Public Enum PL_InvPricelistRoundPrices
        ''' <summary>
        ''' NoRounding and TwoDecimalPlaces share 0, so a stored 0 reads back as both.
        ''' OppositeFivePriceEnding 3 has one name.
        ''' </summary>
        NoRounding = 0
        TwoDecimalPlaces = 0
        NearestWholeNumber = 1
        WholeNumber = 1
        FivePriceEnding = 2
        PointFiveZero = 2
        ZeroPointFive = 2
        OppositeFivePriceEnding = 3
        ZeroOnePriceEnding = 4
        ZeroPointZeroOne = 4
    End Enum

    Public Enum PL_RefReq
        ''' <summary>
        ''' The same name can mean a different number in each enum: Enabled is 0 here, 1 in
        ''' PL_ARConfirmDeliveryDateOnSale and 2 in PL_DepartmentReq. Always write names with their
        ''' enum.
        ''' </summary>
        RefReqAllow = 0
        PL_RefReq_Yes = 0
        Enabled = 0
        RefReqWarning = 1
        PL_RefReqWarn = 1
        Warn = 1
        RefReqError = 2
        PL_RefReq_Force = 2
        PL_RefReqStop = 2
        IsRequired = 2
        Enforced = 2
        Mandatory = 2
        Enforce = 2
    End Enum

    Public Enum PL_RefCheck
        ''' <summary>
        ''' Warn is 1 and Enforced and Enforce are 2, as in PL_RefReq, and 0 is the disabled group.
        ''' </summary>
        RefCkDisabled = 0
        Deactivated = 0
        queryRefNoWarn = 0
        PL_RefCheckNone = 0
        CheckNone = 0
        RefCkWarning = 1
        queryRefShowWarn = 1
        PL_RefCheckWarn = 1
        Warn = 1
        RefCkError = 2
        PL_RefCheckStop = 2
        Enforced = 2
        Enforce = 2
    End Enum

    Public Enum PL_SpellCheckMode
        ''' <summary>
        ''' 0 is English_US, not a "none" value, so a field that is never set equals English_US.
        ''' None and its aliases are 1.
        ''' </summary>
        English_US = 0
        None = 1
        Disabled = 1
        PL_Disabled = 1
        SpellCheck_None = 1
        PL_SpellCheckDisabled = 1
        LANG_NONE = 1
        PL_SpellCheckMode_None = 1
        AlwaysOff = 1
        Turn_Off_Spell_Checker = 1
        English_UK = 2
    End Enum

    Public Enum PL_VendTransType
        ''' <summary>
        ''' Both shares 0 with the journal names. PL_VendTransDTType below puts JOURNAL at 5 and
        ''' Discount at 3, so a value cannot be cast between the two.
        ''' </summary>
        Journal = 0
        GenJournal = 0
        MainJournal = 0
        Both = 0
        Invoice = 1
        PurchaseInvoice = 1
        tlcVendTrInvoice = 1
        emptInvoice = 1
        mpfVendTrans = 1
        Payment = 2
        Payments = 2
        BuySettle = 2
        PrePayment = 3
        VendPre = 3
        Deposit = 3
        DEBIT = 3
        Credit = 4
    End Enum

    Public Enum PL_DeliveryCostType
        Addition = 0
        Multiply = 1
    End Enum

    Public Enum PL_CubeType
        ''' <summary>
        ''' Each of the values 0 to 2 has two or three names.
        ''' </summary>
        Created = 0
        Added = 0
        ViewSavedNew = 0
        Updated = 1
        Edited = 1
        ViewSavedOverOLAP = 1
        Deleted = 2
        ViewDeleteFromOLAP = 2
    End Enum

    Public Enum PL_InvTrackingModuleTypes
        Inventory = 0
        ModuleInventory = 0
        Adjustment = 1
        Adjustments = 1
        aectm_Adjustments = 1
        Manufacturing = 2
        ' A stock count is tracked as an adjustment with the source "Stock Count" (the count
        ' listing, frmRptInvCountStockSetup, finds it so).
        StockCount = 1
        enumStockCount = 1
        ''' <summary>
        ''' No member is 3, so the values jump from 2 to 4.
        ''' </summary>
        Purchases = 4
        PickTicket = 5
        Sale = 6
    End Enum

    Public Enum PL_VendTransDTType
        Normal = 0
        Invoice = 1
        ItemAmount = 1
        PurchaseInvoice = 1
        tlcVDInvoice = 1
        Invoiced = 1
        Payment = 2
        RECEIPT = 2
        Discount = 3
        PurchasePayDisc = 3
        VendorSettlement = 3
        TaxAdjustment = 4
        JOURNAL = 5
        GenJournal = 5
        Accural = 5
    End Enum

    Public Enum PL_AuthorizationReq
        ''' <summary>
        ''' The same 0, 1, 2 as PL_CreditNoteReasonReq, which adds IsRequired and Enforced for 2.
        ''' </summary>
        Allow = 0
        Warning = 1
        Xerror = 2
    End Enum

    Public Enum PL_ReceiptPaymentType
        Receipt = 0
        prReceipt = 0
        Payment = 1
        prPayment = 1
    End Enum

    Public Enum PL_CreditNoteReasonReq
        Allow = 0
        Warning = 1
        Xerror = 2
        IsRequired = 2
        Enforced = 2
    End Enum

    Public Enum PL_CustTransDTType
        ''' <summary>
        ''' Numbering starts at 1, so 0 has no name.
        ''' </summary>
        Invoice = 1
        InvoiceLine = 1
        dtt_Invoice = 1
        aictt_Invoice = 1
        TransDTType_Order = 1
        Payment = 2
        clTT_TYPERECEIPT = 2
        PL_CUST_TRANS_DT_TYPE_PAY = 2
    End Enum

    Public Enum PL_AROverCreditLimitINV
        ''' <summary>
        ''' 2 is XError here and Block in PL_AROverCreditLimit, which has no 3 for Authorization.
        ''' </summary>
        Allow = 0
        Warning = 1
        XError = 2
        Authorization = 3
    End Enum

    ' tblCoOpts.intARConfirmDelDtOnSaleDoc, the company options' three choices: 0 Block (saved as
    ' Allow; the sales and delivery advice forms' Disabled, Force and DefaultButShowWarning: a
    ' non-admin needs an authoriser, an admin a Yes/No), 1 Warning (Enabled, ShowWarning: everyone
    ' gets a Yes/No) and 2 Ignore (no delivery-day check).
    Public Enum PL_ARConfirmDeliveryDateOnSale
        Disabled = 0
        Allow = 0
        Force = 0
        DefaultButShowWarning = 0
        Warning = 1
        Enabled = 1
        ShowWarning = 1
        Ignore = 2
    End Enum

    Public Enum PL_InvAlertOnMinMarginPerc
        ''' <summary>
        ''' There are only two choices, and Warning is 0 here, where the other warning enums put
        ''' Warning at 1.
        ''' </summary>
        Warning = 0
        Alert_User = 0
        Authorize = 1
        Require_Authorization = 1
    End Enum

    Public Enum PL_ARCreditBlockOnOverdueORD
        ''' <summary>
        ''' The same 0 to 2 as PL_ARCreditBlockOnOverdueINV, which calls 2 XError and adds
        ''' Authorization 3.
        ''' </summary>
        None = 0
        Allow = 0
        bNever = 0
        Warning = 1
        Block = 2
    End Enum

    Public Enum PL_ARCreditBlockOnOverdueINV
        None = 0
        Allow = 0
        bNever = 0
        Disabled = 0
        PL_ARCREDITOVERDUE_NONE = 0
        Warning = 1
        XError = 2
        Authorization = 3
    End Enum

    Public Enum PL_APOverReceivingReq
        ''' <summary>
        ''' ItemLevel 3 comes after the 0 to 2 trio; IgnoredLevel shares 0 with Allow.
        ''' </summary>
        Allow = 0
        IgnoredLevel = 0
        Warning = 1
        Xerror = 2
        ItemLevel = 3
    End Enum

    Public Enum PL_APPartDeliveriesReq
        ''' <summary>
        ''' DeliveriesWithoutBackorders shares 2 with Xerror, and AllowBackorders shares 0 with
        ''' Allow.
        ''' </summary>
        Allow = 0
        AllowBackorders = 0
        Warning = 1
        Xerror = 2
        DeliveriesWithoutBackorders = 2
    End Enum

    Public Enum PL_AROverCreditLimit
        Allow = 0
        Warning = 1
        Block = 2
    End Enum

    Public Enum PL_LedgerConsolidationMode
        ''' <summary>
        ''' FullLedger shares 0 with PL_Consolidation_None, not with PL_Consolidation_Full, which is
        ''' 1.
        ''' </summary>
        FullLedger = 0
        PL_Consolidation_None = 0
        PL_Consolidation_Full = 1
        PL_Consolidation_EntryTypes = 2
    End Enum

    Public Enum PL_GroupCode
        PL_GroupCode_Accounts = 0
        PL_GroupCode_Cash = 1
    End Enum

    Public Enum PL_SalesPersonReq
        SalesPersonAllow = 0
        SalesPersonWarning = 1
        PL_SalesPersonReq_Warn = 1
        SalesPersonError = 2
        PL_SalesPersonReq_Stop = 2
        IsRequired = 2
        Enforced = 2
    End Enum

    Public Enum PL_ManufacturingType
        BOM = 0
        Inv = 1
        Lab = 2
        Mach = 3
        RC = 4
    End Enum

    Public Enum PL_InvLocationTypes
        Physical = 0
        PhysicalWithExternalStock = 1
        VirtualTruckLocated = 2
    End Enum

    Public Enum PL_CustomReportModules
        SMS = 0
        Manufacturing = 1
        FixedAsset = 2
    End Enum

    Public Enum PL_AuthDocType
        Inventory = 0
        MF_Jobs = 1
    End Enum

    ''' <summary>
    ''' The change an inventory issue's authorisation is kept for (clAuthTrack.ChangeType): an item
    ''' issued outside the budget or over it. Numbered after the change types clAuthTrack names.
    ''' </summary>
    Public Enum PL_AuditDocChangeType
        Non_Budget = 13
        Overbudget = 14
    End Enum

    ''' <summary>
    ''' The change a manufacturing job's authorisation is kept for (clAuthTrack.ChangeType): an
    ''' adjusted job, numbered as clAuthTrack's adjust.
    ''' </summary>
    Public Enum PL_TransType
        MJ_Adjust = 12
    End Enum

    Public Enum AuthType
        ''' <summary>
        ''' mEntEnums declares the same AuthType; refer to this one as mEnums.AuthType.
        ''' </summary>
        Sales = 0
        Purchases = 1
        Pur_obj_cmdDisc = 1
        Inventory = 2
        Manufacture = 3
        POS = 4
        RefChg = 5
    End Enum

    Public Enum PL_AccrualProcessing
        GRV = 0
        VendorInvoice = 1
    End Enum

    Public Enum PL_UserTrackingActivation
        No = 0
        YesOptional = 1
        YesMandatory = 2
    End Enum

    Public Enum PL_PurchaseDocType
        intInvoice = 0
        intOrder = 1
        intQuote = 2
    End Enum

    Public Enum clTXM_AR_AP
        clAR_Invoice = 0
        clAP_Invoice = 1
    End Enum

    Public Enum PL_PurchSalesPaidBy
        ''' <summary>
        ''' clUserSet keeps SalesPayVia and PurchPayVia as text ("On Account"), not as this number.
        ''' </summary>
        Account = 0
        Cash = 1
    End Enum

    Public Enum PL_CustStatusType
        Open = 0
        Cleared = 1
    End Enum

    Public Enum PL_ARTransactions
        Sales_Person_Change = 0
    End Enum

    Public Enum InvType
        ''' <summary>
        ''' 4 is the number PL_InvItemType gives its service and non-stock names.
        ''' </summary>
        NonStockInventoryItem = 4
        ''' <summary>Misc (GL) items, tblInv.intType 5: no location stock, no bins (frmWHStockPick skips type 5 lines' bin lookup).</summary>
        Misc = 5
    End Enum

    ''' <summary>tblInvSerialTypes.intType: 1 lots, 0 serial numbers (Palladium Enterprise's serial dialogs treat type 1 as lot tracking).</summary>
    Public Enum InvSerialLotType
        Lot = 1
    End Enum

    ''' <summary>A document line's type as frmWHStockPick reads it from tblInv.intType: a line-total line is none of the item
    ''' types 1, 4, 5, 11; 2 is chosen here, as no item has it.</summary>
    Public Enum DocumentLineType
        pdLineTotal = 2
    End Enum

    Public Enum InvJournalType
        ''' <summary>
        ''' 2 is the number PL_InvItemType gives KIT.
        ''' </summary>
        PL_Kit_Master = 2
    End Enum

    Public Enum AccountClasses
        ''' <summary>
        ''' Values 0 to 3, each with one name.
        ''' </summary>
        SalesReturns = 0
        DiscountAllowed = 1
        DiscountReceived = 2
        ControlInvCost = 3
    End Enum

    ''' <summary>Account types of the income statement, numbered as tblAccountType / PL_AccountType (Revenue 4, Expense 5).</summary>
    Public Enum AccountTypes
        Revenue = 4
        COGS = 5
    End Enum

End Module
