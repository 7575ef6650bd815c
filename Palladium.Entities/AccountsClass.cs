namespace Palladium.Entities
{
    /// <summary>
    /// The account classes (tblAccounts.intAccClass) the summary's ratios group by: classes up to
    /// accounts receivable are current assets, long-term debt is left out of current liabilities,
    /// revenue and operating revenue make the gross figure, general and admin and operating
    /// expenses the overheads.
    /// </summary>
    public enum AccountsClass
    {
        Receivable = 3,
        Payable = 13,
        OthreLiabilities = 20,
        GrossPurchase = 29,
        GrossSales = 30,
        OtherAllowances = 36,
        SalesAdminExpenses = 37
    }
}
