namespace Palladium.Common.Enums
{
    /// <summary>The group of a CRM activity status or priority (intStatusGroup / PriorityGroup): new activities take the Customer group's predefined ones.</summary>
    public enum StatusGroupEnum
    {
        Customer = 1,
    }
}
