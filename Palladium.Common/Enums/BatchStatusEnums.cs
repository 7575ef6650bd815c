namespace Palladium.Common.Enums
{
    /// <summary>
    /// Status filter of the sales print batches: Entered lists the documents not printed yet,
    /// Committed all of them (the status byte the batch service reads, 0 or 1).
    /// </summary>
    public enum StatusEnum
    {
        Entered = 0,
        Committed = 1,
    }

    /// <summary>Status filter of the sales e-mail batches: New (not e-mailed yet) or Email.</summary>
    public enum StatusBatchEmailEnum
    {
        New = 0,
        Email = 1,
    }
}
