namespace Palladium.Common.Enums
{
    /// <summary>The columns of the accounts import sheet, by position (the export writes them in this order).</summary>
    public enum AccountImportExportColumn
    {
        GLNumber = 0,
        Description = 1,
        AccountType = 2,
        GroupCode = 3,
        AccountClass = 4,
        Period1 = 5,
        Period2 = 6,
        Period3 = 7,
        Period4 = 8,
        Period5 = 9,
        Period6 = 10,
        Period7 = 11,
        Period8 = 12,
        Period9 = 13,
        Period10 = 14,
        Period11 = 15,
        Period12 = 16,
        Field1 = 17,
        Field2 = 18,
        Field3 = 19,
        Field4 = 20,
        Field5 = 21,
        Field6 = 22,
        IsInactive = 23
    }

    /// <summary>The months by name in calendar order, as the company's financial months are named.</summary>
    public enum MonthsOfFinancialYear
    {
        January = 1,
        February,
        March,
        April,
        May,
        June,
        July,
        August,
        September,
        October,
        November,
        December
    }
}
