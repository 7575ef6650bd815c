using System.ComponentModel;

namespace Palladium.Common.Enums
{
    /// <summary>The project allocation grid's columns, each described by the entity field it shows.</summary>
    public enum AllocationFieldName
    {
        [Description("PartNumber")]
        Number
    }
}
