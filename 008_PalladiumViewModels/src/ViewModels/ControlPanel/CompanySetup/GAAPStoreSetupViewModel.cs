/*
 * Backs a WPF form that creates or edits one GAAP store: it reads the store header, the sales and
 * purchase tax code lists and four mapping grids (departments, tender types, customers, suppliers)
 * through GAAPStoreSetupDB, lets the user edit them, and writes everything back in a single
 * AddUpdateStore call. Work that needs a window is handed to the view through events: account,
 * customer and vendor pickers, grid focus, closing, and three EDI pickers whose bool result
 * decides whether checked remote items are merged into the local grids. Remote EDI data comes from
 * GAAPServiceHelper, built each time from the current EndpointURL, APIKey and Node. Each import
 * fills a full list plus a separately filtered grid list that share the same item objects, so
 * check marks survive filtering. The grids are kept ending in one fresh row by the AddNewIfNeed
 * methods after every load, import, delete and cell check, and incomplete rows are stripped just
 * before saving.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel.CompanySetup;
using Palladium.Entities;
using Palladium.Entities.CommonEntity.GAAP;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using static Palladium.ViewModels.HelperClasses.GAAPServiceHelper;

namespace Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup
{
    /// <summary>
    /// Store-level validity is recomputed from the setters of StoreName, GLControlAccount and both
    /// selected tax codes. The mapping grids are checked separately, per edited cell, by the
    /// Validate methods the view calls.
    /// </summary>
    public class GAAPStoreSetupViewModel : BaseViewModel
    {
        #region Public Events.
        /// <summary>
        /// The bool tells the view how the form ended: SaveClick passes true only after
        /// AddUpdateStore has completed, and CloseForm passes false.
        /// </summary>
        public delegate void DlgtCloseForm(bool isOk);
        public event DlgtCloseForm EventCloseForm;
        /// <summary>
        /// Raised with the account type the picker is for (Revenue, Purchases, TenderType or
        /// GLControlAccount), so one view handler can serve all four buttons.
        /// </summary>
        public delegate void dlgtOpenAccountPicker(GAAPServiceHelper.EnumGAAPAccountType accountType);
        public event dlgtOpenAccountPicker EventOpenAccountPicker;
        public delegate void dlgtOpenCustomerPicker();
        public event dlgtOpenCustomerPicker EventOpenCustomerPicker;
        public delegate void dlgtOpenVendorPicker();
        public event dlgtOpenVendorPicker EventOpenVendorPicker;
        /// <summary>
        /// The view returns true when the user confirms the EDI department picker;
        /// ImportDepartments treats a missing handler or false as a cancel and merges nothing.
        /// </summary>
        public delegate bool dlgtEventOpenEDIDepartmentPicker();
        public event dlgtEventOpenEDIDepartmentPicker EventOpenEDIDepartmentPicker;
        public delegate bool dlgtEventOpenEDITenderTypePicker();
        public event dlgtEventOpenEDITenderTypePicker EventOpenEDITenderTypePicker;
        public delegate bool dlgtEventOpenEDICustomerPicker();
        public event dlgtEventOpenEDICustomerPicker EventOpenEDICustomerPicker;
        /// <summary>
        /// Receives one of the names "Department", "TenderType", "Customer" or "Supplier", raised
        /// right after the matching picker event has returned.
        /// </summary>
        public delegate void dlgtEventGridFocus(string gridName);
        public event dlgtEventGridFocus EventGridFocus;
        #endregion

        #region Properties.
        #region Private Variables.
        /// <summary>
        /// Created in the constructor before LoadData runs; every database read and the final save
        /// go through this one instance.
        /// </summary>
        private GAAPStoreSetupDB _gaapStoreSetupDB = null;
        private ObservableCollection<GAAPDepartmentEntity> _gAAPDepartmentEntities;
        private ObservableCollection<GAAPTenderTypeEntity> _gAAPTenderTypeEntities;
        private ObservableCollection<GAAPCustomerEntity> _gAAPCustomerEntities;
        private ObservableCollection<GAAPSupplierEntity> _gAAPSupplierEntities;
        /// <summary>
        /// Holds the full list of departments returned by the last EDI import, after blank names
        /// are dropped; the merge in ImportDepartments always walks this list, never the filtered
        /// grid.
        /// </summary>
        private ObservableCollection<GAAPDepartment> _gAAPEDIDepartmentEntities;
        /// <summary>
        /// The list the EDI picker grid shows; right after an import it is the same instance as the
        /// full list, and the search filter replaces it with a new collection holding the same item
        /// objects.
        /// </summary>
        private ObservableCollection<GAAPDepartment> _gAAPDepartmentGridEntities;
        /// <summary>
        /// Full customer list from the last EDI import, paired with the filtered grid list below in
        /// the same way as departments.
        /// </summary>
        private ObservableCollection<GAAPCustomer> _gAAPEDICustomerEntities;
        private ObservableCollection<GAAPCustomer> _gAAPCustomerGridEntities;
        /// <summary>
        /// Full tender type list from the last EDI import, paired with the filtered grid list below
        /// in the same way as departments.
        /// </summary>
        private ObservableCollection<GAAPTenderType> _gAAPEDITenderTypeEntities;
        private ObservableCollection<GAAPTenderType> _gAAPTenderTypeGridEntities;
        private ObservableCollection<TaxCodeEntity> _salesTaxCodes;
        private ObservableCollection<TaxCodeEntity> _purchaseTaxCodes;
        private GAAPDepartmentEntity _selectedGAAPDepartment;
        private GAAPCustomerEntity _selectedGAAPCustomer;
        private GAAPTenderTypeEntity _selectedGAAPTenderType;
        private GAAPSupplierEntity _selectedGAAPSupplier;
        private string _storeName;
        private string _endpointURL;
        private string _apiKey;
        private string _node;
        private string _glControlAccount;
        private string _glControlAccountDesc;
        private string _comment;
        private bool _isEDIIntegration;
        private bool _isValidSave;
        private bool _isInactive;
        private string _searchEDIDepartmentText;
        private string _searchEDICustomerText;
        private string _searchEDITenderTypeText;
        private TaxCodeEntity _selectedSalesTaxCode;
        private TaxCodeEntity _selectedPurchaseTaxCode;
        
        /// <summary>
        /// Remembers what the last check-all click did, not the real check state; it starts false,
        /// so the first click checks everything.
        /// </summary>
        private bool _isAllDepartmentSelected;
        private bool _isValidSaveDepartment;
        private bool _isAllTenderTypeSelected;
        private bool _isValidSaveTenderType;
        private bool _isAllCustomerSelected;
        private bool _isValidSaveCustomer;
        /// <summary>
        /// Chosen by the constructor argument; when true LoadData reads the existing store by
        /// StoreId, otherwise it starts from empty fields.
        /// </summary>
        private bool _isEdit;
        private string _requiredLabel;
        private bool _isRequiredFieldsLabelVisible;
        private bool _isRequiredStoreNameVisible;
        private bool _isRequiredGLControlAccountVisible;
        private bool _isRequiredSalesTaxCodeVisible;
        private bool _isRequiredPurchaseTaxCodeVisible;
        #endregion

        #region Public Variables.
        /// <summary>
        /// The id sent with the entity to AddUpdateStore; it defaults to 0 when the form is opened
        /// for a new store.
        /// </summary>
        public int StoreId { get; set; }
        /// <summary>
        /// Department mapping rows shown in the editable grid; the last row is kept as a fresh
        /// entity for typing a new entry.
        /// </summary>
        public ObservableCollection<GAAPDepartmentEntity> GAAPDepartmentEntities
        {
            get { return _gAAPDepartmentEntities; }
            set
            {
                _gAAPDepartmentEntities = value;
                RaisePropertyChanged(() => GAAPDepartmentEntities);
            }
        }
        public ObservableCollection<GAAPTenderTypeEntity> GAAPTenderTypeEntities
        {
            get { return _gAAPTenderTypeEntities; }
            set
            {
                _gAAPTenderTypeEntities = value;
                RaisePropertyChanged(() => GAAPTenderTypeEntities);
            }
        }
        public ObservableCollection<GAAPCustomerEntity> GAAPCustomerEntities
        {
            get { return _gAAPCustomerEntities; }
            set
            {
                _gAAPCustomerEntities = value;
                RaisePropertyChanged(() => GAAPCustomerEntities);
            }
        }
        /// <summary>
        /// Setting this does not refresh the grid list; the import code assigns both properties
        /// together.
        /// </summary>
        public ObservableCollection<GAAPDepartment> GAAPEDIDepartmentEntities
        {
            get { return _gAAPEDIDepartmentEntities; }
            set
            {
                _gAAPEDIDepartmentEntities = value;
                RaisePropertyChanged(() => GAAPEDIDepartmentEntities);
            }
        }
        public ObservableCollection<GAAPDepartment> GAAPDepartmentGridEntities
        {
            get { return _gAAPDepartmentGridEntities; }
            set
            {
                _gAAPDepartmentGridEntities = value;
                RaisePropertyChanged(() => GAAPDepartmentGridEntities);
            }
        }
        public ObservableCollection<GAAPCustomer> GAAPEDICustomerEntities
        {
            get { return _gAAPEDICustomerEntities; }
            set
            {
                _gAAPEDICustomerEntities = value;
                RaisePropertyChanged(() => GAAPEDICustomerEntities);
            }
        }
        public ObservableCollection<GAAPCustomer> GAAPCustomerGridEntities
        {
            get { return _gAAPCustomerGridEntities; }
            set
            {
                _gAAPCustomerGridEntities = value;
                RaisePropertyChanged(() => GAAPCustomerGridEntities);
            }
        }
        public ObservableCollection<GAAPTenderType> GAAPEDITenderTypeEntities
        {
            get { return _gAAPEDITenderTypeEntities; }
            set
            {
                _gAAPEDITenderTypeEntities = value;
                RaisePropertyChanged(() => GAAPEDITenderTypeEntities);
            }
        }
        public ObservableCollection<GAAPTenderType> GAAPTenderTypeGridEntities
        {
            get { return _gAAPTenderTypeGridEntities; }
            set
            {
                _gAAPTenderTypeGridEntities = value;
                RaisePropertyChanged(() => GAAPTenderTypeGridEntities);
            }
        }
        /// <summary>
        /// Not created in the constructor, unlike the other three grids; LoadData assigns it in
        /// both its branches.
        /// </summary>
        public ObservableCollection<GAAPSupplierEntity> GAAPSupplierEntities
        {
            get { return _gAAPSupplierEntities; }
            set
            {
                _gAAPSupplierEntities = value;
                RaisePropertyChanged(() => GAAPSupplierEntities);
            }
        }
        public ObservableCollection<TaxCodeEntity> SalesTaxCodes
        {
            get { return _salesTaxCodes; }
            set
            {
                _salesTaxCodes = value;
                RaisePropertyChanged(() => SalesTaxCodes);
            }
        }
        public ObservableCollection<TaxCodeEntity> PurchaseTaxCodes
        {
            get { return _purchaseTaxCodes; }
            set
            {
                _purchaseTaxCodes = value;
                RaisePropertyChanged(() => PurchaseTaxCodes);
            }
        }
        /// <summary>
        /// Every change re-runs ValidateStore, because a sales tax code is one of the four required
        /// store fields.
        /// </summary>
        public TaxCodeEntity SelectedSalesTaxCode
        {
            get { return _selectedSalesTaxCode; }
            set
            {
                _selectedSalesTaxCode = value;
                RaisePropertyChanged(() => SelectedSalesTaxCode);
                ValidateStore();
            }
        }
        /// <summary>
        /// Every change re-runs ValidateStore, because a purchase tax code is the last of the
        /// required store fields.
        /// </summary>
        public TaxCodeEntity SelectedPurchaseTaxCode
        {
            get { return _selectedPurchaseTaxCode; }
            set
            {
                _selectedPurchaseTaxCode = value;
                RaisePropertyChanged(() => SelectedPurchaseTaxCode);
                ValidateStore();
            }
        }
        /// <summary>
        /// The row the user has picked in the department grid; DeleteDepartment removes this exact
        /// object from the collection.
        /// </summary>
        public GAAPDepartmentEntity SelectedGAAPDepartment
        {
            get { return _selectedGAAPDepartment; }
            set
            {
                _selectedGAAPDepartment = value;
                RaisePropertyChanged(() => SelectedGAAPDepartment);
            }
        }
        public GAAPTenderTypeEntity SelectedGAAPTenderType
        {
            get { return _selectedGAAPTenderType; }
            set
            {
                _selectedGAAPTenderType = value;
                RaisePropertyChanged(() => SelectedGAAPTenderType);
            }
        }
        public GAAPCustomerEntity SelectedGAAPCustomer
        {
            get { return _selectedGAAPCustomer; }
            set
            {
                _selectedGAAPCustomer = value;
                RaisePropertyChanged(() => SelectedGAAPCustomer);
            }
        }
        public GAAPSupplierEntity SelectedGAAPSupplier
        {
            get { return _selectedGAAPSupplier; }
            set
            {
                _selectedGAAPSupplier = value;
                RaisePropertyChanged(() => SelectedGAAPSupplier);
            }
        }
        
        /// <summary>
        /// Every change re-runs ValidateStore, so the required-field label follows the user's
        /// typing.
        /// </summary>
        public string StoreName
        {
            get { return _storeName; }
            set
            {
                _storeName = value;
                RaisePropertyChanged(() => StoreName);
                ValidateStore();
            }
        }
        public string EndpointURL
        {
            get { return _endpointURL; }
            set
            {
                _endpointURL = value;
                RaisePropertyChanged(() => EndpointURL);
            }
        }
        /// <summary>
        /// Kept in plain text while the form is open; LoadData fills it from the decrypted stored
        /// value and SaveClick copies it to the entity unchanged.
        /// </summary>
        public string APIKey
        {
            get { return _apiKey; }
            set
            {
                _apiKey = value;
                RaisePropertyChanged(() => APIKey);
            }
        }
        public string Node
        {
            get { return _node; }
            set
            {
                _node = value;
                RaisePropertyChanged(() => Node);
            }
        }
        /// <summary>
        /// Every change re-runs ValidateStore, because a GAAP control account is required.
        /// </summary>
        public string GLControlAccount
        {
            get { return _glControlAccount; }
            set
            {
                _glControlAccount = value;
                RaisePropertyChanged(() => GLControlAccount);
                ValidateStore();
            }
        }
        public string GLControlAccountDesc
        {
            get { return _glControlAccountDesc; }
            set
            {
                _glControlAccountDesc = value;
                RaisePropertyChanged(() => GLControlAccountDesc);
            }
        }
        public string Comment
        {
            get { return _comment; }
            set
            {
                _comment = value;
                RaisePropertyChanged(() => Comment);
            }
        }
        /// <summary>
        /// Decides in LoadData whether the endpoint, key and node are decrypted from the stored
        /// store or left empty.
        /// </summary>
        public bool IsEDIIntegration
        {
            get { return _isEDIIntegration; }
            set
            {
                _isEDIIntegration = value;
                RaisePropertyChanged(() => IsEDIIntegration);
            }
        }
        public bool IsInactive
        {
            get { return _isInactive; }
            set
            {
                _isInactive = value;
                RaisePropertyChanged(() => IsInactive);
            }
        }
        /// <summary>
        /// Written only by ValidateStore: true when all four required store fields are filled,
        /// false on the first one found missing.
        /// </summary>
        public bool IsValidSave
        {
            get { return _isValidSave; }
            set
            {
                _isValidSave = value;
                RaisePropertyChanged(() => IsValidSave);
            }
        }
        /// <summary>
        /// Each keystroke re-runs EDIDepartmentSearchFilter, so the picker grid narrows as the user
        /// types.
        /// </summary>
        public string SearchEDIDepartmentText
        {
            get { return _searchEDIDepartmentText; }
            set
            {
                _searchEDIDepartmentText = value;
                RaisePropertyChanged(() => SearchEDIDepartmentText);
                EDIDepartmentSearchFilter();
            }
        }
        /// <summary>
        /// True when at least one department in the full EDI list is checked; recomputed by
        /// OnCheckDepartmentClick and by CheckAllDepartment.
        /// </summary>
        public bool IsValidSaveDepartment
        {
            get { return _isValidSaveDepartment; }
            set
            {
                _isValidSaveDepartment = value;
                RaisePropertyChanged(() => IsValidSaveDepartment);
            }
        }
        /// <summary>
        /// Each keystroke re-runs EDICustomerSearchFilter, so the picker grid narrows as the user
        /// types.
        /// </summary>
        public string SearchEDICustomerText
        {
            get { return _searchEDICustomerText; }
            set
            {
                _searchEDICustomerText = value;
                RaisePropertyChanged(() => SearchEDICustomerText);
                EDICustomerSearchFilter();
            }
        }
        public bool IsValidSaveCustomer
        {
            get { return _isValidSaveCustomer; }
            set
            {
                _isValidSaveCustomer = value;
                RaisePropertyChanged(() => IsValidSaveCustomer);
            }
        }
        /// <summary>
        /// Each keystroke re-runs EDITenderTypeSearchFilter, so the picker grid narrows as the user
        /// types.
        /// </summary>
        public string SearchEDITenderTypeText
        {
            get { return _searchEDITenderTypeText; }
            set
            {
                _searchEDITenderTypeText = value;
                RaisePropertyChanged(() => SearchEDITenderTypeText);
                EDITenderTypeSearchFilter();
            }
        }
        public bool IsValidSaveTenderType
        {
            get { return _isValidSaveTenderType; }
            set
            {
                _isValidSaveTenderType = value;
                RaisePropertyChanged(() => IsValidSaveTenderType);
            }
        }
        public bool IsEdit
        {
            get { return _isEdit; }
            set
            {
                _isEdit = value;
                RaisePropertyChanged(() => IsEdit);
            }
        }
        public bool IsRequiredFieldsLabelVisible
        {
            get { return _isRequiredFieldsLabelVisible; }
            set
            {
                _isRequiredFieldsLabelVisible = value;
                RaisePropertyChanged(() => IsRequiredFieldsLabelVisible);
            }
        }
        /// <summary>
        /// Holds the message for the first required field that ValidateStore finds empty, for
        /// example "* Sales VAT Code Required".
        /// </summary>
        public string RequiredLabel
        {
            get { return _requiredLabel; }
            set
            {
                _requiredLabel = value;
                RaisePropertyChanged(() => RequiredLabel);
            }
        }
        public bool IsRequiredStoreNameVisible
        {
            get { return _isRequiredStoreNameVisible; }
            set
            {
                _isRequiredStoreNameVisible = value;
                RaisePropertyChanged(() => IsRequiredStoreNameVisible);
            }
        }
        public bool IsRequiredGLControlAccountVisible
        {
            get { return _isRequiredGLControlAccountVisible; }
            set
            {
                _isRequiredGLControlAccountVisible = value;
                RaisePropertyChanged(() => IsRequiredGLControlAccountVisible);
            }
        }
        public bool IsRequiredSalesTaxCodeVisible
        {
            get { return _isRequiredSalesTaxCodeVisible; }
            set
            {
                _isRequiredSalesTaxCodeVisible = value;
                RaisePropertyChanged(() => IsRequiredSalesTaxCodeVisible);
            }
        }
        public bool IsRequiredPurchaseTaxCodeVisible
        {
            get { return _isRequiredPurchaseTaxCodeVisible; }
            set
            {
                _isRequiredPurchaseTaxCodeVisible = value;
                RaisePropertyChanged(() => IsRequiredPurchaseTaxCodeVisible);
            }
        }
        #endregion
        #endregion

        #region Commands.
        /// <summary>
        /// Uses the connection values as typed, before anything is saved.
        /// </summary>
        public RelayCommand TestConnectionCommand { get; set; }
        public RelayCommand OpenRevenueAccountCommand { get; set; }
        public RelayCommand OpenPurchaseAccountCommand { get; set; }
        public RelayCommand OpenTenderTypeAccountPickerCommand { get; set; }
        public RelayCommand OpenCustomerPickerCommand { get; set; }
        public RelayCommand OpenVendorPickerFormCommand { get; set; }
        public RelayCommand ImportDepartmentCommand { get; set; }
        public RelayCommand ImportTenderTypeCommand { get; set; }
        public RelayCommand ImportCustomerCommand { get; set; }
        public RelayCommand DeleteDepartmentCommand { get; set; }
        public RelayCommand DeleteTenderTypeCommand { get; set; }
        public RelayCommand DeleteCustomerCommand { get; set; }
        public RelayCommand DeleteSupplierCommand { get; set; }
        public RelayCommand SaveCommand { get; set; }
        public RelayCommand OnCheckDepartmentClickCommand { get; set; }
        public RelayCommand CheckAllDepartmentCommand { get; set; }
        public RelayCommand OnCheckCustomerClickCommand { get; set; }
        public RelayCommand CheckAllCustomerCommand { get; set; }
        public RelayCommand OnCheckTenderTypeClickCommand { get; set; }
        public RelayCommand CheckAllTenderTypeCommand { get; set; }
        public RelayCommand OpenGLControlAccountPickerCommand { get; set; }
        public RelayCommand CloseFormCommand { get; set; }
        #endregion
        /// <summary>
        /// The three grid collections are created before LoadData so the AddNewIfNeed calls have
        /// something to work on even if loading fails early. LoadData is async void: the tax code
        /// reads block on Result and so finish before the constructor returns, but in edit mode the
        /// store and grid reads after the first await finish later, replacing these collections.
        /// </summary>
        public GAAPStoreSetupViewModel
            (bool isEdit = false, int storeId = 0)
        {
            IsEdit = isEdit;
            StoreId = storeId;
            GAAPDepartmentEntities = new ObservableCollection<GAAPDepartmentEntity>();
            GAAPCustomerEntities = new ObservableCollection<GAAPCustomerEntity>();
            GAAPTenderTypeEntities = new ObservableCollection<GAAPTenderTypeEntity>();
            _gaapStoreSetupDB = new GAAPStoreSetupDB();
            ImportDepartmentCommand
                = new RelayCommand(ImportDepartmentClick);
            ImportTenderTypeCommand
                = new RelayCommand(ImportTenderTypes);
            ImportCustomerCommand
                = new RelayCommand(ImportCustomers);
            DeleteDepartmentCommand = new RelayCommand(DeleteDepartment);
            DeleteTenderTypeCommand = new RelayCommand(DeleteTenderType);
            DeleteCustomerCommand = new RelayCommand(DeleteCustomer);
            DeleteSupplierCommand = new RelayCommand(DeleteSupplier);
            CloseFormCommand = new RelayCommand(CloseForm);
            SaveCommand = new RelayCommand(SaveClick);
            OpenRevenueAccountCommand = new RelayCommand(OpenRevenueAccountPicker);
            OpenPurchaseAccountCommand = new RelayCommand(OpenPurchansesAccountPicker);
            OpenTenderTypeAccountPickerCommand = new RelayCommand(OpenTenderTypeAccountPicker);
            OpenCustomerPickerCommand = new RelayCommand(OpenCustomerAccountPicker);
            OpenVendorPickerFormCommand = new RelayCommand(OpenVendorPicker);
            OpenGLControlAccountPickerCommand = new RelayCommand(OpenGLControlAccountPicker);
            TestConnectionCommand = new RelayCommand(TestConnection);
            OnCheckDepartmentClickCommand = new RelayCommand(OnCheckDepartmentClick);
            CheckAllDepartmentCommand = new RelayCommand(CheckAllDepartment);
            OnCheckCustomerClickCommand = new RelayCommand(OnCheckCustomerClick);
            CheckAllCustomerCommand = new RelayCommand(CheckAllCustomer);
            OnCheckTenderTypeClickCommand = new RelayCommand(OnCheckTenderTypeClick);
            CheckAllTenderTypeCommand = new RelayCommand(CheckAllTenderTypes);
            LoadData();
        }
        /// <summary>
        /// Builds a GAAPServiceHelper from the current, unsaved EndpointURL, APIKey and Node and
        /// reports the outcome in a message box. As an async void command handler it has to catch
        /// its own exceptions, which go to ErrorDialog.
        /// </summary>
        public async void TestConnection()
        {
            try
            {
                GAAPServiceHelper gaapService = new GAAPServiceHelper(EndpointURL, APIKey, Node);
                if (await gaapService.TestConnection())
                {
                    System.Windows.MessageBox.Show("Connection established successfully.",
                        "GAAP EDI",
                        System.Windows.MessageBoxButton.OK,
                        System.Windows.MessageBoxImage.Exclamation);
                }
                else
                {
                    System.Windows.MessageBox.Show("Error in EDI Connection. Please try again.",
                       "GAAP EDI",
                       System.Windows.MessageBoxButton.OK,
                       System.Windows.MessageBoxImage.Exclamation);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Fills the tax code lists first, then either copies an existing store into the properties
        /// or resets them for a new store, and ends by putting a fresh trailing row in every grid.
        /// Any exception is shown through ErrorDialog and leaves the properties set so far in
        /// place.
        /// </summary>
        private async void LoadData()
        {
            try
            {
                // Both lists are read synchronously through Result, so they exist before the edit
                // branch looks up the stored tax codes in them.
                List<TaxCodeEntity> salesTaxCodes
                    = _gaapStoreSetupDB.GetInclTaxCodes(modTxFunctions.PL_TaxType.Sales).Result.ToList();
                List<TaxCodeEntity> purchaseTaxCodes
                    = _gaapStoreSetupDB.GetInclTaxCodes(modTxFunctions.PL_TaxType.Purchase).Result.ToList();
                SalesTaxCodes
                    = new ObservableCollection<TaxCodeEntity>(salesTaxCodes);
                PurchaseTaxCodes
                    = new ObservableCollection<TaxCodeEntity>(purchaseTaxCodes);
                // Builds the combo box text from code and description; for example code "S" with
                // description "Standard" shows as "S - Standard".
                if (SalesTaxCodes != null
                    && SalesTaxCodes.Count > 0)
                {
                    foreach (TaxCodeEntity taxCodeEntity in SalesTaxCodes)
                    {
                        taxCodeEntity.DisplayName
                            = taxCodeEntity.TaxCode
                            + " - " + taxCodeEntity.Description;
                    }
                }
                if (PurchaseTaxCodes != null
                    && PurchaseTaxCodes.Count > 0)
                {
                    foreach (TaxCodeEntity taxCodeEntity in PurchaseTaxCodes)
                    {
                        taxCodeEntity.DisplayName
                            = taxCodeEntity.TaxCode
                            + " - " + taxCodeEntity.Description;
                    }
                }
                // Each setter below that calls ValidateStore runs it again with partly loaded
                // data, so the required-field state settles only once both tax codes have been
                // assigned.
                if (IsEdit)
                {
                    GAAPStoreEntity gaapStoreEntity = await _gaapStoreSetupDB.GetGAAPStoreDetails(StoreId);
                    StoreName = gaapStoreEntity.StoreName;
                    GLControlAccount = gaapStoreEntity.GAAPControlAccount;
                    GLControlAccountDesc = await _gaapStoreSetupDB.GetAccountDesc(gaapStoreEntity.GAAPControlAccount);
                    IsEDIIntegration = gaapStoreEntity.IsEnableEDI;
                    // The connection fields are decrypted only when EDI is enabled; for a store
                    // without EDI they stay empty, and SaveClick then copies those empty strings
                    // back.
                    EndpointURL = IsEDIIntegration
                        ? EncryptionHelper.DecryptString(gaapStoreEntity.EndpointURL, global::Palladium.Common.Shared.SystemVariables.PL_EncryptKeyOwnership)
                        : string.Empty;
                    APIKey = IsEDIIntegration
                        ? EncryptionHelper.DecryptString(gaapStoreEntity.APIKey, global::Palladium.Common.Shared.SystemVariables.PL_EncryptKeyOwnership)
                        : string.Empty;
                    Node = IsEDIIntegration
                        ? EncryptionHelper.DecryptString(gaapStoreEntity.StoreEDICode, global::Palladium.Common.Shared.SystemVariables.PL_EncryptKeyOwnership)
                        : string.Empty;
                    IsInactive = gaapStoreEntity.IsInactive;
                    // A stored null comment becomes an empty string so the text box binds to a
                    // value.
                    Comment = gaapStoreEntity.Comment == null ? string.Empty : gaapStoreEntity.Comment;
                    // The stored code is matched exactly against the loaded list; if it is not
                    // found, FirstOrDefault gives null and ValidateStore reports the sales code as
                    // required.
                    if (salesTaxCodes != null
                        && salesTaxCodes.Count > 0
                        && !string.IsNullOrEmpty(gaapStoreEntity.SaleVATCode))
                    {
                        SelectedSalesTaxCode
                            = salesTaxCodes
                            .Where(x => x.TaxCode == gaapStoreEntity.SaleVATCode)
                            .FirstOrDefault();
                    }
                    // Same exact match for the purchase code; an unmatched or blank stored code
                    // leaves the selection empty.
                    if (purchaseTaxCodes != null
                        && purchaseTaxCodes.Count > 0
                        && !string.IsNullOrEmpty(gaapStoreEntity.PurchaseVATCode))
                    {
                        SelectedPurchaseTaxCode
                            = purchaseTaxCodes
                            .Where(x => x.TaxCode == gaapStoreEntity.PurchaseVATCode)
                            .FirstOrDefault();
                    }
                    // The four grids are read by StoreId and replace the empty collections made in
                    // the constructor.
                    IEnumerable<GAAPDepartmentEntity> gaapDepartments = await _gaapStoreSetupDB.GetGAAPDepartments(StoreId);
                    GAAPDepartmentEntities = new ObservableCollection<GAAPDepartmentEntity>(gaapDepartments);
                    IEnumerable<GAAPCustomerEntity> gaapCustomer = await _gaapStoreSetupDB.GetGAAPCustomer(StoreId);
                    GAAPCustomerEntities = new ObservableCollection<GAAPCustomerEntity>(gaapCustomer);
                    IEnumerable<GAAPTenderTypeEntity> gaapTenderTypes = await _gaapStoreSetupDB.GetGAAPTenderTypes(StoreId);
                    GAAPTenderTypeEntities = new ObservableCollection<GAAPTenderTypeEntity>(gaapTenderTypes);
                    IEnumerable<GAAPSupplierEntity> gaapSuppliers = await _gaapStoreSetupDB.GetGAAPSupplier(StoreId);
                    GAAPSupplierEntities = new ObservableCollection<GAAPSupplierEntity>(gaapSuppliers);
                }
                else
                {
                    StoreName = string.Empty;
                    GLControlAccount = string.Empty;
                    GLControlAccountDesc = string.Empty;
                    IsEDIIntegration = false;
                    EndpointURL = string.Empty;
                    APIKey = string.Empty;
                    Node = string.Empty;
                    IsInactive = false;
                    Comment = string.Empty;
                    GAAPDepartmentEntities = new ObservableCollection<GAAPDepartmentEntity>();
                    GAAPTenderTypeEntities = new ObservableCollection<GAAPTenderTypeEntity>();
                    GAAPCustomerEntities = new ObservableCollection<GAAPCustomerEntity>();
                    GAAPSupplierEntities = new ObservableCollection<GAAPSupplierEntity>();
                }
                // Runs for both branches so that every grid ends with one fresh row the user can
                // type into.
                ValidateDepartmentGridAddNewIfNeed();
                ValidateCustomerGridAddNewIfNeed();
                ValidateTenderTypeGridAddNewIfNeed();
                ValidateSupplierGridAddNewIfNeed();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Asks the view for a revenue account picker, then moves focus back to the department
        /// grid; events run synchronously, so the focus request comes after the picker handler
        /// returns.
        /// </summary>
        public void OpenRevenueAccountPicker()
        {
            if (EventOpenAccountPicker != null)
            {
                EventOpenAccountPicker(EnumGAAPAccountType.Revenue);
            }
            if (EventGridFocus != null)
            {
                EventGridFocus("Department");
            }
        }
        /// <summary>
        /// Same as the revenue picker but for a purchases account, again returning focus to the
        /// department grid.
        /// </summary>
        public void OpenPurchansesAccountPicker()
        {
            if (EventOpenAccountPicker != null)
            {
                EventOpenAccountPicker(EnumGAAPAccountType.Purchases);
            }
            if (EventGridFocus != null)
            {
                EventGridFocus("Department");
            }
        }
        /// <summary>
        /// Opens the account picker for a tender type GL account and returns focus to the tender
        /// type grid.
        /// </summary>
        public void OpenTenderTypeAccountPicker()
        {
            if (EventOpenAccountPicker != null)
            {
                EventOpenAccountPicker(EnumGAAPAccountType.TenderType);
            }
            if (EventGridFocus != null)
            {
                EventGridFocus("TenderType");
            }
        }
        /// <summary>
        /// Opens the customer picker and then returns focus to the customer grid.
        /// </summary>
        public void OpenCustomerAccountPicker()
        {
            if (EventOpenCustomerPicker != null)
            {
                EventOpenCustomerPicker();
            }
            if (EventGridFocus != null)
            {
                EventGridFocus("Customer");
            }
        }
        /// <summary>
        /// Opens the vendor picker and then returns focus to the supplier grid.
        /// </summary>
        public void OpenVendorPicker()
        {
            if (EventOpenVendorPicker != null)
            {
                EventOpenVendorPicker();
            }
            if (EventGridFocus != null)
            {
                EventGridFocus("Supplier");
            }
        }
        /// <summary>
        /// The control account is a single form field rather than a grid cell, so no grid focus is
        /// requested.
        /// </summary>
        public void OpenGLControlAccountPicker()
        {
            if (EventOpenAccountPicker != null)
            {
                EventOpenAccountPicker(EnumGAAPAccountType.GLControlAccount);
            }
        }
        /// <summary>
        /// Removes the selected row, then rebuilds the trailing row; deleting the blank trailing
        /// row itself therefore just brings a new blank row back.
        /// </summary>
        private void DeleteDepartment()
        {
            if (SelectedGAAPDepartment != null
                && GAAPDepartmentEntities != null)
            {
                GAAPDepartmentEntities.Remove(SelectedGAAPDepartment);
            }
            // Runs even when nothing was selected; it drops every row with an empty department and
            // appends one new entity.
            ValidateDepartmentGridAddNewIfNeed();
        }
        private void DeleteTenderType()
        {
            if (SelectedGAAPTenderType != null
                && GAAPTenderTypeEntities != null)
            {
                GAAPTenderTypeEntities.Remove(SelectedGAAPTenderType);
            }
            ValidateTenderTypeGridAddNewIfNeed();
        }
        private void DeleteCustomer()
        {
            if (SelectedGAAPCustomer != null
                && GAAPCustomerEntities != null)
            {
                GAAPCustomerEntities.Remove(SelectedGAAPCustomer);
            }
            ValidateCustomerGridAddNewIfNeed();
        }
        private void DeleteSupplier()
        {
            if (SelectedGAAPSupplier != null
                && GAAPSupplierEntities != null)
            {
                GAAPSupplierEntities.Remove(SelectedGAAPSupplier);
            }
            ValidateSupplierGridAddNewIfNeed();
        }
        /// <summary>
        /// Synchronous wrapper so the RelayCommand can start the async import.
        /// </summary>
        private void ImportDepartmentClick()
        {
            ImportDepartments();
        }
        /// <summary>
        /// Fetches departments from the EDI service, drops entries whose name is null, empty or
        /// whitespace, and shows them in the picker. On confirmation each checked department whose
        /// name is not already in the grid is added as a new row with only its name set; the
        /// accounts are filled in afterwards in the grid.
        /// </summary>
        private async void ImportDepartments()
        {
            try
            {
                GAAPServiceHelper gaapService = new GAAPServiceHelper(EndpointURL, APIKey, Node);
                List<GAAPDepartment> gaapDepartments = await gaapService.GetDepartments();
                // Both properties get the same new collection, so the picker starts unfiltered and
                // the full list and grid list are one object until the search text changes.
                GAAPDepartmentGridEntities =
                    GAAPEDIDepartmentEntities =
                    new ObservableCollection<GAAPDepartment>(
                        gaapDepartments
                        .Where(s=>!string.IsNullOrEmpty(s.DEPARTMENTNAME)
                        && !string.IsNullOrWhiteSpace(s.DEPARTMENTNAME)).ToList()
                        );
                bool isOk = false;
                if (EventOpenEDIDepartmentPicker != null)
                {
                    isOk = EventOpenEDIDepartmentPicker();
                }
                // isOk stays false when no view handler is attached, so nothing is merged in that
                // case.
                if (isOk)
                {
                    foreach (GAAPDepartment item in GAAPEDIDepartmentEntities)
                    {
                        // The duplicate test compares existing grid names with the trimmed remote
                        // name, while the new row stores the name as received.
                        if (item.IsSelected
                            && item.DEPARTMENTNAME != null
                            && GAAPDepartmentEntities.Where(s => s.GAAPDepartment == item.DEPARTMENTNAME.Trim()).Any() == false)
                        {
                            GAAPDepartmentEntities.Add(new GAAPDepartmentEntity
                            {
                                GAAPDepartment = item.DEPARTMENTNAME
                            });
                        }
                    }
                    // New rows were appended after the old trailing row; this call removes that
                    // row and appends a fresh one, so the blank row ends up last again.
                    ValidateDepartmentGridAddNewIfNeed();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Same flow as ImportDepartments for customers, keyed on ACCOUNTNAME and merged into
        /// GAAPCustomerEntities by GAAPAccountName.
        /// </summary>
        private async void ImportCustomers()
        {
            try
            {
                GAAPServiceHelper gaapService = new GAAPServiceHelper(EndpointURL, APIKey, Node);
                List<GAAPCustomer> gaapCustomers = await gaapService.GetCustomers();
                GAAPCustomerGridEntities =
                    GAAPEDICustomerEntities =
                    new ObservableCollection<GAAPCustomer>(gaapCustomers.Where(s => !string.IsNullOrEmpty(s.ACCOUNTNAME)
                    && !string.IsNullOrWhiteSpace(s.ACCOUNTNAME)).ToList());
                // A false or missing picker result leaves GAAPCustomerEntities untouched.
                bool isOk = false;
                if (EventOpenEDICustomerPicker != null)
                {
                    isOk = EventOpenEDICustomerPicker();
                }
                if (isOk)
                {
                    foreach (GAAPCustomer item in GAAPEDICustomerEntities)
                    {
                        if (item.IsSelected
                            && !string.IsNullOrEmpty(item.ACCOUNTNAME)
                            && GAAPCustomerEntities.Where(s => s.GAAPAccountName == item.ACCOUNTNAME.Trim()).Any() == false)
                        {
                            GAAPCustomerEntities.Add(new GAAPCustomerEntity
                            {
                                GAAPAccountName = item.ACCOUNTNAME
                            });
                        }
                    }
                    ValidateCustomerGridAddNewIfNeed();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Same flow as ImportDepartments for tender types, keyed on PAYTYPEDESCRIPTION and merged
        /// by GAAPPayTypeDescription.
        /// </summary>
        private async void ImportTenderTypes()
        {
            try
            {
                GAAPServiceHelper gaapService = new GAAPServiceHelper(EndpointURL, APIKey, Node);
                List<GAAPTenderType> gaapTenderTypes = await gaapService.GetTenderTypes();
                GAAPTenderTypeGridEntities =
                    GAAPEDITenderTypeEntities =
                    new ObservableCollection<GAAPTenderType>(
                        gaapTenderTypes.Where(s => !string.IsNullOrEmpty(s.PAYTYPEDESCRIPTION)
                        && !string.IsNullOrWhiteSpace(s.PAYTYPEDESCRIPTION)).ToList());
                // A false or missing picker result leaves GAAPTenderTypeEntities untouched.
                bool isOk = false;
                if (EventOpenEDITenderTypePicker != null)
                {
                    isOk = EventOpenEDITenderTypePicker();
                }
                if (isOk)
                {
                    foreach (GAAPTenderType item in GAAPEDITenderTypeEntities)
                    {
                        if (item.IsSelected
                            && !string.IsNullOrEmpty(item.PAYTYPEDESCRIPTION)
                            && GAAPTenderTypeEntities.Where(s => s.GAAPPayTypeDescription == item.PAYTYPEDESCRIPTION.Trim()).Any() == false)
                        {
                            GAAPTenderTypeEntities.Add(new GAAPTenderTypeEntity
                            {
                                GAAPPayTypeDescription = item.PAYTYPEDESCRIPTION
                            });
                        }
                    }
                    ValidateTenderTypeGridAddNewIfNeed();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Alternates between checking and unchecking every item in the full EDI list, including
        /// items hidden by the search filter, because the grid list holds the same objects. Since
        /// the flag records only the last click, a list the user checked by hand still gets checked
        /// on the first click.
        /// </summary>
        private void CheckAllDepartment()
        {
            bool selectOrUnselect = _isAllDepartmentSelected ? false : true;
            foreach (GAAPDepartment item in GAAPEDIDepartmentEntities)
            {
                item.IsSelected = selectOrUnselect;
            }
            _isAllDepartmentSelected = !_isAllDepartmentSelected;
            // Refreshes IsValidSaveDepartment so the picker's confirm state matches the new check
            // marks.
            OnCheckDepartmentClick();
        }
        /// <summary>
        /// Counts checked items in the full list, not just the visible ones; for example 2 checked
        /// but filtered out still gives true.
        /// </summary>
        private void OnCheckDepartmentClick()
        {
            int selectedItems = GAAPEDIDepartmentEntities
                .Where(s => s.IsSelected == true).Count();

            IsValidSaveDepartment = selectedItems > 0 ? true : false;
        }
        /// <summary>
        /// Case-insensitive substring search, for example "bak" keeps "Bakery"; empty text restores
        /// a copy of the whole list. When the full list is null or empty neither branch runs and
        /// the grid list stays as it was. Rows are shared objects, so check marks persist across
        /// searches.
        /// </summary>
        public void EDIDepartmentSearchFilter()
        {
            if (GAAPEDIDepartmentEntities != null
                && GAAPEDIDepartmentEntities.Count > 0
                && !string.IsNullOrEmpty(SearchEDIDepartmentText))
            {
                GAAPDepartmentGridEntities = new ObservableCollection<GAAPDepartment>(
                GAAPEDIDepartmentEntities.Where(t => t.DEPARTMENTNAME.ToLower().Contains(SearchEDIDepartmentText.ToLower())).ToList());
            }
            else if (GAAPEDIDepartmentEntities != null
                && GAAPEDIDepartmentEntities.Count > 0
                && string.IsNullOrEmpty(SearchEDIDepartmentText))
            {
               GAAPDepartmentGridEntities = new ObservableCollection<GAAPDepartment>(GAAPEDIDepartmentEntities);
            }
        }

        /// <summary>
        /// Same alternate check and uncheck behaviour as CheckAllDepartment, over the full customer
        /// list.
        /// </summary>
        private void CheckAllCustomer()
        {
            bool selectOrUnselect = _isAllCustomerSelected ? false : true;
            foreach (GAAPCustomer item in GAAPEDICustomerEntities)
            {
                item.IsSelected = selectOrUnselect;
            }
            _isAllCustomerSelected = !_isAllCustomerSelected;
            OnCheckCustomerClick();
        }

        /// <summary>
        /// Unlike the department and tender type versions, this counts zero when the full list is
        /// null.
        /// </summary>
        private void OnCheckCustomerClick()
        {
            int selectedItemsCount
                = GAAPEDICustomerEntities == null
                ? 0
                : GAAPEDICustomerEntities
                .Count(s => s.IsSelected == true);
            IsValidSaveCustomer = selectedItemsCount > 0 ? true : false;
        }

        /// <summary>
        /// Case-insensitive substring filter on ACCOUNTNAME; empty text restores the full list, and
        /// a null or empty full list leaves the grid list unchanged.
        /// </summary>
        public void EDICustomerSearchFilter()
        {
            if (GAAPEDICustomerEntities != null
                && GAAPEDICustomerEntities.Count > 0
                && !string.IsNullOrEmpty(SearchEDICustomerText))
            {
                GAAPCustomerGridEntities = new ObservableCollection<GAAPCustomer>(
                GAAPEDICustomerEntities.Where(t => t.ACCOUNTNAME.ToLower().Contains(SearchEDICustomerText.ToLower())).ToList());
            }
            else if (GAAPEDICustomerEntities != null
                && GAAPEDICustomerEntities.Count > 0
                && string.IsNullOrEmpty(SearchEDICustomerText))
            {
                GAAPCustomerGridEntities = new ObservableCollection<GAAPCustomer>(GAAPEDICustomerEntities);
            }
        }
        /// <summary>
        /// Same alternate check and uncheck behaviour as CheckAllDepartment, over the full tender
        /// type list.
        /// </summary>
        private void CheckAllTenderTypes()
        {
            bool selectOrUnselect = _isAllTenderTypeSelected ? false : true;
            foreach (GAAPTenderType item in GAAPEDITenderTypeEntities)
            {
                item.IsSelected = selectOrUnselect;
            }
            _isAllTenderTypeSelected = !_isAllTenderTypeSelected;
            OnCheckTenderTypeClick();
        }

        private void OnCheckTenderTypeClick()
        {
            int selectedItems = GAAPEDITenderTypeEntities
                .Where(s => s.IsSelected == true).Count();

            IsValidSaveTenderType = selectedItems > 0 ? true : false;
        }

        /// <summary>
        /// Case-insensitive substring filter on PAYTYPEDESCRIPTION; empty text restores the full
        /// list, and a null or empty full list leaves the grid list unchanged.
        /// </summary>
        public void EDITenderTypeSearchFilter()
        {
            if (GAAPEDITenderTypeEntities != null
                && GAAPEDITenderTypeEntities.Count > 0
                && !string.IsNullOrEmpty(SearchEDITenderTypeText))
            {
                GAAPTenderTypeGridEntities = new ObservableCollection<GAAPTenderType>(
                GAAPEDITenderTypeEntities.Where(t => t.PAYTYPEDESCRIPTION.ToLower().Contains(SearchEDITenderTypeText.ToLower())).ToList());
            }
            else if (GAAPEDITenderTypeEntities != null
                && GAAPEDITenderTypeEntities.Count > 0
                && string.IsNullOrEmpty(SearchEDITenderTypeText))
            {
                GAAPTenderTypeGridEntities = new ObservableCollection<GAAPTenderType>(GAAPEDITenderTypeEntities);
            }
        }
        /// <summary>
        /// Called with the typed value and the index of the row being edited, which is skipped so a
        /// row never matches itself. The input is lowercased and trimmed, stored names only
        /// lowercased: with rows ["Bakery", blank], typing " bakery " in row 1 throws, ErrorDialog
        /// shows the message and the method returns false. Empty input skips the check and returns
        /// true.
        /// </summary>
        public bool ValidateDepartment(string department, int rowId)
        {
            try
            {
                if (!string.IsNullOrEmpty(department))
                {
                    bool isDuplicate = false;
                    for (int i = 0; i < GAAPDepartmentEntities.Count; i++)
                    {
                        if (i != rowId
                            && GAAPDepartmentEntities[i].GAAPDepartment != null
                            && (GAAPDepartmentEntities[i].GAAPDepartment.ToLower() == department.ToLower().Trim()))
                        {
                            isDuplicate = true;
                            break;
                        }
                    }
                    if (isDuplicate)
                    {
                        // Throwing inside the try sends the user message through the same
                        // ErrorDialog path as any other failure.
                        throw new InvalidUserOperationException("Added department already exist in list.");
                    }
                }
                // Only reached when the value is accepted, so the trailing row is rebuilt after a
                // valid edit.
                ValidateDepartmentGridAddNewIfNeed();
                return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            return false;
        }

        /// <summary>
        /// Same per-row duplicate check as ValidateDepartment, on GAAPAccountName, returning false
        /// after showing the message.
        /// </summary>
        public bool ValidateCustomer(string accountName, int rowId)
        {
            try
            {
                if (!string.IsNullOrEmpty(accountName))
                {
                    bool isDuplicate = false;
                    for (int i = 0; i < GAAPCustomerEntities.Count; i++)
                    {
                        if (i != rowId
                            && GAAPCustomerEntities[i].GAAPAccountName != null
                            && (GAAPCustomerEntities[i].GAAPAccountName.ToLower() == accountName.ToLower().Trim()))
                        {
                            isDuplicate = true;
                            break;
                        }
                    }
                    if (isDuplicate)
                    {
                        throw new InvalidUserOperationException("Added customer already exist in list.");
                    }
                }
                ValidateCustomerGridAddNewIfNeed();
                return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            return false;
        }
        /// <summary>
        /// Same per-row duplicate check as ValidateDepartment, on GAAPPayTypeDescription.
        /// </summary>
        public bool ValidateTenderType(string gaapPayTypeDescription, int rowId)
        {
            try
            {
                if (!string.IsNullOrEmpty(gaapPayTypeDescription))
                {
                    bool isDuplicate = false;
                    for (int i = 0; i < GAAPTenderTypeEntities.Count; i++)
                    {
                        if (i != rowId
                            && GAAPTenderTypeEntities[i].GAAPPayTypeDescription != null
                            && (GAAPTenderTypeEntities[i].GAAPPayTypeDescription.ToLower() == gaapPayTypeDescription.ToLower().Trim()))
                        {
                            isDuplicate = true;
                            break;
                        }
                    }
                    if (isDuplicate)
                    {
                        throw new InvalidUserOperationException("Added tender type already exist in list.");
                    }
                }
                ValidateTenderTypeGridAddNewIfNeed();
                return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            return false;
        }
        /// <summary>
        /// Same per-row duplicate check as ValidateDepartment, on GAAPSupplier.
        /// </summary>
        public bool ValidateSupplier(string supplier, int rowId)
        {
            try
            {
                if (!string.IsNullOrEmpty(supplier))
                {
                    bool isDuplicate = false;
                    for (int i = 0; i < GAAPSupplierEntities.Count; i++)
                    {
                        if (i != rowId
                            && GAAPSupplierEntities[i].GAAPSupplier != null
                            && (GAAPSupplierEntities[i].GAAPSupplier.ToLower() == supplier.ToLower().Trim()))
                        {
                            isDuplicate = true;
                            break;
                        }
                    }
                    if (isDuplicate)
                    {
                        throw new InvalidUserOperationException("Added supplier already exist in list.");
                    }
                }
                ValidateSupplierGridAddNewIfNeed();
                return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            return false;
        }
        /// <summary>
        /// Iterates a ToList snapshot because removing from an ObservableCollection while
        /// enumerating it would throw. Every row with an empty department is dropped, then one new
        /// entity is appended; for example [A, blank, B] becomes [A, B, new]. A null collection is
        /// left alone.
        /// </summary>
        public void ValidateDepartmentGridAddNewIfNeed()
        {
            if (GAAPDepartmentEntities != null)
            {
                foreach (GAAPDepartmentEntity item in GAAPDepartmentEntities.ToList())
                {
                    if (string.IsNullOrEmpty(item.GAAPDepartment))
                    {
                        GAAPDepartmentEntities.Remove(item);
                    }
                }
                GAAPDepartmentEntities.Add(new GAAPDepartmentEntity());
            }
        }
        /// <summary>
        /// Same rebuild for tender types, keyed on GAAPPayTypeDescription.
        /// </summary>
        public void ValidateTenderTypeGridAddNewIfNeed()
        {
            if (GAAPTenderTypeEntities != null)
            {
                foreach (GAAPTenderTypeEntity item in GAAPTenderTypeEntities.ToList())
                {
                    if (string.IsNullOrEmpty(item.GAAPPayTypeDescription))
                    {
                        GAAPTenderTypeEntities.Remove(item);
                    }
                }
                GAAPTenderTypeEntities.Add(new GAAPTenderTypeEntity());
            }
        }
        /// <summary>
        /// Same rebuild for customers, keyed on GAAPAccountName.
        /// </summary>
        public void ValidateCustomerGridAddNewIfNeed()
        {
            if (GAAPCustomerEntities != null)
            {
                foreach (GAAPCustomerEntity item in GAAPCustomerEntities.ToList())
                {
                    if (string.IsNullOrEmpty(item.GAAPAccountName))
                    {
                        GAAPCustomerEntities.Remove(item);
                    }
                }
                GAAPCustomerEntities.Add(new GAAPCustomerEntity());
            }
        }
        /// <summary>
        /// Same rebuild for suppliers, keyed on GAAPSupplier; it is the only one of the four whose
        /// collection may still be null, which the check covers.
        /// </summary>
        public void ValidateSupplierGridAddNewIfNeed()
        {
            if (GAAPSupplierEntities != null)
            {
                foreach (GAAPSupplierEntity item in GAAPSupplierEntities.ToList())
                {
                    if (string.IsNullOrEmpty(item.GAAPSupplier))
                    {
                        GAAPSupplierEntities.Remove(item);
                    }
                }
                GAAPSupplierEntities.Add(new GAAPSupplierEntity());
            }
        }
        /// <summary>
        /// Checks the required fields in a fixed order (store name, control account, sales code,
        /// purchase code) and stops at the first one missing, so only one message shows at a time.
        /// A whitespace-only value counts as missing. On an early return the flags for later fields
        /// keep their previous values.
        /// </summary>
        private void ValidateStore()
        {
            IsValidSave = true;
            IsRequiredFieldsLabelVisible = false;
            if (string.IsNullOrEmpty(StoreName) || string.IsNullOrWhiteSpace(StoreName))
            {
                IsValidSave = false;
                RequiredLabel = "* Store Name Required";
                IsRequiredStoreNameVisible = true;
                IsRequiredFieldsLabelVisible = true;
                return;
            }
            else
            {
                IsRequiredStoreNameVisible = false;
                IsRequiredFieldsLabelVisible = false;
            }
            if (string.IsNullOrEmpty(GLControlAccount) || string.IsNullOrWhiteSpace(GLControlAccount))
            {
                IsValidSave = false;
                RequiredLabel = "* GAAP Control Account Required";
                IsRequiredGLControlAccountVisible = true;
                IsRequiredFieldsLabelVisible = true;
                return;
            }
            else
            {
                IsRequiredGLControlAccountVisible = false;
                IsRequiredFieldsLabelVisible = false;
            }
            if (SelectedSalesTaxCode == null
                || string.IsNullOrEmpty(SelectedSalesTaxCode.TaxCode)
                || string.IsNullOrWhiteSpace(SelectedSalesTaxCode.TaxCode))
            {
                IsValidSave = false;
                RequiredLabel = "* Sales VAT Code Required";
                IsRequiredSalesTaxCodeVisible = true;
                IsRequiredFieldsLabelVisible = true;
                return;
            }
            else
            {
                IsRequiredSalesTaxCodeVisible = false;
                IsRequiredFieldsLabelVisible = false;
            }
            if (SelectedPurchaseTaxCode == null
                || string.IsNullOrEmpty(SelectedPurchaseTaxCode.TaxCode)
                || string.IsNullOrWhiteSpace(SelectedPurchaseTaxCode.TaxCode))
            {
                IsValidSave = false;
                RequiredLabel = "* Purchases VAT Code Required";
                IsRequiredPurchaseTaxCodeVisible = true;
                IsRequiredFieldsLabelVisible = true;
                return;
            }
            else
            {
                IsRequiredPurchaseTaxCodeVisible = false;
                IsRequiredFieldsLabelVisible = false;
            }
        }
        /// <summary>
        /// Strips incomplete rows first, then copies the form into a new GAAPStoreEntity and awaits
        /// AddUpdateStore. The close event with true fires only after the save completes; on any
        /// exception the dialog is shown and the form stays open.
        /// </summary>
        private async void SaveClick()
        {
            try
            {
                RemoveInvalidData();
                GAAPStoreEntity GAAPStoreEntity = new GAAPStoreEntity();
                GAAPStoreEntity.StoreId = StoreId;
                GAAPStoreEntity.StoreName = StoreName;
                GAAPStoreEntity.GAAPControlAccount = GLControlAccount;
                GAAPStoreEntity.IsEnableEDI = IsEDIIntegration;
                GAAPStoreEntity.EndpointURL = EndpointURL;
                GAAPStoreEntity.APIKey = APIKey;
                GAAPStoreEntity.StoreEDICode = Node;
                GAAPStoreEntity.IsInactive = IsInactive;
                // With no tax code chosen, the entity carries null instead of a code.
                GAAPStoreEntity.SaleVATCode = SelectedSalesTaxCode != null ? SelectedSalesTaxCode.TaxCode : null;
                GAAPStoreEntity.PurchaseVATCode = SelectedPurchaseTaxCode != null ? SelectedPurchaseTaxCode.TaxCode : null;
                // The entity receives the live grid collections, already cleaned by
                // RemoveInvalidData, rather than copies.
                GAAPStoreEntity.GAAPDepartmentEntities = GAAPDepartmentEntities;
                GAAPStoreEntity.GAAPCustomerEntities = GAAPCustomerEntities;
                GAAPStoreEntity.GAAPTenderTypeEntities = GAAPTenderTypeEntities;
                GAAPStoreEntity.GAAPSupplierEntities = GAAPSupplierEntities;
                GAAPStoreEntity.Comment = Comment;
                await _gaapStoreSetupDB.AddUpdateStore(GAAPStoreEntity);
                if (EventCloseForm != null)
                {
                    EventCloseForm(true);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Drops any row missing a required value: departments need a name and both a purchases and
        /// a revenue account, customers a name and customer number, tender types a description and
        /// GL account, and suppliers a name and supplier number. For example a department with only
        /// its name filled is removed without a message, and so is every trailing blank row.
        /// </summary>
        private void RemoveInvalidData()
        {
            foreach (GAAPDepartmentEntity item in GAAPDepartmentEntities.ToList())
            {
                if (string.IsNullOrEmpty(item.GAAPDepartment)
                    || string.IsNullOrEmpty(item.PurchasesAccountNumber)
                    || string.IsNullOrEmpty(item.RevenueAccountNumber))
                {
                    GAAPDepartmentEntities.Remove(item);
                }
            }
            foreach (GAAPCustomerEntity item in GAAPCustomerEntities.ToList())
            {
                if (string.IsNullOrEmpty(item.GAAPAccountName)
                    || string.IsNullOrEmpty(item.CustomerNumber))
                {
                    GAAPCustomerEntities.Remove(item);
                }
            }
            foreach (GAAPTenderTypeEntity item in GAAPTenderTypeEntities.ToList())
            {
                if (string.IsNullOrEmpty(item.GAAPPayTypeDescription)
                    || string.IsNullOrEmpty(item.GLAccountNumber))
                {
                    GAAPTenderTypeEntities.Remove(item);
                }
            }
            foreach (GAAPSupplierEntity item in GAAPSupplierEntities.ToList())
            {
                if (string.IsNullOrEmpty(item.GAAPSupplier)
                    || string.IsNullOrEmpty(item.SupplierNumber))
                {
                    GAAPSupplierEntities.Remove(item);
                }
            }
        }
        /// <summary>
        /// Cancels the form by telling the view it closed without saving.
        /// </summary>
        private void CloseForm()
        {
            if (EventCloseForm != null)
            {
                EventCloseForm(false);
            }
        }
    }
}
