/*
 * Lists transaction documents in a grid so the user can pick rows, filtered by view type, date
 * range, name, search text and, in bookmark views, a bookmark category. The constructor stores the
 * view type and filter values, builds the bookmark and filter lists, wires the commands, and then
 * calls PurchasesCopySOLoad, which sets captions for the view type and runs the first Search.
 * Search packs the current state into a PurchasesCopySOSearchSetEntity, awaits PurchasesCopySODB,
 * and replaces the grid collection with the rows it returns. Picker forms, closing,
 * expand/collapse and the related-document form are handled by the view through events; the only
 * UI this class shows itself is a MessageBox. The position of BookMarkSelected within BookMarks
 * drives CustomerLookup, BookMarkSelectionChange and Search alike.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using GalaSoft.MvvmLight.Command;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System.Collections.ObjectModel;

namespace Palladium.ViewModels
{
    public class PurchasesCopySOViewModel : BaseViewModel
    {
        #region Properties
        /// <summary>
        /// The picker delegates return a bool, and CustomerLookup re-runs Search only when the
        /// handler returns true.
        /// </summary>
        public delegate bool DlgtOpenCustomerPickerForm();
        public delegate bool DlgtOpenVendorPickerForm();
        /// <summary>
        /// Raised with no arguments, so a handler has to read the chosen row from SelectedSalesDoc
        /// on this view model.
        /// </summary>
        public delegate void DlgtOpenSalesQuotesForm();
        /// <summary>
        /// Carries the flag passed to CloseFormCommand on to the view, which decides how to close.
        /// </summary>
        public delegate void dlgtCloseForm(bool isOk);
        /// <summary>
        /// Receives true when the grid should expand every row and false when it should collapse
        /// them.
        /// </summary>
        public delegate void dlgtExpandAll(bool isExpandAll);
        public event dlgtExpandAll eventExpandAll;
        public event dlgtCloseForm eventCloseForm;

        private string _vendName;
        private DateTime _startDate;
        private DateTime _endDate;
        private bool _isHeaderCustVisible;
        private bool _isSearchNameVisible;
        private bool _isBtnCustLookupVisible;
        private bool _isCustHeaderSeparatorVisible;
        private string _custGridHeader;
        /// <summary>
        /// Set once in the constructor. PurchasesCopySOLoad, CustomerLookup,
        /// BookMarkSelectionChange and Search all branch on it.
        /// </summary>
        public TranType _viewType;
        private string _docNumber;
        private bool _isbookmarkShow;
        private bool _workOrder;
        private bool _inventoryOnly;
        private string _pageTitle;
        private string _custHeader;
        private bool _isPurchase;
        private bool _isFilterShow;
        private bool _isBookMark;
        private bool _isClearCustLookupEnable;
        private string _searchText;
        private string _selectAllBtnName;
        private string _expandAllBtnName;
        private string _searchName;
        private string _selectedFilter;
        private string _custLookupImage;
        private string _expandCollapseToolTip;
        private PurchasesCopySODB _purchasesCopySODB;
        private string _bookMarkSelected;
        /// <summary>
        /// Built from the PurchaseBookMarks descriptions. The switch statements test each entry's
        /// index (0 to 8), not its text, so list order decides which picker opens and which type
        /// codes are sent.
        /// </summary>
        private ObservableCollection<string> _bookMarks;
        /// <summary>
        /// In the WO view, the index of _selectedFilter in this list is sent as FilterIndex.
        /// </summary>
        private ObservableCollection<string> _filter;
        private ObservableCollection<PurchasesCopySOSearchGetEntity> _purchasesCopySOSearchGetEntities;
        private PurchasesCopySOSearchGetEntity _selectedSalesDoc;
        /// <summary>
        /// Starts true, and only the IN view turns it off.
        /// </summary>
        private bool _isEnablePanelDates = true;
        private CustomerPickViewModel _customerPickViewModel;

        public bool IsClearCustLookupEnable
        {
            get { return _isClearCustLookupEnable; }
            set { _isClearCustLookupEnable = value; RaisePropertyChanged(() => IsClearCustLookupEnable); }
        }
        public string VendName
        {
            get { return _vendName; }
            set { _vendName = value; RaisePropertyChanged(() => VendName); }
        }
        public string SelectAllBtnName
        {
            get { return _selectAllBtnName; }
            set { _selectAllBtnName = value; RaisePropertyChanged(() => SelectAllBtnName); }
        }
        public string ExpandAllBtnName
        {
            get { return _expandAllBtnName; }
            set { _expandAllBtnName = value; RaisePropertyChanged(() => ExpandAllBtnName); }
        }
        public string DocNumber
        {
            get { return _docNumber; }
            set { _docNumber = value; RaisePropertyChanged(() => DocNumber); }
        }
        public bool IsbookmarkShow
        {
            get { return _isbookmarkShow; }
            set { _isbookmarkShow = value; RaisePropertyChanged(() => IsbookmarkShow); }
        }
        public string PageTitle
        {
            get { return _pageTitle; }
            set { _pageTitle = value; RaisePropertyChanged(() => PageTitle); }
        }
        public string CustHeader
        {
            get { return _custHeader; }
            set { _custHeader = value; RaisePropertyChanged(() => CustHeader); }
        }
        public bool IsPurchase
        {
            get { return _isPurchase; }
            set { _isPurchase = value; RaisePropertyChanged(() => IsPurchase); }
        }
        public bool IsFilterShow
        {
            get { return _isFilterShow; }
            set { _isFilterShow = value; RaisePropertyChanged(() => IsFilterShow); }
        }
        public bool IsEnablePanelDates
        {
            get { return _isEnablePanelDates; }
            set { _isEnablePanelDates = value; RaisePropertyChanged(() => IsEnablePanelDates); }
        }
        public bool IsBookMark
        {
            get { return _isBookMark; }
            set { _isBookMark = value; RaisePropertyChanged(() => IsBookMark); }
        }
        public ObservableCollection<PurchasesCopySOSearchGetEntity> PurchasesCopySOSearchGetEntities
        {
            get { return _purchasesCopySOSearchGetEntities; }
            set { _purchasesCopySOSearchGetEntities = value; RaisePropertyChanged(() => PurchasesCopySOSearchGetEntities); }
        }
        public ObservableCollection<string> BookMarks
        {
            get { return _bookMarks; }
            set { _bookMarks = value; RaisePropertyChanged(() => BookMarks); }
        }
        public ObservableCollection<string> Filter
        {
            get { return _filter; }
            set { _filter = value; RaisePropertyChanged(() => Filter); }
        }
        public string BookMarkSelected
        {
            get { return _bookMarkSelected; }
            set { _bookMarkSelected = value; RaisePropertyChanged(() => BookMarkSelected); }
        }
        public string SearchText
        {
            get { return _searchText; }
            // Every assignment starts a new query before the change is announced. Search is async
            // void, so the setter returns before the rows arrive.
            set { _searchText = value; Search(); RaisePropertyChanged(() => SearchText); }
        }
        public string SearchName
        {
            get { return _searchName; }
            set
            {
                _searchName = value;
                // The clear button is enabled exactly when the name is non-empty. For example, "A"
                // enables it, while null or "" disables it.
                if (!string.IsNullOrEmpty(_searchName) && _searchName.Length > 0)
                {
                    IsClearCustLookupEnable = true;
                }
                else
                {
                    IsClearCustLookupEnable = false;
                }
                RaisePropertyChanged(() => SearchName);
            }
        }
        public string SelectedFilter
        {
            get { return _selectedFilter; }
            set { _selectedFilter = value; RaisePropertyChanged(() => SelectedFilter); }
        }
        public string CustLookupImage
        {
            get { return _custLookupImage; }
            set { _custLookupImage = value; RaisePropertyChanged(() => CustLookupImage); }
        }
        public string ExpandCollapseToolTip
        {
            get { return _expandCollapseToolTip; }
            set { _expandCollapseToolTip = value; RaisePropertyChanged(() => ExpandCollapseToolTip); }
        }
        public DateTime StartDate
        {
            get { return _startDate; }
            set { _startDate = value; RaisePropertyChanged(() => StartDate); }
        }
        public DateTime EndDate
        {
            get { return _endDate; }
            set { _endDate = value; RaisePropertyChanged(() => EndDate); }
        }
        public bool IsHeaderCustVisible
        {
            get { return _isHeaderCustVisible; }
            set { _isHeaderCustVisible = value; RaisePropertyChanged(() => IsHeaderCustVisible); }
        }
        public bool IsSearchNameVisible
        {
            get { return _isSearchNameVisible; }
            set { _isSearchNameVisible = value; RaisePropertyChanged(() => IsSearchNameVisible); }
        }
        public bool IsBtnCustLookupVisible
        {
            get { return _isBtnCustLookupVisible; }
            set { _isBtnCustLookupVisible = value; RaisePropertyChanged(() => IsBtnCustLookupVisible); }
        }
        public bool IsCustHeaderSeparatorVisible
        {
            get { return _isCustHeaderSeparatorVisible; }
            set { _isCustHeaderSeparatorVisible = value; RaisePropertyChanged(() => IsCustHeaderSeparatorVisible); }
        }
        public string CustGridHeader
        {
            get { return _custGridHeader; }
            set { _custGridHeader = value; RaisePropertyChanged(() => CustGridHeader); }
        }
        public PurchasesCopySOSearchGetEntity SelectedSalesDoc
        {
            get { return _selectedSalesDoc; }
            set { _selectedSalesDoc = value; RaisePropertyChanged(() => SelectedSalesDoc); }
        }

        public RelayCommand OkCommand { get; set; }
        public RelayCommand RefreshCommand { get; set; }
        public RelayCommand SelectAllCommand { get; set; }
        public RelayCommand<bool> CloseFormCommand { get; set; }
        public RelayCommand SearchCommand { get; set; }
        public RelayCommand CustLookupCommand { get; set; }
        public RelayCommand ClearCustLookupCommand { get; set; }
        public RelayCommand ExpandAllCommand { get; set; }
        public RelayCommand OpenRelatedSales { get; set; }

        public event DlgtOpenCustomerPickerForm EventOpenCustomerPickerForm;
        public event DlgtOpenVendorPickerForm EventOpenVendorPickerForm;
        public event DlgtOpenSalesQuotesForm EventOpenSalesQuotesForm;

        #endregion // Properties
        #region Ctor
        public PurchasesCopySOViewModel(TranType viewForm, DateTime startDate, DateTime endDate, string vendorName = "", bool isWorkOrder = false, bool isInventoryOnly = false, string custName = "", string docNumber = "")
        {
            // Created first because PurchasesCopySOLoad, at the end of the constructor, runs
            // Search, which needs this object.
            _purchasesCopySODB = new PurchasesCopySODB();

            _viewType = viewForm;
            _startDate = startDate;
            _endDate = endDate;
            _vendName = vendorName;
            _workOrder = isWorkOrder;
            _inventoryOnly = isInventoryOnly;

            // Bookmark mode starts off. Only the PB and SB views turn it on in
            // PurchasesCopySOLoad, and that switches Search to its bookmark mapping.
            _isBookMark = false;
            IsbookmarkShow = true;
            // Both lists must exist before PurchasesCopySOLoad, because Search looks up
            // BookMarkSelected and _selectedFilter in them.
            _bookMarks = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<PurchaseBookMarks>());
            _filter = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<PurchasesCopySOFilter>());
            _purchasesCopySOSearchGetEntities = new ObservableCollection<PurchasesCopySOSearchGetEntity>();
            // These captions are also the toggle state. SelectAllRemoveAll and
            // ExpandAllCollapseAll compare the trimmed caption against these exact strings.
            _selectAllBtnName = "Select All";
            ExpandAllBtnName = "Expand All";
            ExpandCollapseToolTip = "Expand All";

            // PurchasesCopySOLoad overwrites this header for every view type it handles. Only an
            // unhandled type keeps this value.
            CustHeader = SystemVariables.PL_NameCustomer;
            _customerPickViewModel = new CustomerPickViewModel(true);
            // Going through the setter enables the clear button when custName is non-empty. The
            // value is then sent as Name in the first search.
            SearchName = custName;
            DocNumber = docNumber;

            SelectAllCommand = new RelayCommand(SelectAllRemoveAll);
            RefreshCommand = new RelayCommand(RefreshGrid);
            SearchCommand = new RelayCommand(Search);
            CustLookupCommand = new RelayCommand(CustomerLookup);
            ClearCustLookupCommand = new RelayCommand(ClearCustomerLookup);
            ExpandAllCommand = new RelayCommand(ExpandAllCollapseAll);
            CloseFormCommand = new RelayCommand<bool>(CloseForm);

            OpenRelatedSales = new RelayCommand(OpenRelatedSalesForm);

            // The lookup controls start visible, and only BookMarkSelectionChange hides them.
            IsBtnCustLookupVisible = IsCustHeaderSeparatorVisible = IsSearchNameVisible = IsHeaderCustVisible = true;

            // Must stay last, since it runs Search with every field set above.
            PurchasesCopySOLoad();
        }
        #endregion // Ctor

        #region Functions


        /// <summary>
        /// Empties the name filter and requeries at once with the other filters unchanged.
        /// </summary>
        public void ClearCustomerLookup()
        {
            SearchName = string.Empty;
            Search();
        }

        /// <summary>
        /// Opens the vendor or customer picker and requeries when the picker reports a choice. The
        /// bookmark index is tested first, and the view type is used only when no bookmark group
        /// applies.
        /// </summary>
        public void CustomerLookup()
        {
            // IndexOf returns -1 when BookMarkSelected is null or not in the list. That matches no
            // case, so control falls to the view-type switch below.
            var bookMarkSelectedIndex = Convert.ToInt32(_bookMarks.IndexOf(BookMarkSelected));
            var isValid = true;

            switch (bookMarkSelectedIndex)
            {
                case 1:
                case 2:
                case 3:
                case 4:
                    // When a handler exists, the method returns whatever the picker answers, so
                    // the view-type switch is skipped. When none is subscribed, isValid becomes
                    // false and the method returns without trying the view-type path.
                    if (EventOpenVendorPickerForm != null)
                    {
                        if (EventOpenVendorPickerForm())
                        {
                            Search();
                        }
                        return;
                    }
                    else
                    {
                        isValid = false;
                    }
                    break;
                case 5:
                case 6:
                case 7:
                case 8:
                    if (EventOpenCustomerPickerForm != null)
                    {
                        if (EventOpenCustomerPickerForm())
                        {
                            Search();
                        }
                        return;
                    }
                    else
                    {
                        isValid = false;
                    }
                    break;
            }

            if (!isValid)
            {
                return;
            }

            // Reached only for bookmark indexes outside 1 to 8, such as 0 or -1. The IN view has
            // no case here, so no picker opens for it.
            switch (_viewType)
            {
                case TranType.PI:
                case TranType.PD:
                case TranType.PQ:
                case TranType.PB:
                    if (EventOpenVendorPickerForm != null)
                    {
                        if (EventOpenVendorPickerForm())
                        {
                            Search();
                        }
                    }

                    break;
                case TranType.SI:
                case TranType.SD:
                case TranType.SQ:
                case TranType.WO:
                case TranType.SB:
                case TranType.FH:
                    if (EventOpenCustomerPickerForm != null)
                    {
                        if (EventOpenCustomerPickerForm())
                        {
                            Search();
                        }
                    }
                    break;
            }
        }

        /// <summary>
        /// Sets the headers and lookup visibility for the chosen bookmark group. It does not
        /// requery, so the caller must run Search if the grid should change.
        /// </summary>
        public void BookMarkSelectionChange()
        {
            var bookMarkSelectedIndex = Convert.ToInt32(_bookMarks.IndexOf(BookMarkSelected));

            switch (bookMarkSelectedIndex)
            {
                case 0:
                    // Writes the backing field, so this method raises no PageTitle change
                    // notification.
                    _pageTitle = SystemVariables.BookMarkAllTitle;
                    CustHeader = ":";
                    CustGridHeader = "Name";
                    IsBtnCustLookupVisible = IsCustHeaderSeparatorVisible = IsSearchNameVisible = IsHeaderCustVisible = false;
                    break;
                case 1:
                case 2:
                case 3:
                case 4:
                    _pageTitle = SystemVariables.BookMarkPurchaseTitle;
                    CustHeader = SystemVariables.PL_NameVendors + ":";
                    CustGridHeader = SystemVariables.PL_NameVendors + " Name";
                    // Lookup controls appear only when the bookmark group matches the view's side.
                    // For example, a PB view with index 3 shows them, while an SB view with index
                    // 3 hides them.
                    switch (_viewType)
                    {
                        case TranType.PI:
                        case TranType.PD:
                        case TranType.PQ:
                        case TranType.PB:
                            IsBtnCustLookupVisible = IsCustHeaderSeparatorVisible = IsSearchNameVisible = IsHeaderCustVisible = true;
                            break;
                        default:
                            IsBtnCustLookupVisible = IsCustHeaderSeparatorVisible = IsSearchNameVisible = IsHeaderCustVisible = false;
                            break;
                    }
                    break;
                case 5:
                case 6:
                case 7:
                case 8:
                    _pageTitle = SystemVariables.BookMarkSalesTitle;
                    CustHeader = SystemVariables.PL_NameCustomer + ":";
                    CustGridHeader = SystemVariables.PL_NameCustomer + " Name";
                    switch (_viewType)
                    {
                        case TranType.SI:
                        case TranType.SD:
                        case TranType.SQ:
                        case TranType.SB:
                            IsBtnCustLookupVisible = IsCustHeaderSeparatorVisible = IsSearchNameVisible = IsHeaderCustVisible = true;
                            break;
                        default:
                            IsBtnCustLookupVisible = IsCustHeaderSeparatorVisible = IsSearchNameVisible = IsHeaderCustVisible = false;
                            break;
                    }
                    break;
            }
        }

        /// <summary>
        /// A start date later than the end date only produces a warning. Search still runs
        /// afterwards with those dates.
        /// </summary>
        public void RefreshGrid()
        {
            if (_startDate > _endDate)
            {
                MessageBox.Show(SystemVariables.RefreshGridMessageOnDate, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            }
            Search();
        }

        public void SelectAllRemoveAll()
        {
            // The caption tells which way to toggle. An empty grid still flips the caption.
            if (_selectAllBtnName.Trim() == "Select All")
            {
                // Only rows whose flag differs are touched. ToList is needed because ForEach is
                // defined on List, not on the LINQ sequence.
                PurchasesCopySOSearchGetEntities.Where(c => !c.IsSelected).ToList().ForEach(cc => cc.IsSelected = true);
                // Raised on the collection property so bindings re-read the rows after the per-row
                // flag changes.
                RaisePropertyChanged(() => PurchasesCopySOSearchGetEntities);
                SelectAllBtnName = "Remove All";
            }
            else
            {
                PurchasesCopySOSearchGetEntities.Where(c => c.IsSelected).ToList().ForEach(cc => cc.IsSelected = false);
                RaisePropertyChanged(() => PurchasesCopySOSearchGetEntities);
                SelectAllBtnName = "Select All";
            }
        }

        /// <summary>
        /// With no subscriber, nothing happens and the form stays open.
        /// </summary>
        public void CloseForm(bool isOk)
        {
            if (eventCloseForm != null)
            {
                eventCloseForm(isOk);
            }
        }

        public void OpenRelatedSalesForm()
        {
            // Without a selected row, the event is not raised, so handlers can rely on
            // SelectedSalesDoc being non-null.
            if (SelectedSalesDoc == null)
            {
                return;
            }

            if (EventOpenSalesQuotesForm != null)
            {
                EventOpenSalesQuotesForm();
            }
        }

        public void ExpandAllCollapseAll()
        {
            // The caption is the state: "Expand All" expands and flips to "Collapse All", and any
            // other caption collapses and flips back.
            if (_expandAllBtnName.Trim() == "Expand All")
            {
                ExpandAllBtnName = "Collapse All";
                ExpandCollapseToolTip = "Collapse All";
                eventExpandAll(true);
            }
            else
            {
                ExpandAllBtnName = "Expand All";
                ExpandCollapseToolTip = "Expand All";
                eventExpandAll(false);
            }
        }

        /// <summary>
        /// Sets the page title, name headers, lookup image and side flag (IsPurchase) for the view
        /// type, then runs the initial query.
        /// </summary>
        public void PurchasesCopySOLoad()
        {
            switch (_viewType)
            {
                case TranType.PI:
                    PageTitle = ExceptionMessage.PurchaseInvoice;
                    IsbookmarkShow = false;
                    CustGridHeader = SystemVariables.PL_NameVendors + " Name";
                    CustHeader = SystemVariables.PL_NameVendors;
                    IsPurchase = true;
                    CustLookupImage = SystemVariables.LookupPurchaseImagePath;
                    break;
                case TranType.PD:
                    PageTitle = ExceptionMessage.PurchaseInvoice;
                    IsbookmarkShow = false;
                    CustGridHeader = SystemVariables.PL_NameVendors + " Name";
                    CustHeader = SystemVariables.PL_NameVendors;
                    IsPurchase = true;
                    CustLookupImage = SystemVariables.LookupPurchaseImagePath;
                    break;
                case TranType.PQ:
                    PageTitle = ExceptionMessage.PurchaseQuote;
                    IsbookmarkShow = false;
                    CustGridHeader = SystemVariables.PL_NameVendors + " Name";
                    CustHeader = SystemVariables.PL_NameVendors;
                    IsPurchase = true;
                    CustLookupImage = SystemVariables.LookupPurchaseImagePath;
                    break;
                case TranType.PB:
                    // PB and SB leave IsbookmarkShow at the true set in the constructor and turn
                    // on IsBookMark, so Search uses the bookmark mapping for them.
                    PageTitle = ExceptionMessage.PurchaseBookmarks;
                    CustGridHeader = SystemVariables.PL_NameVendors + " Name";
                    CustHeader = SystemVariables.PL_NameVendors;
                    IsPurchase = true;
                    IsBookMark = true;
                    CustLookupImage = SystemVariables.LookupPurchaseImagePath;
                    break;
                case TranType.SI:
                    PageTitle = ExceptionMessage.SalesInvoice;
                    IsbookmarkShow = false;
                    CustGridHeader = SystemVariables.PL_NameCustomer + " Name";
                    CustHeader = SystemVariables.PL_NameCustomer;
                    IsPurchase = false;
                    CustLookupImage = SystemVariables.LookupSalesImagePath;
                    break;
                case TranType.SD:
                    PageTitle = ExceptionMessage.SalesOrder;
                    IsbookmarkShow = false;
                    CustGridHeader = SystemVariables.PL_NameCustomer + " Name";
                    CustHeader = SystemVariables.PL_NameCustomer;
                    IsPurchase = false;
                    CustLookupImage = SystemVariables.LookupSalesImagePath;
                    break;
                case TranType.SQ:
                    PageTitle = ExceptionMessage.SalesQuote;
                    IsbookmarkShow = false;
                    CustGridHeader = SystemVariables.PL_NameCustomer + " Name";
                    CustHeader = SystemVariables.PL_NameCustomer;
                    IsPurchase = false;
                    CustLookupImage = SystemVariables.LookupSalesImagePath;
                    break;
                case TranType.FH:
                    PageTitle = ExceptionMessage.FreehandQuote;
                    IsbookmarkShow = false;
                    CustGridHeader = SystemVariables.PL_NameCustomer + " Name";
                    CustHeader = SystemVariables.PL_NameCustomer;
                    IsPurchase = false;
                    CustLookupImage = SystemVariables.LookupSalesImagePath;
                    break;
                case TranType.SB:
                    PageTitle = ExceptionMessage.SalesBookmarks;
                    CustGridHeader = SystemVariables.PL_NameCustomer + " Name";
                    CustHeader = SystemVariables.PL_NameCustomer;
                    IsPurchase = false;
                    IsBookMark = true;
                    // Preselects a bookmark by its text. If that text is not among the
                    // descriptions, IndexOf gives -1 and no bookmark case applies.
                    BookMarkSelected = "Sales (Only)";
                    CustLookupImage = SystemVariables.LookupSalesImagePath;
                    break;
                case TranType.WO:
                    PageTitle = ExceptionMessage.CopySO;
                    IsbookmarkShow = false;
                    CustGridHeader = SystemVariables.PL_NameCustomer + " Name";
                    CustHeader = SystemVariables.PL_NameCustomer;
                    IsPurchase = false;
                    // The filter list is shown only when the current user's
                    // ARFHQCreatePurchaseOrder flag is set and the dialog was not opened as a work
                    // order.
                    if (CommonProperties.PL_oCurrentUser.ARFHQCreatePurchaseOrder && _workOrder == false)
                    {
                        IsFilterShow = true;
                    }
                    CustLookupImage = SystemVariables.LookupSalesImagePath;
                    break;
                case TranType.IN:
                    PageTitle = ExceptionMessage.CopyINV;
                    IsbookmarkShow = false;
                    CustGridHeader = SystemVariables.PL_NameCustomer + " Name";
                    CustHeader = SystemVariables.PL_NameCustomer;
                    IsPurchase = false;
                    // IN disables the date panel. Its query still carries the dates, plus the
                    // document number as InvDocID.
                    IsEnablePanelDates = false;
                    CustLookupImage = SystemVariables.LookupSalesImagePath;
                    break;
            }
            // Runs for every view type. A type with no case above keeps the constructor's defaults
            // and still queries.
            Search();
        }

        /// <summary>
        /// Builds the request from the current state, awaits the repository, and swaps in the
        /// results. Being async void, it gives callers nothing to await, and they cannot catch a
        /// failure of the query.
        /// </summary>
        public async void Search()
        {
            var docs = new PurchasesCopySOSearchSetEntity();
            // Holds -1 when no bookmark is selected.
            docs.BookmarkIndex = Convert.ToInt32(_bookMarks.IndexOf(BookMarkSelected));
            docs.IsBookmark = _isBookMark;
            docs.Search = _searchText;
            docs.ViewType = Convert.ToInt32(_viewType);
            docs.Name = SearchName;
            docs.StartDate = _startDate;
            docs.EndDate = _endDate;

            // In bookmark mode, the selected index decides which type codes fill BookmarkType1 to
            // BookmarkType6. Slots not assigned keep the entity's defaults.
            if (_isBookMark)
            {
                switch (Convert.ToInt32(_bookMarks.IndexOf(BookMarkSelected)))
                {
                    // Index 0 fills all six slots: three from TranType values and three from the
                    // literals 1, 2 and 3. The group entries (1 and 5) fill three slots, and the
                    // single entries fill only BookmarkType1.
                    case 0: // All
                        docs.BookmarkType1 = Convert.ToInt32(TranType.SI);
                        docs.BookmarkType2 = Convert.ToInt32(TranType.SD);
                        docs.BookmarkType3 = Convert.ToInt32(TranType.SQ);
                        docs.BookmarkType4 = 1;
                        docs.BookmarkType5 = 2;
                        docs.BookmarkType6 = 3;
                        break;
                    case 1: // Purchase
                        docs.BookmarkType1 = Convert.ToInt32(TranType.SI);
                        docs.BookmarkType2 = Convert.ToInt32(TranType.SD);
                        docs.BookmarkType3 = Convert.ToInt32(TranType.SQ);
                        break;
                    case 2: // Purchase Invoice
                        docs.BookmarkType1 = Convert.ToInt32(TranType.SI);
                        break;
                    case 3: // Purchase Order 
                        docs.BookmarkType1 = Convert.ToInt32(TranType.SD);
                        break;
                    case 4: // Purchase Quote
                        docs.BookmarkType1 = Convert.ToInt32(TranType.SQ);
                        break;
                    case 5: // Sales
                        docs.BookmarkType1 = 1;
                        docs.BookmarkType2 = 2;
                        docs.BookmarkType3 = 3;
                        break;
                    case 6: // Sales Invoice
                        docs.BookmarkType1 = 1;
                        break;
                    case 7: // Sales Order 
                        docs.BookmarkType1 = 2;
                        break;
                    case 8: // Sales Quote
                        docs.BookmarkType1 = 3;
                        docs.Name = SearchName;
                        break;
                }
            }
            else
            {
                // Outside bookmark mode, the view type alone chooses the codes. For example, PD
                // sends the TranType.SD value, while SD sends the literal 2.
                switch (_viewType)
                {
                    case TranType.SI:
                        docs.BookmarkType1 = 1;
                        break;
                    case TranType.SD:
                        docs.BookmarkType1 = 2;
                        break;
                    case TranType.SQ:
                        docs.BookmarkType1 = 3;
                        break;
                    // WO also sends the user's flag, the work-order and inventory-only switches,
                    // and the filter index. That index is -1 when no filter has been chosen.
                    case TranType.WO:
                        docs.BookmarkType1 = 2;
                        docs.IsARFHQCreatePurchaseOrder = CommonProperties.PL_oCurrentUser.ARFHQCreatePurchaseOrder;
                        docs.IsWorkOrder = _workOrder;
                        docs.IsInventoryOnly = _inventoryOnly;
                        docs.FilterIndex = Convert.ToInt32(_filter.IndexOf(_selectedFilter));
                        break;
                    case TranType.PI:
                        docs.BookmarkType1 = Convert.ToInt32(TranType.SI);
                        break;
                    case TranType.PD:
                        docs.BookmarkType1 = Convert.ToInt32(TranType.SD);
                        break;
                    case TranType.PQ:
                        docs.BookmarkType1 = Convert.ToInt32(TranType.SQ);
                        break;
                    case TranType.FH:
                        docs.BookmarkType1 = 7;
                        break;
                    // SB and PB outside bookmark mode send the same three-code groups as bookmark
                    // indexes 5 and 1.
                    case TranType.SB:
                        docs.BookmarkType1 = 1;
                        docs.BookmarkType2 = 2;
                        docs.BookmarkType3 = 3;
                        break;
                    case TranType.PB:
                        docs.BookmarkType1 = Convert.ToInt32(TranType.SI);
                        docs.BookmarkType2 = Convert.ToInt32(TranType.SD);
                        docs.BookmarkType3 = Convert.ToInt32(TranType.SQ);
                        break;
                    // IN narrows the query to the document number passed to the constructor.
                    case TranType.IN:
                        docs.BookmarkType1 = 1;
                        docs.InvDocID = _docNumber;
                        break;
                }
            }
            // Rows replace the whole collection through the property setter, which raises the
            // change so the grid rebinds. SelectedSalesDoc and the Select All caption are left as
            // they were.
            var purchasesCopySOSearchGetEntities = await _purchasesCopySODB.GetPurchasesCopySOSearch(docs);
            PurchasesCopySOSearchGetEntities = new ObservableCollection<PurchasesCopySOSearchGetEntity>(purchasesCopySOSearchGetEntities);
        }
        #endregion //Functions
    }
}
