namespace Palladium.Common.Helpers
{
    /// <summary>
    /// One tax line of a document as the sales screens collect them before saving (the callers
    /// only build the list).
    /// </summary>
    public class TaxLineDetail
    {
    }
}
