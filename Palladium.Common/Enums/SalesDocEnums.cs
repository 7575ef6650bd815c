namespace Palladium.Common.Enums
{
    // The codes the sales screens (SalesViewModel, SalesInvoiceViewViewModel) compare document lines,
    // authorisation rows and dispatches with. Line and item kinds are tblInv.intType codes as the
    // settings' PL_InvItemType numbers them (stock 1, kit/BOM 2, service 4, buy-out 11).

    /// <summary>The GL group of a sales line (tblInv.intType).</summary>
    public enum InvGlGrpType
    {
        Inventory = 1,
        Service = 4,
        Buyout = 11
    }

    /// <summary>tblInv.intType as the sales lines test it.</summary>
    public enum InventoryTypeEnum
    {
        Stock = 1,
        BOM = 2,
        Kit = 2,
        Service = 4
    }

    public enum StockType
    {
        Kit = 2,
        Service = 4
    }

    public enum InventoryMasterType
    {
        Service = 4
    }

    public enum InvoiceType
    {
        NonStockFinishedProduct = 4
    }

    public enum SalesTypeEnum
    {
        ServiceItem = 4,
        BuyOut_Item = 11
    }

    public enum SalesTransType
    {
        Buyout = 11
    }

    /// <summary>A sales line's type (tblInv.intType; the timber and price-change lines are the order lines' own codes).</summary>
    public enum ProductType
    {
        Inventory = 1,
        KitAssembly = 2,
        Labour = 4,
        ServiceOrRecurringChg = 4,
        Buyout = 11,
        Block = 13,
        TimberMetricLine = 14,
        SellingPriceChange = 15
    }

    /// <summary>The stock lines of a sale: sold from stock, back-ordered, exchanged, or other expenses.</summary>
    public enum SalesLineType
    {
        Stock = 1,
        Otherexpenses = 5,
        BackOrderStock = 11,
        ExchangeStock = 12
    }

    /// <summary>The item-number lines (stock and back-order/buy-out items).</summary>
    public enum SalesTypeMask
    {
        SL_ItemNumber = 1,
        SL_BOItemNumber = 11
    }

    /// <summary>How a line is sold: G from stock at the calculated cost, P as a buy-out.</summary>
    public enum PL_SalesModType
    {
        G = 1,
        P = 11
    }

    /// <summary>How a delivery method's rate is worked (tblDeliveryMethods rate type).</summary>
    public enum DeliveryMethodRateType
    {
        Fixed = 0,
        PerUnit = 1,
        PerWeight = 2,
        OfUnitValue = 3
    }

    /// <summary>A delivery cost line: one flat amount or an amount per unit.</summary>
    public enum DeliveryCostTypeEnum
    {
        Flat = 0,
        PerUnit = 1
    }

    /// <summary>The cost kinds of a line's landed cost.</summary>
    public enum CostsType
    {
        MAIN = 0,
        LCC = 1,
        SC = 2,
        MP = 3
    }

    public enum SerialOrLotType
    {
        Lot = 0,
        Serial = 1
    }

    /// <summary>A serial number's state (the settings' PL_SerialNumberStatus codes).</summary>
    public enum SerialStatus
    {
        Purchased = 0,
        Sold = 1
    }

    public enum SerialStatusType
    {
        Sale = 1,
        Return = 0
    }

    /// <summary>tblTerms intTermType.</summary>
    public enum TermTypeEnum
    {
        SameAsInvoice = 0,
        InstallMent = 1,
        InstallmentSale = 1,
        InstalmentSale = 1
    }

    /// <summary>The module an authorisation row belongs to.</summary>
    public enum AuthDocTypeEnum
    {
        AR = 0,
        AP = 1
    }

    public enum DocTypeForAuthEnum
    {
        AccountReceivable = 0,
        AccountPayable = 1
    }

    public enum PrimaryDocType
    {
        Invoice = 0
    }

    public enum ARDocType
    {
        Invoices = 0,
        SalesOrders = 2,
        VOID = 9
    }

    /// <summary>What an authorisation row records being changed.</summary>
    public enum AuthChangeType
    {
        Price = 0,
        LineDiscount = 1,
        InvMargin = 2,
        SalesPerson = 3
    }

    public enum AuthorizationChangeType
    {
        Active = 0
    }

    public enum AuthorizationTransactionTypeEnum
    {
        ChangeSalesPerson = 3
    }

    public enum PrimaryDocumentTypes
    {
        SalesPersonChange = 2
    }

    public enum TypeOfChange
    {
        ADJUSTMENT = 4
    }

    /// <summary>How a sales-order dispatch was settled.</summary>
    public enum DispatchStatusEnum
    {
        Invoice
    }

    public enum TransactionTypeEnum
    {
        InvoiceFromDA = 1
    }

    /// <summary>The module whose auto-complete texts are read.</summary>
    public enum POSMode
    {
        AR = 0,
        POS = 1
    }

    public enum InvSearchType
    {
        Inventory = 1
    }

    /// <summary>The sales transaction kinds the order screens test besides ARSalesType's own names.</summary>
    public static class PL_TransactionType
    {
        public const ARSalesType ChangeOrder = ARSalesType.ChangeOrder;
        public const ARSalesType CreditConverted = ARSalesType.CreditConverted;
    }

    /// <summary>Where a line's moving average is kept (tblCoOpt GPCalcInvLevel): per location or the main location only.</summary>
    public enum MALocationExLC
    {
        SameLocation = 0,
        MainLocation = 1
    }
}
