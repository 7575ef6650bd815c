namespace Palladium.Common.Enums
{
    /// <summary>
    /// Sources of an item's stock movements as the workshop resource usage report passes them; the
    /// numbers follow the inventory tracking module types (PL_InvTrackingModuleTypes): APJ the
    /// purchases journal (4), MCH manufacturing (2).
    /// </summary>
    public enum JournalSourceEnum
    {
        MCH = 2,
        APJ = 4
    }
}
