using System.ComponentModel;

namespace Palladium.Common.Enums
{
    // The numbers below are the stored codes the sales, POS and workshop screens compare with:
    // tblInv.intType for line types, the company options (tblCoOpt) for the cost and stock rules,
    // the settings' PL_* enumerations for the rest.

    /// <summary>tblInv.intType of a sales line.</summary>
    public enum InvTypeEnum
    {
        Inventory = 1,
        RetailAssembly = 2,
        Buyout = 11
    }

    /// <summary>tblInv.intType of a document line.</summary>
    public enum LineType
    {
        InventoryItem = 1,
        Item = 1,
        ProductStuff = 1,
        GLAccount = 5,
        SerialLotItem = 10
    }

    /// <summary>The stock, serial and buy-out line types, the serial/lot kinds and the serial assignment texts.</summary>
    public static class PalladiumEnums
    {
        public enum NonInvLineType
        {
            Inventory = 1,
            Serialable = 10,
            BuyOut = 11
        }

        public enum SerialLotType
        {
            Lot = 0,
            Serial = 1
        }

        /// <summary>What a serial/lot line shows in its SerialOrLot column.</summary>
        public enum SpecialAssignation
        {
            [Description("Assigned")]
            Assigned,
            [Description("Unassigned")]
            Unassigned
        }
    }

    /// <summary>The SerialOrLot column's texts.</summary>
    public static class SerialLotEnum
    {
        public const string Assigned = "Assigned";
        public const string Unassigned = "Unassigned";
    }

    public static class CommonEnum
    {
        /// <summary>A serial/lot line's state, as Palladium.Common.Enums.SerialLotStatus numbers it.</summary>
        public enum SerialLotStatus
        {
            Assigned = 0,
            New = 1,
            Unassigned = 2
        }

        public enum TypeOfItem
        {
            Stock = 1,
            BuyOut = 11
        }
    }

    /// <summary>The cost a line's gross profit is worked from (tblCoOpt GPCalcLPP).</summary>
    public enum GPCalcLPP
    {
        LastReceiptCost = 0,
        LandingCost = 1,
        MovingAverage = 2,
        Last5AvgReceiptCost = 3
    }

    /// <summary>The same option as GPCalcLPP, under the names the sales screen uses.</summary>
    public enum ePL_LPPType
    {
        Localised = 0,
        Standard = 1,
        MarketAverage = 2,
        LastReceived = 3
    }

    /// <summary>Whether costs are kept per location or for the whole company (tblCoOpt GPCalcInvLevel).</summary>
    public enum GPCalcInvLevel
    {
        ManageByLocation = 0,
        ManageByMainOnly = 1
    }

    public enum ePL_InventoryLev
    {
        Location = 0,
        Main = 1
    }

    /// <summary>What a sale does when the stock is not there (tblCoOpt SOUnavailable).</summary>
    public enum StockMonitoring
    {
        None = 0,
        AlertUser = 1,
        CancelTransaction = 2
    }

    /// <summary>tblCoOpt BlockOnOverdueINV/ORD: 0 lets a customer with overdue amounts buy.</summary>
    public static class CurrencyOverDue
    {
        public const int Allow = 0;
    }

    /// <summary>tblCoOpt SalesPersonReq.</summary>
    public enum SalesPersonRequiredOption
    {
        Warning = 1,
        Required = 2
    }

    /// <summary>tblCoOpt AROverCreditLimit (invoices).</summary>
    public enum PL_AROverCreditLimitArguments
    {
        Allow = 0,
        Warning = 1,
        Block = 2
    }

    /// <summary>The documents an item's attached files go with (tblDocuments.intAttachOn); POS takes those set for all.</summary>
    public enum DocumentItem
    {
        POS = 1,
        Invoice = 2,
        SalesOrder = 3,
        Quote = 4
    }

    /// <summary>A POS drawer's state (the settings' PL_POSDrawerStatus).</summary>
    public enum CashDrawerStatus
    {
        Closed = 0,
        Open = 1
    }

    public enum DrawerStatus
    {
        Closed = 0,
        Open = 1
    }

    public enum DecimalPlaces
    {
        Two = 2,
        Four = 4
    }

    public enum SerialLotTypeEnum
    {
        Lot = 0,
        Serial = 1
    }

    /// <summary>The sales document picker's editable columns, matched by name.</summary>
    public enum SalesDocFieldName
    {
        Selected,
        InvoiceQty
    }

    /// <summary>A yes/no flag as the database stores it.</summary>
    public enum DBYesNoStatus
    {
        No = 0,
        Yes = 1
    }

    /// <summary>tblInvSerialTypes.intExpiryDateAuth: what choosing an expired serial/lot number does.</summary>
    public enum ExpiryDateAuthorization
    {
        Allow = 0,
        Warning = 1,
        Block = 2
    }

    /// <summary>tblInvSerialTypes' number format: the characters a serial/lot number may hold.</summary>
    public enum SerialLotFormats
    {
        AllCharacters = -1,
        Alpha = 0,
        AlphaNumeric = 1,
        Numeric = 2
    }

    /// <summary>The goods-received and delivery-advice accrual: 0 posts by the posting reference.</summary>
    public enum GrvAccrualType
    {
        PostingRef = 0,
        Off = 1
    }

    /// <summary>The workshop document picker's sort choices, in the order its list shows them.</summary>
    public enum WorkShopDocPickerSortFields
    {
        [Description("Job Number")]
        JobNumber = 0,
        [Description("Serviceable Item Code")]
        SerItemCode = 1,
        [Description("Owner Code")]
        OwnerCode = 2,
        [Description("Customer Code")]
        CustomerCode = 3,
        [Description("Date")]
        Date = 4,
        [Description("Reference Number")]
        ReferenceNumber = 5,
        [Description("Total")]
        Total = 6
    }

    /// <summary>A POS drawer's states and the offline queue's entry for a drawer close (the sync reads it as DrawerActionTypeEnum.Closed).</summary>
    public static class PoSEnums
    {
        public enum PosStates
        {
            Assigned = 0,
            InUse = 1,
            CashedOut = 2
        }

        public enum OfflineDocumentsType
        {
            CloseDrawer = 3
        }
    }

    /// <summary>The offline queue's entry for a drawer assignment (DrawerActionTypeEnum.Assigned).</summary>
    public enum PosActionTypes
    {
        PosAssign = 2
    }

    /// <summary>The POS sale grid's columns as its GridAfterEdit numbers them.</summary>
    public enum SaleEntityField
    {
        PartNumber = 1,
        Quantity = 4,
        Price = 6,
        Amount = 10
    }

    public enum EditActions
    {
        Description = 3,
        Qty = 4,
        Price = 6
    }

    /// <summary>The POS grid's discount column and the margin check run over a whole row.</summary>
    public static class POSDashboardGrid
    {
        public const int CellDiscperc = 7;
        public const int GridRowGroup = 8;
    }

    /// <summary>What an authorisation on a sales line allowed (the settings' ChangeType numbering).</summary>
    public enum ARAuthorizationActionType
    {
        PriceOverridden = 0,
        DiscountApplied = 1,
        ReturnExceedsLimits = 3,
        MarginOverridden = 9
    }

    /// <summary>tblOrderDoc.intDocType of the POS documents kept as orders.</summary>
    public enum TransTypes
    {
        Order = 1,
        Layby = 3
    }
}
