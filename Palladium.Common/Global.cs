namespace Palladium.Common
{
    /// <summary>
    /// Codes the workshop requisition screen compares its lines with: the item kinds as tblInv.intType
    /// holds them (the settings' PL_InvItemType: inventory 1, assembly/BOM 2, service charge 4) and
    /// whether a line's quantity is being issued (1) or returned (2).
    /// </summary>
    public static class Global
    {
        public enum ItemType
        {
            Inventory = 1,
            Assembly = 2,
            Charge = 4
        }

        public enum IssueQtyType
        {
            Issue = 1,
            Return = 2
        }
    }
}
