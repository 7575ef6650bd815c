using NorreLio.Palladium.Common.Settings;

namespace Palladium.Common.Enums
{
    /// <summary>
    /// tblInv.intType as the POS sale screen reads it: Palladium Enterprise's frmPOSSales prices types 1 and 11 on the
    /// grid quantity (others on the stock quantity), treats 11 as a buy-out item and costs type 4 at
    /// standard cost.
    /// </summary>
    public enum InvType
    {
        Typical = 1,
        Standard = 4,
        BOI = 11
    }

    /// <summary>
    /// The status digit a serial number keeps of its last document (tblInvSerialExt): 1 after a credit
    /// or negative line, 2 after an invoice (Palladium Enterprise's frmSales serial adjust).
    /// </summary>
    public enum InventoryDocTypeEnum
    {
        Invoice = 1,
        CreditMemo = 2
    }

    /// <summary>tblInvSerialTypes.intType: 0 is serial-numbered (Palladium Enterprise's frmDataCheck checks serial numbers where intType = 0).</summary>
    public enum PartSerialType
    {
        Serial = 0
    }

    /// <summary>Document types of POS authorisation tracking rows (tblAuthorizeTracking.intDocType).</summary>
    public enum PalladiumDocTypeEnum
    {
        AD = mEntEnums.AuthType.POS
    }

    /// <summary>Change type of the reprint-last-invoice authorisation, after the settings' ChangeType values.</summary>
    public enum AdjustTypeEnum
    {
        POSREPRINTLASTINVOICE = 10
    }

    /// <summary>Change type of a line removed from a POS sale with authorisation (7, as the caller notes).</summary>
    public enum AuthTrackingGroups
    {
        Remove = 7
    }

    /// <summary>Change types of the POS account-sale and credit-limit authorisations.</summary>
    public enum AuthorizationChangeTypes
    {
        AccountSales = 11,
        CreditLimitPercentage = 12
    }

    /// <summary>Document type of an over-credit-limit authorisation on a sale.</summary>
    public enum OverDueCreditType
    {
        Sales = mEntEnums.AuthType.Sales
    }

    /// <summary>Document type of a sales order / lay-by authorisation (Palladium Enterprise's frmPOSSales uses PL_AuthID.SalesOrder).</summary>
    public enum ARTransactionsType
    {
        SalesOrder = mEntEnums.PL_AuthID.SalesOrder
    }

    /// <summary>Change type of the pay-by-account authorisation at the POS tender.</summary>
    public enum USFloatChangeType
    {
        LayBys = mEntEnums.ChangeType.Laybys
    }

    /// <summary>tblInvF.intType of item files shown on every document (the sales screen passes 1).</summary>
    public enum SalesDocument
    {
        Invoice = DocumentLinkType.ItemLinked
    }

    /// <summary>The Kenya device kind (tblEFDRegisterConfigKenya.intKenyaConfigurationType) that asks for the customer's TPIN.</summary>
    public enum EnumKenyaETIMS
    {
        Plugins = KenyaEFDType.ETIMS
    }

    /// <summary>A terminal's queued drawer status change (tblOfflineDrawersDT).</summary>
    public enum OfflineDataType
    {
        SaveDrawerState = DrawerActionTypeEnum.StatusOffUse
    }

    /// <summary>tblCustTrans.intTransType of debit and credit notes (journals, shown by their journal document ID).</summary>
    public enum TransactionTypes
    {
        ARDebitCreditNotes = mEnums.PL_CustTransType.Journal
    }

    /// <summary>The receipt lines of a payment (tblCustTransDT), as POSReceipts reads them with 3.</summary>
    public enum SalesFormType
    {
        Receipts = 3
    }
}

namespace Palladium.Common.Enums
{
    /// <summary>Authorisation change types of the POS secured actions.</summary>
    public static class SecureGridNumber
    {
        public enum LT_SecureGridNumber
        {
            POSPayouts = 13
        }
    }
}
