using System.ComponentModel;

namespace Palladium.Common.Enums
{
    /// <summary>
    /// The kinds of item the inventory picker lists (its type filter shows the descriptions); the
    /// value is the tblInv.intType code the picker's queries select on.
    /// </summary>
    public enum InventoryType : byte
    {
        Item = 1,
        BOM = 2,
        [Description("Serial Number")]
        SerialNumber = 3,
        Asset = 6,
        [Description("Excl. Item BOM")]
        ExIncItemBom = 7,
        // the tblInv.intType codes the quotation screen compares its lines with
        ASSEMBLY = 2,
        SERVICE = 4,
        STANDARD = 4,
        BUYOUT = 11
    }
}
