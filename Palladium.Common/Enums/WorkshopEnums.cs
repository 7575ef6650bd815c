namespace Palladium.Common.Enums.Workshop
{
    /// <summary>The types of a user-defined field (OptField), as the IDs of their rows in tblFieldTypeMaster.</summary>
    public static class OptField
    {
        public const int List = 3;
    }
}
