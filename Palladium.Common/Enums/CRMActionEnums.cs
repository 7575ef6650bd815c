using System.ComponentModel;

namespace Palladium.Common.Enums
{
    /// <summary>The status group of a CRM action status (intStatusGroup): new statuses start in group 1, open.</summary>
    public enum DefaultActionStatusGroup
    {
        Opened = 1,
    }

    /// <summary>The predefined CRM action statuses, matched by their status type text.</summary>
    public enum DefaultActionStatus
    {
        [Description("Reopened")]
        Reopened,
    }
}
