using System.ComponentModel;

namespace Palladium.Common.Enums
{
    /// <summary>A project's stage (tblProjects.intStatus) as the project picker names it.</summary>
    public enum ProjectStatus : byte
    {
        New = 0,
        Active = 1,
        Work = 2,
        Deviation = 3,
        Registration = 4,
        Settlement = 5,
        [Description("Not Active")]
        NotActive = 6,
        Invoicing = 7,
        Invoiced = 8,
        Supervision = 9
    }
}
