namespace Palladium.Common.Shared
{
    /// <summary>Fixed numbers the sales screens pass for a document's first line.</summary>
    public static class Constants
    {
        public const int GetZero = 0;
    }
}
