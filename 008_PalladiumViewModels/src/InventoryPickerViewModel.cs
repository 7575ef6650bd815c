/*
 * Backs an inventory selection dialog. It loads category, customer/vendor and location lists,
 * restores the saved picker settings, fetches pages of items through InventoryPickerDB and filters
 * them for display. InitializeData must run first. While _isFormLoading is true, setters only
 * store values: they neither save settings nor refresh. Items are loaded and filtered in
 * RefreshFormTask, which is reached through RefreshForm, the PageNumber setter and the search
 * timer; it compares the current filters with those kept on InteropHelper to decide whether a new
 * query is needed. Picks are gathered in MultiInventoryItemList and handed back through
 * PickedInventoryList and EventPickInventory, while other events ask the view to open related
 * dialogs.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Threading;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Reflection;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Threading;

namespace Palladium.ViewModels
{
    /// <summary>
    /// Most setters only raise PropertyChanged. Some also save a setting and refresh, and the
    /// category chain cascades: SelectedInventoryCategory reloads sub-categories, and the
    /// sub-category reset that follows reloads groups.
    /// </summary>
    public class InventoryPickerViewModel : BaseViewModel
    {
        #region "Events"

        public delegate void DlgtPickInventoryClose(bool isOk);
        /// <summary>
        /// isOk is true when the picks were confirmed; by then PickInventory has already filled
        /// PickedInventoryList.
        /// </summary>
        public event DlgtPickInventoryClose EventPickInventory;

        public delegate void DlgtCategoryFilter();
        /// <summary>
        /// Raised by OpenCategoryFilter after it has cleared the three list-box filter texts.
        /// </summary>
        public event DlgtCategoryFilter EventCategoryFilter;

        public delegate void DlgtLocationsFilter();
        public event DlgtLocationsFilter EventLocationsFilter;

        public delegate void DlgtOpenInvLocationPicker(string partNumber);
        /// <summary>
        /// Raised by StockCheck with the highlighted item's part number; StockCheck returns without
        /// raising it when no item is highlighted.
        /// </summary>
        public event DlgtOpenInvLocationPicker EventOpenInvLocationPicker;

        public delegate void DlgtOpenInvImagesForm(string partNumber);
        /// <summary>
        /// Raised by ViewAvailableImages with PickedPartNumber, which CheckValidation keeps in step
        /// with the highlighted item and which can be empty.
        /// </summary>
        public event DlgtOpenInvImagesForm EventOpenInvImagesForm;
        #endregion

        #region "Class attributes"
        private string _title = "Select Item...";
        public string Title
        {
            get
            {
                return _title;
            }
            set
            {
                _title = value;
                this.RaisePropertyChanged(() => Title);
            }
        }

        /// <summary>
        /// Stays true until InitializeData has applied the filters and saved settings. While it is
        /// set, RefreshForm and the location, decimal, page and type setters do nothing beyond
        /// storing, so the loading steps start no queries and write no settings.
        /// </summary>
        private bool _isFormLoading = true;

        // Filters
        private bool _isVoucherTabVisible;
        /// <summary>
        /// Picker mode from the caller. SetupFormBasedOnFilter builds the type list from it, and
        /// RefreshFormTask uses it in its cache checks and for the POSerialUpdate filter.
        /// </summary>
        private InventoryTypeFind _inventoryToFind;
        private string _optionalSearch;

        private string _filterCustName;
        private string _filterVendName;
        private bool _isFilterCustomer;
        private bool _isFilterVendor;

        /// <summary>
        /// In POS mode, filtering and row counting happen on the server: the POS query receives the
        /// category filters and TotalRowCount supplies the page count.
        /// </summary>
        private bool _isPOS;
        /// <summary>
        /// Passed to the POS query; when it is set, TotalRowCount is never started, so MaxPage is
        /// not updated from a count.
        /// </summary>
        private bool _getPartNumberOnly;

        /// <summary>
        /// An empty price list selects the per-user query in RefreshFormTask. A value that differs
        /// from InteropHelper.PriceList forces a new query.
        /// </summary>
        private string _pricelist;
        private string _categoryFilterText = "Category";
        private string _subCategoryFilterText = "";
        private string _groupFilterText = "";

        private string _searchText;

        /// <summary>
        /// Price date passed to the BP tools and price-list queries; it is read once, when the
        /// instance is created.
        /// </summary>
        public DateTime CurrentPricelistDate = mSysVariables.dteSessionDate;
        private string _invType;
        /// <summary>
        /// Comma-separated numeric type codes built by SetTypeCode and passed to every item query.
        /// </summary>
        private string _invTypeCode;
        private InventoryPickerDB _inventoryPickerDB;

        // Category
        private string _categoryButtonContent = "Category";

        // Lists
        private List<InvCustVendPartialEntity> _invCustVendFilteredList;
        private ObservableCollection<string> _selectionModeList;
        private string _selectionMode;
        private ObservableCollection<string> _inventoryCategoryList;
        private ObservableCollection<string> _inventorySubCategoryList;
        private ObservableCollection<string> _inventorySubCategoryGroupList;
        private ObservableCollection<string> _inventoryLocationList;
        /// <summary>
        /// Set only by PickInventory on OK, as a new list copied from MultiInventoryItemList, so
        /// later edits to that collection do not change it.
        /// </summary>
        private List<InventoryEntity> _pickedInventoryList;

        // Vendor
        private ObservableCollection<string> _customerVendorList;
        /// <summary>
        /// When set, SelectedInventoryLocation and SelectedCustomerVendor only store the value: no
        /// saved setting, no LastCustVendIndex update and no refresh.
        /// </summary>
        private bool _isIgnoreSelectionChange;

        // Barcode
        private ObservableCollection<string> _barcodeList;
        private bool _isCategoryFilterTextDisplay;
        private bool _isSubCategoryFilterTextDisplay;
        private bool _isGroupFilterTextDisplay;

        // Other
        private ObservableCollection<string> _inventoryTypeList;
        /// <summary>
        /// Holds type descriptions as objects. RefreshFormTask compares this list with
        /// InteropHelper.InvType by reference, so assigning a new list can force a query even when
        /// the entries are the same.
        /// </summary>
        private List<object> _selectedInventoryTypes;

        // Decimal Quantity
        private ObservableCollection<string> _salesDecimalQuantityList;

        //ListBoxes with category filter
        private List<string> _listBoxCategory;
        private List<string> _listBoxSubCategory;
        private List<string> _listBoxSubCategoryGroup;

        // Properties
        private string _selectedDecimalQuantity;
        private string _selectedInventorySubCategory;
        private string _selectedInventorySubCategoryGroup;
        private string _selectedInventoryCategory;
        private string _selectedInventoryLocation;
        private string _selectedCustomerVendor;
        private string _selectedBarcode;

        /// <summary>
        /// Text typed to narrow the category list box; see the CategoryFilter property.
        /// </summary>
        private string _categoryFilter;
        private string _subCategoryFilter;
        private string _groupSubCategoryFilter;

        // Enabled
        private bool _isEnableStockCheck;
        private bool _isEnableCategory;
        private bool _isEnableCustVend;
        private bool _showFilterCustVend;
        private bool _showBarcode;

        // Visibility
        private bool _isEnableNew = true;
        private bool _isEnableAvailableImage = true;
        private bool _isValidSave;
        private bool _showOk = true;
        private bool _showInvPicker = true;

        // Paging
        private int _pageNumber = 1;
        /// <summary>
        /// Stays at least 1: both RefreshFormTask and TotalRowCount use 1 when the page is empty.
        /// </summary>
        private int _maxPage = 1;
        private bool _isEnablePageForward;
        private bool _isEnablePageBackward;

        // Inventory entities
        private ObservableCollection<InventoryEntity> _inventoryItemPartialList;
        private ObservableCollection<InventoryEntity> _inventoryItemList;
        private InventoryEntity _selectedInventoryItem;
        private ObservableCollection<InventoryEntity> _multiInventoryItemList;
        private InventoryEntity _selectedMultiInventoryItem;

        // Transaction
        public string PickedPartNumber;
        public string PickedPartDescription;
        public string PickedPartType;
        public decimal SumAvail;
        public string NewPart;
        public string NewPartDesc;
        public string NewVendNumber;

        /// <summary>
        /// Location passed in by the caller. It is the POS query's location and is preselected by
        /// InitializeData when the location list contains it.
        /// </summary>
        public string DefLocName;
        private bool _isLocationEnabled = true;
        /// <summary>
        /// Lets dispatcherTimer skip its first tick after each restart, so a search refresh waits
        /// for two intervals.
        /// </summary>
        private bool isFirstRun = true;
        /// <summary>
        /// After InitializeData it holds DefLocName, "&lt;&lt;All Locations&gt;&gt;" or the
        /// selected location, depending on which branch ran there.
        /// </summary>
        public string LocName;

        /// <summary>
        /// Debounces SearchText changes; Searchtextchanged restarts it and dispatcherTimer_Tick
        /// performs the refresh.
        /// </summary>
        private DispatcherTimer dispatcherTimer;

        public string CategoryFilterForeground
        {
            get
            {
                return _categoryFilterForeground;
            }
            set
            {
                _categoryFilterForeground = value;
                this.RaisePropertyChanged(() => CategoryFilterForeground);
            }
        }

        public string SubCategoryFilterForeground
        {
            get
            {
                return _subCategoryFilterForeground;
            }
            set
            {
                _subCategoryFilterForeground = value;
                this.RaisePropertyChanged(() => SubCategoryFilterForeground);
            }
        }

        public string _categoryFilterForeground;
        public string _subCategoryFilterForeground;

        /// <summary>
        /// Set by the caller before InitializeData. When true, InitializeData hides the picker and
        /// opens the inventory form right after the first refresh.
        /// </summary>
        public bool IsSalesFreehandQuotes = false;

        /// <summary>
        /// Filled by GetFieldNameList, which the constructor starts without awaiting, so it is null
        /// until that query completes.
        /// </summary>
        public List<string> FieldNameList { get; set; }

        // POS
        public string _changedPOSLocation = string.Empty;
        public string _changedPOSLocationForItem = string.Empty;

        private bool _isLastRecCostVisible = true;

        /// <summary>
        /// SystemVariables.InvPickerLayoutPath formatted with "POS" in POS mode, or with an empty
        /// string otherwise.
        /// </summary>
        public string LayoutPath;
        #endregion

        #region "Properties"

        public string SearchText
        {
            get
            {
                return _searchText;
            }
            set
            {
                _searchText = value;
                this.RaisePropertyChanged(() => SearchText);
                // Each change restarts the debounce timer instead of refreshing at once.
                Searchtextchanged();
            }
        }

        public ObservableCollection<string> SelectionModeList
        {
            get
            {
                return _selectionModeList;
            }
            set
            {
                _selectionModeList = value;
                this.RaisePropertyChanged(() => SelectionModeList);
            }
        }

        public string SelectionMode
        {
            get
            {
                return _selectionMode;
            }
            set
            {
                _selectionMode = value;
                this.RaisePropertyChanged(() => SelectionMode);
                this.RaisePropertyChanged(() => IsMultiSelect);
                // Switching the selection mode discards the items gathered so far.
                MultiInventoryItemList = new ObservableCollection<InventoryEntity>();
            }
        }

        public ObservableCollection<string> InventoryCategoryList
        {
            get
            {
                return _inventoryCategoryList;
            }
            set
            {
                _inventoryCategoryList = value;
                this.RaisePropertyChanged(() => InventoryCategoryList);
            }
        }

        public string SelectedInventoryCategory
        {
            get
            {
                return _selectedInventoryCategory;
            }
            set
            {
                _selectedInventoryCategory = value;
                this.RaisePropertyChanged(() => SelectedInventoryCategory);
                // Reloads sub-categories without awaiting. When that finishes, the sub-category is
                // reset to its first entry, which in turn reloads groups. No item refresh happens
                // here.
                PopulateSubCategory();
            }
        }

        public ObservableCollection<string> InventorySubCategoryList
        {
            get
            {
                return _inventorySubCategoryList;
            }
            set
            {
                _inventorySubCategoryList = value;
                this.RaisePropertyChanged(() => InventorySubCategoryList);
            }
        }

        public string SelectedInventorySubCategory
        {
            get
            {
                return _selectedInventorySubCategory;
            }
            set
            {
                _selectedInventorySubCategory = value;
                this.RaisePropertyChanged(() => SelectedInventorySubCategory);
                // Reloads the groups for the current category and sub-category pair, without
                // awaiting.
                PopulateSubCategoryGroup();
            }
        }

        public ObservableCollection<string> InventorySubCategoryGroupList
        {
            get
            {
                return _inventorySubCategoryGroupList;
            }
            set
            {
                _inventorySubCategoryGroupList = value;
                this.RaisePropertyChanged(() => InventorySubCategoryGroupList);
            }
        }

        public string SelectedInventorySubCategoryGroup
        {
            get
            {
                return _selectedInventorySubCategoryGroup;
            }
            set
            {
                _selectedInventorySubCategoryGroup = value;
                this.RaisePropertyChanged(() => SelectedInventorySubCategoryGroup);
            }
        }

        public List<string> ListBoxCategory
        {
            get
            {
                return _listBoxCategory;
            }
            set
            {
                _listBoxCategory = value;
                this.RaisePropertyChanged(() => ListBoxCategory);
            }
        }

        public List<string> ListBoxSubCategory
        {
            get
            {
                return _listBoxSubCategory;
            }
            set
            {
                _listBoxSubCategory = value;
                this.RaisePropertyChanged(() => ListBoxSubCategory);
            }
        }

        public List<string> ListBoxSubCategoryGroup
        {
            get
            {
                return _listBoxSubCategoryGroup;
            }
            set
            {
                _listBoxSubCategoryGroup = value;
                this.RaisePropertyChanged(() => ListBoxSubCategoryGroup);
            }
        }

        public string CategoryButtonContent
        {
            get
            {
                return _categoryButtonContent;
            }
            set
            {
                _categoryButtonContent = value;
                this.RaisePropertyChanged(() => CategoryButtonContent);
            }
        }

        public bool IsEnableCategory
        {
            get
            {
                return _isEnableCategory;
            }
            set
            {
                _isEnableCategory = value;
                this.RaisePropertyChanged(() => IsEnableCategory);
            }
        }

        public ObservableCollection<string> InventoryLocationList
        {
            get
            {
                return _inventoryLocationList;
            }
            set
            {
                _inventoryLocationList = value;
                this.RaisePropertyChanged(() => InventoryLocationList);
            }
        }

        public string SelectedInventoryLocation
        {
            get
            {
                return _selectedInventoryLocation;
            }
            set
            {
                _selectedInventoryLocation = value;
                this.RaisePropertyChanged(() => SelectedInventoryLocation);

                // Checked before _isFormLoading so that GetInvSettings can restore the saved
                // location without writing it back.
                if (_isIgnoreSelectionChange)
                {
                    return;
                }

                if (_isFormLoading)
                {
                    return;
                }

                // The choice is saved through WriteXmlInvPicker before refreshing, so
                // GetInvSettings restores it the next time a picker opens.
                InteropHelper.IsCache = true;
                CommonFunctions.WriteXmlInvPicker(SystemVariables.InvPickerSettingTagLocation, _selectedInventoryLocation);
                RefreshForm();
            }
        }

        public ObservableCollection<string> CustomerVendorList
        {
            get
            {
                return _customerVendorList;
            }
            set
            {
                _customerVendorList = value;
                this.RaisePropertyChanged(() => CustomerVendorList);
            }
        }

        public string SelectedCustomerVendor
        {
            get
            {
                return _selectedCustomerVendor;
            }
            set
            {
                _selectedCustomerVendor = value;
                this.RaisePropertyChanged(() => SelectedCustomerVendor);

                if (_isIgnoreSelectionChange)
                {
                    return;
                }

                if (_customerVendorList != null)
                {
                    // Recorded even while loading, so FillInventoryCustomerVendor can restore the
                    // position next time; IndexOf gives -1 for a value that is not in the list.
                    InteropHelper.LastCustVendIndex = _customerVendorList.IndexOf(_selectedCustomerVendor);
                }

                if (_isFormLoading)
                {
                    return;
                }

                InteropHelper.IsCache = true;
                RefreshForm();
            }
        }

        public bool ShowFilterCustVend
        {
            get
            {
                return _showFilterCustVend;
            }
            set
            {
                _showFilterCustVend = value;
                this.RaisePropertyChanged(() => ShowFilterCustVend);
            }
        }

        public string CategoryFilterText
        {
            get
            {
                return _categoryFilterText;
            }
            set
            {
                _categoryFilterText = value;
                this.RaisePropertyChanged(() => CategoryFilterText);
            }
        }

        public string SubCategoryFilterText
        {
            get
            {
                return _subCategoryFilterText;
            }
            set
            {
                _subCategoryFilterText = value;
                this.RaisePropertyChanged(() => SubCategoryFilterText);
            }
        }

        public string GroupFilterText
        {
            get
            {
                return _groupFilterText;
            }
            set
            {
                _groupFilterText = value;
                this.RaisePropertyChanged(() => GroupFilterText);
            }
        }

        public bool IsCategoryFilterTextDisplay
        {
            get
            {
                return _isCategoryFilterTextDisplay;
            }
            set
            {
                _isCategoryFilterTextDisplay = value;
                this.RaisePropertyChanged(() => IsCategoryFilterTextDisplay);
            }
        }

        public bool IsSubCategoryFilterTextDisplay
        {
            get
            {
                return _isSubCategoryFilterTextDisplay;
            }
            set
            {
                _isSubCategoryFilterTextDisplay = value;
                this.RaisePropertyChanged(() => IsSubCategoryFilterTextDisplay);
            }
        }

        public bool IsGroupFilterTextDisplay
        {
            get
            {
                return _isGroupFilterTextDisplay;
            }
            set
            {
                _isGroupFilterTextDisplay = value;
                this.RaisePropertyChanged(() => IsGroupFilterTextDisplay);
            }
        }

        public bool IsEnableCustVend
        {
            get
            {
                return _isEnableCustVend;
            }
            set
            {
                _isEnableCustVend = value;
                this.RaisePropertyChanged(() => IsEnableCustVend);
            }
        }

        public ObservableCollection<string> SalesDecimalQuantityList
        {
            get
            {
                return _salesDecimalQuantityList;
            }
            set
            {
                _salesDecimalQuantityList = value;
                this.RaisePropertyChanged(() => SalesDecimalQuantityList);
            }
        }

        public string SelectedDecimalQuantity
        {
            get
            {
                return _selectedDecimalQuantity;
            }
            set
            {
                _selectedDecimalQuantity = value;
                this.RaisePropertyChanged(() => SelectedDecimalQuantity);

                // GetInvSettings restores the saved value while loading; that assignment stops
                // here, so it is neither written back nor refreshed.
                if (_isFormLoading)
                {
                    return;
                }

                CommonFunctions.WriteXmlInvPicker(SystemVariables.InvPickerSettingTagDecimals, _selectedDecimalQuantity);
                RefreshForm();
            }
        }

        public ObservableCollection<string> InventoryTypeList
        {
            get
            {
                return _inventoryTypeList;
            }
            set
            {
                _inventoryTypeList = value;
                this.RaisePropertyChanged(() => InventoryTypeList);
            }
        }

        public List<object> SelectedInventoryTypes
        {
            get
            {
                return _selectedInventoryTypes;
            }
            set
            {
                _selectedInventoryTypes = value;
                this.RaisePropertyChanged(() => SelectedInventoryTypes);

                // An empty or null selection clears the shown page without querying. Otherwise
                // SetTypeCode rebuilds the codes and, once loading is over, saves the choice and
                // refreshes.
                if (_selectedInventoryTypes != null && _selectedInventoryTypes.Count > 0)
                {
                    SetTypeCode();
                }
                else if (InventoryItemPartialList != null)
                {
                    InventoryItemPartialList.Clear();
                }
            }
        }

        public ObservableCollection<string> BarcodeList
        {
            get
            {
                return _barcodeList;
            }
            set
            {
                _barcodeList = value;
                this.RaisePropertyChanged(() => BarcodeList);
            }
        }

        public string SelectedBarcode
        {
            get
            {
                return _selectedBarcode;
            }
            set
            {
                _selectedBarcode = value;
                this.RaisePropertyChanged(() => SelectedBarcode);
            }
        }

        public bool ShowBarcode
        {
            get
            {
                return _showBarcode;
            }
            set
            {
                _showBarcode = value;
                this.RaisePropertyChanged(() => ShowBarcode);
            }
        }

        /// <summary>
        /// The collection the grid shows; EnablePaging points it at InventoryItemList.
        /// </summary>
        public ObservableCollection<InventoryEntity> InventoryItemPartialList
        {
            get
            {
                return _inventoryItemPartialList;
            }
            set
            {
                _inventoryItemPartialList = value;
                this.RaisePropertyChanged(() => InventoryItemPartialList);
            }
        }

        /// <summary>
        /// Current page after all filters. RefreshFormTask replaces it with new collections rather
        /// than editing it in place.
        /// </summary>
        public ObservableCollection<InventoryEntity> InventoryItemList
        {
            get
            {
                return _inventoryItemList;
            }
            set
            {
                _inventoryItemList = value;
                this.RaisePropertyChanged(() => InventoryItemList);
            }
        }

        public InventoryEntity SelectedInventoryItem
        {
            get
            {
                return _selectedInventoryItem;
            }
            set
            {
                _selectedInventoryItem = value;
                this.RaisePropertyChanged(() => SelectedInventoryItem);
                // Every selection change runs this, including the one EnablePaging makes after a
                // load. It updates the picked part details and the button states.
                CheckValidation();
            }
        }

        /// <summary>
        /// Picks gathered in multi-select mode; in single mode PickInventory adds the one
        /// highlighted item here on OK.
        /// </summary>
        public ObservableCollection<InventoryEntity> MultiInventoryItemList
        {
            get
            {
                return _multiInventoryItemList;
            }
            set
            {
                _multiInventoryItemList = value;
                this.RaisePropertyChanged(() => MultiInventoryItemList);
            }
        }

        public InventoryEntity SelectedMultiInventoryItem
        {
            get
            {
                return _selectedMultiInventoryItem;
            }
            set
            {
                _selectedMultiInventoryItem = value;
                this.RaisePropertyChanged(() => SelectedMultiInventoryItem);
            }
        }

        public bool IsMultiSelect
        {
            get
            {
                // Any mode after the first list entry counts as multi-select. With the one-entry
                // list that FillSelectionMode builds for single mode, this is always false.
                return SelectionModeList != null && SelectionModeList.IndexOf(SelectionMode) > 0;
            }
        }

        public bool ShowOk
        {
            get
            {
                return _showOk;
            }
            set
            {
                _showOk = value;
                this.RaisePropertyChanged(() => ShowOk);
            }
        }

        public bool ShowInvPicker
        {
            get
            {
                return _showInvPicker;
            }
            set
            {
                _showInvPicker = value;
                this.RaisePropertyChanged(() => ShowInvPicker);
            }
        }

        /// <summary>
        /// Set only by SetupFormBasedOnFilter, and without a change notification.
        /// </summary>
        public bool ShowSortData { get; private set; }

        public string SortData { get; private set; }

        public bool IsEnableNew
        {
            get
            {
                return _isEnableNew;
            }
            set
            {
                _isEnableNew = value;
                this.RaisePropertyChanged(() => IsEnableNew);
            }
        }

        public bool IsEnableStockCheck
        {
            get
            {
                return _isEnableStockCheck;
            }
            set
            {
                _isEnableStockCheck = value;
                this.RaisePropertyChanged(() => IsEnableStockCheck);
            }
        }

        public bool IsEnableAvailableImage
        {
            get
            {
                return _isEnableAvailableImage;
            }
            set
            {
                _isEnableAvailableImage = value;
                this.RaisePropertyChanged(() => IsEnableAvailableImage);
            }
        }

        public bool IsValidSave
        {
            get
            {
                return _isValidSave;
            }
            set
            {
                _isValidSave = value;
                this.RaisePropertyChanged(() => IsValidSave);
            }
        }

        public List<InventoryEntity> PickedInventoryList
        {
            get
            {
                return _pickedInventoryList;
            }
            set
            {
                _pickedInventoryList = value;
                this.RaisePropertyChanged(() => PickedInventoryList);
            }
        }

        /// <summary>
        /// Each page change fetches from the database. Both modes drop the cached list so the
        /// fetch cannot be skipped.
        /// </summary>
        public int PageNumber
        {
            get
            {
                return _pageNumber;
            }
            set
            {
                _pageNumber = value;
                this.RaisePropertyChanged(() => PageNumber);

                if (_isFormLoading)
                {
                    return;
                }

                InteropHelper.IsCache = false;

                // Outside POS, EnablePaging runs here on the current list, and RefreshFormTask
                // runs it again once its query returns.
                if (!_isPOS)
                {
                    InteropHelper.InvLists = null;
                    RefreshFormTask();
                    EnablePaging();
                }
                else
                {
                    // POS shows InventoryItemList as it stands for now; RefreshFormTask replaces
                    // both lists when its query finishes.
                    InteropHelper.IsCache = true;
                    InteropHelper.InvLists = null;
                    RefreshFormTask();
                    InventoryItemPartialList = InventoryItemList;
                }
            }
        }

        public int MaxPage
        {
            get
            {
                return _maxPage;
            }
            set
            {
                _maxPage = value;
                this.RaisePropertyChanged(() => MaxPage);

                // Clamps the current page. Example: MaxPage becoming 3 while on page 5 sets
                // PageNumber to 3, which, once loading is over, starts another fetch.
                if (_pageNumber > value)
                {
                    PageNumber = value;
                }
            }
        }

        public bool IsEnablePageForward
        {
            get
            {
                return _isEnablePageForward;
            }
            set
            {
                _isEnablePageForward = value;
                this.RaisePropertyChanged(() => IsEnablePageForward);
            }
        }

        public bool IsEnablePageBackward
        {
            get
            {
                return _isEnablePageBackward;
            }
            set
            {
                _isEnablePageBackward = value;
                this.RaisePropertyChanged(() => IsEnablePageBackward);
            }
        }

        public bool IsLocationEnabled
        {
            get
            {
                return _isLocationEnabled;
            }
            set
            {
                _isLocationEnabled = value;
                this.RaisePropertyChanged(() => IsLocationEnabled);
            }
        }

        public string ChangedPOSLocation
        {
            get
            {
                return _changedPOSLocation;
            }
            set
            {
                _changedPOSLocation = value;
                this.RaisePropertyChanged(() => ChangedPOSLocation);
            }
        }

        public string ChangedPOSLocationForItem
        {
            get
            {
                return _changedPOSLocationForItem;
            }
            set
            {
                _changedPOSLocationForItem = value;
                this.RaisePropertyChanged(() => ChangedPOSLocationForItem);
            }
        }

        public bool IsLastRecCostVisible
        {
            get
            {
                return _isLastRecCostVisible;
            }
            set
            {
                _isLastRecCostVisible = value;
                this.RaisePropertyChanged(() => IsLastRecCostVisible);
            }
        }

        // Commands
        public RelayCommand StockCheckCommand { get; set; }
        public RelayCommand ViewImagesCommand { get; set; }
        public RelayCommand SelectInventoryCommand { get; set; }
        public RelayCommand CategoryFilterCommand { get; set; }
        public RelayCommand LocationsFilterCommand { get; set; }
        public RelayCommand RemoveCommand { get; set; }
        public RelayCommand<bool> PickInventoryCommand { get; set; }
        public RelayCommand NextPageCommand { get; set; }
        public RelayCommand PreviousPageCommand { get; set; }
        public RelayCommand FirstPageCommand { get; set; }
        public RelayCommand LastPageCommand { get; set; }
        public RelayCommand NewCommand { get; set; }
        public RelayCommand SearchKeywordCommand { get; set; }
        public RelayCommand ClickCategoryFilterCommand { get; set; }
        public RelayCommand ClickSubCategoryFilterCommand { get; set; }
        public RelayCommand DeleteItemInMultipleSelect { get; set; }
        public RelayCommand ClearCategoryFilterCommand { get; set; }
        #endregion

        /// <summary>
        /// Only stores the caller's filters, builds the fixed barcode choices and wires the
        /// commands; data is loaded later by InitializeData. The field-name query starts here
        /// without being awaited.
        /// </summary>
        public InventoryPickerViewModel(InventoryTypeFind toFind, string vendorName = "",
            string searchString = "",
            bool showVouchersTab = false,
            string priceList = "REGULAR",
            string customerName = "", bool isCustomerFilter = false, bool isVendorFilter = false,
            string defLocName = "", bool isPOS = false, bool getPartNumberOnly = false)
        {
            BarcodeList = new ObservableCollection<string>();
            BarcodeList.Add("Barcode 1");                               
            BarcodeList.Add("Barcode 2");

            // Set initial filter values
            _pricelist = priceList;
            _inventoryToFind = toFind;
            _optionalSearch = searchString;
            _isVoucherTabVisible = showVouchersTab;

            _filterCustName = customerName;
            _filterVendName = vendorName;
            _isFilterCustomer = isCustomerFilter;
            _isFilterVendor = isVendorFilter;

            _isPOS = isPOS;
            _getPartNumberOnly = getPartNumberOnly;

            DefLocName = defLocName;

            _inventoryPickerDB = new InventoryPickerDB();
            _multiInventoryItemList = new ObservableCollection<InventoryEntity>();

            StockCheckCommand = new RelayCommand(StockCheck);
            ViewImagesCommand = new RelayCommand(ViewAvailableImages);
            SelectInventoryCommand = new RelayCommand(SelectInventory);
            RemoveCommand = new RelayCommand(RemoveInventory);
            PickInventoryCommand = new RelayCommand<bool>(PickInventory);

            NextPageCommand = new RelayCommand(GoToNextPage);
            PreviousPageCommand = new RelayCommand(GoToPreviousPage);
            FirstPageCommand = new RelayCommand(GoToFirstPage);
            LastPageCommand = new RelayCommand(GoToLastPage);
            NewCommand = new RelayCommand(NewClick);
            SearchKeywordCommand = new RelayCommand(SearchKeyword);
            CategoryFilterCommand = new RelayCommand(OpenCategoryFilter);
            LocationsFilterCommand = new RelayCommand(OpenLocationsFilter);
            DeleteItemInMultipleSelect = new RelayCommand(DeleteItemInMultipleSelectClick);

            ClickCategoryFilterCommand = new RelayCommand(ClickCategoryFilter);
            ClickSubCategoryFilterCommand = new RelayCommand(ClickSubCategoryFilter);
            ClearCategoryFilterCommand = new RelayCommand(ClearCategoryFilter);

            if (isPOS)
            {
                LayoutPath = String.Format(SystemVariables.InvPickerLayoutPath, "POS");
            }
            else
            {
                LayoutPath = String.Format(SystemVariables.InvPickerLayoutPath, string.Empty);
            }

            GetFieldNameList();
            // Whether the last cost is shown follows the current user's InvShowItemCost right.
            IsLastRecCostVisible = HelperClasses.CommonProperties.PL_oCurrentUser.InvShowItemCost;
            // Because the first tick after each restart is skipped, a search refresh comes about 1
            // s after the last change.
            dispatcherTimer = new DispatcherTimer { Interval = new TimeSpan(0, 0, 0, 0, 500) }; ;
            dispatcherTimer.Tick += dispatcherTimer_Tick;
        }

        private void SearchKeyword()
        {
            // In POS the search text is a query parameter, so the cached page is dropped to force
            // a new query. Elsewhere, the change checks in RefreshFormTask decide whether to
            // query.
            if (_isPOS)
            {
                InteropHelper.IsCache = true;
                InteropHelper.InvLists = null;
            }

            RefreshForm();
        }

        private void OpenInvLocationPicker(string partNumber)
        {
            if (EventOpenInvLocationPicker != null)
            {
                EventOpenInvLocationPicker(partNumber);
            }
        }

        private void OpenInvImagesForm(string partNumber)
        {
            if (EventOpenInvImagesForm != null)
            {
                EventOpenInvImagesForm(partNumber);
            }
        }

        /// <summary>
        /// Removes only the highlighted pick; with nothing highlighted, the list is unchanged.
        /// </summary>
        private void DeleteItemInMultipleSelectClick()
        {
            if (SelectedMultiInventoryItem != null)
            {
                MultiInventoryItemList.Remove(SelectedMultiInventoryItem);
            }
        }

        /// <summary>
        /// Applies a category chosen in the filter lists. Sub-category and group go back to their
        /// first entries, which are the "all" entries once loaded, and then the page is refreshed.
        /// </summary>
        private void ClickCategoryFilter()
        {
            SelectedInventorySubCategory = InventorySubCategoryList.FirstOrDefault();
            SelectedInventorySubCategoryGroup = InventorySubCategoryGroupList.FirstOrDefault();
            InteropHelper.IsCache = true;
            RefreshForm();
        }

        /// <summary>
        /// Same as ClickCategoryFilter, one level down: only the group is reset before refreshing.
        /// </summary>
        private void ClickSubCategoryFilter()
        {
            SelectedInventorySubCategoryGroup = InventorySubCategoryGroupList.FirstOrDefault();
            InteropHelper.IsCache = true;
            RefreshForm();
        }
        /// <summary>
        /// Resets all three levels to their "all" entries at index 0. This assumes the category list
        /// is loaded; a sub-category or group list that is still reloading is left to select its
        /// own "all" entry.
        /// </summary>
        public void ClearCategoryFilter()
        {
            SelectedInventoryCategory = InventoryCategoryList.ElementAt(0);
            SelectedInventorySubCategory = InventorySubCategoryList.FirstOrDefault();
            SelectedInventorySubCategoryGroup = InventorySubCategoryGroupList.FirstOrDefault();
            InteropHelper.IsCache = true;
            RefreshForm();
        }

        /// <summary>
        /// Must run once before the picker is used. Because it is async void, callers cannot await
        /// it. Errors are shown in a dialog, and the steps after a failed list fill still run.
        /// </summary>
        public async void InitializeData(bool multiSelect = true)
        {
            try
            {
                // "Loading Items..." stays in the title until RefreshForm returns, which can be
                // before the items arrive.
                var currentTitle = this.Title;
                Title = "Loading Items...";

                IsEnableNew = HelperClasses.CommonProperties.PL_oCurrentUser.InvItems;

                FillSelectionMode(multiSelect);

                try
                {
                    // Categories, customers/vendors and locations are awaited first because
                    // SetupFormBasedOnFilter and the settings below select from them.
                    await FillInventoryCategory();
                    await FillInventoryCustomerVendor();
                    await FillInventoryLocation();
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, _isPOS);
                }

                SetupFormBasedOnFilter();
                // InventoryLocationList is still null below only if loading the locations failed.
                GetInvSettings();

                // Example: DefLocName "MAIN" selects "MAIN" if the list holds it, otherwise the
                // empty string. Without DefLocName, a blank saved location becomes "<<All
                // Locations>>", and anything else, including null, takes the selected location.
                // This selection is made while loading, so it is neither saved nor refreshed.
                if (!string.IsNullOrEmpty(DefLocName))
                {
                    LocName = DefLocName;
                    SelectedInventoryLocation = InventoryLocationList != null
                        ? InventoryLocationList.Contains(LocName) ? LocName : string.Empty
                        : string.Empty;
                }
                else if (LocName != null && String.IsNullOrEmpty(LocName.Trim()))
                {
                    LocName = "<<All Locations>>";
                }
                else
                {
                    LocName = SelectedInventoryLocation;
                }
                
                // From here on, setters save their settings and refresh.
                _isFormLoading = false;

                if (IsSalesFreehandQuotes)
                {
                    ShowInvPicker = false;
                }

                // Setting SearchText also starts the debounce timer, so a search passed in leads
                // to a second refresh about a second after the one below.
                if (!String.IsNullOrEmpty(_optionalSearch)) //Check if we have a search string
                {
                    SearchText = _optionalSearch;
                }

                RefreshForm();

                if (IsSalesFreehandQuotes)
                {
                    OpnenInventoryPage();
                }
                this.Title = currentTitle;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }

        /// <summary>
        /// Fills the type list for the picker mode, selects the first category and, when filtering
        /// by customer or vendor, selects the entry that matches the caller's name. It runs while
        /// _isFormLoading is true, so none of these assignments refresh the items.
        /// </summary>
        private void SetupFormBasedOnFilter()
        {
            InventoryTypeList = new ObservableCollection<string>();

            if (_inventoryToFind == InventoryTypeFind.NewDelivery || _inventoryToFind == InventoryTypeFind.NewReceipt || 
                _inventoryToFind == InventoryTypeFind.NewReservation || _inventoryToFind == InventoryTypeFind.PODeliveryAssets || 
                _inventoryToFind == InventoryTypeFind.GoodsRetrunWOPONew  || _inventoryToFind == InventoryTypeFind.PODeliveryMilk ||
                _inventoryToFind == InventoryTypeFind.PODeliveryAssets)
            {
                // With _isFormLoading still true, the flag's only effect here is that
                // SelectedCustomerVendor leaves InteropHelper.LastCustVendIndex unchanged for
                // these modes.
                _isIgnoreSelectionChange = true;
            }

            switch (_inventoryToFind)
            {
                case InventoryTypeFind.NewDelivery:
                    InventoryTypeList.Add(InventoryType.Item.GetDescription());
                    InventoryTypeList.Add(InventoryType.BOM.GetDescription());
                    ShowSortData = false;

                    if (InventoryCategoryList != null)
                    {
                        // Selecting the first entry, the "all categories" one once loaded, starts
                        // the sub-category and group reloads without awaiting.
                        SelectedInventoryCategory = InventoryCategoryList.FirstOrDefault();
                    }

                    break;
                case InventoryTypeFind.NewReceipt:
                    InventoryTypeList.Add(InventoryType.Item.GetDescription());
                    ShowSortData = false;

                    if (InventoryCategoryList != null)
                    {
                        SelectedInventoryCategory = InventoryCategoryList.FirstOrDefault();
                    }

                    break;
                case InventoryTypeFind.PartsAdjustment:
                    InventoryTypeList.Add(InventoryType.BOM.GetDescription());
                    ShowSortData = false;

                    if (InventoryCategoryList != null)
                    {
                        SelectedInventoryCategory = InventoryCategoryList.FirstOrDefault();
                    }

                    break;
                case InventoryTypeFind.WOSerialNumber:
                    InventoryTypeList.Add(InventoryType.SerialNumber.GetDescription());
                    ShowSortData = false;
                    // Serial-number mode selects no category and disables both the category and
                    // the customer/vendor filters.
                    IsEnableCategory = false;
                    IsEnableCustVend = false;
                    break;
                case InventoryTypeFind.POSerialUpdate:
                    InventoryTypeList.Add(InventoryType.Item.GetDescription());
                    ShowSortData = true;
                    // This is the one mode that shows sort data.
                    SortData = InventoryTypeFind.POSerialUpdate.GetDescription();
                    if (InventoryCategoryList != null)
                    {
                        SelectedInventoryCategory = InventoryCategoryList.FirstOrDefault();
                    }
                    break;
                case InventoryTypeFind.ItemLink:
                    InventoryTypeList.Add(InventoryType.Item.GetDescription());
                    InventoryTypeList.Add(InventoryType.BOM.GetDescription());
                    ShowSortData = false;
                    if (InventoryCategoryList != null)
                    {
                        SelectedInventoryCategory = InventoryCategoryList.FirstOrDefault();
                    }
                    // The barcode choice is shown only in this mode and in AllItems, with the
                    // first of the two constructor entries selected.
                    ShowBarcode = true;
                    if (BarcodeList != null)
                    {
                        SelectedBarcode = BarcodeList.FirstOrDefault();
                    }
                    break;
                case InventoryTypeFind.AllItems:
                    InventoryTypeList.Add(InventoryType.Item.GetDescription());
                    InventoryTypeList.Add(InventoryType.BOM.GetDescription());
                    InventoryTypeList.Add(InventoryType.Asset.GetDescription());
                    InventoryTypeList.Add(InventoryType.SerialNumber.GetDescription());
                    ShowSortData = false;

                    if (InventoryCategoryList != null)
                    {
                        SelectedInventoryCategory = InventoryCategoryList.FirstOrDefault();
                    }
                    ShowBarcode = true;
                    if (BarcodeList != null)
                    {
                        SelectedBarcode = BarcodeList.FirstOrDefault();
                    }
                    break;
                case InventoryTypeFind.NewReservation: // for reservation
                    InventoryTypeList.Add(InventoryType.Item.GetDescription());
                    InventoryTypeList.Add(InventoryType.BOM.GetDescription());
                    InventoryTypeList.Add(InventoryType.Asset.GetDescription());
                    InventoryTypeList.Add(InventoryType.SerialNumber.GetDescription());
                    ShowSortData = false;
                    if (InventoryCategoryList != null)
                    {
                        SelectedInventoryCategory = InventoryCategoryList.FirstOrDefault();
                    }
                    break;
                case InventoryTypeFind.PODeliveryAssets:
                    InventoryTypeList.Add(InventoryType.Asset.GetDescription());
                    ShowSortData = false;
                    if (InventoryCategoryList != null)
                    {
                        SelectedInventoryCategory = InventoryCategoryList.FirstOrDefault();
                    }
                    break;
                case InventoryTypeFind.GoodsRetrunWOPONew:
                    InventoryTypeList.Add(InventoryType.Item.GetDescription());
                    InventoryTypeList.Add(InventoryType.BOM.GetDescription());
                    InventoryTypeList.Add(InventoryType.Asset.GetDescription());
                    ShowSortData = false;
                    if (InventoryCategoryList != null)
                    {
                        SelectedInventoryCategory = InventoryCategoryList.FirstOrDefault();
                    }
                    break;
                case InventoryTypeFind.PODeliveryMilk:
                    InventoryTypeList.Add(InventoryType.Item.GetDescription());
                    InventoryTypeList.Add(InventoryType.Asset.GetDescription());
                    ShowSortData = false;
                    if (InventoryCategoryList != null)
                    {
                        SelectedInventoryCategory = InventoryCategoryList.FirstOrDefault();
                    }
                    break;
                case InventoryTypeFind.ExIncItemBom:
                    InventoryTypeList.Add(InventoryType.Item.GetDescription());
                    InventoryTypeList.Add(InventoryType.ExIncItemBom.GetDescription());
                    InventoryTypeList.Add(InventoryType.Asset.GetDescription());
                    ShowSortData = false;

                    if (InventoryCategoryList != null)
                    {
                        SelectedInventoryCategory = InventoryCategoryList.FirstOrDefault();
                    }
                    break;
                default:
                    InventoryTypeList.Add(InventoryType.Item.GetDescription());
                    InventoryTypeList.Add(InventoryType.BOM.GetDescription());
                    InventoryTypeList.Add(InventoryType.Asset.GetDescription());
                    InventoryTypeList.Add(InventoryType.SerialNumber.GetDescription());
                    ShowSortData = false;

                    if (InventoryCategoryList != null)
                    {
                        SelectedInventoryCategory = InventoryCategoryList.FirstOrDefault();
                    }
                    break;
            }

            if (CustomerVendorList != null)
            {
                if (CustomerVendorList.Count > 0)
                {
                    if (_isFilterVendor)
                    {
                        if (!String.IsNullOrEmpty(_filterVendName)) //Check if we have a value (passed through)
                        {
                            // A case-sensitive substring test. Example: vendor name "V100" selects
                            // the first entry containing "V100"; with no match, the first entry,
                            // the all-vendors one, is used.
                            if (CustomerVendorList.Any(x => x.Contains(_filterVendName)))
                            {
                                SelectedCustomerVendor = CustomerVendorList.Where(a => a.Contains(_filterVendName)).FirstOrDefault();
                            }
                            else
                            {
                                SelectedCustomerVendor = CustomerVendorList.FirstOrDefault();
                            }
                        }
                        else
                        {
                            SelectedCustomerVendor = CustomerVendorList.FirstOrDefault();
                        }
                    }
                    else if (_isFilterCustomer)
                    {
                        if (!String.IsNullOrEmpty(_filterCustName)) //Check if we have a value (passed through)
                        {
                            if (CustomerVendorList.Any(x => x.Contains(_filterCustName)))
                            {
                                SelectedCustomerVendor = CustomerVendorList.Where(a => a.Contains(_filterCustName)).FirstOrDefault();
                            }
                            else
                            {
                                SelectedCustomerVendor = CustomerVendorList.FirstOrDefault();
                            }
                        }
                        else
                        {
                            SelectedCustomerVendor = CustomerVendorList.FirstOrDefault();
                        }
                    }
                }
            }

            // Cleared only for the modes that set it at the start of this method.
            if (_inventoryToFind == InventoryTypeFind.NewDelivery || _inventoryToFind == InventoryTypeFind.NewReceipt ||
                _inventoryToFind == InventoryTypeFind.NewReservation || _inventoryToFind == InventoryTypeFind.PODeliveryAssets ||
                _inventoryToFind == InventoryTypeFind.GoodsRetrunWOPONew || _inventoryToFind == InventoryTypeFind.PODeliveryMilk ||
                _inventoryToFind == InventoryTypeFind.PODeliveryAssets)
            {
                _isIgnoreSelectionChange = false;
            }
        }

        /// <summary>
        /// Restores the decimal choice, the inventory types and the location from the picker
        /// settings. It runs before _isFormLoading is cleared, so the restored values are not
        /// written back and start no refresh.
        /// </summary>
        private void GetInvSettings()
        {
            try
            {
                // The location list is loaded by InitializeData before this runs.
                FillSalesDecimalQuantity();

                try
                {
                    // Overrides the Zero default that FillSalesDecimalQuantity has just set.
                    SelectedDecimalQuantity = CommonFunctions.ReadXmlInvPicker(SystemVariables.InvPickerSettingTagDecimals);
                    // The saved types are a comma-separated list of descriptions, as written by
                    // SetTypeCode.
                    string[] values = CommonFunctions.ReadXmlInvPicker(SystemVariables.InvPickerSettingTagTypes).Split(',');
                    var selectedInv = values.ToList<object>();

                    // Assigning the empty list runs the setter once, which clears the shown page.
                    // The adds below change the list without notifications, so SetTypeCode is
                    // called explicitly afterwards.
                    SelectedInventoryTypes = new List<object> { };

                    foreach (var selItem in selectedInv)
                    {
                        // Example: saved descriptions A and C against a type list of A and B keep
                        // only A. If nothing survives, every type in the list is selected.
                        if (InventoryTypeList.Any(i => i == selItem.ToString()))
                        {
                            SelectedInventoryTypes.Add(selItem);
                        }
                    }

                    if (SelectedInventoryTypes.Count == 0)
                    {
                        foreach (var item in InventoryTypeList)
                        {
                            SelectedInventoryTypes.Add(item);
                        }
                    }
                    if (SelectedInventoryTypes.Count > 0)
                    {
                        SetTypeCode();
                    }

                    // Makes the location setter only store the restored value.
                    _isIgnoreSelectionChange = true;

                    try
                    {
                        SelectedInventoryLocation = CommonFunctions.ReadXmlInvPicker(SystemVariables.InvPickerSettingTagLocation);
                        LocName = CommonFunctions.ReadXmlInvPicker(SystemVariables.InvPickerSettingTagLocation);
                    }
                    catch
                    {
                        // Fallback when reading the saved location throws: the first location is
                        // used.
                        SelectedInventoryLocation = InventoryLocationList.FirstOrDefault();
                        LocName = string.Empty;
                    }
                    
                    _isIgnoreSelectionChange = false;
                }
                catch (Exception)
                {
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }

        /// <summary>
        /// Does nothing until InitializeData has finished loading.
        /// </summary>
        public void RefreshForm()
        {
            if (_isFormLoading)
            {
                return;
            }

            try
            {
                // RefreshFormTask can return at its first await, so CheckValidation here sees the
                // old selection. EnablePaging later selects the new first item, which validates
                // again. Errors after that await are shown by RefreshFormTask itself.
                RefreshFormTask();
                CheckValidation();
            }
            catch (Exception ex)
            {
                ShowOk = false;
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }

        public void FillSelectionMode(bool multiSelect)
        {
            try
            {
                if (!multiSelect)
                {
                    SelectionModeList = new ObservableCollection<string>
                    {
                        CommonFunctions.GetDescription(SelectionType.Single)
                    };
                }
                else
                {
                    SelectionModeList =
                        new ObservableCollection<string>(CommonFunctions.GetListOfDescription<SelectionType>());
                }

                // Starts in single mode either way; the view can switch when the list has more
                // than one entry.
                SelectionMode = CommonFunctions.GetDescription(SelectionType.Single);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }

        private async Task FillInventoryCategory()
        {
            try
            {
                var inventoryCategories =
                    await _inventoryPickerDB.GetInventoryCategoryList(HelperClasses.CommonProperties.PL_oCurrentUser.UserName,
                        SystemVariables.IsBPToolsMode);

                InventoryCategoryList = new ObservableCollection<string>(inventoryCategories);
                // Index 0 is the "all categories" entry, and the IndexOf(...) > 0 checks elsewhere
                // treat it as no category filter.
                InventoryCategoryList.Insert(0, SystemVariables.AllCategories);
                // A separate copy for the list box, which CategoryFilter narrows without touching
                // InventoryCategoryList.
                ListBoxCategory = InventoryCategoryList.ToList();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }

        /// <summary>
        /// Started from SelectedInventoryCategory's setter without being awaited. The list is
        /// replaced by an empty one first, so readers see an empty list until the query returns.
        /// </summary>
        public async void PopulateSubCategory()
        {
            try
            {
                InventorySubCategoryList = new ObservableCollection<string>();

                // The "all categories" entry is not blank, so it is sent to the query like any
                // other category.
                if (!string.IsNullOrWhiteSpace(SelectedInventoryCategory))
                {
                    var catResult = await _inventoryPickerDB.GetInventorySubCategoryList(SelectedInventoryCategory);

                    InventorySubCategoryList = new ObservableCollection<string>(catResult);
                }

                InventorySubCategoryList.Insert(0, SystemVariables.AllSubCategories);

                // Selecting the first entry chains into PopulateSubCategoryGroup through the
                // setter.
                SelectedInventorySubCategory = InventorySubCategoryList.ElementAt(0);

                ListBoxSubCategory = InventorySubCategoryList.ToList();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }

        public async void PopulateSubCategoryGroup()
        {
            try
            {
                InventorySubCategoryGroupList = new ObservableCollection<string>();

                // Both levels must be non-blank to query; otherwise only the "all groups" entry is
                // offered.
                if (!string.IsNullOrWhiteSpace(SelectedInventoryCategory) &&
                    !string.IsNullOrWhiteSpace(SelectedInventorySubCategory))
                {
                    var subCatResult = await _inventoryPickerDB.GetInventorySubCategoryGroupList(SelectedInventoryCategory, SelectedInventorySubCategory);

                    InventorySubCategoryGroupList = new ObservableCollection<string>(subCatResult);
                }

                InventorySubCategoryGroupList.Insert(0, SystemVariables.AllSubCategoriesGroups);

                SelectedInventorySubCategoryGroup = InventorySubCategoryGroupList.ElementAt(0);

                ListBoxSubCategoryGroup = InventorySubCategoryGroupList.ToList();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }

        /// <summary>
        /// No "all" entry is added to locations, yet RefreshFormTask still treats the location at
        /// index 0 as no filter.
        /// </summary>
        private async Task FillInventoryLocation()
        {
            try
            {
                var inventoryLocation =
                    await _inventoryPickerDB.GetInventoryLocationList(HelperClasses.CommonProperties.PL_oCurrentUser.UserName);

                InventoryLocationList = new ObservableCollection<string>(inventoryLocation);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }
        
        private async Task FillInventoryCustomerVendor()
        {
            try
            {
                // Set even when neither filter is on; in that case CustomerVendorList stays null.
                ShowFilterCustVend = true;

                if (_isFilterVendor)
                {
                    var customerVendors = await _inventoryPickerDB.GetInvVendorList();
                    CustomerVendorList = new ObservableCollection<string>(customerVendors);
                    CustomerVendorList.Insert(0, SystemVariables.AllVendors);
                    // This restores the last used position. If the saved index is not in the
                    // list, the first entry is used.
                    SelectedCustomerVendor = CustomerVendorList.ElementAtOrDefault(InteropHelper.LastCustVendIndex) ?? CustomerVendorList.First();
                }
                else if (_isFilterCustomer)
                {
                    var customerVendors = await _inventoryPickerDB.GetInvCustomerList();
                    CustomerVendorList = new ObservableCollection<string>(customerVendors);
                    CustomerVendorList.Insert(0, SystemVariables.AllCustomers);
                    SelectedCustomerVendor = CustomerVendorList.ElementAtOrDefault(InteropHelper.LastCustVendIndex) ?? CustomerVendorList.First();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }

        /// <summary>
        /// Resets the choice to Zero; GetInvSettings then restores the saved one.
        /// </summary>
        public void FillSalesDecimalQuantity()
        {
            try
            {
                SalesDecimalQuantityList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<SalesDecimalQuantity>());
                SelectedDecimalQuantity = CommonFunctions.GetDescription(SalesDecimalQuantity.Zero);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }

        /// <summary>
        /// Decides whether the cached page on InteropHelper is stale and fetches a page when
        /// needed. Outside POS it then applies the client-side filters. Finally it updates paging
        /// and the filter breadcrumb. Callers do not await it.
        /// </summary>
        public async void RefreshFormTask()
        {
            try
            { 
                bool blRecache = false;

                //get last date of cache when the table is updated
                string lastUpdate = await _inventoryPickerDB.GetInventoryLastUpdate();

                // Convert.ToDateTime gives DateTime.MinValue for a null string and throws for text
                // it cannot parse; that exception reaches the catch below.
                DateTime? dtLastUpdate = Convert.ToDateTime(lastUpdate);

                // The first match in this chain decides, and later checks are skipped. A category
                // left at its "all" entry always counts as a change, so while it is selected,
                // blRecache is always true.
                if (InteropHelper.ListsDate == null)
                {
                    blRecache = true;
                    InteropHelper.ListsDate = dtLastUpdate;
                    InteropHelper.InvType = SelectedInventoryTypes;
                    InteropHelper.PriceList = _pricelist;
                    InteropHelper.invToFind = _inventoryToFind;
                }
                else if (InteropHelper.ListsDate < dtLastUpdate)
                {
                    blRecache = true;
                    InteropHelper.PriceList = _pricelist; // Set this before ListsDate as it will still refresh cache and now updated filters for crietria search
                    InteropHelper.ListsDate = dtLastUpdate;
                    InteropHelper.invToFind = _inventoryToFind;
                }
                else if (SelectedInventoryTypes != InteropHelper.InvType)
                {

                    // A reference comparison: a newly assigned type list counts as a change even
                    // with the same entries.
                    blRecache = true;
                    InteropHelper.ListsDate = dtLastUpdate;
                    InteropHelper.InvType = SelectedInventoryTypes;
                    InteropHelper.PriceList = _pricelist;
                    InteropHelper.invToFind = _inventoryToFind;
                }
                else if (InteropHelper.PriceList != _pricelist)
                {
                    blRecache = true;
                    InteropHelper.InvType = _selectedInventoryTypes;
                    InteropHelper.PriceList = _pricelist;
                    InteropHelper.invToFind = _inventoryToFind;
                }
                else if (InteropHelper.Location != _selectedInventoryLocation)
                {
                    blRecache = true;
                    InteropHelper.invToFind = _inventoryToFind;
                }
                else if (InteropHelper.Vendor != _selectedCustomerVendor)
                {
                    blRecache = true;
                    InteropHelper.invToFind = _inventoryToFind;
                }
                else if (InteropHelper.Category != _selectedInventoryCategory || _selectedInventoryCategory == SystemVariables.AllCategories)
                {
                    blRecache = true;
                    InteropHelper.invToFind = _inventoryToFind;
                }
                else if (InteropHelper.SubCategory != _selectedInventorySubCategory || _selectedInventorySubCategory == SystemVariables.AllSubCategories)
                {
                    blRecache = true;
                    InteropHelper.invToFind = _inventoryToFind;
                }
                else if (InteropHelper.SubCategoryGroup != _selectedInventorySubCategoryGroup || _selectedInventorySubCategoryGroup == SystemVariables.AllSubCategoriesGroups)
                {
                    blRecache = true;
                    InteropHelper.invToFind = _inventoryToFind;
                }
                else if (InteropHelper.invToFind != _inventoryToFind)
                {
                    blRecache = true;
                    InteropHelper.invToFind = _inventoryToFind;
                }
                
                // The current selections are stored whatever the outcome, so the next refresh
                // compares against them.
                InteropHelper.Location = _selectedInventoryLocation;
                InteropHelper.Vendor = _selectedCustomerVendor;
                InteropHelper.Category = _selectedInventoryCategory;
                InteropHelper.SubCategory = _selectedInventorySubCategory;
                InteropHelper.SubCategoryGroup = _selectedInventorySubCategoryGroup;

                // From here on, IsCache holds this method's own decision; with InvLists null, a
                // query runs regardless.
                InteropHelper.IsCache = blRecache;
                
                var locName = String.IsNullOrEmpty(DefLocName) ? null : DefLocName;

                var category = string.Empty;
                var subCategory = string.Empty;
                var subCategoryGroup = string.Empty;

                // Only real selections become query parameters; the "all" entry at index 0, or a
                // value missing from its list, leaves an empty string.
                if (SelectedInventoryCategory != null)
                {
                    if (_inventoryCategoryList.IndexOf(SelectedInventoryCategory) > 0)
                    {
                        category = SelectedInventoryCategory;
                    }
                }

                if (SelectedInventorySubCategory != null)
                {
                    if (_inventorySubCategoryList.IndexOf(SelectedInventorySubCategory) > 0)
                    {
                        subCategory = SelectedInventorySubCategory;
                    }
                }

                if (SelectedInventorySubCategoryGroup != null)
                {
                    if (_inventorySubCategoryGroupList.IndexOf(SelectedInventorySubCategoryGroup) > 0)
                    {
                        subCategoryGroup = SelectedInventorySubCategoryGroup;
                    }
                }

                // 1 for a chosen vendor, 2 for a chosen customer, and 0 when the first entry is
                // selected or no list exists.
                int filterType = 0;

                if (_customerVendorList != null)
                {
                    if (_customerVendorList.IndexOf(_selectedCustomerVendor) > 0)
                    {
                        filterType = _isFilterVendor ? 1 : _isFilterCustomer ? 2 : 0;
                    }
                }
                
                // null when no location is selected, when it is the first in the list or when it
                // is not in the list.
                var location = _selectedInventoryLocation != null ? _inventoryLocationList.IndexOf(_selectedInventoryLocation) > 0 ? _selectedInventoryLocation : null : null;

                if (InteropHelper.InvLists == null || InteropHelper.IsCache)
                {
                    // Query choice in order: BP tools mode, then an empty price list for the
                    // per-user query, then POS, then the price-list query. Only the POS query gets
                    // the category filters, and it uses DefLocName instead of the selected
                    // location. Every query receives PageNumber and SearchText.
                    if (SystemVariables.IsBPToolsMode)
                    {
                        InteropHelper.InvLists = new List<InventoryEntity>(await _inventoryPickerDB.GetInvByCriteria(_invTypeCode, _pricelist, location, CurrentPricelistDate, filterType, SystemVariables.InvPageSize, PageNumber, SearchText));
                    }
                    else if (String.IsNullOrEmpty(_pricelist))
                    {
                        InteropHelper.InvLists = new List<InventoryEntity>(await _inventoryPickerDB.GetInvByUserCriteria(_invTypeCode, HelperClasses.CommonProperties.PL_oCurrentUser.UserName, location, filterType, SystemVariables.InvPageSize, PageNumber, SearchText));
                    }
                    else if (_isPOS) //POS
                    {
                        InteropHelper.InvLists =  new List<InventoryEntity>(await _inventoryPickerDB.GetInvByUserByPriceListCriteriaForPOS(_invTypeCode, HelperClasses.CommonProperties.PL_oCurrentUser.UserName, _pricelist, locName, CurrentPricelistDate, filterType, SystemVariables.InvPageSize, PageNumber, SearchText, category, subCategory, subCategoryGroup, _getPartNumberOnly));
                    }
                    else
                    {
                        InteropHelper.InvLists = new List<InventoryEntity> (await _inventoryPickerDB.GetInvByUserByPriceListCriteria(_invTypeCode, HelperClasses.CommonProperties.PL_oCurrentUser.UserName, _pricelist, location, CurrentPricelistDate, filterType, SystemVariables.InvPageSize, PageNumber, SearchText));
                    }
                }

                // A new collection built from the cached list, so the filters below leave
                // InteropHelper.InvLists untouched.
                InventoryItemList = new ObservableCollection<InventoryEntity>(InteropHelper.InvLists);
                
                if (!_isPOS)
                {

                    // POSerialUpdate mode keeps only rows with IsUseBOM.
                    if (_inventoryToFind == InventoryTypeFind.POSerialUpdate)
                    {
                        InventoryItemList = new ObservableCollection<InventoryEntity>(InventoryItemList.Where(i => i.IsUseBOM));
                    }
                    if (_isFilterVendor || _isFilterCustomer)
                    {
                        if (!String.IsNullOrEmpty(_selectedCustomerVendor)) //Check if we have a customer/vendor
                        {
                            // Skipped when the first, all-customers or all-vendors, entry is
                            // selected.
                            if (_customerVendorList.IndexOf(_selectedCustomerVendor) > 0)
                            {
                                //Filter inventory based on customer/vendor by part number
                                InteropHelper.IsCache = true;

                                // The part-to-customer/vendor lists are fetched once and then
                                // reused while they stay set on InteropHelper.
                                if (_isFilterVendor && InteropHelper.InvVendLists == null)
                                {
                                    InteropHelper.InvVendLists = new List<InvCustVendPartialEntity>(await _inventoryPickerDB.GetInventoryVendor());
                                    _invCustVendFilteredList = InteropHelper.InvVendLists;
                                }
                                else if (_isFilterCustomer && InteropHelper.InvCustLists == null)
                                {
                                    InteropHelper.InvCustLists = new List<InvCustVendPartialEntity>(await _inventoryPickerDB.GetInventoryCustomer());
                                    _invCustVendFilteredList = InteropHelper.InvCustLists;
                                }
                                else
                                {
                                    _invCustVendFilteredList = _isFilterVendor ? InteropHelper.InvVendLists : InteropHelper.InvCustLists;
                                }

                                // Keeps rows whose name occurs in the selected text. Example: the
                                // selected entry "V100 - Main" keeps rows named "V100".
                                _invCustVendFilteredList = _invCustVendFilteredList.Where(i => _selectedCustomerVendor.Contains(i.CustVendName)).ToList();

                                // An item stays if its part number is in the filtered rows and its
                                // CustVendID equals a name in them; the two Any checks can match
                                // different rows.
                                InventoryItemList = new ObservableCollection<InventoryEntity>(InventoryItemList.Where(i => _invCustVendFilteredList.Any(x => x.PartNumber == i.PartNumber) && _invCustVendFilteredList.Any(x => x.CustVendName == i.CustVendID)));
                            }
                        }
                    }
                    if (_selectedInventoryCategory != null)
                    {
                        if (_inventoryCategoryList.IndexOf(SelectedInventoryCategory) > 0) //Check to see if we are processing the default value
                        {
                            //Filter inventory based on category by part number
                            InteropHelper.IsCache = true;
                            // Category, sub-category and group filters test exact equality and
                            // apply on top of the customer/vendor filter.
                            InventoryItemList = new ObservableCollection<InventoryEntity>(InventoryItemList.Where(i => i.Category == SelectedInventoryCategory));
                        }
                    }
                    if (SelectedInventorySubCategory != null)
                    {
                        if (_inventorySubCategoryList.IndexOf(SelectedInventorySubCategory) > 0) //Check to see if we are processing the default value
                        {
                            //Filter inventory based on sub category by part number
                            InteropHelper.IsCache = true;
                            InventoryItemList = new ObservableCollection<InventoryEntity>(InventoryItemList.Where(i => i.SubCategory == SelectedInventorySubCategory));
                        }
                    }
                    if (SelectedInventorySubCategoryGroup != null)
                    {
                        if (_inventorySubCategoryGroupList.IndexOf(SelectedInventorySubCategoryGroup) > 0) //Check to see if we are processing the default value
                        {
                            //Filter inventory based on sub category group by part number
                            InteropHelper.IsCache = true;
                            InventoryItemList = new ObservableCollection<InventoryEntity>(InventoryItemList.Where(i => i.SubCategoryGroup == SelectedInventorySubCategoryGroup));
                        }
                    }
                }
                
                // Taken before the search-text filter. Outside POS it holds the page with the list
                // filters applied; in POS it holds the page as queried.
                InteropHelper.InvFilteredLists = InventoryItemList.ToList();
                                
                if (!_isPOS)
                {
                    FilterBySearchedText();

                    // Outside POS, the total comes from the first row's TotalRows. Example: 45
                    // rows with a page size of 20 gives Math.Ceiling(2.25) = 3 pages, and an empty
                    // result gives 1. Setting MaxPage can move PageNumber, which starts another
                    // fetch.
                    MaxPage = _inventoryItemList == null || _inventoryItemList.Count <= 0 ? 1  : Convert.ToInt16(Math.Ceiling((decimal) InventoryItemList[0].TotalRows / SystemVariables.InvPageSize));
                    EnablePaging();
                }

                if (_isPOS && !_getPartNumberOnly)
                {
                    // In POS mode the row count is fetched without awaiting.
                    // MaxPage and paging are updated later, when TotalRowCount finishes.
                    this.TotalRowCount(_invTypeCode, HelperClasses.CommonProperties.PL_oCurrentUser.UserName, _pricelist, locName, CurrentPricelistDate, filterType, SystemVariables.InvPageSize, PageNumber, SearchText, category, subCategory, subCategoryGroup, _getPartNumberOnly);
                    // Runs with the current MaxPage; TotalRowCount runs EnablePaging again once
                    // the count arrives.
                    EnablePaging();
                }

                // Rebuilds the category breadcrumb from the current selections.
                FilterText();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }

        private void SelectInventory()
        {
            try
            {
                CheckValidation();

                if (IsMultiSelect)
                {
                    // The copy is started without awaiting, so the item appears in
                    // MultiInventoryItemList only after its default-quantity query returns;
                    // IsValidSave is set right away.
                    AddItemToSelected();
                    IsValidSave = true;
                }
                else // single
                {
                    // Single mode confirms at once with the highlighted item.
                    PickInventory(true);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }

        /// <summary>
        /// Adds a copy of the highlighted item's fields, with DefSaleQty read from the database.
        /// Selecting the same item twice adds two entries. With no item highlighted, reading its
        /// fields throws and the error dialog shows.
        /// </summary>
        private async Task AddItemToSelected()
        {
            try
            {
                // Initializers run in order, so the fields after DefSaleQty are read after the
                // await and come from whatever item is highlighted by then.
                var item = new InventoryEntity
                {
                    Type = _selectedInventoryItem.Type,
                    PartNumber = _selectedInventoryItem.PartNumber,
                    Description = _selectedInventoryItem.Description,
                    SumAvail = _selectedInventoryItem.SumAvail,
                    DefSaleQty = await _inventoryPickerDB.GetDefaultSaleQuantity(_selectedInventoryItem.PartNumber),
                    DecimalQuantity = _selectedInventoryItem.DecimalQuantity,
                    StockUnit = _selectedInventoryItem.StockUnit,
                    LastPPUnit = _selectedInventoryItem.LastPPUnit,
                    IsInvSerialType = _selectedInventoryItem.IsInvSerialType
                };

                MultiInventoryItemList.Add(item);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }

        /// <summary>
        /// With OK in single mode, the highlighted item is added before the picks are copied.
        /// The copy waits until the item's default quantity query has finished and it is added.
        /// </summary>
        public async void PickInventory(bool isOk)
        {
            // Cancel leaves PickedInventoryList as it was and still raises the event, with false.
            if (isOk)
            {
                if (!IsMultiSelect)
                {
                    CheckValidation();
                    await AddItemToSelected();
                }

                PickedInventoryList = new List<InventoryEntity>(MultiInventoryItemList);
            }

            if (EventPickInventory != null)
            {
                EventPickInventory(isOk);
            }
        }

        private void RemoveInventory()
        {
            try
            {
                // With no pick highlighted, Remove finds nothing and the list is unchanged.
                MultiInventoryItemList.Remove(SelectedMultiInventoryItem);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }

        private void StockCheck()
        {
            if (SelectedInventoryItem == null)
            {
                return;
            }
            OpenInvLocationPicker(SelectedInventoryItem.PartNumber);
        }

        private void ViewAvailableImages()
        {
            OpenInvImagesForm(PickedPartNumber);
        }

        /// <summary>
        /// Opens an inventory form through reflection. The type named "clWPFOptions" is looked up
        /// with CommonFunction.GetPalladiumWinForm and created with its parameterless constructor.
        /// Its OpenInventoryForm method is called with the freehand flag and the new part's number,
        /// description and vendor number, and the result is read as a list of strings.
        /// </summary>
        private void OpnenInventoryPage()
        {
            try
            {
                var palladiumCommunicationType = CommonFunction.GetPalladiumWinForm("clWPFOptions");
                if (palladiumCommunicationType != null)
                {
                    object oStockDialog = Activator.CreateInstance(palladiumCommunicationType);

                    MethodInfo sendMesgInfo = palladiumCommunicationType.GetMethod("OpenInventoryForm");
                    if (sendMesgInfo != null)
                    {
                        var result = (List<string>)sendMesgInfo.Invoke(oStockDialog, new object[]
                        {
                            IsSalesFreehandQuotes,
                            NewPart,
                            NewPartDesc,
                            NewVendNumber
                        });

                        if (result.Count > 0)
                        {
                            // A single entry asks for a refresh. If a category is selected, it
                            // goes back to the first entry, which reloads sub-categories but does
                            // not refresh items; otherwise RefreshForm runs. A non-empty entry
                            // becomes the search text, which refreshes through the debounce timer.
                            if (result.Count == 1)
                            {
                                if (InventoryCategoryList.IndexOf(SelectedInventoryCategory) > 0)
                                {
                                    SelectedInventoryCategory = InventoryCategoryList.First();
                                }
                                else
                                {
                                    RefreshForm();
                                }

                                //To indicate refresh is required 
                                var locationWhereUsed = result.First().ToString();
                                if (locationWhereUsed.Length > 0)
                                {
                                    SearchText = result.First().ToString();
                                }

                            }
                            else
                            {
                                // Two or more entries: the first is the part number and the second
                                // its description.
                                PickedPartNumber = result.First().ToString();
                                PickedPartDescription = result.ElementAt(1).ToString();
                            }
                        }
                        else
                        {
                            // An empty result clears the picked part.
                            PickedPartNumber = string.Empty;
                            PickedPartDescription = string.Empty;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }

        }

        /// <summary>
        /// Derives the picked part, IsValidSave and the stock-check and image buttons from the
        /// highlighted item and the chosen types. It is async void and called without awaiting, so
        /// the image flag settles only after its count query returns.
        /// </summary>
        private async void CheckValidation()
        {
            try
            {
                bool bBom = false;

                if (_selectedInventoryItem == null)
                {
                    IsValidSave = false;
                    IsEnableStockCheck = false;
                    PickedPartNumber = string.Empty;
                    PickedPartDescription = string.Empty;
                }
                else
                {
                    try
                    {
                        PickedPartNumber = SelectedInventoryItem.PartNumber;
                        PickedPartDescription = SelectedInventoryItem.Description;
                        // bBom is set only when the item's Type equals the Item value.
                        if (SelectedInventoryItem.Type == (int)InventoryType.Item)
                        {
                            bBom = true;
                        }
                    }
                    catch
                    {
                    }
                    IsValidSave = true;
                    IsEnableStockCheck = true;
                }

                if (_selectedInventoryTypes != null)
                {
                    if (_selectedInventoryTypes.Contains(InventoryType.Item.GetDescription()) || _selectedInventoryTypes.Contains(InventoryType.BOM.GetDescription()) || _selectedInventoryTypes.Contains(InventoryType.SerialNumber.GetDescription()))
                    {
                        // Example: with BOM among the chosen types, stock check is turned off for
                        // a BOM row, but it is turned back on below for a row of Item type.
                        if (_selectedInventoryTypes.Contains(InventoryType.BOM.GetDescription()))
                        {
                            IsEnableStockCheck = false;
                        }

                        if (_selectedInventoryItem == null)
                        {
                            IsValidSave = false;
                            PickedPartNumber = string.Empty;
                            PickedPartDescription = string.Empty;
                        }
                        else
                        {
                            IsValidSave = true;
                        }
                    }
                }

                if (bBom)
                {
                    IsEnableStockCheck = bBom;
                }

                // Stays off until the image count for the picked part is known to be above zero.
                IsEnableAvailableImage = false;

                if (String.IsNullOrEmpty(PickedPartNumber))
                {
                    return;
                }

                var imgCount = await _inventoryPickerDB.GetInvImageCount(PickedPartNumber);
                if (imgCount > 0)
                {
                    IsEnableAvailableImage = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }

        /// <summary>
        /// Publishes InventoryItemList as the shown page, selects its first item and sets the
        /// paging buttons from PageNumber and MaxPage.
        /// </summary>
        private void EnablePaging()
        {
            try
            {
                InventoryItemPartialList = new ObservableCollection<InventoryEntity>();

                if (!_isPOS)
                {
                    if (InventoryItemList == null)
                    {
                        InventoryItemPartialList = null;
                    }
                    else
                    {
                        //load all items from database, paging at UI
                        InventoryItemPartialList = InventoryItemList;

                        // Selecting the first row, or null for an empty list, runs CheckValidation
                        // through the setter.
                        SelectedInventoryItem = InventoryItemPartialList.FirstOrDefault();
                    }
                }
                else
                {
                    InventoryItemPartialList = InventoryItemList;

                    if (InventoryItemList != null && InventoryItemList.Count > 0)
                    {
                        SelectedInventoryItem = InventoryItemList.FirstOrDefault();
                    }
                    else
                    {
                        SelectedInventoryItem = null;
                    }
                }

                // Examples: page 1 of 3 enables only forward, page 2 of 3 enables both, page 3 of
                // 3 enables only backward, and MaxPage 1 disables both.
                IsEnablePageBackward = IsEnablePageForward = true;

                if (PageNumber == 1)
                {
                    IsEnablePageBackward = false;
                }

                if (PageNumber == MaxPage)
                {
                    IsEnablePageForward = false;
                }

                if (MaxPage < 2)
                {
                    IsEnablePageBackward = IsEnablePageForward = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }
        
        /// <summary>
        /// A case-insensitive substring match over part number, description, category, the six
        /// option fields and both barcodes. Example: "ab" keeps a row whose part number is "XAB12".
        /// An empty search leaves the list untouched. It runs after the query, which also received
        /// SearchText.
        /// </summary>
        private void FilterBySearchedText()
        {
            try
            {
                if (!string.IsNullOrEmpty(SearchText))
                {
                    string searchText = SearchText.ToLower();
                    if (InventoryItemList != null)
                    {
                        InventoryItemList = new ObservableCollection<InventoryEntity>(InventoryItemList.Where(
                            (i =>
                                (!string.IsNullOrEmpty(i.PartNumber)
                                 && i.PartNumber.ToLower().Contains(searchText)) ||
                                (!string.IsNullOrEmpty(i.Description) && i.Description.ToLower().Contains(searchText)) ||
                                (!string.IsNullOrEmpty(i.Category) && i.Category.ToLower().Contains(searchText)) ||
                                (!String.IsNullOrEmpty(i.Field1) && i.Field1.ToLower().Contains(searchText)) ||
                                (!String.IsNullOrEmpty(i.Field2) && i.Field2.ToLower().Contains(searchText)) ||
                                (!String.IsNullOrEmpty(i.Field3) && i.Field3.ToLower().Contains(searchText)) ||
                                (!String.IsNullOrEmpty(i.Field4) && i.Field4.ToLower().Contains(searchText)) ||
                                (!String.IsNullOrEmpty(i.Field5) && i.Field5.ToLower().Contains(searchText)) ||
                                (!String.IsNullOrEmpty(i.Field6) && i.Field6.ToLower().Contains(searchText)) ||
                                (!String.IsNullOrEmpty(i.BarCode) && i.BarCode.ToLower().Contains(searchText)) ||
                                (!String.IsNullOrEmpty(i.BarCode2) && i.BarCode2.ToLower().Contains(searchText))
                                )));
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }

        public void GoToNextPage()
        {
            InteropHelper.IsCache = false;
            // The PageNumber setter drops the cache and performs the fetch.
            PageNumber++;
        }

        public void GoToPreviousPage()
        {
            PageNumber--;
        }

        private void GoToFirstPage()
        {
            PageNumber = 1;
        }
        private void GoToLastPage()
        {
            PageNumber = MaxPage;
        }

        private void NewClick()
        {
            OpnenInventoryPage();
        }

        /// <summary>
        /// Clearing the three filter texts resets each list box to its full list before the view
        /// opens the filter.
        /// </summary>
        public void OpenCategoryFilter()
        {
            CategoryFilter = string.Empty;
            SubCategoryFilter = string.Empty;
            GroupSubCategoryFilter = string.Empty;

            if (EventCategoryFilter != null)
            {
                EventCategoryFilter();
            }
        }

        private void OpenLocationsFilter()
        {
            if (EventLocationsFilter != null)
            {
                EventLocationsFilter();
            }
        }

        /// <summary>
        /// Builds the breadcrumb shown for the category filter. Each deeper level that is not at
        /// its "all" entry also shows the levels above it. Example: category A, sub-category B and
        /// the group at "all" shows A and B with the group hidden.
        /// </summary>
        private void FilterText()
        {
            IsCategoryFilterTextDisplay = false;
            IsSubCategoryFilterTextDisplay = false;
            IsGroupFilterTextDisplay = false;
            CategoryFilterText = string.Empty;
            SubCategoryFilterText = string.Empty;
            GroupFilterText = string.Empty;
            CategoryFilterForeground = "#1ea1d2";
            SubCategoryFilterForeground = "#1ea1d2";

            if (!string.IsNullOrWhiteSpace(SelectedInventoryCategory) && SelectedInventoryCategory != SystemVariables.AllCategories)
            {
                IsCategoryFilterTextDisplay = true;
                CategoryFilterText = SelectedInventoryCategory;
            }
            
            if (!string.IsNullOrWhiteSpace(SelectedInventorySubCategory) && SelectedInventorySubCategory != SystemVariables.AllSubCategories)
            {
                IsCategoryFilterTextDisplay = true;
                IsSubCategoryFilterTextDisplay = true;
                CategoryFilterText = SelectedInventoryCategory;
                SubCategoryFilterText = SelectedInventorySubCategory;
            }

            if (!string.IsNullOrWhiteSpace(SelectedInventorySubCategoryGroup) && SelectedInventorySubCategoryGroup != SystemVariables.AllSubCategoriesGroups)
            {
                IsCategoryFilterTextDisplay = true;
                IsSubCategoryFilterTextDisplay = true;
                IsGroupFilterTextDisplay = true;
                CategoryFilterText = SelectedInventoryCategory;
                SubCategoryFilterText = SelectedInventorySubCategory;
                GroupFilterText = SelectedInventorySubCategoryGroup;
            }

            // CategoryFilterForeground takes the second color value when the sub-category is at
            // its "all" entry, and SubCategoryFilterForeground does the same for the group.
            if (!string.IsNullOrWhiteSpace(SelectedInventorySubCategory) && SelectedInventorySubCategory == SystemVariables.AllSubCategories)
            {
                CategoryFilterForeground = "#565656";
            }

            if (!string.IsNullOrWhiteSpace(SelectedInventorySubCategoryGroup) && SelectedInventorySubCategoryGroup == SystemVariables.AllSubCategoriesGroups)
            {
                SubCategoryFilterForeground = "#565656";
            }
        }

        /// <summary>
        /// The first tick after a restart only clears isFirstRun. The second tick drops the cached
        /// page, refreshes and stops the timer. A change that restarts the timer within the two
        /// intervals postpones the refresh.
        /// </summary>
        private void dispatcherTimer_Tick(object sender, EventArgs e)
        {
            if (!isFirstRun)
            {
                InteropHelper.IsCache = true;
                InteropHelper.InvLists = null;
               
                RefreshForm();
                dispatcherTimer.Stop();
            }
            else
            {
                isFirstRun = false;
            }
        }

        private void Searchtextchanged()
        {
            dispatcherTimer.Stop();
            isFirstRun = true;
            // Stop followed by Start restarts the interval from zero.
            dispatcherTimer.Start();
        }

        public string CategoryFilter
        {
            get { return _categoryFilter; }
            set
            {
                _categoryFilter = value;
                this.RaisePropertyChanged(() => CategoryFilter);

                // A case-insensitive substring filter on the list-box copy that includes the "all"
                // entry; empty or whitespace text restores the full list. Example: "bo" keeps
                // "Books" and "BOLTS".
                if (!string.IsNullOrWhiteSpace(CategoryFilter))
                {
                    ListBoxCategory =
                    InventoryCategoryList
                    .Where(s => s.ToUpper().Contains(CategoryFilter.ToUpper()))
                    .ToList();
                }
                else
                {
                    ListBoxCategory = InventoryCategoryList.ToList();
                }
            }
        }

        public string SubCategoryFilter
        {
            get { return _subCategoryFilter; }
            set
            {
                _subCategoryFilter = value;
                this.RaisePropertyChanged(() => SubCategoryFilter);

                // Same rule as CategoryFilter, applied to the sub-category list box.
                if (!string.IsNullOrWhiteSpace(SubCategoryFilter))
                {
                    ListBoxSubCategory =
                    InventorySubCategoryList
                    .Where(s => s.ToUpper().Contains(SubCategoryFilter.ToUpper()))
                    .ToList();
                }
                else
                {
                    ListBoxSubCategory = InventorySubCategoryList.ToList();
                }
            }
        }

        public string GroupSubCategoryFilter
        {
            get { return _groupSubCategoryFilter; }
            set
            {
                _groupSubCategoryFilter = value;
                this.RaisePropertyChanged(() => GroupSubCategoryFilter);

                // Same rule as CategoryFilter, applied to the group list box.
                if (!string.IsNullOrWhiteSpace(GroupSubCategoryFilter))
                {
                    ListBoxSubCategoryGroup =
                    InventorySubCategoryGroupList
                    .Where(s => s.ToUpper().Contains(GroupSubCategoryFilter.ToUpper()))
                    .ToList();
                }
                else
                {
                    ListBoxSubCategoryGroup = InventorySubCategoryGroupList.ToList();
                }
            }
        }

        /// <summary>
        /// Builds _invType from descriptions and _invTypeCode from enum values in a fixed order
        /// (Item, BOM, serial number, Asset, ExIncItemBom), whatever order the types were picked
        /// in. ExIncItemBom contributes the BOM code, so picking both BOM and ExIncItemBom puts the
        /// BOM code in twice.
        /// </summary>
        private void SetTypeCode()
        {
            _invTypeCode = string.Empty;
            _invType = string.Empty;

            if (_selectedInventoryTypes.Contains(InventoryType.Item.GetDescription()))
            {
                _invType += "," + InventoryType.Item.GetDescription();
                _invTypeCode += "," + (byte)InventoryType.Item;
            }

            if (_selectedInventoryTypes.Contains(InventoryType.BOM.GetDescription()))
            {
                _invType += "," + InventoryType.BOM.GetDescription();
                _invTypeCode += "," + (byte)InventoryType.BOM;
            }

            if (_selectedInventoryTypes.Contains(InventoryType.SerialNumber.GetDescription()))
            {
                _invType += "," + InventoryType.SerialNumber.GetDescription();
                _invTypeCode += "," + (byte)InventoryType.SerialNumber;
            }

            if (_selectedInventoryTypes.Contains(InventoryType.Asset.GetDescription()))
            {
                _invType += "," + InventoryType.Asset.GetDescription();
                _invTypeCode += "," + (byte)InventoryType.Asset;
            }

            if (_selectedInventoryTypes.Contains(InventoryType.ExIncItemBom.GetDescription()))
            {
                _invType += "," + InventoryType.ExIncItemBom.GetDescription();
                _invTypeCode += "," + (byte)InventoryType.BOM;
            }

            // Each part is appended with a leading comma, and only the first one is trimmed.
            // Example: picking BOM and Asset gives the two descriptions joined by one comma, and
            // the two codes joined the same way.
            _invType = _invType.TrimStart(',');
            _invTypeCode = _invTypeCode.TrimStart(',');

            // While loading, only the strings are computed; afterwards the choice is saved and the
            // page is refreshed.
            if (_isFormLoading)
            {
                return;
            }

            CommonFunctions.WriteXmlInvPicker(SystemVariables.InvPickerSettingTagTypes, _invType);
            RefreshForm();
        }

        /// <summary>
        /// Fetches the POS row count and derives MaxPage from it as the non-POS path does. Example:
        /// a count of 45 gives 3 pages when SystemVariables.InvPageSize is 20; that setting is used
        /// as the divisor, not pageSize. RefreshFormTask calls it without awaiting, and failures
        /// are dropped, leaving MaxPage unchanged.
        /// </summary>
        public async void TotalRowCount(string type, string userName, string priceList, string locationName, DateTime currentDate, int filterType, int pageSize = 0,
                                        int pageIndex = 0, string searchText = "",
                                        string category = "", string subCategory = "", string subCategoryGroup = "",
                                        bool getPartNumberOnly = false)
        {
            try
            {
                if (_isPOS && !_getPartNumberOnly)
                {

                    var count = await _inventoryPickerDB.GetInvByUserByPriceListCriteriaForPOSCount(type, userName, priceList, locationName, currentDate, filterType, pageSize,
                                                            pageIndex, searchText, category, subCategory,
                                                            subCategoryGroup, getPartNumberOnly);


                    MaxPage = _inventoryItemList == null || _inventoryItemList.Count <= 0 ? 1 : Convert.ToInt16(Math.Ceiling((decimal)count / SystemVariables.InvPageSize));
                    EnablePaging();
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Loads the option-field names for the picker, once, from the constructor and without
        /// being awaited; failures show an error dialog.
        /// </summary>
        private async void GetFieldNameList()
        {
            try
            {
                FieldNameList =
                    (await _inventoryPickerDB.GetInvOptionFieldsForInvPicker()).ToList();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
}
