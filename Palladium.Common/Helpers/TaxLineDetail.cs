namespace Palladium.Common.Helpers
{
    /// <summary>
    /// One tax line of a document as the sales screens collect them before saving (the callers
    /// only build the list so far).
    /// </summary>
    public class TaxLineDetail
    {
    }
}
