namespace Palladium.Common.Enums
{
    // The codes the quotation screens (CreateQuotationViewModel, CreateQuotationViewViewModel,
    // FreehandQuotesViewModel, DeliveryAdviceViewModel) compare lines, delivery methods and options
    // with. Item kinds are tblInv.intType codes as the settings' PL_InvItemType numbers them (stock 1,
    // kit/BOM 2, service/labour 4, buy-out 11). Delivery billing methods and rate types are the
    // numbers the quotation's own delivery-cost code compares (1 flat, 2 weight, 3 volume, 4 the
    // greater of both, 5 units, 6 distance, 7 pallets; rate 2 a fixed amount, 3 an amount per unit).

    /// <summary>The rate type of a delivery-method band.</summary>
    public enum DeliveryRateType
    {
        DeliveryCost = 2,
        DeliveryCostRate = 3
    }

    public enum DeliveryRateTypeEnum
    {
        FixAmount = 2,
        Fixed = 2,
        AmountPerUnit = 3,
        PerUnit = 3,
        // The delivery methods screen's names: a fixed cost per delivery, and the per-unit rate.
        Fixed_Cost = 1,
        Variable = 3
    }

    public enum DeliveryRateTypes
    {
        Fixed = 2,
        PerKg = 3
    }

    /// <summary>How a delivery method bills (tblDeliveryMethods billing method).</summary>
    public enum BillingMethodType
    {
        TotalPalette = 1,
        Weight = 2,
        Volumetric = 3,
        HigherOfWeightOrVolume = 4,
        QtyOfOrders = 5,
        DeliveryPalletType = 7
    }

    public enum BillingMethods
    {
        Fixed = 1,
        Weight = 2,
        VolumeWeight = 3,
        HeigherVolWeight = 4,
        TotalOrdered = 5,
        DistanceKm = 6,
        Pallet = 7
    }

    public enum clBillingMethods
    {
        Fixed = 1,
        PerKg = 2,
        PerCbm = 3,
        WeightVol = 4,
        DefUnits = 5,
        PalletUnits = 7
    }

    /// <summary>tblInv.intType of a quotation line (compared with the line's int Type as it is).</summary>
    public static class ItemTypes
    {
        public const int Inventory = 1;
        public const int Service = 4;
        public const int BuyOut = 11;
        public const int DealerExchangeItem = 11;
    }

    public enum WSItemType
    {
        Inventory = 1,
        Labour = 4,
        Buyout = 11
    }

    public enum SOItemType
    {
        AutoBuild = 2,
        Labour = 4,
        NonStock = 4
    }

    public enum InventoryTypes
    {
        BuyOut = 11
    }

    public enum LineTypeEnum
    {
        Stock = 1
    }

    public enum SalesType
    {
        Inventory = 1,
        Buyout = 11
    }

    public enum SysItemType
    {
        eStock = 1,
        eServicesExternal = 11
    }

    /// <summary>The cost a line's gross profit is worked from (tblCoOpt GPCalcLPP, as GPCalcLPP numbers it).</summary>
    public enum GPCalcOption
    {
        LRC = 0,
        Std = 1,
        WA = 2,
        MA = 3
    }

    public enum EnumGPCalcLPP
    {
        Average_Cost = 0,
        Standard_Cost = 1,
        Current_Cost = 2,
        Previous_Cost = 3
    }

    /// <summary>Whether costs are kept per location or for the company (tblCoOpt GPCalcInvLevel).</summary>
    public enum GPCalcLevelOption
    {
        Loc = 0,
        Main = 1
    }

    public enum EnumGPCalcInvLevel
    {
        Location = 0,
        Node = 1
    }

    /// <summary>The movement a serial number's last status must show (its first character: 1 issued, 0 returned).</summary>
    public enum SerialTypecheck
    {
        Transfer = 0,
        Issued = 1
    }

    public enum SerialDocTypes
    {
        Lot = 0,
        Serial = 1
    }

    /// <summary>tblCoOpt reference check: none, warn when the reference was used, or refuse it.</summary>
    public enum RefrenceCheckEnforced
    {
        NoCheck = 0,
        NoRule = 1,
        MustEnter = 2
    }

    /// <summary>tblCoOpt BlockOnOverdueINV / BlockOverCreditLimitINV: 1 warns, 2 asks for authorisation.</summary>
    public enum BlockOverDueInvoices
    {
        Warning = 1,
        ErrorWithAuth = 2
    }

    /// <summary>A workshop document's JobStatus: a quote stays open until it becomes a job.</summary>
    public enum StatusType
    {
        Quote = 0,
        Job = 1,
        Invoice = 2
    }

    public enum JobStatus
    {
        Open = 0
    }

    public enum ItemDiscriptions
    {
        MiscItem = 11
    }

    /// <summary>A price list's currency kind (PriceListType).</summary>
    public enum PriceListEnum
    {
        HomeCurrencyPrice = 0
    }

    /// <summary>The order-line kinds of a delivery advice line (tblInv.intType: a stock line is 1).</summary>
    public static class PlCommon
    {
        public enum OrderDetType
        {
            STD = 1
        }
    }

    /// <summary>The status a serial number's movement record carries; ArtsNone marks none recorded.</summary>
    public static class modARTS
    {
        public enum ArtsStatus
        {
            ArtsNone = 0
        }
    }

    // Line kinds of a workshop document line that are not inventory types (compared with the
    // line's int Type as it is); the codes are chosen clear of the tblInv.intType codes.
    public static class EntityType
    {
        public const int MultiUOMLine = 16;
    }

    public static class LineEntityType
    {
        public const int Bundle = 17;
    }

    /// <summary>The optional-field set a free-hand quote's auto-complete values belong to (the AR documents' set, 2).</summary>
    public enum ModuleEnum
    {
        Freehand = 2
    }

    public enum OptFieldTypesEnum
    {
        FreehandQUSalesOrder = 2
    }

    /// <summary>The document an authorisation row tracks (AR 0, as AuthDocTypeEnum).</summary>
    public enum TransactionDocType
    {
        SICredit = 0
    }

    /// <summary>What an authorisation row records (an adjustment, as TypeOfChange.ADJUSTMENT).</summary>
    public enum AdjustmentType
    {
        Adjustment = 4
    }
}
