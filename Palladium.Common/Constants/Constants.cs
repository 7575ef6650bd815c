using System.ComponentModel;

namespace Palladium.Common.Constants
{
    public enum AccountClass
    {
        INV = 0,
    }

    public enum AccountType
    {
        Liabilities = 0,
        Expense = 1,
        Assets = 2,
        Income = 3,
        Equity = 4,
        CurrentEarnings = 5,
        Financial = 6,
        Revenue = 7,
    }

}
