namespace Palladium.Common.Report
{
    /// <summary>Columns of the inventory adjustment grid; the name is the column's field name.</summary>
    public enum AdjustmentCols
    {
        PartNumber = 0,
    }
}
