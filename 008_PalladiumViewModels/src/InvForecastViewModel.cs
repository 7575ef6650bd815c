/*
 * Drives an inventory forecasting screen. It fills the location and category pick lists from
 * CommonAccessDB and loads forecast rows from InvItemDB for a date range, either for the whole
 * company or for one location. For each row it computes daily usage and suggested minimum and
 * maximum levels, and it saves the selected rows whose new maximum differs from the current one.
 * LoadInitialData must run first: it creates LoadInvForcastingCommand and sets the dates and
 * selections that PopulateGrid reads. LoadForecastingGridData is shared by every method; it is
 * replaced with a new collection on load, sort and filter, and cleared when the company/location
 * scope changes.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.ObjectModel;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms;
using Application = System.Windows.Forms.Application;
using MessageBox = System.Windows.Forms.MessageBox;

namespace Palladium.ViewModels
{
    public class InvForecastViewModel : BaseViewModel
    {
        #region Declarations

        /// <summary>
        /// Defaults to company-wide mode; the matching disabled state of the location controls
        /// comes from the other fields defaulting to false, because EnableDisableControls only runs
        /// when the IsCompanyChecked setter is used.
        /// </summary>
        private bool _isCompanyChecked = true;
        private DateTime _fromDate;
        private DateTime _toDate;
        private bool _isLocationChecked;
        private ObservableCollection<string> _invLocationCombo;
        private ObservableCollection<string> _categoriesCombo;
        private ObservableCollection<LoadInvForeCastingCustomEntity> _loadForecastingGridData;
        private LoadInvForeCastingCustomEntity _selectedLoadForecastingGridData;
        private string _selectedCategoriesCombo;
        private string _selectedInvLocationCombo;
        private CommonAccessDB _commonAccessDB;
        private InvItemDB _invItemDB;
        private bool _isFirstColumnVisible;
        private string _wHInfo = string.Empty;
        private bool _isLocationComboEnable;
        /// <summary>
        /// PopulateGrid does not apply this value, so loaded rows keep the DaysSalesinStock from
        /// the data until StockDayToForecast is set through its setter.
        /// </summary>
        private int _stockDayToForecast = 30;
        private bool _isUpdateCompanyCheckEnable;
        private bool _isUpdateCompanyChecked = true;
        /// <summary>
        /// Bound enable state for the update-company option; EnableDisableControls sets it true
        /// only when IsCompanyChecked is false.
        /// </summary>
        public bool IsUpdateCompanyCheckEnable
        {
            get
            {
                return _isUpdateCompanyCheckEnable;
            }
            set
            {
                _isUpdateCompanyCheckEnable = value;
                RaisePropertyChanged(() => IsUpdateCompanyCheckEnable);
            }

        }
        public bool IsUpdateCompanyChecked
        {
            get
            {
                return _isUpdateCompanyChecked;
            }
            set
            {
                _isUpdateCompanyChecked = value;
                RaisePropertyChanged(() => IsUpdateCompanyChecked);
            }

        }
        /// <summary>
        /// EnableDisableControls always gives this the same value as IsUpdateCompanyCheckEnable,
        /// which is !IsCompanyChecked.
        /// </summary>
        public bool IsLocationComboEnable
        {
            get { return _isLocationComboEnable; }
            set
            {
                _isLocationComboEnable = value;
                RaisePropertyChanged(() => IsLocationComboEnable);
            }

        }
        /// <summary>
        /// Stock days used as DaysSalesinStock in the maximum-quantity formula; for example, 30
        /// days at a daily usage of 10 adds 300 to each row's new maximum.
        /// </summary>
        public int StockDayToForecast
        {
            get
            {
                return _stockDayToForecast;
            }
            set
            {
                _stockDayToForecast = value;
                RaisePropertyChanged(() => StockDayToForecast);
                // Changing the stock days rewrites DaysSalesinStock on the rows and
                // recomputes DisplayNewMaxQty from it.
                UpdateDaySales();
            }

        }

        /// <summary>
        /// Start of the range; LoadInvForcastingClick refuses a load when it is after ToDate, and
        /// PopulateGrid divides each row's Qty by the whole days between the two dates.
        /// </summary>
        public DateTime FromDate
        {
            get { return _fromDate; }
            set
            {
                _fromDate = value;
                RaisePropertyChanged(() => FromDate);
            }
        }

        public DateTime ToDate
        {
            get { return _toDate; }
            set
            {
                _toDate = value;
                RaisePropertyChanged(() => ToDate);
            }
        }

        /// <summary>
        /// Switching scope runs EnableDisableControls, which enables or disables the location
        /// controls and clears the grid, so rows loaded under one scope are gone before a save
        /// under the other.
        /// </summary>
        public bool IsCompanyChecked
        {
            get
            {
                return _isCompanyChecked;
            }
            set
            {
                _isCompanyChecked = value;
                RaisePropertyChanged(() => IsCompanyChecked);
                EnableDisableControls();
            }
        }

        /// <summary>
        /// Read only by PopulateGrid, as an alternative to a selected location for allowing a load.
        /// </summary>
        public bool IsLocationChecked
        {
            get
            {
                return _isLocationChecked;
            }
            set
            {
                _isLocationChecked = value;
                RaisePropertyChanged(() => IsLocationChecked);
            }
        }

        public ObservableCollection<string> InvLocationCombo
        {
            get
            {
                return _invLocationCombo;
            }
            set
            {
                _invLocationCombo = value;
                RaisePropertyChanged(() => InvLocationCombo);
            }
        }

        public ObservableCollection<string> CategoriesCombo
        {
            get
            {
                return _categoriesCombo;
            }
            set
            {
                _categoriesCombo = value;
                RaisePropertyChanged(() => CategoriesCombo);
            }
        }

        public string SelectedCategoriesCombo
        {
            get
            {
                return _selectedCategoriesCombo;
            }
            set
            {
                _selectedCategoriesCombo = value;
                RaisePropertyChanged(() => SelectedCategoriesCombo);
            }
        }

        public string SelectedInvLocationCombo
        {
            get
            {
                return _selectedInvLocationCombo;
            }
            set
            {
                _selectedInvLocationCombo = value;
                RaisePropertyChanged(() => SelectedInvLocationCombo);
            }
        }

        public ObservableCollection<LoadInvForeCastingCustomEntity> LoadForecastingGridData
        {
            get
            {
                return _loadForecastingGridData;
            }
            set
            {
                _loadForecastingGridData = value;
                RaisePropertyChanged(() => LoadForecastingGridData);
            }
        }

        /// <summary>
        /// Each new selection refreshes WHInfo for that row through UpdateWarehouseDetail.
        /// </summary>
        public LoadInvForeCastingCustomEntity SelectedLoadForecastingGridData
        {
            get { return _selectedLoadForecastingGridData; }
            set
            {
                _selectedLoadForecastingGridData = value;
                RaisePropertyChanged(() => SelectedLoadForecastingGridData);
                UpdateWarehouseDetail();
            }
        }
        /// <summary>
        /// Drives the first grid column and, in InclForecastChangeClick, the IsVisible value given
        /// to rows not marked InclInvForecast.
        /// </summary>
        public bool IsFirstColumnVisible
        {
            get
            {
                return _isFirstColumnVisible;
            }
            set
            {
                _isFirstColumnVisible = value;
                RaisePropertyChanged(() => IsFirstColumnVisible);
            }
        }
        /// <summary>
        /// Summary line for the current row, built by GetWarehouseDetails; it starts empty.
        /// </summary>
        public string WHInfo
        {
            get
            {
                return _wHInfo;
            }
            set
            {
                _wHInfo = value;
                RaisePropertyChanged(() => WHInfo);
            }
        }

        /// <summary>
        /// Created in LoadInitialData rather than in the constructor with the other commands.
        /// </summary>
        public RelayCommand LoadInvForcastingCommand { get; set; }
        public RelayCommand SelectAllCommand { get; set; }
        public RelayCommand InclForecastChangeCommand { get; set; }
        public RelayCommand SaveInvForcastingCommand { get; set; }
        #endregion

        #region Constructor

        /// <summary>
        /// Constructor added to intialize the commands
        /// </summary>
        /// 
        public InvForecastViewModel()
        {
            _commonAccessDB = new CommonAccessDB();
            _invItemDB = new InvItemDB();
            SelectAllCommand = new RelayCommand(SelectAllClick);
            InclForecastChangeCommand = new RelayCommand(InclForecastChangeClick);
            SaveInvForcastingCommand = new RelayCommand(SaveInvForcastingInformation);
            // LoadInitialData is async void, so the constructor returns before locations and
            // categories arrive, and errors there go to ErrorDialog instead of the caller.
            LoadInitialData();
        }

        #endregion

        #region Command Execution

        /// <summary>
        /// Toggles whether rows not marked InclInvForecast are shown, then rebuilds the grid from
        /// the rows whose IsVisible is true.
        /// </summary>
        private void InclForecastChangeClick()
        {
            try
            {
                // The new flag is copied below onto each row not marked InclInvForecast, so
                // toggling on marks those rows visible and toggling off hides them.
                IsFirstColumnVisible = !IsFirstColumnVisible;
                //Check when the user clicks the button the if grid contains data it updated the Property visible in aobservable collection
                if (LoadForecastingGridData != null)
                {
                    if (LoadForecastingGridData.Count > 0)
                    {
                        foreach (var loadForecastingGridData in LoadForecastingGridData)
                        {
                            if (!loadForecastingGridData.InclInvForecast)
                            {
                                loadForecastingGridData.IsVisible = IsFirstColumnVisible;
                            }
                        }
                        //Applied the Filter based on "IsVisible" Field.
                        var loadForecastingGridData1 = new ObservableCollection<LoadInvForeCastingCustomEntity>(LoadForecastingGridData);
                        // Assigning a new collection raises the LoadForecastingGridData change so
                        // the grid rebinds; hidden rows leave the collection rather than being
                        // collapsed in place.
                        LoadForecastingGridData = new ObservableCollection<LoadInvForeCastingCustomEntity>(loadForecastingGridData1.Where(x => x.IsVisible));

                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }

        }

        /// <summary>
        /// Checks the date range before loading; equal dates are allowed, and PopulateGrid treats
        /// them as one day.
        /// </summary>
        private void LoadInvForcastingClick()
        {
            if (FromDate > ToDate)
            {
                MessageBox.Show(SystemVariables.FromDateBigger, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                return;
            }
            // Details for the first row are shown by PopulateGrid once the new rows arrive.
            PopulateGrid();
        }

        /// <summary>
        /// Acts as a toggle. If any row is unselected, every row is selected; only when all rows
        /// are already selected are they all cleared. For example, rows with SelectAll true, false,
        /// true all become true, and a second click makes them all false.
        /// </summary>
        private void SelectAllClick()
        {
            if (LoadForecastingGridData == null)
            {
                return;
            }
            if (LoadForecastingGridData.Where(x => !x.SelectAll).Any())
            {
                foreach (var loadForecastingGridData in LoadForecastingGridData)
                {
                    loadForecastingGridData.SelectAll = true;
                }
            }
            else
            {
                foreach (var loadForecastingGridData in LoadForecastingGridData)
                {
                    loadForecastingGridData.SelectAll = false;
                }
            }
        }

        /// <summary>
        /// isSaveProcessed becomes true only after UpdateForecastingInformation completes, so the
        /// confirmation box is skipped when no row qualified or when the call threw.
        /// </summary>
        private async void SaveInvForcastingInformation()
        {
            bool isSaveProcessed = false;
            try
            {
                if (LoadForecastingGridData != null)
                {
                    if (LoadForecastingGridData.Count > 0)
                    {

                        if (LoadForecastingGridData.Where(x => x.SelectAll).Any())
                        {
                            var updatedForecastingData =
                                    new ObservableCollection<LoadInvForeCastingCustomEntity>();
                            foreach (
                                var loadForecastingGridData in
                                    LoadForecastingGridData.Where(x => x.SelectAll).ToList())
                            {
                                // Convert.ToInt32 rounds each value to a whole number (ties to
                                // even) before comparing, so when the values carry fractions, a
                                // row with DisplayNewMaxQty 370.4 and MaxLevel 370 counts as
                                // unchanged and is not sent.
                                if (Convert.ToInt32(loadForecastingGridData.DisplayNewMaxQty) !=
                                    Convert.ToInt32(loadForecastingGridData.MaxLevel))
                                {
                                    // Each row that is sent carries the current scope and the
                                    // selected location, with a null location becoming an empty
                                    // string.
                                    loadForecastingGridData.IsCompanyChecked = IsCompanyChecked;
                                    loadForecastingGridData.Location = SelectedInvLocationCombo == null
                                            ? string.Empty
                                            : SelectedInvLocationCombo;
                                    updatedForecastingData.Add(loadForecastingGridData);
                                }
                            }
                            if (updatedForecastingData != null)
                            {
                                if (updatedForecastingData.Count > 0)
                                {
                                    // Only the selected, changed rows are passed here.
                                    await _invItemDB.UpdateForecastingInformation(updatedForecastingData);
                                    isSaveProcessed = true;
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception exception)
            {
                isSaveProcessed = false;
                ErrorDialog.ShowDialog(exception);
                // Returning here skips the success message after the error dialog.
                return;
            }

            if (isSaveProcessed)
            {
                MessageBox.Show(ExceptionMessage.ReorderPointSave, Application.ProductName,
                    MessageBoxButtons.OK, MessageBoxIcon.Information);
            }

        }

        #endregion

        #region Service Call
        /// <summary>
        /// This method loads all the location and category details to grid on load.
        /// </summary>

        public async void LoadInitialData()
        {
            // These are the initial range shown when the screen opens; the user can change them
            // before loading.
            FromDate = new DateTime(2017, 1, 29);
            ToDate = new DateTime(2017, 2, 28);
            // The command is created before the first await, so it already exists when the
            // constructor returns.
            LoadInvForcastingCommand = new RelayCommand(LoadInvForcastingClick);
            try
            {
                InvLocationCombo = new ObservableCollection<string>();
                var invLocationData =
                    new ObservableCollection<InventoryLocationCustomEntity>(await
                        _commonAccessDB.GetInventoryLocationData(CommonProperties.PL_oCurrentUser.UserName));
                if (invLocationData.Count > 0)
                {
                    foreach (var invLocSet in invLocationData)
                    {
                        // Locations with LocCount 0 are always listed. Those with a positive
                        // LocCount are listed only when the returned row has a UserName, and
                        // negative counts are never listed.
                        if (invLocSet.LocCount == 0)
                        {
                            InvLocationCombo.Add(invLocSet.LocName);
                        }
                        else if (invLocSet.LocCount > 0)
                        {
                            //Added this code to filter the Inventory location based on the Inventory Location UserAssignment
                            if (!string.IsNullOrEmpty(invLocSet.UserName))
                            {
                                InvLocationCombo.Add(invLocSet.LocName);
                            }
                        }
                    }
                    if (InvLocationCombo.Count > 0)
                    {
                        // The first listed location is selected, then replaced below by the user's
                        // default location when that location is in the list.
                        SelectedInvLocationCombo = InvLocationCombo[0];
                    }
                }
                if (InvLocationCombo.Contains(CommonProperties.PL_oCurrentUser.DefaultInvLocation))
                {
                    SelectedInvLocationCombo = CommonProperties.PL_oCurrentUser.DefaultInvLocation;
                }
                CategoriesCombo = new ObservableCollection<string>();
                var categoryData =
                    new ObservableCollection<string>(await _commonAccessDB.GetAllCategories());
                // The sentinel entry is put first and selected, and PopulateGrid passes it
                // unchanged as Category.
                CategoriesCombo.Add("<< ALL Categories >>");
                if (categoryData.Count > 0)
                {
                    foreach (var category in categoryData)
                    {
                        CategoriesCombo.Add(category);
                    }
                }
                SelectedCategoriesCombo = "<< ALL Categories >>";

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// This method prepares the inv forecasting data and loads to grid.
        /// </summary>

        public async void PopulateGrid()
        {
            // Loads rows only when IsLocationChecked is set or a location is selected; otherwise
            // the method does nothing.
            if (IsLocationChecked || !string.IsNullOrEmpty(SelectedInvLocationCombo))
            {
                try
                {
                    var getInvForecastingSetEntity = new GetInvForecastingSetEntity();
                    getInvForecastingSetEntity.IsCompanyChecked = IsCompanyChecked;
                    // In company mode the location filter is sent empty.
                    getInvForecastingSetEntity.Location = !IsCompanyChecked ? SelectedInvLocationCombo : string.Empty;
                    // Both bounds are moved to midday before they are sent to
                    // LoadInvForecastingData.
                    getInvForecastingSetEntity.StartDate = FromDate.AddHours(12);
                    getInvForecastingSetEntity.FinishDate = ToDate.AddHours(12);
                    getInvForecastingSetEntity.Category = SelectedCategoriesCombo;
                    var invForecastData = await _invItemDB.LoadInvForecastingData(getInvForecastingSetEntity);
                    LoadForecastingGridData = new ObservableCollection<LoadInvForeCastingCustomEntity>(invForecastData);
                    if (LoadForecastingGridData.Count > 0)
                    {
                        if (!SystemVariables.PL_InvSortDescription)
                        {
                            // Rows are sorted by PartNumber unless
                            // SystemVariables.PL_InvSortDescription is set, in which case the
                            // returned order is kept.
                            LoadForecastingGridData = new ObservableCollection<LoadInvForeCastingCustomEntity>(LoadForecastingGridData.OrderBy(x => x.PartNumber));
                        }
                        foreach (var invForcstSet in LoadForecastingGridData)
                        {
                            // Every loaded row starts selected for saving.
                            invForcstSet.SelectAll = true;
                            // Counts whole days between the dates, raising zero to one so that
                            // equal dates don't divide by zero. For example, a 30-day range with
                            // Qty 300 gives a daily value of 10.
                            var tdays = (ToDate - FromDate).Days;
                            if (tdays == 0)
                            {
                                tdays = 1;
                            }
                            var DisplayDailyValue = invForcstSet.Qty / tdays;
                            invForcstSet.DisplayDaily = DisplayDailyValue;
                            invForcstSet.AdjustedDisplayDaily = DisplayDailyValue;
                            if (IsCompanyChecked)
                            {
                                // Current levels come from the company fields or, in location
                                // mode, from the tblInvExt_ fields.
                                invForcstSet.DisplayMinimumLevel = invForcstSet.MinimumLevel;
                            }
                            else
                            {
                                invForcstSet.DisplayMinimumLevel = invForcstSet.tblInvExt_decMinimumLevel;
                            }
                            // New minimum = daily × OrderLeadTime × (1 + SafetyFactorPer / 100);
                            // with daily 10, lead time 7 and safety 0 this gives 70.
                            invForcstSet.DisplayNewMinimunLevel = DisplayDailyValue * invForcstSet.OrderLeadTime * (1 + (invForcstSet.SafetyFactorPer / 100));
                            CultureInfo EnUsCulture = new CultureInfo("en-US");
                            // DaysSalesinStock is reconverted with en-US culture before it feeds
                            // the maximum.
                            invForcstSet.DaysSalesinStock = Convert.ToDecimal(invForcstSet.DaysSalesinStock, EnUsCulture);
                            if (IsCompanyChecked)
                            {
                                invForcstSet.DisplayMaxLevel = invForcstSet.MaxLevel;
                            }
                            else
                            {
                                invForcstSet.DisplayMaxLevel = invForcstSet.tblInvExt_decMaxLevel;
                            }
                            // New maximum = the new minimum plus DaysSalesinStock days of daily
                            // usage; continuing the example with 30 stock days gives 70 + 30 × 10
                            // = 370. UpdateDaySales repeats this formula when StockDayToForecast
                            // changes.
                            invForcstSet.DisplayNewMaxQty = (DisplayDailyValue * invForcstSet.OrderLeadTime * (1 + (invForcstSet.SafetyFactorPer / 100))) +
                                                                (invForcstSet.DaysSalesinStock * DisplayDailyValue);
                            invForcstSet.IsVisible = true;
                            // Rows not marked InclInvForecast are hidden here and then dropped
                            // from the grid by the filtered copy below.
                            if (!invForcstSet.InclInvForecast)
                            {
                                invForcstSet.IsVisible = false;
                            }
                        }
                        var loadForecastingGridData = new ObservableCollection<LoadInvForeCastingCustomEntity>(LoadForecastingGridData);
                        LoadForecastingGridData = new ObservableCollection<LoadInvForeCastingCustomEntity>(loadForecastingGridData.Where(x => x.IsVisible));
                        // Details are shown for the first row after loading.
                        GetWarehouseDetails(0);
                    }
                }
                catch (Exception exception)
                {
                    if (LoadForecastingGridData != null)
                    {
                        // On any failure the grid is emptied so that no partly computed rows are
                        // left for a save.
                        LoadForecastingGridData.Clear();
                    }
                    ErrorDialog.ShowDialog(exception);
                }
            }
        }

        /// <summary>
        /// This method provides the warehouse details
        /// </summary>

        public async void GetWarehouseDetails(int row)
        {
            // Builds WHInfo for the row at the given index. An empty grid queries with an empty
            // part number, and any exception is caught and leaves WHInfo as it was; this includes
            // an index of -1 passed for a row no longer in the list.
            try
            {
                var productNumber = LoadForecastingGridData != null ? LoadForecastingGridData.Count > 0 ? LoadForecastingGridData[row].PartNumber : string.Empty : string.Empty;
                // The location is sent only in location mode, matching the filter PopulateGrid
                // uses.
                var locationName = !IsCompanyChecked ? SelectedInvLocationCombo : string.Empty;
                WarehouseDetailCustomEntity warehouseDetailCustomEntity = await _invItemDB.GetWarehouseData(IsCompanyChecked, productNumber, locationName);
                if (warehouseDetailCustomEntity != null)
                {
                    // Description is shown as the warehouse label and Allocated as the sales-order
                    // figure, with each number formatted to two decimals.
                    WHInfo = string.Format("Warehouse: {0} - Available: {1:N2}  Sales Order: {2:N2}  On Hand: {3:N2}  Purchase Order: {4:N2}",
                        LoadForecastingGridData[row].Description,
                        warehouseDetailCustomEntity.Available, warehouseDetailCustomEntity.Allocated,
                        warehouseDetailCustomEntity.OnHand, warehouseDetailCustomEntity.OnOrder);
                }
            }
            catch (Exception invalidOpError)
            {
            }
        }
        #endregion

        #region Other Methods
        public void EnableDisableControls()
        {
            // Hides the first column. The chained assignment gives the location combo and the
            // update-company option the same value, enabling both only outside company mode.
            IsFirstColumnVisible = false;
            IsUpdateCompanyCheckEnable = IsLocationComboEnable = IsCompanyChecked == false;
            if (LoadForecastingGridData != null)
            {
                // Clear empties the existing bound collection instead of assigning a new one.
                LoadForecastingGridData.Clear();
            }
        }

        public void UpdateWarehouseDetail()
        {
            if (LoadForecastingGridData != null)
            {
                if (LoadForecastingGridData.Count > 0)
                {
                    // IndexOf finds the selected row; when the selection is null or missing it
                    // returns -1, which GetWarehouseDetails absorbs in its catch.
                    GetWarehouseDetails(LoadForecastingGridData.IndexOf(SelectedLoadForecastingGridData));
                }
            }
        }

        public void UpdateDaySales()
        {
            if (LoadForecastingGridData != null)
            {
                // The new stock-days value is written to every row.
                foreach (var loadForecastingGridData in LoadForecastingGridData)
                {
                    // The formula here uses DisplayDaily, not AdjustedDisplayDaily, so each row's
                    // new maximum follows the daily usage computed at load time.
                    loadForecastingGridData.DaysSalesinStock = StockDayToForecast;
                    loadForecastingGridData.DisplayNewMaxQty = (loadForecastingGridData.DisplayDaily * loadForecastingGridData.OrderLeadTime * (1 + (loadForecastingGridData.SafetyFactorPer / 100))) +
                                                                (loadForecastingGridData.DaysSalesinStock * loadForecastingGridData.DisplayDaily);
                }
            }
        }
        #endregion
    }
}
