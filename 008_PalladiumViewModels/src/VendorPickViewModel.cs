/*
 * Backs a vendor picker screen: it queries vendor rows through CommonAccessDB for a category (all,
 * orders or balance), narrows them by search text and shows them one page at a time in
 * VendorPickerPartialData. Changing the search text, a sort radio or the category command all end
 * in RefreshVendorForm. That method builds a request entity from the currency, user and invoice
 * settings, awaits the query, and drops the result if a newer refresh has started. It then filters
 * the rows and recomputes MaxPage and the visible page. The chosen category and the inactive
 * toggle are stored through Extensions.WriteXMLForVendor and read back when a search runs.
 * Confirming or cancelling raises EventPickVendorForm so the owning view can close.
 */
using System;
using Palladium.Entities;
using System.Collections.ObjectModel;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository;
using System.Linq;
using Palladium.Common.Helpers;
using Palladium.Common.Enums;
using System.Threading.Tasks;
using Palladium.CustomControls;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels
{
    public class VendorPickViewModel : BaseViewModel
    {
        #region Properties

        /// <summary>
        /// Full result of the last refresh after search filtering; EnablePaging slices it into
        /// VendorPickerPartialData, so this list is not what the grid shows directly.
        /// </summary>
        private ObservableCollection<VendorCustomEntity> _vendorPickerData;
        public ObservableCollection<VendorCustomEntity> VendorPickerData
        {
            get { return _vendorPickerData; }
            set { _vendorPickerData = value; RaisePropertyChanged(() => VendorPickerData); }
        }
        /// <summary>
        /// Only the current page's rows; rebuilt from scratch by EnablePaging on every refresh or
        /// page change, so row objects are shared with VendorPickerData.
        /// </summary>
        private ObservableCollection<VendorCustomEntity> _vendorPickerPartialData;
        public ObservableCollection<VendorCustomEntity> VendorPickerPartialData
        {
            get { return _vendorPickerPartialData; }
            set
            {
                _vendorPickerPartialData = value; RaisePropertyChanged(() => VendorPickerPartialData);
            }
        }

        /// <summary>
        /// VendorPickClick reads only element 0 of this list; SelectAllVendor and EnablePaging
        /// replace the whole collection instead of editing it.
        /// </summary>
        private ObservableCollection<VendorCustomEntity> _selectedVendorPickerData;
        public ObservableCollection<VendorCustomEntity> SelectedVendorPickerData
        {
            get { return _selectedVendorPickerData; }
            set { _selectedVendorPickerData = value; RaisePropertyChanged(() => SelectedVendorPickerData); }
        }
        private bool _isVendorNewEnabled;
        public bool IsVendorNewEnabled
        {
            get { return _isVendorNewEnabled; }
            set { _isVendorNewEnabled = value;
                  RaisePropertyChanged(() => IsVendorNewEnabled);
            }
        }

        /// <summary>
        /// Both sort radios trigger a full re-query through SortByClick, unless IsFormLoading is
        /// true.
        /// </summary>
        private bool _sortNumberRadio;
        public bool SortNumberRadio
        {
            get { return _sortNumberRadio; }
            set
            {
                _sortNumberRadio = value;
                RaisePropertyChanged(() => SortNumberRadio);
                SortByClick();
            }
        }
        private bool _sortNameRadio;
        public bool SortNameRadio
        {
            get { return _sortNameRadio; }
            set
            {
                _sortNameRadio = value;
                RaisePropertyChanged(() => SortNameRadio);
                SortByClick();
            }
        }
        /// <summary>
        /// The search runs before the change notification, and VendorSearchClick is async void, so
        /// the setter returns while the query is still running. Each keystroke starts its own
        /// query, and _refreshVersion discards all but the latest.
        /// </summary>
        private string _vendorSearchText;
        public string VendorSearchText
        {
            get { return _vendorSearchText; }
            set
            {
                _vendorSearchText = value;
                VendorSearchClick();
                RaisePropertyChanged(() => VendorSearchText);
            }
        }

        /// <summary>
        /// When true, RefreshVendorForm leaves SQUserName unset instead of sending the current
        /// user's name.
        /// </summary>
        private bool _isBPToolsMode;
        public bool IsBPToolsMode
        {
            get { return _isBPToolsMode; }
            set
            {
                _isBPToolsMode = value;
                RaisePropertyChanged(() => IsBPToolsMode);
            }
        }
        private bool _isInActiveVisible;
        public bool IsInActiveVisible
        {
            get { return _isInActiveVisible; }
            set
            {
                _isInActiveVisible = value;
                RaisePropertyChanged(() => IsInActiveVisible);
            }
        }

        private bool _isEnablePageBackward;
        public bool IsEnablePageBackward
        {
            get { return _isEnablePageBackward; }
            set
            {
                _isEnablePageBackward = value;
                RaisePropertyChanged(() => IsEnablePageBackward);
            }
        }

        /// <summary>
        /// The setter does not clamp the value; it reslices the page and recomputes the
        /// forward/back flags the view binds to.
        /// </summary>
        private int _pageNumber = 1;
        public int PageNumber
        {
            get { return _pageNumber; }
            set
            {
                _pageNumber = value;
                RaisePropertyChanged(() => PageNumber);
                EnablePaging();
            }
        }

        /// <summary>
        /// Shrinking the page count pulls PageNumber down with it. For example, viewing page 3 when
        /// a new search yields one page sets PageNumber to 1, which reslices through the PageNumber
        /// setter.
        /// </summary>
        private int _maxPage = 1;
        public int MaxPage
        {
            get { return _maxPage; }
            set
            {
                _maxPage = value;
                RaisePropertyChanged(() => MaxPage);
                if (_pageNumber > value)
                    PageNumber = value;
            }
        }

        private bool _isEnablePageForward;
        public bool IsEnablePageForward
        {
            get { return _isEnablePageForward; }
            set
            {
                _isEnablePageForward = value;
                RaisePropertyChanged(() => IsEnablePageForward);
            }
        }
        /// <summary>
        /// Revaluation disables the order and balance buttons by writing their backing fields
        /// directly, so those two properties raise no change notification of their own here.
        /// </summary>
        private bool _isForeignCurrencyRevaluation;
        public bool IsForeignCurrencyRevaluation
        {
            get { return _isForeignCurrencyRevaluation; }
            set
            {
                _isForeignCurrencyRevaluation = value;
                _isOrderbtnEnable = _isBalancebtnEnable = !_isForeignCurrencyRevaluation;
                RaisePropertyChanged(() => IsForeignCurrencyRevaluation);
            }
        }

        private bool _isOrderbtnEnable = true;
        public bool IsOrderbtnEnable
        {
            get { return _isOrderbtnEnable; }
            set
            {
                _isOrderbtnEnable = value;
                RaisePropertyChanged(() => IsOrderbtnEnable);
            }
        }

        private bool _isBalancebtnEnable = true;
        public bool IsBalancebtnEnable
        {
            get { return _isBalancebtnEnable; }
            set
            {
                _isBalancebtnEnable = value;
                RaisePropertyChanged(() => IsBalancebtnEnable);
            }
        }

        CommonAccessDB _commonAccessDB;
        /// <summary>
        /// Incremented once per RefreshVendorForm call; each call keeps its own copy and applies
        /// its result only if no later call has incremented it.
        /// </summary>
        private int _refreshVersion;
        #endregion

        #region Variables
        /// <summary>
        /// False restricts the query to the home currency; true sends SelectedCurrency, or no
        /// currency if that is empty.
        /// </summary>
        public bool ShowForeignVendors;
        public bool IsInvoice;

        #endregion

        #region Constructor

        /// <summary>
        /// The revaluation flag is set first so the button flags are fixed before anything binds.
        /// Field initializers have already run, so the load started by PreVendorPickerLoad uses the
        /// defaults of ShowForeignVendors, IsInvoice and optionalSearch.
        /// </summary>
        public VendorPickViewModel(bool isForeignCurrencyRevaluation = false)
        {
            IsForeignCurrencyRevaluation = isForeignCurrencyRevaluation;
            VendorPickerData = new ObservableCollection<VendorCustomEntity>();
            SelectedVendorPickerData = new ObservableCollection<VendorCustomEntity>();
            VendorAllClickCommand = new RelayCommand(VendorAllClick);
            VendorOrdersClickCommand = new RelayCommand(VendorOrdersClick);
            VendorBalanceClickCommand = new RelayCommand(VendorBalanceClick);
            OpenAdvanceSearchCommand = new RelayCommand(OpenAdvanceSearchFromVendorPicker);
            InActiveClickCommand = new RelayCommand(InActiveClick);
            VendorSearchClickCommand = new RelayCommand(VendorSearchClick);
            VendorNewClickCommand = new RelayCommand(VendorNewClick);
            VendorPickCommand = new RelayCommand<bool>(VendorPickClick);
            OpenVendorAdvanceSearchPickerCommand = new RelayCommand(OpenVendorAdvanceSearchPickerClick);
            SelectAllVendorCommand = new RelayCommand(SelectAllVendor);
            NextPageCommand = new RelayCommand(GoToNextPage);
            PreviousPageCommand = new RelayCommand(GoToPreviousPage);
            FirstPageCommand = new RelayCommand(GoToFirstPage);
            LastPageCommand = new RelayCommand(GoToLastPage);
            PreVendorPickerLoad();
        }
        #endregion

        #region Commands

        public RelayCommand VendorAllClickCommand { get; set; }
        public RelayCommand VendorOrdersClickCommand { get; set; }
        public RelayCommand VendorBalanceClickCommand { get; set; }
        public RelayCommand OpenAdvanceSearchCommand { get; set; }
        public RelayCommand InActiveClickCommand { get; set; }
        public RelayCommand VendorSearchClickCommand { get; set; }
        public RelayCommand VendorNewClickCommand { get; set; }
        public RelayCommand<bool> VendorPickCommand { get; set; }
        public RelayCommand OpenVendorAdvanceSearchPickerCommand { get; set; }
        public RelayCommand NextPageCommand { get; set; }
        public RelayCommand PreviousPageCommand { get; set; }
        public RelayCommand FirstPageCommand { get; set; }
        public RelayCommand LastPageCommand { get; set; }

        public RelayCommand SelectAllVendorCommand { get; set; }

        /// <summary>
        /// Current category; its integer value is also what gets persisted under the "types" key.
        /// </summary>
        public AssetEnums.VendorFilter vendorFilter;
        public GetVendorPickerFormDataSetEntity getVendorPickerFormDataSetEntity;

        #endregion

        #region Delegates
        /// <summary>
        /// Raised by VendorPickClick with true for confirm and false for cancel, after any picked
        /// values are copied.
        /// </summary>
        public delegate void DlgtPickVendorForm(bool isOk);
        public event DlgtPickVendorForm EventPickVendorForm;

        /// <summary>
        /// Raised only after VendorAdvanceSearchPickerViewModelObj is replaced, so a handler can
        /// read the fresh instance.
        /// </summary>
        public delegate void DlgtOpenAdvanceVendorSearchPickerForm();
        public event DlgtOpenAdvanceVendorSearchPickerForm EventOpenAdvanceVendorSearchPickerForm;

        #endregion

        #region Methods
        public void VendorPickerParameterSetting()
        {
            ShowForeignVendors = true;
        }

        /// <summary>
        /// Setting VendorSearchText starts a refresh with the persisted category; the All refresh
        /// that follows is newer and wins, but it still applies the search text. RefreshVendorForm
        /// is not awaited, so this returns before any data arrives.
        /// </summary>
        public void PreVendorPickerLoad()
        {
            if (CommonProperties.PL_oCurrentUser.APVendors == false)
                IsVendorNewEnabled = false;
            else
                IsVendorNewEnabled = true;

            if (!string.IsNullOrEmpty(optionalSearch))
            {
                VendorSearchText = optionalSearch;
            }

            vendorFilter = AssetEnums.VendorFilter.All;
            RefreshVendorForm(vendorFilter);
        }

        /// <summary>
        /// Clearing the search text starts a refresh with the previously persisted category. The
        /// new category is then written and refreshed again, and the version counter keeps only
        /// that second result.
        /// </summary>
        public void VendorAllClick()
        {
            VendorSearchText = string.Empty;
            vendorFilter = AssetEnums.VendorFilter.All;
            Extensions.WriteXMLForVendor("types", ((int)vendorFilter).ToString());
            RefreshVendorForm(vendorFilter);
        }

        /// <summary>
        /// Same sequence as VendorAllClick, with the Orders category.
        /// </summary>
        public void VendorOrdersClick()
        {
            VendorSearchText = string.Empty;
            vendorFilter = AssetEnums.VendorFilter.Orders;
            Extensions.WriteXMLForVendor("types", ((int)vendorFilter).ToString());
            RefreshVendorForm(vendorFilter);
        }

        /// <summary>
        /// Same sequence as VendorAllClick, with the Balance category.
        /// </summary>
        public void VendorBalanceClick()
        {
            VendorSearchText = string.Empty;
            vendorFilter = AssetEnums.VendorFilter.Balance;
            Extensions.WriteXMLForVendor("types", ((int)vendorFilter).ToString());
            RefreshVendorForm(vendorFilter);
        }

        /// <summary>
        /// The parameter shadows the vendorFilter field; only the parameter is sent as Option.
        /// </summary>
        public async Task RefreshVendorForm(AssetEnums.VendorFilter vendorFilter)
        {
            try
            {
                // The counter is taken before the await, so any later call invalidates this one.
                // If call A gets 1 and call B gets 2, then A finishing after B started sees 1 ≠ 2
                // and returns.
                int refreshVersion = ++_refreshVersion;
                _commonAccessDB = new CommonAccessDB();
                getVendorPickerFormDataSetEntity = new GetVendorPickerFormDataSetEntity();

                getVendorPickerFormDataSetEntity.IsActive = false;
                getVendorPickerFormDataSetEntity.IsInvoice = IsInvoice;

                getVendorPickerFormDataSetEntity.HomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode;
                // The currency sent depends on ShowForeignVendors and SelectedCurrency.
                if (!ShowForeignVendors)
                {
                    getVendorPickerFormDataSetEntity.SQCurrency = SystemVariables.PL_HomeCurrencyCode;
                }
                else
                {
                    if (!string.IsNullOrEmpty(SelectedCurrency))
                        getVendorPickerFormDataSetEntity.SQCurrency = SelectedCurrency;
                }

                if (!IsBPToolsMode)
                {
                    getVendorPickerFormDataSetEntity.SQUserName = CommonProperties.PL_oCurrentUser.UserName;
                }
                getVendorPickerFormDataSetEntity.Option = (int)vendorFilter;

                var vendorData = await _commonAccessDB.GetVendorPickerData(getVendorPickerFormDataSetEntity);
                // A newer refresh has started since this one; its result takes precedence.
                if (refreshVersion != _refreshVersion)
                    return;

                // The new collection is filtered right away, so the VendorPickerData notification
                // fires twice per refresh when search text is present.
                VendorPickerData = new ObservableCollection<VendorCustomEntity>(vendorData);

                VendorSearchFilter(VendorSearchText);

                // Page count is the ceiling of rows over page size, with a minimum of 1. For
                // example, 45 rows at size 20 gives 2.25, so 3 pages, and 0 rows gives 1. A page
                // size of 0, or over 32767 pages in Convert.ToInt16, throws into the catch below.
                MaxPage = _vendorPickerData == null ? 1 : Math.Max(1, (int)Convert.ToInt16(Math.Ceiling((decimal)_vendorPickerData.Count() / (decimal)SystemVariables.VendorPageSize)));
                // Needed because the MaxPage setter reslices only when it has to clamp PageNumber.
                // PageNumber is not reset, so after a refresh the user stays on the same page if
                // it still exists.
                EnablePaging();
            }
            catch (Exception ex)
            {
                // The error is shown without rethrowing, and the lists keep whatever was last
                // assigned.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// On confirm in revaluation mode with a ticked row on the current page, the picked name
        /// and number are left unchanged. Otherwise the first selected row is copied. On cancel,
        /// the current category is written back to "types". The event fires in every case.
        /// </summary>
        public void VendorPickClick(bool isOk)
        {
            if (isOk)
            {
                if (IsForeignCurrencyRevaluation && VendorPickerPartialData !=null && VendorPickerPartialData.Any(x => x.IsRowSelected))
                {

                }
                else if (SelectedVendorPickerData != null && SelectedVendorPickerData.Count > 0)
                {
                    // VendorDescription goes into VendNamePicked and VendorName into
                    // VendNumberPicked.
                    VendNamePicked = SelectedVendorPickerData[0].VendorDescription;
                    VendNumberPicked = SelectedVendorPickerData[0].VendorName;
                }
                    
            }
            else
                Extensions.WriteXMLForVendor("types", ((int)vendorFilter).ToString());

            if (EventPickVendorForm != null)
                EventPickVendorForm(isOk);
        }

        public void OpenAdvanceSearchFromVendorPicker()
        {
            VendorAllClick();
        }

        public bool IsInActiveClicked;

        /// <summary>
        /// Only flips and persists the flag as "1" or "0"; it does not re-query, and it does not
        /// change IsInActiveVisible.
        /// </summary>
        public void InActiveClick()
        {
            IsInActiveClicked = !IsInActiveClicked;
            if (IsInActiveClicked)
                Extensions.WriteXMLForVendor("IsInActive", "1");
            else
                Extensions.WriteXMLForVendor("IsInActive", "0");
        }

        /// <summary>
        /// Maps the stored "types" string back to a category. Any other value keeps the current
        /// vendorFilter. Exceptions from RefreshVendorForm are handled inside it, which matters
        /// because this method is async void.
        /// </summary>
        public async void VendorSearchClick()
        {
            if (Extensions.ReadXMLForVendor("types") == "1")
                vendorFilter = AssetEnums.VendorFilter.All;
            else if (Extensions.ReadXMLForVendor("types") == "2")
                vendorFilter = AssetEnums.VendorFilter.Orders;
            else if (Extensions.ReadXMLForVendor("types") == "3")
                vendorFilter = AssetEnums.VendorFilter.Balance;
            await RefreshVendorForm(vendorFilter);
        }

        public bool IsFormLoading;
        /// <summary>
        /// IsFormLoading suppresses the re-query that the sort radio setters would otherwise start
        /// while the form is being set up.
        /// </summary>
        public void SortByClick()
        {
            if (!IsFormLoading)
            {
                VendorSearchClick();
            }
        }

        public void VendorNewClick()
        {
        }

        /// <summary>
        /// The slice skips (PageNumber − 1) × page size rows; page 3 at size 20 skips 40 and shows
        /// rows 41–60. Both buttons start enabled, then back is disabled on page 1, forward on the
        /// last page, and both when there is only one page.
        /// </summary>
        public void EnablePaging()
        {
            try
            {
                if (_vendorPickerData == null)
                    VendorPickerPartialData = null;
                else
                    VendorPickerPartialData = new ObservableCollection<VendorCustomEntity>(_vendorPickerData.Skip((PageNumber - 1) * SystemVariables.VendorPageSize).Take(SystemVariables.VendorPageSize));

                // While SelectAll is set, the selection follows the visible page; the rows'
                // IsRowSelected flags are not changed here.
                if (SelectAll)
                    SelectedVendorPickerData = new ObservableCollection<VendorCustomEntity>(VendorPickerPartialData);

                IsEnablePageBackward = IsEnablePageForward = true;
                if (PageNumber == 1)
                    IsEnablePageBackward = false;
                if (PageNumber == MaxPage)
                    IsEnablePageForward = false;
                if (MaxPage < 2)
                    IsEnablePageBackward = IsEnablePageForward = false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void GoToNextPage()
        {
            // No upper bound here; the view's forward-enabled flag is the only limit.
            PageNumber++;
        }

        private void GoToPreviousPage()
        {
            // No lower bound here; the back-enabled flag is the only limit.
            PageNumber--;
        }

        private void GoToFirstPage()
        {
            PageNumber = 1;
        }

        private void GoToLastPage()
        {
            // Also reslices, since the PageNumber setter calls EnablePaging.
            PageNumber = MaxPage;
        }

        public bool IsExactMatch;
        /// <summary>
        /// Does nothing for an empty list or empty text. Exact mode compares VendorName without
        /// regard to case. Otherwise a row is kept if any listed field contains the lowered text. A
        /// null field throws, which RefreshVendorForm's catch reports.
        /// </summary>
        public void VendorSearchFilter(string vendorSearchText = "")
        {
            if (IsExactMatch)
            {
                if (VendorPickerData != null && VendorPickerData.Count > 0 && !string.IsNullOrEmpty(vendorSearchText))
                {
                    vendorSearchText = vendorSearchText.ToLower();
                    VendorPickerData = new ObservableCollection<VendorCustomEntity>(VendorPickerData.Where(t => string.Compare(t.VendorName, vendorSearchText, true) == 0));
                }
            }
            else
            {
                if (VendorPickerData != null && VendorPickerData.Count > 0 && !string.IsNullOrEmpty(vendorSearchText))
                {
                    vendorSearchText = vendorSearchText.ToLower();
                    VendorPickerData = new ObservableCollection<VendorCustomEntity>(VendorPickerData.Where(t => t.VendorName.ToLower().Contains(vendorSearchText) ||
                                     t.VendorDescription.ToLower().Contains(vendorSearchText) ||
                                     t.City.ToLower().Contains(vendorSearchText) ||
                                     t.Phone.ToLower().Contains(vendorSearchText) ||
                                     t.Field1.ToLower().Contains(vendorSearchText) ||
                                     t.Field2.ToLower().Contains(vendorSearchText) ||
                                     t.Field3.ToLower().Contains(vendorSearchText) ||
                                     t.Field4.ToLower().Contains(vendorSearchText) ||
                                     t.Field5.ToLower().Contains(vendorSearchText) ||
                                     t.Field6.ToLower().Contains(vendorSearchText) ||
                                     t.BalanceDue.Contains(vendorSearchText)));
                }
            }
        }
        /// <summary>
        /// Read only by PreVendorPickerLoad, so it has no effect unless that method runs after the
        /// field is set.
        /// </summary>
        public string optionalSearch = string.Empty;
        public string SelectedCurrency = string.Empty;
        /// <summary>
        /// Filled only on confirm, from the first selected row.
        /// </summary>
        public string VendNamePicked = string.Empty;
        public string VendNumberPicked = string.Empty;

        public VendorAdvanceSearchPickerViewModel VendorAdvanceSearchPickerViewModelObj;
        /// <summary>
        /// A new advance-search view model is created on every click, discarding any earlier one.
        /// </summary>
        public void OpenVendorAdvanceSearchPickerClick()
        {
            VendorAdvanceSearchPickerViewModelObj = new VendorAdvanceSearchPickerViewModel();
            if (EventOpenAdvanceVendorSearchPickerForm != null)
                EventOpenAdvanceVendorSearchPickerForm();
        }

        public bool SelectAll;
        /// <summary>
        /// Works as a toggle on the current page. If any row is unticked, all are ticked and become
        /// the selection; if all are ticked, all are cleared. An empty or null page leaves
        /// SelectAll unchanged.
        /// </summary>
        public void SelectAllVendor()
        {
            if (VendorPickerPartialData != null && VendorPickerPartialData.Count > 0)
            {
                if (VendorPickerPartialData.Any(x => x.IsRowSelected == false))
                {
                    SelectAll = true;
                    foreach (var item in VendorPickerPartialData)
                        item.IsRowSelected = true;

                    SelectedVendorPickerData = new ObservableCollection<VendorCustomEntity>(VendorPickerPartialData);
                }
                else
                {
                    SelectAll = false;
                    foreach (var item in VendorPickerPartialData)
                        item.IsRowSelected = false;
                    SelectedVendorPickerData = new ObservableCollection<VendorCustomEntity>();
                }
            }
        }
        #endregion
    }
}
