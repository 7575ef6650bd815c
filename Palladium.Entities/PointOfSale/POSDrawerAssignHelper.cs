using System;

namespace Palladium.Entities.PointOfSale
{
    /// <summary>A drawer handed to a user for a session: who, on which terminal, with which screens and opening cash.</summary>
    public class POSDrawerAssignHelper
    {
        public string DrawerName { get; set; }
        public string AssignedUser { get; set; }
        public string CreateUser { get; set; }
        public string CashTender { get; set; }
        public bool IsAllowChangeUsers { get; set; }
        public Guid DrawerSessionId { get; set; }
        public int? OfflineTerminalId { get; set; }
        public int ProfileMenuId { get; set; }
        public int ShortcutbarId { get; set; }
        public DateTime SessionDate { get; set; }
        public decimal OpenCash { get; set; }
    }
}
