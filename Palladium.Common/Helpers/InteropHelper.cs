using System;
using System.Collections.Generic;
using Palladium.Common.Enums;
using Palladium.Entities;

namespace Palladium.Common.Helpers
{
    /// <summary>
    /// What the inventory picker and the sales screens keep between openings in this process: the
    /// last inventory list with the filters it was read with, the customer/vendor item lists, and
    /// per-item settings, tax names and location flags read once per document.
    /// </summary>
    public static class InteropHelper
    {
        /// <summary>Set when the cached inventory list must be read again on the next search.</summary>
        public static bool IsCache = false;

        /// <summary>The inventory list last read by the picker, and the rows it showed after filtering.</summary>
        public static List<InventoryEntity> InvLists = null;
        public static List<InventoryEntity> InvFilteredLists = null;

        /// <summary>Last update of the inventory table when InvLists was read.</summary>
        public static DateTime? ListsDate = null;

        /// <summary>The filters InvLists was read with.</summary>
        public static List<object> InvType = null;
        public static string PriceList = "";
        public static InventoryTypeFind invToFind;
        public static string Location = "";
        public static string Vendor = "";
        public static string Category = "";
        public static string SubCategory = "";
        public static string SubCategoryGroup = "";

        /// <summary>Items by vendor and by customer, read once for the picker's vendor/customer filter.</summary>
        public static List<InvCustVendPartialEntity> InvVendLists = null;
        public static List<InvCustVendPartialEntity> InvCustLists = null;

        /// <summary>Position of the last chosen customer or vendor in the picker's list.</summary>
        public static int LastCustVendIndex = 0;

        /// <summary>Margin and cost settings per part number, filled once per document (IsUsedInvSettings).</summary>
        public static bool IsUsedInvSettings = false;
        public static Dictionary<string, InvSettingsEntity> InvSettings = new Dictionary<string, InvSettingsEntity>();

        /// <summary>Tax exemption name per part number; an empty text means the item has none.</summary>
        public static Dictionary<string, string> TaxName = new Dictionary<string, string>();

        /// <summary>
        /// Per location: whether it may sell (or take returns); how many users its warehouse security
        /// names; and, keyed location name + user name, whether the current user is among them.
        /// </summary>
        public static Dictionary<string, bool> LocationStuff = new Dictionary<string, bool>();
        public static Dictionary<string, int> LocationCount = new Dictionary<string, int>();
        public static Dictionary<string, int> LocationUserCount = new Dictionary<string, int>();

        /// <summary>Forgets the per-item settings so the next document reads them again.</summary>
        public static void ClearInvSettings()
        {
            IsUsedInvSettings = false;
            InvSettings = new Dictionary<string, InvSettingsEntity>();
        }
    }
}
