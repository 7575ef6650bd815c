namespace Palladium.Common.Shared
{
    /// <summary>Fixed numbers the sales screens pass for a document's first line.</summary>
    public static class Constants
    {
        public const int GetZero = 0;

        /// <summary>The sale the POS screen posts when tendered and cleared: an invoice.</summary>
        public enum TransactionType
        {
            ClearScreen = Enums.ARSalesType.Invoice
        }

        /// <summary>tblAccounts.intAccType: balance-sheet (asset) accounts, revenue and expense accounts.</summary>
        public enum AccountType
        {
            Financial = NorreLio.Palladium.Common.Settings.mEnums.PL_AccountType.ASSET,
            Revenue = NorreLio.Palladium.Common.Settings.mEnums.PL_AccountType.INCOME,
            Expense = NorreLio.Palladium.Common.Settings.mEnums.PL_AccountType.EXPENSE
        }

        /// <summary>tblAccounts.intAccClass: the inventory asset class.</summary>
        public enum AccountClass
        {
            INV = 5
        }

        /// <summary>tblCustTrans.intTransType of the document a POS receipt pays.</summary>
        public enum CreateDocument
        {
            Invoice = NorreLio.Palladium.Common.Settings.mEnums.PL_CustTransType.Invoice
        }
    }
}
