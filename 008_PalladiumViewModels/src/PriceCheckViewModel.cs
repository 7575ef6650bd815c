/*
 * Backs a price check screen: for one part number, and optionally one customer's price list, it
 * loads price lines, stock per location, related company inventory and whether images exist, all
 * from PriceCheckDB. The view opens the pickers and dialogs through the events declared here; when
 * a handler reports success or returns a barcode, the view model reloads through RefreshForm. The
 * constructor stores the incoming part, customer and location, then Initialization loads the
 * customer, the list of item codes and a category security check before the first refresh. Most
 * loaders are async void and are started without being awaited, so each one keeps working after
 * its caller returns. ChangeLocationClick records the location of the selected stock row and
 * raises EventClosePOSForm so the hosting form can close.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using System.Windows.Forms;
using Microsoft.Win32;
using Palladium.Common.Helpers;
using Palladium.Entities;
using Palladium.Common.Shared;
using GalaSoft.MvvmLight.CommandWpf;
using NorreLio.Palladium.Common.Settings;
using MessageBox = System.Windows.Forms.MessageBox;
using GalaSoft.MvvmLight;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.PointOfSale;

namespace Palladium.ViewModels
{
    /// <summary>
    /// Every load failure in this class is reported through ErrorDialog, using the isPOS flag
    /// passed to the constructor, instead of being thrown to the view.
    /// </summary>
    public class PriceCheckViewModel : BaseViewModel
    {
        /// <summary>
        /// Set to true by Initialization when a customer number is supplied. While it is true, the
        /// IsCustomerPricelist setter neither enables the find-customer button nor clears the
        /// customer.
        /// </summary>
        private bool _isLoading;

        //Database
        private PriceCheckDB _priceCheckDB;

        private string _customerNumber;

        public string CustomerNumber
        {
            get
            {
                return _customerNumber;
            }

            set
            {
                _customerNumber = value;
                this.RaisePropertyChanged(() => CustomerNumber);
            }
        }

        private string _customerDescrption;

        public string CustomerDescrption
        {
            get
            {
                return _customerDescrption;
            }

            set
            {
                _customerDescrption = value;
                this.RaisePropertyChanged(() => CustomerDescrption);
            }
        }

        private string _invNumber;

        public string InvNumber
        {
            get
            {
                return _invNumber;
            }

            set
            {
                _invNumber = value;
                this.RaisePropertyChanged(() => InvNumber);
            }
        }

        private string _invDescription;

        public string InvDescription
        {
            get
            {
                return _invDescription;
            }

            set
            {
                _invDescription = value;
                this.RaisePropertyChanged(() => InvDescription);
            }
        }

        /// <summary>
        /// Holds the location name passed to the constructor.
        /// </summary>
        private string _invLocName;

        public string InvLocName
        {
            get
            {
                return _invLocName;
            }

            set
            {
                _invLocName = value;
            }
        }

        private bool _isCustomerPricelist;

        public bool IsCustomerPricelist
        {
            get
            {
                return _isCustomerPricelist;
            }

            // Turning customer mode off also drops the customer and its price list code, so the
            // next refresh asks for prices without a customer list. Either way the form reloads,
            // including during Initialization.
            set
            {
                _isCustomerPricelist = value;
                this.RaisePropertyChanged(() => IsCustomerPricelist);

                if (!_isLoading)
                {
                    if (value)
                        IsEnableFindCustomer = true;
                    else
                    {
                        IsEnableFindCustomer = false;
                        CustomerNumber = null;
                        _pricelist = null;
                    }
                }
                RefreshForm();
            }
        }

        private bool _isEnablePricingMode = true;

        public bool IsEnablePricingMode
        {
            get
            {
                return _isEnablePricingMode;
            }
            set
            {
                _isEnablePricingMode = value;
                this.RaisePropertyChanged(() => IsEnablePricingMode);
            }
        }

        private bool _isEnableFindCustomer;

        public bool IsEnableFindCustomer
        {
            get
            {
                return _isEnableFindCustomer;
            }

            set
            {
                _isEnableFindCustomer = value;
                this.RaisePropertyChanged(() => IsEnableFindCustomer);
            }
        }

        /// <summary>
        /// Price list code of the current customer, filled by LoadCustomer or GetPricelists. When
        /// customer mode is on and this is empty, RefreshForm leaves every list empty.
        /// </summary>
        private string _pricelist;

        private ObservableCollection<InvPriceEntity> _itemPricelist;

        public ObservableCollection<InvPriceEntity> ItemPricelist
        {
            get
            {
                return _itemPricelist;
            }

            set
            {
                _itemPricelist = value;
                this.RaisePropertyChanged(() => ItemPricelist);
            }
        }

        private ObservableCollection<InvVendorEntity> _relatedCompanyInvList;

        public ObservableCollection<InvVendorEntity> RelatedCompanyInvList
        {
            get
            {
                return _relatedCompanyInvList;
            }
            set
            {
                _relatedCompanyInvList = value;
                this.RaisePropertyChanged(() => RelatedCompanyInvList);
            }
        }

        private ObservableCollection<InvExtEntity> _itemStockList;

        public ObservableCollection<InvExtEntity> ItemStockList
        {
            get
            {
                return _itemStockList;
            }

            set
            {
                _itemStockList = value;
                this.RaisePropertyChanged(() => ItemStockList);
            }
        }

        private InvExtEntity _selectedItemStock;

        public InvExtEntity SelectedItemStock
        {
            get
            {
                return _selectedItemStock;
            }

            set
            {
                _selectedItemStock = value;
                this.RaisePropertyChanged(() => SelectedItemStock);
            }
        }

        private string _vendItemCodeHeader;

        public string VendItemCodeHeader
        {
            get
            {
                return _vendItemCodeHeader;
            }

            set
            {
                _vendItemCodeHeader = value;
                this.RaisePropertyChanged(() => VendItemCodeHeader);
            }
        }

        private string _vendCodeHeader;

        public string VendCodeHeader
        {
            get
            {
                return _vendCodeHeader;
            }

            set
            {
                _vendCodeHeader = value;
                this.RaisePropertyChanged(() => VendCodeHeader);
            }
        }

        private string _vendItemDescHeader;

        public string VendItemDescHeader
        {
            get
            {
                return _vendItemDescHeader;
            }

            set
            {
                _vendItemDescHeader = value;
                this.RaisePropertyChanged(() => VendItemDescHeader);
            }
        }

        private bool _isViewImagesEnabled;

        public bool IsViewImagesEnabled
        {
            get
            {
                return _isViewImagesEnabled;
            }

            set
            {
                _isViewImagesEnabled = value;
                this.RaisePropertyChanged(() => IsViewImagesEnabled);
            }
        }

        private string _autoSearch;

        public string AutoSearch
        {
            get
            {
                return _autoSearch;
            }

            set
            {
                _autoSearch = value;
                this.RaisePropertyChanged(() => AutoSearch);
            }
        }

        /// <summary>
        /// Item codes that AddMenuItem matches typed text against before it falls back to a barcode
        /// lookup. Initialization assigns the same List instance to this property and to
        /// AllItemCodeList.
        /// </summary>
        private List<string> _itemCodeList;

        public List<string> ItemCodeList
        {
            get
            {
                return _itemCodeList;
            }

            set
            {
                _itemCodeList = value;
                this.RaisePropertyChanged(() => ItemCodeList);
            }
        }

        private List<string> _allItemCodeList;

        public List<string> AllItemCodeList
        {
            get
            {
                return _allItemCodeList;
            }

            set
            {
                _allItemCodeList = value;
                this.RaisePropertyChanged(() => AllItemCodeList);
            }
        }

        private POSDashboardDB _posDashboardDB;

        private bool _isPOS;

        /// <summary>
        /// Command bound to the view. Each one runs a method below that either raises an event for
        /// the view or acts on the current part.
        /// </summary>
        public RelayCommand OpenCustomerPickerCommand { get; set; }

        public RelayCommand OpenInventoryPickerCommand { get; set; }

        public RelayCommand ScanBarcodeCommand { get; set; }

        public RelayCommand OpenViewImagesCommand { get; set; }
        public RelayCommand ChangeLocationCommand { get; set; }

        // constructor
        public PriceCheckViewModel(string partNumber = "", string customerName = "", string locName = "", bool isPOS = false)
        {
            InvNumber = partNumber;
            CustomerNumber = customerName;
            InvLocName = locName;
            _isPOS = isPOS;

            // initialize
            ItemStockList = new ObservableCollection<InvExtEntity>();
            ItemPricelist = new ObservableCollection<InvPriceEntity>();
            RelatedCompanyInvList = new ObservableCollection<InvVendorEntity>();

            // instantiate databases
            _priceCheckDB = new PriceCheckDB();
            _posDashboardDB = new POSDashboardDB();

            //Commands
            OpenCustomerPickerCommand = new RelayCommand(OpenCustomerPicker);
            OpenInventoryPickerCommand = new RelayCommand(OpenInventoryPicker);
            ScanBarcodeCommand = new RelayCommand(OpenBarcodePicker);
            OpenViewImagesCommand = new RelayCommand(OpenViewImages);
            ChangeLocationCommand = new RelayCommand(ChangeLocationClick);

            //init
            Initialization();
        }

        /// <summary>
        /// The handler returns true when a customer was picked. GetPricelists then reads
        /// CustomerNumber to fetch that customer's price list.
        /// </summary>
        public delegate bool DlgtOpenCustomerPickerForm();

        public event DlgtOpenCustomerPickerForm EventOpenCustomerPickerForm;

        private void OpenCustomerPicker()
        {
            var evNotNull = EventOpenCustomerPickerForm != null;

            if(evNotNull && EventOpenCustomerPickerForm())
            {
                GetPricelists();
            }
        }

        public delegate bool DlgtOpenInventoryPickerForm();

        public event DlgtOpenInventoryPickerForm EventOpenInventoryPickerForm;

        /// <summary>
        /// The handler returns the scanned text. ScanBarcode ignores a null or empty result.
        /// </summary>
        public delegate string DlgtOpenBarcodePickerForm(string prompt, string title);

        public event DlgtOpenBarcodePickerForm EventOpenBarcodePickerForm;

        /// <summary>
        /// The handler receives the text that matched neither an item code nor a barcode and
        /// returns true when an item was chosen.
        /// </summary>
        public delegate bool DlgtOpenInventoryPickerFormFromSearchTextBox(string searchtext);

        public event DlgtOpenInventoryPickerFormFromSearchTextBox EventOpenInventoryPickerFormFromSearchTextBox;
        public delegate void DlgtOpenImagesForm(string partNumber);

        public event DlgtOpenImagesForm EventOpenImagesForm;

        private void OpenInventoryPicker()
        {
            var evNotNull = EventOpenInventoryPickerForm != null;

            if (evNotNull && EventOpenInventoryPickerForm())
            {
                RefreshForm();
            }
        }

        private void OpenBarcodePicker()
        {
            var evNotNull = EventOpenBarcodePickerForm != null;

            if(evNotNull)
            {
                // The returned barcode goes straight to ScanBarcode, which is not awaited, so this
                // method returns before the lookup finishes.
                var barcode = EventOpenBarcodePickerForm(SystemVariables.PriceCheckSacnBarcodeTitle, SystemVariables.PriceCheckSacnBarcodePrompt);
                ScanBarcode(barcode);
            }
        }

        /// <summary>
        /// Startup sequence: set the column headers, load the customer if one was given, load all
        /// item codes, then check that the current user may see the given part before showing its
        /// description and data.
        /// </summary>
        private async void Initialization()
        {
            // Header text is built from the configured vendor name. For example, a configured name
            // of Supplier gives "Supplier Item Code".
            VendItemCodeHeader = SystemVariables.PL_NameVendors + " Item Code";
            VendCodeHeader = SystemVariables.PL_NameVendors + " Code";
            VendItemDescHeader = SystemVariables.PL_NameVendors + " Item Description";

            IsEnablePricingMode = true;

            // _isLoading must be set before IsCustomerPricelist is set below, so that setter
            // leaves the find-customer button disabled for a customer passed in by the caller.
            if (!string.IsNullOrEmpty(CustomerNumber))
            {
                _isLoading = true;
                IsEnableFindCustomer = false;
            }

            if (!string.IsNullOrEmpty(CustomerNumber))
            {
                // The setter's own RefreshForm finds _pricelist still empty and shows nothing.
                // LoadCustomer refreshes again once the price list code has loaded.
                IsCustomerPricelist = true;
                LoadCustomer();
            }
            
            try
            {
                // A failure here is shown but does not stop startup; ItemCodeList then stays null
                // and AddMenuItem skips the direct code match.
                var retVal = await _posDashboardDB.GetInventoryItemCodes();
                AllItemCodeList = ItemCodeList = retVal.ToList();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
            if (string.IsNullOrEmpty(InvNumber))
                return;

            try
            {
                // Counts rows for this part and user. A count of 0 means the user may not see the
                // part's category.
                var resultCount = await _priceCheckDB.GetInvCatSecCount(InvNumber, SystemVariables.UserName);

                // Thrown inside the try so the catch below handles it like a database error.
                if (resultCount == 0)
                    throw new UserPrivilegeException(string.Format(ExceptionMessage.InvCatSecMessage, InvNumber));
            }
            catch (Exception ex)
            {
                // Clearing the part number makes every later refresh return early, so nothing
                // about the blocked part is shown.
                InvNumber = "";
                ErrorDialog.ShowDialog(ex, _isPOS);
                return;
            }

            RefreshItemDesc();
            RefreshForm();
        }

        /// <summary>
        /// Fills the description and price list code for CustomerNumber. A null result leaves both
        /// unchanged but still refreshes; an error clears the customer and its price list code.
        /// </summary>
        private async void LoadCustomer()
        {
            try
            {
                var custData = await _priceCheckDB.GetCustomerData(CustomerNumber);

                if (custData != null)
                {
                    CustomerDescrption = custData.Description;
                    _pricelist = custData.Pricelist;
                }

                RefreshForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);

                CustomerNumber = null;
                _pricelist = null;
            }
        }

        /// <summary>
        /// Reloads every list for InvNumber. The lists are cleared first so old rows disappear even
        /// when a guard below returns early.
        /// </summary>
        private async void RefreshForm()
        {
            try
            {
                if (ItemStockList != null) ItemStockList.Clear();
                if (ItemPricelist != null) ItemPricelist.Clear();

                if (_isCustomerPricelist && string.IsNullOrEmpty(_pricelist))
                    return;

                if (string.IsNullOrEmpty(InvNumber))
                    return;

                // Passes the price list code, the customer mode flag and the session date, so the
                // prices come back for that customer and day.
                var pricelist = await _priceCheckDB.GetInventoryPriceData(InvNumber, _pricelist,
                    IsCustomerPricelist, mSysVariables.dteSessionDate);

                ItemPricelist = new ObservableCollection<InvPriceEntity>(pricelist);

                var itemStock = await _priceCheckDB.GetInventoryStockData(InvNumber, SystemVariables.UserName);

                ItemStockList = new ObservableCollection<InvExtEntity>(itemStock);

                // Transfer orders are netted into the displayed figures. For example Alloc 10 with
                // TransferOrder -3 becomes 7, and OnOrder 8 with TransferOrder 5 becomes 3.
                foreach (var invExtItem in ItemStockList)
                {
                    if (invExtItem.TransferOrder < 0)
                        invExtItem.Alloc += invExtItem.TransferOrder;

                    if (invExtItem.TransferOrder > 0)
                        invExtItem.OnOrder -= invExtItem.TransferOrder;

                    // show only GIT greater than 0
                    if (invExtItem.GoodsInTransit < 0)
                        invExtItem.GoodsInTransit = 0;
                }

                // from other companies
                RefreshOtherCompaniesInvs();

                var resultCount =
                    await _priceCheckDB.GetImageCount(InvNumber);

                // The images command has no CanExecute, so this flag is only there for the view to
                // bind to.
                IsViewImagesEnabled = resultCount > 0;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
                // Nulled on failure. The null checks at the top of this method let the next
                // refresh run, and it then builds new collections.
                ItemPricelist = null;
                ItemStockList = null;
            }
        }

        /// <summary>
        /// A null description from the database keeps the previous InvDescription.
        /// </summary>
        private async void RefreshItemDesc()
        {
            if (string.IsNullOrEmpty(InvNumber))
                return;

            try
            {
                var itemDesc = await _priceCheckDB.GetInventoryDescription(InvNumber);

                if (itemDesc != null)
                    InvDescription = itemDesc;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }

        /// <summary>
        /// After the customer picker succeeds, fetches that customer's price list code and reloads.
        /// </summary>
        private async void GetPricelists()
        {
            try
            {
                _pricelist = await _priceCheckDB.GetCustomerPricelist(CustomerNumber);
                RefreshForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
                CustomerNumber = null;
                _pricelist = null;
            }

            // Runs on both paths. After a failure _pricelist is null, so in customer mode the
            // lists stay empty.
            RefreshForm();
        }
        
        /// <summary>
        /// Looks up the part for a barcode. The return for an empty barcode happens inside the try,
        /// so it also skips the refresh at the end.
        /// </summary>
        private async void ScanBarcode(string barcode)
        {
            try
            {
                if (string.IsNullOrEmpty(barcode))
                    return;

                var inv = await _priceCheckDB.GetInventoryFromBarcode(barcode);

                if (inv != null)
                {
                    InvNumber = inv.PartNumber;
                    InvDescription = inv.Desc;
                } 
                else
                {
                    // An unknown barcode is reported through the catch below. The refresh that
                    // follows then reloads the previous part.
                    throw new InvalidUserOperationException(ExceptionMessage.InvBarcodeNotExistMessage);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
            }

            RefreshForm();
        }
        /// <summary>
        /// IsNullOrWhiteSpace also covers null and empty, so text made only of spaces is ignored.
        /// </summary>
        public void EnterAutoSearchCode()
        {
            if (!string.IsNullOrEmpty(AutoSearch) && !String.IsNullOrWhiteSpace(AutoSearch))
            {
                AddMenuItem(AutoSearch);
            }
        }
        /// <summary>
        /// Resolves typed text in three steps: an exact item code, then a barcode, then the
        /// inventory picker seeded with the text.
        /// </summary>
        public async void AddMenuItem(string autoSearch)
        {
            if (!string.IsNullOrEmpty(autoSearch))
            {
                // List Contains is case sensitive, so text that differs only in case from a code
                // goes on to the barcode lookup.
                if (ItemCodeList != null && ItemCodeList.Contains(autoSearch))
                {
                    InvNumber = autoSearch;
                    RefreshItemDesc();
                    RefreshForm();
                }
                else
                {
                    try
                    {
                        var inv = await _priceCheckDB.GetInventoryFromBarcode(autoSearch);
                        if (inv != null)
                        {
                            InvNumber = inv.PartNumber;
                            InvDescription = inv.Desc;
                            RefreshForm();
                        }
                        else
                        {

                            var evNotNull = EventOpenInventoryPickerFormFromSearchTextBox != null;
                            // Only a true result from the picker reloads the form. Otherwise the
                            // previous part stays on screen.
                            if (evNotNull && EventOpenInventoryPickerFormFromSearchTextBox(autoSearch))
                            {
                                RefreshForm();
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex, _isPOS);
                    }
                }
            }
        }

        /// <summary>
        /// Replaces the related company rows for InvNumber. On failure the list is left empty
        /// rather than showing stale rows.
        /// </summary>
        public async void RefreshOtherCompaniesInvs()
        {
            try
            {
                RelatedCompanyInvList.Clear();

                var cInv = await _priceCheckDB.GetRelatedCompanyInv(InvNumber);

                RelatedCompanyInvList = new ObservableCollection<InvVendorEntity>(cInv);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isPOS);
                RelatedCompanyInvList.Clear();
            }
        }

        /// <summary>
        /// Does nothing when no handler is attached or no part is selected. Errors here are always
        /// shown with isPOS false.
        /// </summary>
        public void OpenViewImages()
        {
            try
            {
                var evNotNull = EventOpenImagesForm != null;

                if (evNotNull)
                {
                    if (string.IsNullOrEmpty(InvNumber))
                        return;

                    EventOpenImagesForm(InvNumber);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public delegate void DlgtEventClosePOSForm();
        /// <summary>
        /// Backing fields for the two properties below. ChangeLocationClick sets them before it
        /// asks the host to close.
        /// </summary>
        public String _changedPOSLocation = String.Empty;
        public String _changedPOSLocationForItem = String.Empty;

        public string ChangedPOSLocation
        {
            get
            {
                return _changedPOSLocation;
            }

            set
            {
                _changedPOSLocation = value;
                RaisePropertyChanged(() => ChangedPOSLocation);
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
                RaisePropertyChanged(() => ChangedPOSLocationForItem);
            }
        }

        public event DlgtEventClosePOSForm EventClosePOSForm;

        /// <summary>
        /// Confirms the change with the user. Any answer other than No, with a stock row selected,
        /// records that row's location and the part number, then raises EventClosePOSForm.
        /// </summary>
        public void ChangeLocationClick()
        {
            var result = CustomMessageBoxPOS.Show("Do you want to change the selected Location for this Item?" + Environment.NewLine + InvNumber, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
            // Clearing both values tells the host that no location change was chosen.
            if (result == DialogResult.No)
            {
                ChangedPOSLocation = String.Empty;
                ChangedPOSLocationForItem = String.Empty;
                return;
            }
            // With no row selected, a Yes answer changes nothing and the form stays open.
            if (SelectedItemStock != null)
            {
                ChangedPOSLocation = SelectedItemStock.LocName;
                ChangedPOSLocationForItem = InvNumber;
                if (EventClosePOSForm != null)
                {
                    EventClosePOSForm();
                }
            }
        }

    }
}
