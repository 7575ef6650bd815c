/*
 * Four file types with explicit values 0 to 3, so each number stays fixed.
 */
namespace Palladium.Entities.Business
{
    public enum TransactionFileTypes
    {
        Excel = 0,
        CSV = 1,
        ExcelXlsx = 2,
        TXT = 3,
    }

}
