/*
 * Defines a family of option objects for search pickers. SearchOptions holds the criteria they
 * share: sort field, search text, an inactive flag, a dealer-tools flag that starts true, a user
 * name that starts empty, and a forecast item number. Each subclass adds the flags or filters for
 * one kind of picker and inherits the rest. The classes carry no logic: every property is a plain
 * read/write backing field. A caller fills one instance and hands it on as a single object.
 */
using System.Windows;

namespace Palladium.Controls
{
    public class SearchOptions
    {
        #region fields

        private string _orderByField;
        private string _searchText;
        private bool _isInactive;

        #endregion

        #region property declaration
        public string OrderByField { get { return _orderByField; } set { _orderByField = value; } }
        public string SearchText { get { return _searchText; } set { _searchText = value; } }
        public bool IsInactive { get { return _isInactive; } set { _isInactive = value; } }

        /// <summary>
        /// Starts true, unlike the other flags, so a new options object is in dealer-tools mode
        /// until it is set false.
        /// </summary>
        private bool dealerToolsMode = true;
        public bool DealerToolsMode { get { return dealerToolsMode; } set { dealerToolsMode = value; } }

        #endregion
        /// <summary>
        /// Initialized, so UserName reads as a non-null string even if it is never assigned.
        /// </summary>
        private string userName ="";
        public string UserName{get{return userName;}set{userName = value;}}
        #region Code for Linked List
        /// <summary>
        /// Reads 0 until assigned.
        /// </summary>
        int invForecastItem;
        public int InvForecastItem
        {
            get { return invForecastItem; }
            set { invForecastItem = value; }
        }
        #endregion
    }

    /// <summary>
    /// Adds only the IsItem flag; all other criteria come from SearchOptions.
    /// </summary>
    public class InventoryPickerOptions : SearchOptions
    {
        #region fields

        private bool _isItem;

        #endregion

        #region property declaration

        public bool IsItem { get { return _isItem; } set { _isItem = value; } }

        #endregion
    }

    /// <summary>
    /// Images, Category, SubCategory and Group all start non-null (a new GridDisplayImageList and
    /// empty strings), but their setters accept null.
    /// </summary>
    public class InventoryMasterOptions : SearchOptions
    {
        #region Properties
        private GridDisplayImageList _images = new GridDisplayImageList();
        public GridDisplayImageList Images
        {
            get { return _images; }
            set { _images = value; }
        }
        private string category = "";
        public string Category
        {
            get { return category; }
            set { category = value; }
        }

        private string subCategory = "";
        public string SubCategory
        {
            get { return subCategory; }
            set { subCategory = value; }
        }
        private string group = "";
        public string Group
        {
            get { return group; }
            set { group = value; }
        }
        #endregion

    }
    /// <summary>
    /// Declares its own Images list, separate from InventoryMasterOptions.Images, so the two
    /// classes share no image state.
    /// </summary>
    public class CustomerAndVendorPickerOptions : SearchOptions
    {
        #region fields

        private bool _isOrdersOnly;
        private bool _isBalancesOnly;
        private GridDisplayImageList _images = new GridDisplayImageList();

        #endregion
        #region property declaration

        public bool IsOrdersOnly { get { return _isOrdersOnly; } set { _isOrdersOnly = value; } }
        public bool IsBalancesOnly { get { return _isBalancesOnly; } set { _isBalancesOnly = value; } }
        public GridDisplayImageList Images
        {
            get { return _images; }
            set { _images = value; }
        }
        #endregion



    }
    /// <summary>
    /// This IsAll and the one in GridInvPickerOptions are separate properties; neither comes from
    /// SearchOptions.
    /// </summary>
    public class ProjectPickerOptions : SearchOptions
    {
        #region fields

        private bool _isAll;

        #endregion

        #region property declaration

        public bool IsAll { get { return _isAll; } set { _isAll = value; } }

        #endregion
    }

    /// <summary>
    /// Six independent flags; nothing here keeps them mutually exclusive, so several can be true at
    /// once.
    /// </summary>
    public class GridInvPickerOptions : SearchOptions
    {
        #region fields

        private bool _isAdjustment;
        private bool _isAssembly;
        private bool _isTransfer;
        private bool _isProductionSchedule;
        private bool _isAll;
        private bool _isFromProductionSchedule;

        #endregion

        #region property declaration

        public bool IsAdjustment { get { return _isAdjustment; } set { _isAdjustment = value; } }
        public bool IsAssembly { get { return _isAssembly; } set { _isAssembly = value; } }
        public bool IsTransfer { get { return _isTransfer; } set { _isTransfer = value; } }
        public bool IsProductionSchedule { get { return _isProductionSchedule; } set { _isProductionSchedule = value; } }
        public bool IsAll { get { return _isAll; } set { _isAll = value; } }
        public bool IsFromProductionSchedule { get { return _isFromProductionSchedule; } set { _isFromProductionSchedule = value; } }
        #endregion
    }
}
