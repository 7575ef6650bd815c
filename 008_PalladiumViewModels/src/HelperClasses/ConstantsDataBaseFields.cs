namespace Palladium.ViewModels
{
    /// <summary>
    /// Where the company data is kept: the company database is SQL Server, so the SQL lookups are
    /// the ones taken.
    /// </summary>
    public static class ConstantsDataBaseFields
    {
        public static bool IsUseSQL = true;
    }
}
