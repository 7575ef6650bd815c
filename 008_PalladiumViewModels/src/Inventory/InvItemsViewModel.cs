/*
 * Backs an inventory item grid. It loads inventory rows from InvItemDB, narrows them by a forecast
 * choice, an active-only flag and a search text, and shows one page of the result at a time. Data
 * flows from InventoryMasterDataCopy through FilteredData into InventoryMasterFilteredData, and
 * then EnablePaging slices the current page into InventoryGridDisplayCurrentData and sets the page
 * buttons. Property setters drive this chain, so changing the search text, forecast choice, page
 * number or typed page reruns filtering or slicing at once. Choosing a grid row loads that part's
 * location rows asynchronously, and several buttons only raise events for a view to handle.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
namespace Palladium.ViewModels.Inventory
{
    /// <summary>
    /// Every setter below raises change notification through RaisePropertyChanged, and several then
    /// run a side effect such as refiltering or reslicing.
    /// </summary>
    public class InvItemsViewModel : BaseViewModel
    {

        /// <summary>
        /// Row count of the whole filtered set as text, set in EnablePaging.
        /// </summary>
        private string _totalRows = string.Empty;
        private string _searchText = string.Empty;

        /// <summary>
        /// One-based page index into the filtered set; EnablePaging skips (PageNumber - 1) pages.
        /// </summary>
        private int _pageNumber = 1;
        /// <summary>
        /// Page count of the filtered set, recomputed on each FilteredData run that has rows to
        /// work on.
        /// </summary>
        private int _maxPage = 1;

        private ObservableCollection<InventoryForeCast> _itemForeCast;
        private ObservableCollection<string> _itemForeCastText;

        private ObservableCollection<InventoryEntity> _inventoryMasterData;
        /// <summary>
        /// The loaded rows that FilteredData reads; filtering never changes this collection, it
        /// only builds new ones from it.
        /// </summary>
        private ObservableCollection<InventoryEntity> _inventoryMasterDataCopy;
        /// <summary>
        /// Whole filtered result across all pages; EnablePaging and the MaxPage formula read this
        /// field directly.
        /// </summary>
        private ObservableCollection<InventoryEntity> _inventoryMasterFilteredData;
        /// <summary>
        /// Only the rows of the current page, rebuilt as a new collection on every slice.
        /// </summary>
        private ObservableCollection<InventoryEntity> _inventoryGridDisplayCurrentData;
        private ObservableCollection<InventoryLocationEntity> _inventoryLocationData;

        private InventoryLocationEntity _selectedInventoryLocationData;
        private InventoryEntity _selectedInventoryMasterData;
        private InventoryForeCast _selectedItemForeCast;
        private string _selectedItemForeCastText;

        /// <summary>
        /// When false, FilteredData keeps only rows whose IsInactive is false; when true, inactive
        /// rows are shown too.
        /// </summary>
        private bool _isInventoryActive;

        private bool _isDirty = false;

        private InvItemDB _invItemDB;

        private bool _isEnablePageBackward = false;
        private bool _isEnablePageForward = false;
        /// <summary>
        /// Raw page text typed by the user, parsed by GoToSpecificPage.
        /// </summary>
        private string _userPageChange;
        private bool _isPagingVisible;

        /// <summary>
        /// Replaced with a new instance on each advance search click, just before the open event is
        /// raised, so any handler reading it sees the new one.
        /// </summary>
        public InvAdvanceSearchViewModel inventoryAdvanceSearchViewModelObj;
        #region Constructor

        public InvItemsViewModel()
        {
            _invItemDB = new InvItemDB();

            // Must exist before LoadInitalData runs, because the ItemForeCast setter appends one
            // description per enum value to this list.
            ItemForeCastText = new ObservableCollection<string>();

            NextPageCommand = new RelayCommand(GoToNextPage);
            PreviousPageCommand = new RelayCommand(GoToPreviousPage);
            FirstPageCommand = new RelayCommand(GoToFirstPage);
            LastPageCommand = new RelayCommand(GoToLastPage);

            FilterActiveRecordsCommand = new RelayCommand(SetActiveInActive);
            ResetGridCommand = new RelayCommand(ResetGridClick);

            ExportToExcelCommand = new RelayCommand(ExportToExcelClick);
            OpenInventoryAdvanceSearchPickerCommand = new RelayCommand(InventoryAdvanceSearchClick);

            SearchInvItemsCommand = new RelayCommand(SearchInvItemsClick);

            OpenBarcodeLoaderCommand = new RelayCommand(OpenBarcodeLoaderClick);

            InvCostUpdateCommand = new RelayCommand(InvCostUpdateClick);

            InvForecastCommand = new RelayCommand(InvForecastClick);
            // Runs last so that every command is already in place; the inventory query it starts
            // is not awaited here.
            LoadInitalData();
        }

        #endregion


        #region Public Properties

        public bool IsDirty
        {
            get { return _isDirty; }
            set
            {
                _isDirty = value;
                RaisePropertyChanged(() => IsDirty);
            }
        }

        public ObservableCollection<InventoryEntity> InventoryMasterData
        {
            get { return _inventoryMasterData; }
            set
            {
                _inventoryMasterData = value;
                RaisePropertyChanged(() => InventoryMasterData);
            }
        }

        public ObservableCollection<InventoryEntity> InventoryMasterDataCopy
        {
            get { return _inventoryMasterDataCopy; }
            set
            {
                _inventoryMasterDataCopy = value;
                RaisePropertyChanged(() => InventoryMasterDataCopy);
            }
        }
        public ObservableCollection<InventoryEntity> InventoryMasterFilteredData
        {
            get { return _inventoryMasterFilteredData; }
            set
            {
                _inventoryMasterFilteredData = value;
                RaisePropertyChanged(() => InventoryMasterFilteredData);
            }
        }

        public ObservableCollection<InventoryEntity> InventoryGridDisplayCurrentData
        {
            get { return _inventoryGridDisplayCurrentData; }
            set
            {
                _inventoryGridDisplayCurrentData = value;
                RaisePropertyChanged(() => InventoryGridDisplayCurrentData);
            }
        }

        public InventoryEntity SelectedInventoryMasterData
        {
            get { return _selectedInventoryMasterData; }
            set
            {

                _selectedInventoryMasterData = value;
                RaisePropertyChanged(() => SelectedInventoryMasterData);
                // Each new selection clears the location list and starts a fresh load for the
                // selected part; a null selection only clears it.
                AddLocationsToGrid();
            }
        }

        public ObservableCollection<InventoryForeCast> ItemForeCast
        {
            get { return _itemForeCast; }
            set
            {
                _itemForeCast = value;
                // value must not be null, since it is enumerated here. Descriptions are appended
                // to ItemForeCastText without clearing it first, so each assignment adds its texts
                // to the list.
                foreach (InventoryForeCast item in _itemForeCast)
                {
                    ItemForeCastText.Add(EnumHelper.GetDescriptionAttribute(item, true));
                }
                // A default is picked only while no text is selected: the first description, which
                // through the SelectedItemForeCastText setter also sets SelectedItemForeCast and
                // reruns the filter.
                if (ItemForeCast.Count > 0 && String.IsNullOrEmpty(SelectedItemForeCastText))
                {
                    SelectedItemForeCastText = ItemForeCastText.FirstOrDefault();
                }
                RaisePropertyChanged(() => ItemForeCast);
            }
        }

        public ObservableCollection<string> ItemForeCastText
        {
            get { return _itemForeCastText; }
            set
            {
                _itemForeCastText = value;
                RaisePropertyChanged(() => ItemForeCastText);
            }
        }

        public ObservableCollection<InventoryLocationEntity> InventoryLocationData
        {
            get { return _inventoryLocationData; }
            set
            {
                _inventoryLocationData = value;
                RaisePropertyChanged(() => InventoryLocationData);
            }
        }

        public InventoryLocationEntity SelectedInventoryLocationData
        {
            get { return _selectedInventoryLocationData; }
            set
            {
                _selectedInventoryLocationData = value;
                RaisePropertyChanged(() => SelectedInventoryLocationData);
                // Every change of the selected location row, whatever the new value, raises
                // EventOpenInvCostUpdater through InvCostUpdateClick.
                InvCostUpdateClick();
            }
        }

        public InventoryForeCast SelectedItemForeCast
        {
            get { return _selectedItemForeCast; }
            set
            {
                _selectedItemForeCast = value;

                RaisePropertyChanged(() => SelectedItemForeCast);
                // Each forecast selection change reruns the filter with the current search text.
                FilteredData(SearchText);
            }
        }

        public string SelectedItemForeCastText
        {
            get { return _selectedItemForeCastText; }
            set
            {
                // Maps the text back to its enum by comparing descriptions. If no description
                // matches, SelectedItemForeCast keeps its old value while the text still changes.
                // An unchanged text skips the lookup and so does not refilter.
                if (SelectedItemForeCastText != value)
                {
                    foreach (InventoryForeCast item in ItemForeCast)
                    {
                        if (value == EnumHelper.GetDescriptionAttribute(item, true))
                        {
                            SelectedItemForeCast = item;
                        }
                    }
                }
                _selectedItemForeCastText = value;
                RaisePropertyChanged(() => SelectedItemForeCastText);
            }
        }

        public string TotalRows
        {
            get { return this._totalRows; }
            set
            {
                this._totalRows = value;
                RaisePropertyChanged(() => TotalRows);
            }
        }
        public bool IsEnablePageBackward
        {
            get { return this._isEnablePageBackward; }
            set
            {
                this._isEnablePageBackward = value;
                RaisePropertyChanged(() => IsEnablePageBackward);
            }
        }

        public int PageNumber
        {
            get { return this._pageNumber; }
            set
            {
                this._pageNumber = value;
                RaisePropertyChanged(() => PageNumber);
                // Every assignment, even of the same number, reslices the grid page and recomputes
                // the button flags.
                EnablePaging();
            }
        }

        public int MaxPage
        {
            get { return this._maxPage; }
            set
            {
                this._maxPage = value;
                RaisePropertyChanged(() => MaxPage);

                //If the user is beyond the final page of grid then move the user backwards to last page of grid 
                if (_pageNumber > value)
                {
                    // Assigning through PageNumber rather than the field also reslices the page
                    // through EnablePaging.
                    PageNumber = Math.Max(value, 1);
                }
            }
        }

        public bool IsEnablePageForward
        {
            get { return this._isEnablePageForward; }
            set
            {
                this._isEnablePageForward = value;
                RaisePropertyChanged(() => IsEnablePageForward);
            }
        }

        public string UserPageChange
        {
            get { return this._userPageChange; }
            set
            {
                this._userPageChange = value;
                RaisePropertyChanged(() => UserPageChange);
                // Every text change is parsed at once; partial or non-numeric text leaves the page
                // unchanged.
                GoToSpecificPage();
            }
        }

        public bool IsPagingVisible
        {
            get { return this._isPagingVisible; }
            set
            {
                this._isPagingVisible = value;
                RaisePropertyChanged(() => IsPagingVisible);
            }
        }

        public bool IsInventoryActive
        {
            get { return _isInventoryActive; }
            set
            {
                _isInventoryActive = value;
                RaisePropertyChanged(() => IsInventoryActive);
            }
        }

        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                // Each assignment refilters all rows immediately and recomputes MaxPage.
                FilteredData(_searchText);
            }
        }


        #endregion

        #region Command Instance

        public RelayCommand NextPageCommand { get; set; }

        public RelayCommand PreviousPageCommand { get; set; }

        public RelayCommand FirstPageCommand { get; set; }

        public RelayCommand LastPageCommand { get; set; }


        public RelayCommand FilterActiveRecordsCommand { get; set; }

        public RelayCommand ResetGridCommand { get; set; }

        public RelayCommand ExportToExcelCommand { get; set; }

        public RelayCommand OpenInventoryAdvanceSearchPickerCommand { get; set; }

        public RelayCommand SearchInvItemsCommand { get; set; }

        public RelayCommand OpenBarcodeLoaderCommand { get; set; }

        public RelayCommand InvCostUpdateCommand { get; set; }

        public RelayCommand InvForecastCommand { get; set; }
        #endregion

        #region command events

        /// <summary>
        /// Puts every filter back to its default. IsInventoryActive does not refilter, but the
        /// other three setters can, so FilteredData may run up to three times; the run after
        /// SearchText is cleared gives the final grid.
        /// </summary>
        private void ResetGridClick()
        {
            IsInventoryActive = false;
            SelectedItemForeCast = InventoryForeCast.None;
            SelectedItemForeCastText = EnumHelper.GetDescriptionAttribute(InventoryForeCast.None, true);
            SearchText = String.Empty;
        }

        /// <summary>
        /// Reruns FilteredData with the current text and filters unchanged.
        /// </summary>
        private void SearchInvItemsClick()
        {
            FilteredData(this.SearchText);
        }

        private void ExportToExcelClick()
        {
            // Checks only the current page collection; an empty filtered result shows the
            // ExportGrid message instead of the prompt.
            if (InventoryGridDisplayCurrentData != null && InventoryGridDisplayCurrentData.Count > 0)
            {
                if (MessageBox.Show(SystemVariables.ExportExcelConfirm, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                {
                    // Nothing is exported in this class; with no subscriber, a Yes answer does
                    // nothing.
                    if (EventExportToExcelCurrentGrid != null)
                        EventExportToExcelCurrentGrid();
                }
            }
            else
            {
                MessageBox.Show(ExceptionMessage.ExportGrid, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
            }
        }

        private void InventoryAdvanceSearchClick()
        {
            inventoryAdvanceSearchViewModelObj = new InvAdvanceSearchViewModel();
            if (EventOpenInventoryAdvanceSearchPicker != null)
                EventOpenInventoryAdvanceSearchPicker();
        }

        /// <summary>
        /// These click handlers only raise their event, and with no subscriber they do nothing.
        /// </summary>
        private void OpenBarcodeLoaderClick()
        {
            if (EventOpenInvBarcodeLoader != null)
                EventOpenInvBarcodeLoader();
        }

        private void InvCostUpdateClick()
        {
            if (EventOpenInvCostUpdater != null)
                EventOpenInvCostUpdater();
        }

        private void InvForecastClick()
        {
            if (EventOpenInvForcast != null)
                EventOpenInvForcast();
        }
        #endregion

        #region events

        /// <summary>
        /// Each event carries no arguments, so any state a handler needs has to come from this view
        /// model's public members.
        /// </summary>
        public delegate void DlgtExportToExcelCurrentGrid();
        public event DlgtExportToExcelCurrentGrid EventExportToExcelCurrentGrid;


        public delegate void DlgtOpenInventoryAdvanceSearchPicker();
        public event DlgtOpenInventoryAdvanceSearchPicker EventOpenInventoryAdvanceSearchPicker;


        public delegate void DlgtOpenInvBarcodeLoader();
        public event DlgtOpenInvBarcodeLoader EventOpenInvBarcodeLoader;

        public delegate void DlgtOpenInvCostUpdater();
        public event DlgtOpenInvCostUpdater EventOpenInvCostUpdater;

        public delegate void DlgtOpenInvForcast();
        public event DlgtOpenInvForcast EventOpenInvForcast;

        #endregion


        #region methods

        public void LoadInitalData()
        {
            IsDirty = true;
            // Assigning this list also fills ItemForeCastText and, through the text setter,
            // selects None. FilteredData runs but returns early, because no rows are loaded yet.
            ItemForeCast = new ObservableCollection<InventoryForeCast>(new List<InventoryForeCast>() {
                InventoryForeCast.None, InventoryForeCast.Forecast, InventoryForeCast.ExcludedForeCast
            });

            // Setting None again reruns FilteredData, which still returns early with no rows
            // loaded.
            SelectedItemForeCast = InventoryForeCast.None;
            GetAllInventoryData();
        }

        /// <summary>
        /// This is async void, so the constructor does not wait for it. The grid fills once the
        /// query completes, and exceptions are shown in the error dialog.
        /// </summary>
        public async void GetAllInventoryData()
        {
            try
            {
                // The query takes the BP tools mode flag and the current user's name.
                // CommonProperties.PL_oCurrentUser is dereferenced here, and any exception from it
                // goes to the error dialog.
                IEnumerable<InventoryEntity> entityData = await _invItemDB.GetGridInventoryMaster(SystemVariables.IsBPToolsModes, CommonProperties.PL_oCurrentUser.UserName);
                this.InventoryMasterData = new ObservableCollection<InventoryEntity>(entityData);

                // A separate collection holding the same rows, which FilteredData uses as its
                // source.
                this.InventoryMasterDataCopy = new ObservableCollection<InventoryEntity>(InventoryMasterData);

                // Filters with an empty text rather than SearchText, so text typed before the load
                // completes is not applied until it changes again.
                FilteredData("");
            }
            catch (Exception exp)
            {
                ErrorDialog.ShowDialog(exp, false);
            }
        }

        public void SetActiveInActive()
        {
            // Flips between active-only and all rows, then refilters with the current text.
            IsInventoryActive = !IsInventoryActive;
            FilteredData(SearchText);
        }

        public void FilteredData(string SearchText = "")
        {
            // With no rows loaded, nothing is filtered, and the grid, page count and buttons keep
            // their previous state.
            if (InventoryMasterDataCopy != null && InventoryMasterDataCopy.Count > 0)
            {
                // Blank text, including whitespace only, takes this branch and does no text match.
                if (String.IsNullOrEmpty(SearchText) || string.IsNullOrWhiteSpace(SearchText))
                {
                    // Forecast keeps rows with InclInvForecast true, ExcludedForeCast keeps rows
                    // with it false, and None or any other value keeps all rows. Each case then
                    // drops inactive rows unless IsInventoryActive is set.
                    switch (SelectedItemForeCast)
                    {
                        case InventoryForeCast.Forecast:
                            if (!IsInventoryActive)
                            {
                                // IsInactive == IsInventoryActive here means IsInactive == false,
                                // since this branch runs only when the flag is false.
                                InventoryMasterFilteredData = new ObservableCollection<InventoryEntity>(InventoryMasterDataCopy.Where(x => x.IsInactive == IsInventoryActive && x.InclInvForecast == true));
                            }
                            else
                            {
                                InventoryMasterFilteredData = new ObservableCollection<InventoryEntity>(
                                    InventoryMasterDataCopy.Where(x => x.InclInvForecast == true));
                            }
                            break;
                        case InventoryForeCast.ExcludedForeCast:
                            if (!IsInventoryActive)
                            {
                                InventoryMasterFilteredData = new ObservableCollection<InventoryEntity>(
                                    InventoryMasterDataCopy.Where(x => x.IsInactive == IsInventoryActive && x.InclInvForecast == false));
                            }
                            else
                            {
                                InventoryMasterFilteredData = new ObservableCollection<InventoryEntity>(
                                    InventoryMasterDataCopy.Where(x => x.InclInvForecast == false));
                            }
                            break;
                        default:
                            if (!IsInventoryActive)
                            {
                                InventoryMasterFilteredData = new ObservableCollection<InventoryEntity>(InventoryMasterDataCopy.Where(x => x.IsInactive == IsInventoryActive));
                            }
                            else
                            {
                                InventoryMasterFilteredData = new ObservableCollection<InventoryEntity>(InventoryMasterDataCopy);
                            }
                            break;
                    }
                }
                else
                {
                    // Same forecast and active filter as the blank-text branch, then narrowed by
                    // text below.
                    switch (SelectedItemForeCast)
                    {
                        case InventoryForeCast.Forecast:
                            if (!IsInventoryActive)
                            {
                                InventoryMasterFilteredData = new ObservableCollection<InventoryEntity>(InventoryMasterDataCopy.Where(x => x.IsInactive == IsInventoryActive && x.InclInvForecast == true));
                            }
                            else
                            {
                                InventoryMasterFilteredData = new ObservableCollection<InventoryEntity>(
                                    InventoryMasterDataCopy.Where(x => x.InclInvForecast == true));
                            }
                            break;
                        case InventoryForeCast.ExcludedForeCast:
                            if (!IsInventoryActive)
                            {
                                InventoryMasterFilteredData = new ObservableCollection<InventoryEntity>(
                                    InventoryMasterDataCopy.Where(x => x.IsInactive == IsInventoryActive && x.InclInvForecast == false));
                            }
                            else
                            {
                                InventoryMasterFilteredData = new ObservableCollection<InventoryEntity>(
                                    InventoryMasterDataCopy.Where(x => x.InclInvForecast == false));
                            }
                            break;
                        default:
                            if (!IsInventoryActive)
                            {
                                InventoryMasterFilteredData = new ObservableCollection<InventoryEntity>(InventoryMasterDataCopy.Where(x => x.IsInactive == IsInventoryActive));
                            }
                            else
                            {
                                InventoryMasterFilteredData = new ObservableCollection<InventoryEntity>(InventoryMasterDataCopy);
                            }
                            break;
                    }




                    // A copy is taken so the text match reads a stable source while
                    // InventoryMasterFilteredData is replaced.
                    var searchTextInventory = new ObservableCollection<InventoryEntity>(InventoryMasterFilteredData);

                    if (InventoryMasterFilteredData != null && InventoryMasterFilteredData.Count > 0)
                    {
                        // Case-insensitive substring match on part number or description; for
                        // example, the text 'ab' keeps part 'XAB1'. If the forecast filter left
                        // zero rows, this step is skipped.
                        InventoryMasterFilteredData = new ObservableCollection<InventoryEntity>(
                            searchTextInventory.Where(t => t.PartNumber.ToLower().Contains(SearchText.ToLower()) ||
                                                           t.Description.ToLower().Contains(SearchText.ToLower())));
                    }
                }
                // MaxPage is ceil(filtered count / InventoryPageSize); with a page size of 15, 31
                // rows give 3 pages. An empty result gives 0, and the MaxPage setter then pulls
                // PageNumber down to 1 when it was higher.
                MaxPage = _inventoryMasterFilteredData == null ? 1 : Convert.ToInt16(Math.Ceiling((Decimal)_inventoryMasterFilteredData.Count() / SystemVariables.InventoryPageSize));
                // The MaxPage setter may already have called EnablePaging through PageNumber; this
                // call makes sure the page is resliced even when PageNumber was left alone.
                EnablePaging();
            }
        }

        public async void AddLocationsToGrid()
        {
            // Clears the list in place first, so the old part's locations disappear before the new
            // query returns.
            if (InventoryLocationData != null && InventoryLocationData.Count > 0)
            {
                InventoryLocationData.Clear();
            }
            if (SelectedInventoryMasterData != null)
            {
                try
                {
                    // Looked up by the part number of the selected row.
                    IEnumerable<InventoryLocationEntity> locationData = await _invItemDB.GetInventoryLocationDetails(SelectedInventoryMasterData.PartNumber);
                    InventoryLocationData = new ObservableCollection<InventoryLocationEntity>(locationData);
                    if (InventoryLocationData != null && InventoryLocationData.Count > 0)
                    {
                        foreach (var item in InventoryLocationData)
                        {
                            // Null account sets become empty strings, and DisplayValue holds Value
                            // formatted as currency in the home currency code.
                            item.AcctSet = item.AcctSet == null ? String.Empty : item.AcctSet;
                            item.DisplayValue = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(item.Value, SystemVariables.PL_HomeCurrencyCode);
                        }
                    }
                }
                catch (Exception exp)
                {
                    ErrorDialog.ShowDialog(exp, false);
                }
            }
        }


        private void GoToNextPage()
        {
            // There is no upper bound here, and past MaxPage the slice is empty; EnablePaging
            // turns the forward flag off on the last page.
            this.PageNumber++;
        }

        private void GoToSpecificPage()
        {
            int userPage;
            // Only an upper cap applies. Zero or a negative number passes through, and because
            // Skip treats a negative count as zero, the first rows show while the back flag stays
            // on.
            if (!String.IsNullOrEmpty(this.UserPageChange) && !String.IsNullOrWhiteSpace(this.UserPageChange) && int.TryParse(this.UserPageChange, out userPage))
            {
                // The typed value is capped at MaxPage. Text that is not a number is ignored.
                PageNumber = (userPage > MaxPage) ? this.MaxPage : userPage;
            }
        }

        private void GoToPreviousPage()
        {
            // There is no lower bound here; EnablePaging turns the back flag off on page 1.
            this.PageNumber--;
        }

        private void GoToFirstPage()
        {
            this.PageNumber = 1;
        }

        private void GoToLastPage()
        {
            // With an empty result MaxPage is 0, so this sets page 0, and the slice of an empty
            // set stays empty.
            this.PageNumber = this.MaxPage;
        }

        /// <summary>
        /// Slices the current page and sets the paging flags; it runs after every page change and
        /// every filter run that has rows.
        /// </summary>
        public void EnablePaging()
        {
            try
            {
                // A null filtered set clears the grid but leaves TotalRows and IsPagingVisible as
                // they were.
                if (this._inventoryMasterFilteredData == null)
                {
                    InventoryGridDisplayCurrentData = null;
                }
                else
                {
                    int rows = _inventoryMasterFilteredData.Count;
                    TotalRows = rows.ToString();

                    // The pager shows only above 15 rows, a fixed number that does not follow
                    // InventoryPageSize.
                    IsPagingVisible = _inventoryMasterFilteredData.Count > 15;

                    // Page 3 with a page size of 15 skips 30 rows and takes rows 31 to 45; a short
                    // last page just takes fewer.
                    this.InventoryGridDisplayCurrentData = new ObservableCollection<InventoryEntity>(
                        this._inventoryMasterFilteredData.Skip((PageNumber - 1) * SystemVariables.InventoryPageSize).
                        Take(SystemVariables.InventoryPageSize));
                }

                // Both flags start on and are cleared by rule. For example, on page 1 of 3 only
                // forward stays on, and on page 3 of 3 only back stays on.
                IsEnablePageBackward = IsEnablePageForward = true;

                if (PageNumber == 1)
                {
                    IsEnablePageBackward = false;
                }
                if (PageNumber == MaxPage)
                {
                    IsEnablePageForward = false;
                }
                // Checked last so it overrides the two checks above; a single or empty page
                // disables both buttons.
                if (MaxPage < 2)
                {
                    IsEnablePageBackward = IsEnablePageForward = false;
                }
            }
            catch (Exception exp)
            {
                // Errors from slicing are shown in the error dialog instead of being thrown to the
                // caller.
                ErrorDialog.ShowDialog(exp, false);
            }
        }
        #endregion


    }
}
