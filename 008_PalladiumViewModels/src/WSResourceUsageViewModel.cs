/*
 * Drives a resource usage report form: it loads the user's locations and a filterable item list,
 * tracks which items are selected, and on OK builds a summary or detail report dataset before
 * asking the view to open a report viewer. The constructor creates the two repositories and the
 * commands, starts the location load without waiting for it, takes default dates from the session
 * variables and runs the first item query. Changing the search text, the inactive checkbox or the
 * item group reloads the item grid through RefreshFormItem, which uses a version counter so only
 * the newest query's result is kept. GoodToGo recomputes whether OK is enabled after each list
 * load, selection change or select-all. The view takes part only through events (confirm
 * select-all, unselect-all, open viewer, close), and the report objects are handed over in public
 * fields that OKClick sets just before it raises the viewer event.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Collections.ObjectModel;
using GalaSoft.MvvmLight;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Enums;
using Palladium.Common.Shared;

using Palladium.Entities;
using Palladium.DataAccess.Repository.Workshop;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Helpers;
using Palladium.ViewModels.HelperClasses;
using Palladium.CustomControls;
using Palladium.Report.CS.Datasets.Workshop;
using Palladium.Report.CS.Reports.Workshop;

namespace Palladium.ViewModels
{
    /// <summary>
    /// View model for Resource Usage Report
    /// </summary>
    public class WSResourceUsageViewModel : BaseViewModel
    {
        #region Variables

        /// <summary>
        /// _WSWorkInProgressReportDB is used only for the item list query in RefreshFormItem;
        /// _WSResourceUsageReportDB supplies the location list and both report data queries.
        /// </summary>
        WSWorkInProgressReportDB _WSWorkInProgressReportDB;
        WSResourceUsageReportDB _WSResourceUsageReportDB;
        /// <summary>
        /// Set in OKClick just before EventOpenActiveReportViewer is raised; only the one matching
        /// IsSummary at that moment is replaced, and the other keeps whatever an earlier run left
        /// in it.
        /// </summary>
        public arResourceUsageReport ARResourceUsageReport;
        public arResourceUsageDetailReport ARResourceUsageDetailReport;

        // report control
        private bool _isReportOKButtonEnable;

        #region Enable/Disable property
        private bool _isEnabledInactiveItem = true;
        private bool _isEnabledSelectAllBtnItem = true;
        #endregion

        #region Report Controls properties

        /// <summary>
        /// Holds the group flags (Assets, Category, AccountSets, Items, Service, Buyout, All) that
        /// ItemGroupChangedClick reduces to a single true flag; GoodToGo also reads its IsAll flag.
        /// </summary>
        SelectionControlItemsEntity _itemsEntity;
        bool _isCheckedInactiveItem;
        string _searchTextItem = string.Empty;
        bool _isEnabledItemGrid;

        ObservableCollection<InventoryFilterReportEntity> _itemEntities;
        ObservableCollection<InventoryFilterReportEntity> _selectedItemEntity;
        /// <summary>
        /// Assigned only in ItemGroupChangedClick, so until the first group change it holds the
        /// enum's default value; that value is what the constructor's first RefreshFormItem and any
        /// early OK click pass to the repositories.
        /// </summary>
        FilterItemsEnum _filterItem;
        bool _isTypeVisible;
        /// <summary>
        /// OKClick branches on IsSummary alone; the separate IsDetail flag below is never read when
        /// choosing the report.
        /// </summary>
        bool _isSummary = true;

        DateTime _startDate;
        DateTime _finishDate;
        DateTime _startDateMax;
        DateTime _finishDateMax;

        ObservableCollection<WSResourceUsageReportEntity> _resourceUsageReportDataList;
        ObservableCollection<WSResourceUsageDetailReportTrackingEntity> _resourceUsageDetailReportTrackingList;

        List<string> _locationList;
        string _selectedLocation;
        ObservableCollection<InvLocSecEntity> _invLocSecEntities;
        /// <summary>
        /// Incremented by every RefreshFormItem call; a call whose captured number no longer
        /// matches after its await returns without touching ItemEntities. Example: typing "a" then
        /// "ab" starts calls 1 and 2, and if call 1 finishes last it is discarded.
        /// </summary>
        int _refreshFormItemVersion;

        #endregion
        #endregion

        #region Events
        /// <summary>
        /// Raises an event to close the form from VM.
        /// </summary>
        public event DlgtCloseForm EventCloseForm;
        public delegate void DlgtCloseForm();

        public event DlgtSelectAllItems EventSelectAllItems;
        /// <summary>
        /// The handler receives the number of items in the grid and returns true to select them
        /// all; with no handler attached, SelectAllItemClick treats the request as confirmed.
        /// </summary>
        public delegate bool DlgtSelectAllItems(long ItemCount);

        public event DlgtUnSelectAllItems EventUnSelectAllItems;
        /// <summary>
        /// Raised on every group change, before the new group's items are loaded, so the view can
        /// drop its grid selection.
        /// </summary>
        public delegate void DlgtUnSelectAllItems();

        public event DlgtOpenActiveReportViewer EventOpenActiveReportViewer;
        /// <summary>
        /// Raised once the report field for the chosen mode has its title, footer, company name and
        /// data set.
        /// </summary>
        public delegate void DlgtOpenActiveReportViewer();

        #endregion

        #region RelayCommand Members
        /// <summary>
        /// ItemsGroupChangedCommand
        /// </summary>
        public RelayCommand ItemsGroupChangedCommand { get; set; }

        /// <summary>
        /// SelectAllItemCommand
        /// </summary>
        public RelayCommand SelectAllItemCommand { get; set; }

        /// <summary>
        /// GridSelectionChangedCommand
        /// </summary>
        public RelayCommand GridSelectionChangedCommand { get; set; }


        /// <summary>
        /// OKClickCommand
        /// </summary>
        public RelayCommand OKClickCommand { get; set; }

        /// <summary>
        /// CloseReportCommand
        /// </summary>
        public RelayCommand CloseReportCommand { get; set; }

        #endregion 

        #region Property Members / Binding / Notification
        // Report Controls
        /// <summary>
        /// ItemsEntity
        /// </summary>
        public SelectionControlItemsEntity ItemsEntity
        {
            get
            {
                return _itemsEntity;
            }

            set
            {
                _itemsEntity = value;
                RaisePropertyChanged(() => ItemsEntity);
            }
        }

        /// <summary>
        /// IsEnabledSelectAllBtnItem
        /// </summary>
        public bool IsEnabledSelectAllBtnItem
        {
            get
            {
                return _isEnabledSelectAllBtnItem;
            }

            set
            {
                _isEnabledSelectAllBtnItem = value;
                RaisePropertyChanged(() => IsEnabledSelectAllBtnItem);
            }
        }

        /// <summary>
        /// IsEnabledItemGrid
        /// </summary>
        public bool IsEnabledItemGrid
        {
            get
            {
                return _isEnabledItemGrid;
            }

            set
            {
                _isEnabledItemGrid = value;
                RaisePropertyChanged(() => IsEnabledItemGrid);
            }
        }

        /// <summary>
        /// ItemEntities
        /// </summary>
        public ObservableCollection<InventoryFilterReportEntity> ItemEntities
        {
            get
            {
                return _itemEntities;
            }

            set
            {
                _itemEntities = value;
                RaisePropertyChanged(() => ItemEntities);
            }
        }
        
        /// <summary>
        /// SelectedItemEntity
        /// </summary>
        public ObservableCollection<InventoryFilterReportEntity> SelectedItemEntity
        {
            get
            {
                return _selectedItemEntity;
            }

            set
            {
                _selectedItemEntity = value;
                RaisePropertyChanged(() => SelectedItemEntity);
            }
        }

        /// <summary>
        /// SearchTextItem
        /// </summary>
        public string SearchTextItem
        {
            get
            {
                return _searchTextItem;
            }

            set
            {
                _searchTextItem = value;
                // RefreshFormItem runs before PropertyChanged is raised; being async void it runs
                // synchronously up to its first await, so the grid is already cleared when the
                // view hears of the new text.
                RefreshFormItem();
                RaisePropertyChanged(() => SearchTextItem);
            }
        }

        /// <summary>
        /// IsCheckedInactiveItem
        /// </summary>
        public bool IsCheckedInactiveItem
        {
            get
            {
                return _isCheckedInactiveItem;
            }

            set
            {
                _isCheckedInactiveItem = value;
                RaisePropertyChanged(() => IsCheckedInactiveItem);
                // Unlike SearchTextItem, the notification is raised first and the reload follows;
                // either way, every toggle starts a new item query.
                RefreshFormItem();
            }
        }

        /// <summary>
        /// IsEnabledInactiveItem
        /// </summary>
        public bool IsEnabledInactiveItem
        {
            get
            {
                return _isEnabledInactiveItem;
            }

            set
            {
                _isEnabledInactiveItem = value;
                RaisePropertyChanged(() => IsEnabledInactiveItem);
            }
        }

        /// <summary>
        /// IsTypeVisible
        /// </summary>
        public bool IsTypeVisible
        {
            get
            {
                return _isTypeVisible;
            }

            set
            {
                _isTypeVisible = value;
                RaisePropertyChanged(() => IsTypeVisible);
            }
        }

        /// <summary>
        /// IsReportOKButtonEnable
        /// </summary>
        public bool IsReportOKButtonEnable
        {
            get
            {
                return _isReportOKButtonEnable;
            }

            set
            {
                _isReportOKButtonEnable = value;
                RaisePropertyChanged(() => IsReportOKButtonEnable);
            }
        }

        /// <summary>
        /// StartDate
        /// </summary>
        public DateTime StartDate
        {
            get
            {
                return _startDate;
            }

            set
            {
                _startDate = value;
                RaisePropertyChanged(() => StartDate);
            }
        }

        /// <summary>
        /// FinishDate
        /// </summary>
        public DateTime FinishDate
        {
            get
            {
                return _finishDate;
            }

            set
            {
                _finishDate = value;
                RaisePropertyChanged(() => FinishDate);
            }
        }

        /// <summary>
        /// StartDateMax
        /// </summary>
        public DateTime StartDateMax
        {
            get
            {
                return _startDateMax;
            }

            set
            {
                _startDateMax = value;
                RaisePropertyChanged(() => StartDateMax);
            }
        }
        /// <summary>
        /// FinishDateMax
        /// </summary>
        public DateTime FinishDateMax
        {
            get
            {
                return _finishDateMax;
            }

            set
            {
                _finishDateMax = value;
                RaisePropertyChanged(() => FinishDateMax);
            }
        }

        /// <summary>
        /// LocationList
        /// </summary>
        public List<string> LocationList
        {
            get
            {
                return _locationList;
            }

            set
            {
                _locationList = value;
                RaisePropertyChanged(() => LocationList);
            }
        }
        /// <summary>
        /// SelectedLocation
        /// </summary>
        public string SelectedLocation
        {
            get
            {
                return _selectedLocation;
            }

            set
            {
                _selectedLocation = value;
                RaisePropertyChanged(() => SelectedLocation);
            }
        }

        /// <summary>
        /// IsSummary
        /// </summary>
        public bool IsSummary
        {
            get
            {
                return _isSummary;
            }

            set
            {
                _isSummary = value;
                RaisePropertyChanged(() => IsSummary);
            }
        }
        /// <summary>
        /// IsDetail
        /// </summary>
        private bool _isDetail;
        /// <summary>
        /// Bound to the view but not read anywhere in this class; the summary/detail choice in
        /// OKClick depends only on IsSummary.
        /// </summary>
        public bool IsDetail
        {
            get
            {
                return _isDetail;
            }

            set
            {
                _isDetail = value;
                RaisePropertyChanged(() => IsDetail);
            }
        }


        #endregion

        #region Constructor

        /// <summary>
        /// Setup order matters: the repositories and collections must exist before RefreshFormItem
        /// and LoadLocations use them, and the commands are wired before the view can invoke them.
        /// </summary>
        public WSResourceUsageViewModel()
        {
            _WSWorkInProgressReportDB = new WSWorkInProgressReportDB();
            _WSResourceUsageReportDB = new WSResourceUsageReportDB();

            ItemsEntity = new SelectionControlItemsEntity();
            ItemEntities = new ObservableCollection<InventoryFilterReportEntity>();
            SelectedItemEntity = new ObservableCollection<InventoryFilterReportEntity>();

            ItemsGroupChangedCommand = new RelayCommand(ItemGroupChangedClick);
            SelectAllItemCommand = new RelayCommand(SelectAllItemClick);
            GridSelectionChangedCommand = new RelayCommand(GridSelectionChangedClick);
            OKClickCommand = new RelayCommand(OKClick);
            CloseReportCommand = new RelayCommand(CloseReport);

            // Not awaited, so the constructor finishes before LocationList and SelectedLocation
            // are set; an OK click before the load completes passes a null location.
            LoadLocations();
            // Both dates start at the session date, so the default range is that single day; both
            // upper bounds are the end of the current year.
            StartDate = mSysVariables.dteSessionDate;
            FinishDate = mSysVariables.dteSessionDate;
            StartDateMax = mSysVariables.dteCurrentYearEnds;
            FinishDateMax = mSysVariables.dteCurrentYearEnds;            

            // Setting IsAssets here does not go through ItemGroupChangedClick, so _filterItem is
            // not changed by it.
            ItemsEntity.IsAssets = true;
            IsEnabledItemGrid = true;
            // Fills the grid once at startup with an empty search text and inactive items
            // excluded.
            RefreshFormItem();
        }

        #endregion

        #region RelayCommand Members

        /// <summary>
        /// This is async void, so the constructor does not wait for it. LocationList and
        /// SelectedLocation are filled in later, and any exception here is shown in an error
        /// dialog.
        /// </summary>
        private async void LoadLocations()
        {
            try
            {
            // Locations are requested for the current user's name; the await returns to the
            // caller, and the rest of the method runs when the query completes.
            var repInvLocSec = await _WSResourceUsageReportDB.LoadInvLocSec(CommonProperties.PL_oCurrentUser.UserName);
            _invLocSecEntities = new ObservableCollection<InvLocSecEntity>(repInvLocSec);

            LocationList = new List<string>();
            foreach (InvLocSecEntity itemInvLocSec in _invLocSecEntities)
            {
                // A location is listed when LocationCount is zero, or when it is positive and
                // UserName differs from the empty string (a null UserName also passes that test);
                // rows with a negative count are never listed.
                if (itemInvLocSec.LocationCount == 0)
                {
                    LocationList.Add(itemInvLocSec.LocationName);
                }
                else
                {
                    if (itemInvLocSec.LocationCount > 0 && itemInvLocSec.UserName != string.Empty)
                    {
                        LocationList.Add(itemInvLocSec.LocationName);
                    }
                }
            }

            // Preselects the user's default location only if it is in the filtered list; otherwise
            // SelectedLocation becomes null.
            SelectedLocation = LocationList.Where(x => x == CommonProperties.PL_oCurrentUser.DefaultInvLocation).FirstOrDefault();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        // Report Controls
        private async void RefreshFormItem()
        {
            // Captures this call's number before any await, so the check after the query can tell
            // whether a newer refresh has started in the meantime.
            int version = ++_refreshFormItemVersion;
            try
            {
                // Clears the current collection at once so the grid empties while the query runs;
                // the result later replaces the collection rather than refilling this one.
                if (ItemEntities != null)
                {
                    ItemEntities.Clear();
                }

                var repItemEntities = await _WSWorkInProgressReportDB.LoadItems(SearchTextItem, IsCheckedInactiveItem, _filterItem, CommonProperties.PL_oCurrentUser.UserName);                
                // A newer refresh has started, so this result is stale and is dropped; the newer
                // call will set the list and run GoodToGo itself.
                if (version != _refreshFormItemVersion)
                {
                    return;
                }
                ItemEntities = new ObservableCollection<InventoryFilterReportEntity>(repItemEntities);

                // Re-evaluates the OK button after the list changes; GoodToGo looks at
                // SelectedItemEntity, which this method does not clear.
                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// The view sets one group flag true, then this command clears the others, picks the
        /// matching filter and reloads. Assets is tested in its own if, before the else-if chain:
        /// when it is true it clears every other flag, so the chain finds nothing and only one
        /// reload runs. Otherwise the first true flag wins in the order Category, AccountSets,
        /// Items, Service, Buyout, All. If no flag is true, nothing is reloaded, but the grid,
        /// select-all button and inactive checkbox are still enabled and the view is still told to
        /// unselect.
        /// </summary>
        private void ItemGroupChangedClick()
        {
            try
            {
                IsEnabledItemGrid = true;
                IsEnabledSelectAllBtnItem = true;
                IsEnabledInactiveItem = true;
                // Asks the view to unselect all before the new list is loaded, so items from the
                // previous group do not stay selected.
                if (EventUnSelectAllItems != null)
                {
                    EventUnSelectAllItems();
                }
                if (ItemsEntity.IsAssets)
                {
                    ItemsEntity.IsCategory = false;
                    ItemsEntity.IsAccountSets = false;
                    ItemsEntity.IsItems = false;
                    ItemsEntity.IsService = false;
                    ItemsEntity.IsBuyout = false;
                    ItemsEntity.IsAll = false;

                    // The type column is hidden for Assets, Category and AccountSets and shown for
                    // Items, Service, Buyout and All.
                    IsTypeVisible = false;
                    _filterItem = FilterItemsEnum.Assets;
                    RefreshFormItem();
                }

                if (ItemsEntity.IsCategory)
                {
                    ItemsEntity.IsAssets = false;
                    ItemsEntity.IsAccountSets = false;
                    ItemsEntity.IsItems = false;
                    ItemsEntity.IsService = false;
                    ItemsEntity.IsBuyout = false;
                    ItemsEntity.IsAll = false;

                    IsTypeVisible = false;
                    _filterItem = FilterItemsEnum.Category;
                    RefreshFormItem();
                }
                else if (ItemsEntity.IsAccountSets)
                {
                    ItemsEntity.IsAssets = false;
                    ItemsEntity.IsCategory = false;
                    ItemsEntity.IsItems = false;
                    ItemsEntity.IsService = false;
                    ItemsEntity.IsBuyout = false;
                    ItemsEntity.IsAll = false;

                    IsTypeVisible = false;
                    _filterItem = FilterItemsEnum.AccountSets;
                    RefreshFormItem();
                }
                else if (ItemsEntity.IsItems)
                {
                    ItemsEntity.IsAssets = false;
                    ItemsEntity.IsCategory = false;
                    ItemsEntity.IsAccountSets = false;
                    ItemsEntity.IsService = false;
                    ItemsEntity.IsBuyout = false;
                    ItemsEntity.IsAll = false;

                    IsTypeVisible = true;
                    _filterItem = FilterItemsEnum.Items;
                    RefreshFormItem();
                }
                else if (ItemsEntity.IsService)
                {
                    ItemsEntity.IsAssets = false;
                    ItemsEntity.IsCategory = false;
                    ItemsEntity.IsAccountSets = false;
                    ItemsEntity.IsItems = false;
                    ItemsEntity.IsBuyout = false;
                    ItemsEntity.IsAll = false;

                    IsTypeVisible = true;
                    _filterItem = FilterItemsEnum.Service;
                    RefreshFormItem();
                }
                else if (ItemsEntity.IsBuyout)
                {
                    ItemsEntity.IsAssets = false;
                    ItemsEntity.IsCategory = false;
                    ItemsEntity.IsAccountSets = false;
                    ItemsEntity.IsItems = false;
                    ItemsEntity.IsService = false;
                    ItemsEntity.IsAll = false;

                    IsTypeVisible = true;
                    _filterItem = FilterItemsEnum.Buyout;
                    RefreshFormItem();
                }
                else if (ItemsEntity.IsAll)
                {
                    ItemsEntity.IsAssets = false;
                    ItemsEntity.IsCategory = false;
                    ItemsEntity.IsAccountSets = false;
                    ItemsEntity.IsItems = false;
                    ItemsEntity.IsService = false;
                    ItemsEntity.IsBuyout = false;

                    IsTypeVisible = true;
                    _filterItem = FilterItemsEnum.All;
                    RefreshFormItem();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Selects every item currently in the grid after asking the view to confirm, or clears the
        /// selection when confirmation is refused.
        /// </summary>
        private void SelectAllItemClick()
        {
            try
            {
                // With an empty grid nothing happens: no confirmation is asked and the selection
                // is left as it is.
                if (ItemEntities != null && ItemEntities.Count == 0)
                {
                    return;
                }

                bool blnIsConfirmed = true;
                if (EventSelectAllItems != null)
                {
                    blnIsConfirmed = EventSelectAllItems(ItemEntities.Count);
                }

                if (blnIsConfirmed)
                {
                    // Clears before adding so that repeated select-all clicks do not duplicate
                    // entries; the selection ends up holding the same entity objects as
                    // ItemEntities.
                    SelectedItemEntity.Clear();
                    foreach (InventoryFilterReportEntity oInventoryFilterReportEntity in ItemEntities)
                    {
                        SelectedItemEntity.Add(oInventoryFilterReportEntity);
                    }                    
                }
                else
                {
                    // A refused confirmation empties the selection rather than leaving the
                    // previous one, so OK turns off unless the All group is active.
                    SelectedItemEntity.Clear();
                }

                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Only re-evaluates the OK button; the view updates the contents of SelectedItemEntity
        /// itself.
        /// </summary>
        private void GridSelectionChangedClick()
        {
            GoodToGo();          
        }

        /// <summary>
        /// Queries the report rows for the selected items, location, dates and mode, builds the
        /// matching typed data set, hands it to a new report object and raises
        /// EventOpenActiveReportViewer. Any failure, including the NoDataFoundException thrown when
        /// nothing qualifies, is caught at the end and shown in an error dialog, and no viewer is
        /// opened.
        /// </summary>
        private async void OKClick()
        {
            try
            {
                string strReferenceIds = string.Empty;
                string strItemsIds;
                // Builds a comma-separated list of the selected codes and trims the trailing
                // comma, e.g. codes A1 and B2 give "A1,B2"; an empty selection, which GoodToGo
                // allows for the All group, passes an empty string.
                if (SelectedItemEntity != null && SelectedItemEntity.Count > 0)
                {
                    foreach (InventoryFilterReportEntity oSelectedItemEntity in SelectedItemEntity)
                    {
                        strReferenceIds = strReferenceIds + oSelectedItemEntity.Code + ",";
                    }
                    strReferenceIds = strReferenceIds.Substring(0, strReferenceIds.Length - 1);
                }
                // Joins the integer values of the APJ and MCH journal sources with a comma; this
                // string goes to the data query with the other filters.
                strItemsIds = string.Join(",", new string[] { ((int)JournalSourceEnum.APJ).ToString(), ((int)JournalSourceEnum.MCH).ToString() });

                var repResourceUsageReportDataList = await _WSResourceUsageReportDB.GetResourceUsageReportData(strReferenceIds, SelectedLocation, IsCheckedInactiveItem, _filterItem, StartDate, FinishDate, IsSummary, strItemsIds);
                _resourceUsageReportDataList = new ObservableCollection<WSResourceUsageReportEntity>(repResourceUsageReportDataList);

                // An empty result raises NoDataFoundException, which the catch below turns into an
                // error dialog.
                if (_resourceUsageReportDataList == null || _resourceUsageReportDataList.Count == 0)
                {
                    throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                }
                
                if (IsSummary == true)
                {
                    dsResourceUsage dsResourceUsageReport = new dsResourceUsage();                    

                    foreach (var resourceUsage in _resourceUsageReportDataList)
                    {
                        // Rows with neither quantity in nor quantity out are left out of the
                        // summary.
                        if (resourceUsage.QtyOut == 0 && resourceUsage.QtyIn == 0)
                        {
                            continue;
                        }
                        // QtyOut and ValueOut are made positive on the entity itself, e.g. -5
                        // becomes 5, so the UsedQty and QtyOut columns both get the same positive
                        // value, as do Amount and ValueOut.
                        if (resourceUsage.QtyOut < 0)
                        {
                            resourceUsage.QtyOut = resourceUsage.QtyOut * -1;
                        }
                        if (resourceUsage.ValueOut < 0)
                        {
                            resourceUsage.ValueOut = resourceUsage.ValueOut * -1;
                        }

                        var wsResourceUsage = dsResourceUsageReport.Tables[0].Rows.Add();
                        wsResourceUsage["Number"] = resourceUsage.Code;
                        wsResourceUsage["Description"] = resourceUsage.Description;
                        wsResourceUsage["Type"] = CommonFunctions.GetItemTypeDiscription(resourceUsage.Type);
                        wsResourceUsage["UsedQty"] = resourceUsage.QtyOut;
                        wsResourceUsage["Amount"] = resourceUsage.ValueOut;
                        wsResourceUsage["OpenQty"] = resourceUsage.OpenQty;
                        wsResourceUsage["QtyIn"] = resourceUsage.QtyIn;
                        wsResourceUsage["QtyOut"] = resourceUsage.QtyOut;
                        wsResourceUsage["OpenValue"] = resourceUsage.OpenValue;
                        wsResourceUsage["ValueIn"] = resourceUsage.ValueIn;
                        wsResourceUsage["ValueOut"] = resourceUsage.ValueOut;
                        wsResourceUsage["OrderByCol"] = resourceUsage.OrderByCol;

                        // Unit cost is Value divided by Qty, e.g. 120 / 4 = 30; when Qty is zero,
                        // the whole Value is used as the unit cost, which also avoids dividing by
                        // zero.
                        decimal dUnitCost = 0;
                        if (resourceUsage.Qty != 0)
                        {
                            dUnitCost = resourceUsage.Value / resourceUsage.Qty;
                        }
                        else
                        {
                            dUnitCost = resourceUsage.Value;
                        }
                        wsResourceUsage["UnitCost"] = dUnitCost;
                    }
                    // Every row may have been skipped for zero movement, so an empty table is
                    // reported as no data even though the query returned rows.
                    if (dsResourceUsageReport.Tables[0].Rows.Count == 0 )
                    {
                        throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                    }

                    this.ARResourceUsageReport = new arResourceUsageReport();
                    ARResourceUsageReport.CoName.Value = mSysVariables.PL_CurrentCompanyName;
                    ARResourceUsageReport.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                    // Dates use the current culture's short date format, e.g. "Resource Usage
                    // Summary 1/3/2020 to 1/3/2020" under en-US.
                    ARResourceUsageReport.ReportTitle.Value = "Resource Usage Summary " + StartDate.ToString("d") + " to " + FinishDate.ToString("d");

                    // The typed rows are merged into the report's own data set, which the report
                    // renders from.
                    ARResourceUsageReport.dsResourceUsage1.Merge(dsResourceUsageReport);

                    // Open the Report Viewer
                    if (EventOpenActiveReportViewer != null)
                    {
                        EventOpenActiveReportViewer();                        
                    }
                }
                else
                {
                    // The detail report lists, per item, an opening balance row followed by that
                    // item's tracking rows with running on-hand quantity and balance.
                    dsResourceUsageDetail dsResourceUsageDetailReport = new dsResourceUsageDetail();

                    decimal dUnitCost = 0;
                    // Part numbers come from every summary row, including ones with no movement,
                    // which the summary branch would skip; the list is non-empty here because an
                    // empty result was rejected above, so the Substring call has a trailing comma
                    // to trim.
                    string strPartNumbers = string.Empty;
                    foreach (WSResourceUsageReportEntity oResourceUsageEntity in _resourceUsageReportDataList)
                    {
                        strPartNumbers = strPartNumbers + oResourceUsageEntity.Code + ",";
                    }
                    strPartNumbers = strPartNumbers.Substring(0, strPartNumbers.Length - 1);

                    var repResourceUsageDetailReportTrackingList = await _WSResourceUsageReportDB.GetResourceUsageDetailTrackingReportData(strPartNumbers, SelectedLocation, StartDate, FinishDate);
                    _resourceUsageDetailReportTrackingList = new ObservableCollection<WSResourceUsageDetailReportTrackingEntity>(repResourceUsageDetailReportTrackingList);

                    if (_resourceUsageDetailReportTrackingList == null || _resourceUsageDetailReportTrackingList.Count == 0)
                    {
                        // A summary result with no tracking rows at all also counts as no data.
                        throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                    }

                    // The opening row is added first and removed again at the end if the item has
                    // no tracking rows.
                    foreach (WSResourceUsageReportEntity oResourceUsageEntity in _resourceUsageReportDataList)
                    {
                        var wsResourceUsageDetail = dsResourceUsageDetailReport.Tables[0].Rows.Add();

                        wsResourceUsageDetail["Number"] = oResourceUsageEntity.Code;
                        wsResourceUsageDetail["Description"] = oResourceUsageEntity.Description;
                        wsResourceUsageDetail["Type"] = CommonFunctions.GetItemTypeDiscription(oResourceUsageEntity.Type);

                        // Opening balance
                        wsResourceUsageDetail["JournalDate"] = StartDate;
                        wsResourceUsageDetail["Source"] = "Opening Balances";
                        wsResourceUsageDetail["JournalID"] = "-";
                        wsResourceUsageDetail["Quantity"] = oResourceUsageEntity.OpenQty;
                        wsResourceUsageDetail["OnHand"] = oResourceUsageEntity.OpenQty;
                        wsResourceUsageDetail["TotalCost"] = oResourceUsageEntity.OpenValue;
                        wsResourceUsageDetail["Balance"] = oResourceUsageEntity.OpenValue;

                        // Running totals start at the opening figures; e.g. opening 10 units worth
                        // 100 followed by a movement of -3 units and -30 value gives OnHand 7 and
                        // Balance 70.
                        decimal dOnHandQty = oResourceUsageEntity.OpenQty;
                        decimal dBalanceValue = oResourceUsageEntity.OpenValue;
                        
                        bool bIsDataAdded = false;
                        if (_resourceUsageDetailReportTrackingList != null)
                        {
                            foreach (WSResourceUsageDetailReportTrackingEntity oTrackingEntity in _resourceUsageDetailReportTrackingList)
                            {

                                // The whole tracking list is scanned for each item, so an item's
                                // movement rows appear in the order the query returned them.
                                if (oTrackingEntity.PartNumber == oResourceUsageEntity.Code)
                                {
                                    bIsDataAdded = true;

                                    var resourceUsageTracking = dsResourceUsageDetailReport.Tables[0].Rows.Add();
                                    resourceUsageTracking["Number"] = oResourceUsageEntity.Code;
                                    resourceUsageTracking["Description"] = oResourceUsageEntity.Description;
                                    resourceUsageTracking["Type"] = CommonFunctions.GetItemTypeDiscription(oResourceUsageEntity.Type);
                                    resourceUsageTracking["JournalDate"] = oTrackingEntity.JournalDate;
                                    resourceUsageTracking["JournalID"] = oTrackingEntity.JourID;
                                    resourceUsageTracking["Source"] = oTrackingEntity.Source;
                                    resourceUsageTracking["Quantity"] = oTrackingEntity.Expr1;
                                    dOnHandQty = dOnHandQty + oTrackingEntity.Expr1;
                                    resourceUsageTracking["OnHand"] = dOnHandQty;
                                   
                                    resourceUsageTracking["TotalCost"] = oTrackingEntity.Expr2;
                                    dBalanceValue = dBalanceValue + oTrackingEntity.Expr2;
                                    resourceUsageTracking["Balance"] = dBalanceValue;

                                    // Unit cost is Expr2 divided by Expr1, or Expr2 itself when
                                    // Expr1 is zero, and its sign is flipped when the quantity is
                                    // negative; e.g. Expr1 -3 and Expr2 30 give -10, then 10.
                                    decimal dQty = oTrackingEntity.Expr1;
                                    if (oTrackingEntity.Expr1 != 0)
                                    {
                                        dUnitCost = oTrackingEntity.Expr2 / oTrackingEntity.Expr1;
                                    }
                                    else
                                    {
                                        dUnitCost = oTrackingEntity.Expr2;
                                    }
                                    if (dQty < 0)
                                    {
                                        dUnitCost = dUnitCost * -1;
                                    }
                                    resourceUsageTracking["UnitCost"] = dUnitCost;

                                    // Shows the customer or vendor code followed by its
                                    // description, or an empty string when there is no code.
                                    if (string.IsNullOrEmpty(oTrackingEntity.CustVend))
                                    {
                                        resourceUsageTracking["Customer"] = string.Empty;
                                    }
                                    else
                                    {
                                        resourceUsageTracking["Customer"] = oTrackingEntity.CustVend + " " + oTrackingEntity.CustVendDesc;
                                    }

                                }
                            }
                           
                        }
                        // Items with no tracking rows lose their opening balance row, so they do
                        // not appear in the detail report at all.
                        if (!bIsDataAdded)
                        {
                            dsResourceUsageDetailReport.Tables[0].Rows.Remove(wsResourceUsageDetail);
                        }
                        
                    }

                    // Built only after all rows exist, so the viewer event below sees a complete
                    // report.
                    this.ARResourceUsageDetailReport = new arResourceUsageDetailReport();
                    ARResourceUsageDetailReport.CoName.Value = mSysVariables.PL_CurrentCompanyName;
                    ARResourceUsageDetailReport.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                    ARResourceUsageDetailReport.ReportTitle.Value = "Resource Usage Detail " + StartDate.ToString("d") + " to " + FinishDate.ToString("d");

                    ARResourceUsageDetailReport.dsResourceUsageDetail1.Merge(dsResourceUsageDetailReport);

                    // Open the Report Viewer
                    if (EventOpenActiveReportViewer != null)
                    {
                        EventOpenActiveReportViewer();
                    }

                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Public, so the view can close the form directly as well as through CloseReportCommand;
        /// nothing happens if no handler is attached.
        /// </summary>
        public void CloseReport()
        {
            if (EventCloseForm != null)
            {
                EventCloseForm();
            }
        }

        /// <summary>
        /// OK is disabled only when the selection exists, is empty and the All group is not chosen;
        /// any selected item, the All group or a null selection leaves it enabled.
        /// </summary>
        private void GoodToGo()
        {
            try
            {
                if (SelectedItemEntity != null && SelectedItemEntity.Count == 0 && ItemsEntity.IsAll != true)
                {
                    IsReportOKButtonEnable = false;
                    return;
                }
                IsReportOKButtonEnable = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }            
        }

        #endregion

    }
}
