/*
 * View-model state for a customer maintenance screen, with lookup lists, the current combo
 * selections, the customer's name and number, search text and a set of view flags, each exposed as
 * a property that raises a change notification when assigned. Many setters also run a follow-up
 * step once the new value is stored, most often ValidationProcess, or a handler for the specific
 * field such as currency, payment terms, tender type, delivery method, credit control or trading
 * day. Some setters return early when the incoming value equals the current one, so neither the
 * notification nor the follow-up runs; others always run both. The print-method value and its
 * display text are kept in step through each other's setters, and that sync relies on
 * NAPrintMethods and NAPrintMethodsText being assigned first.
 */
using System;
using System.Collections.ObjectModel;
using System.Windows;
using Palladium.Entities;
using Palladium.Reports;
using DevExpress.Xpf.Editors.Validation;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.Common;
using DevExpress.Xpf.Grid;
using System.Windows.Threading;
using DevExpress.Xpf.Editors;
using System.Windows.Controls;
using GrapeCity.ActiveReports.Export.Pdf.Section;
using GalaSoft.MvvmLight.Threading;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class CustomersViewModel:BaseViewModel
    {
        /// <summary>
        /// Like most collection properties here, the setter only swaps the reference and raises a
        /// notification; items later added to or removed from the same collection are reported by
        /// ObservableCollection itself, not by this setter.
        /// </summary>
        private ObservableCollection<string> _delMethodsText;
        public ObservableCollection<string> DelMethodsText
        {
            get { return _delMethodsText; }
            set { _delMethodsText = value; RaisePropertyChanged(() => DelMethodsText); }
        }

        private ObservableCollection<CoOptEntity> _companyOptionsFields;
        public ObservableCollection<CoOptEntity> CompanyOptionsFields
        {
            get { return _companyOptionsFields; }
            set { _companyOptionsFields = value; RaisePropertyChanged(() => CompanyOptionsFields); }
        }

        private ObservableCollection<ProvinceEntity> _allProvinces;
        public ObservableCollection<ProvinceEntity> AllProvinces
        {
            get { return _allProvinces; }
            set { _allProvinces = value; RaisePropertyChanged(() => AllProvinces); }
        }

        private ObservableCollection<CustomSalesPersonFEntity> _filesList;
        public ObservableCollection<CustomSalesPersonFEntity> FilesList
        {
            get { return _filesList; }
            set { _filesList = value; RaisePropertyChanged(() => FilesList); }
        }

        private ObservableCollection<CustomSalesPersonFEntity> _selectedFiles;
        public ObservableCollection<CustomSalesPersonFEntity> SelectedFiles
        {
            get { return _selectedFiles; }
            set { _selectedFiles = value; RaisePropertyChanged(() => SelectedFiles); }
        }

        private ObservableCollection<CustomerEntity> _linkedCustomerData;
        public ObservableCollection<CustomerEntity> LinkedCustomerData
        {
            get { return _linkedCustomerData; }
            set { _linkedCustomerData = value; RaisePropertyChanged(() => LinkedCustomerData); }
        }

        private ObservableCollection<CustomerEntity> _selectedLinkedCustomerData;
        public ObservableCollection<CustomerEntity> SelectedLinkedCustomerData
        {
            get { return _selectedLinkedCustomerData; }
            set { _selectedLinkedCustomerData = value; RaisePropertyChanged(() => SelectedLinkedCustomerData); }
        }

        private ObservableCollection<CustomerLocEntity> _allShippingLocations;
        public ObservableCollection<CustomerLocEntity> AllShippingLocations
        {
            get { return _allShippingLocations; }
            set { _allShippingLocations = value; RaisePropertyChanged(() => AllShippingLocations); }
        }

        private ObservableCollection<string> _wTExempt;
        public ObservableCollection<string> WTExempt
        {
            get { return _wTExempt; }
            set { _wTExempt = value; RaisePropertyChanged(() => WTExempt); }
        }

        private ObservableCollection<string> _exempt;
        public ObservableCollection<string> Exempt
        {
            get { return _exempt; }
            set { _exempt = value; RaisePropertyChanged(() => Exempt); }
        }

        private ObservableCollection<NAPrintMethod> _nAPrintMethods;
        public ObservableCollection<NAPrintMethod> NAPrintMethods
        {
            get { return _nAPrintMethods; }
            // The loop requires a non-null value and a NAPrintMethodsText collection that already
            // exists, otherwise a NullReferenceException is thrown before the change notification
            // is raised.
            set {
                _nAPrintMethods = value;
                // Descriptions are appended without clearing NAPrintMethodsText first, so
                // assigning a three-item list twice leaves six strings in the text list.
                foreach (var item in _nAPrintMethods)
                {
                    // Texts are added in the same order as the enum values, so after a single
                    // assignment to an empty text list, position i in NAPrintMethodsText describes
                    // position i in NAPrintMethods.
                    NAPrintMethodsText.Add(EnumHelper.GetDescriptionAttribute(item, true));
                }
                RaisePropertyChanged(() => NAPrintMethods); 
            }
        }

        /// <summary>
        /// Must be set to a collection before NAPrintMethods is assigned, because that setter fills
        /// this list rather than creating it.
        /// </summary>
        private ObservableCollection<string> _nAPrintMethodsText;
        public ObservableCollection<string> NAPrintMethodsText
        {
            get { return _nAPrintMethodsText; }
            set { _nAPrintMethodsText = value; RaisePropertyChanged(() => NAPrintMethodsText); }
        }

        private ObservableCollection<PriceDataEntity> _allPriceList;
        public ObservableCollection<PriceDataEntity> AllPriceList
        {
            get { return _allPriceList; }
            set { _allPriceList = value; RaisePropertyChanged(() => AllPriceList); }
        }

        private ObservableCollection<InvCustomerEntity> _customerItemsEntities;
        public ObservableCollection<InvCustomerEntity> CustomerItemsEntities
        {
            get { return _customerItemsEntities; }
            set {  _customerItemsEntities = value; RaisePropertyChanged(() => CustomerItemsEntities); }
        }

        /// <summary>
        /// Four separate invoice collections follow; their setters only replace references and
        /// notify, so nothing here copies items between them or keeps them in step.
        /// </summary>
        private ObservableCollection<CustomerInvoice> _salesHistoryEntity;
        public ObservableCollection<CustomerInvoice> SalesHistoryEntity
        {
            get { return _salesHistoryEntity; }
            set { _salesHistoryEntity = value; RaisePropertyChanged(() => SalesHistoryEntity); }
        }

        private ObservableCollection<CustomerInvoice> _salesHistoryEntityCopy;
        public ObservableCollection<CustomerInvoice> SalesHistoryEntityCopy
        {
            get { return _salesHistoryEntityCopy; }
            set { _salesHistoryEntityCopy = value; RaisePropertyChanged(() => SalesHistoryEntityCopy); }
        }

        private ObservableCollection<CustomerInvoice> _salesHistoryEntityNewAdded;
        public ObservableCollection<CustomerInvoice> SalesHistoryEntityNewAdded
        {
            get { return _salesHistoryEntityNewAdded; }
            set { _salesHistoryEntityNewAdded = value; RaisePropertyChanged(() => SalesHistoryEntityNewAdded); }
        }

        private ObservableCollection<CustomerInvoice> _salesHistoryEntityDB;
        public ObservableCollection<CustomerInvoice> SalesHistoryEntityDB
        {
            get { return _salesHistoryEntityDB; }
            set { _salesHistoryEntityDB = value; RaisePropertyChanged(() => SalesHistoryEntityDB); }
        }

        private TermEntity _selectedTermsCombo;
        public TermEntity SelectedTermsCombo
        {
            get { return _selectedTermsCombo; }
            // There is no equality check, so PaymentTermsChanged runs on every assignment,
            // including re-selecting the same term, and it runs after listeners have been notified
            // of the new value.
            set { _selectedTermsCombo = value; RaisePropertyChanged(() => SelectedTermsCombo);PaymentTermsChanged(); }
        }

        private TaxCodeEntity _selectedTaxCodesCombo;
        public TaxCodeEntity SelectedTaxCodesCombo
        {
            get { return _selectedTaxCodesCombo; }
            // ValidationProcess runs after the notification, so bindings already show the new tax
            // code while validation is performed.
            set { _selectedTaxCodesCombo = value; RaisePropertyChanged(()=>SelectedTaxCodesCombo);ValidationProcess(); }
        }

        /// <summary>
        /// Unlike SelectedTaxCodesCombo, this setter triggers no validation; assigning it only
        /// stores the value and notifies.
        /// </summary>
        private TaxCodeEntity _selectedTaxCodesHiddenCombo;
        public TaxCodeEntity SelectedTaxCodesHiddenCombo
        {
            get { return _selectedTaxCodesHiddenCombo; }
            set { _selectedTaxCodesHiddenCombo = value; RaisePropertyChanged(() => SelectedTaxCodesHiddenCombo); }
        }

        private TaxCodeEntity _selectedWTTaxCodesCombo;
        public TaxCodeEntity SelectedWTTaxCodesCombo
        {
            get { return _selectedWTTaxCodesCombo; }
            set { _selectedWTTaxCodesCombo = value; RaisePropertyChanged(()=>SelectedWTTaxCodesCombo);ValidationProcess(); }
        }

        private TaxCodeEntity _selectedWTTaxCodesHiddenCombo;
        public TaxCodeEntity SelectedWTTaxCodesHiddenCombo
        {
            get { return _selectedWTTaxCodesHiddenCombo; }
            // As with the other hidden combo, assignment here never reaches ValidationProcess.
            set { _selectedWTTaxCodesHiddenCombo = value; RaisePropertyChanged(() => SelectedWTTaxCodesHiddenCombo); }
        }

        private TenderTypesEntity _selectedTenderTypesCombo;
        public TenderTypesEntity SelectedTenderTypesCombo
        {
            get { return _selectedTenderTypesCombo; }
            set {
                // Assigning the value that is already selected returns at once, so neither the
                // notification nor TenderTypeschanged runs.
                if (_selectedTenderTypesCombo == value)
                { return; }
                _selectedTenderTypesCombo = value; RaisePropertyChanged(() => SelectedTenderTypesCombo);TenderTypeschanged();
            }
        }

        private FormDocsEntity _selectedInvDocFormCombo;
        public FormDocsEntity SelectedInvDocFormCombo
        {
            get { return _selectedInvDocFormCombo; }
            set {
                if(_selectedInvDocFormCombo == value)
                { return; }
                _selectedInvDocFormCombo = value; RaisePropertyChanged(() => SelectedInvDocFormCombo);ValidationProcess();
            }
        }

        private FormDocsEntity _selectedOrdDocFormCombo;
        public FormDocsEntity SelectedOrdDocFormCombo
        {
            get { return _selectedOrdDocFormCombo; }
            set
            {
                if (_selectedOrdDocFormCombo == value)
                { return; }
                _selectedOrdDocFormCombo = value; RaisePropertyChanged(() => SelectedOrdDocFormCombo);
                ValidationProcess();
            }
        }

        private UtilityCustomerCatEntity _selectedCustCategoriesCombo;
        public UtilityCustomerCatEntity SelectedCustCategoriesCombo
        {
            get { return _selectedCustCategoriesCombo; }
            set
            {
                if (_selectedCustCategoriesCombo == value) { return; }
                _selectedCustCategoriesCombo = value; RaisePropertyChanged(() => SelectedCustCategoriesCombo);
                ValidationProcess();
            }
        }

        /// <summary>
        /// Plain flag with no follow-up step; whatever sets it controls whether the tender-type
        /// combo can be used.
        /// </summary>
        private bool _isTendorTypeComboEnable;
        public bool IsTendorTypeComboEnable
        {
            get { return _isTendorTypeComboEnable; }
            set { _isTendorTypeComboEnable = value; RaisePropertyChanged(() => IsTendorTypeComboEnable); }
        }
        
        private CurrencyEntity _selectedCurrencyCombo;
        public CurrencyEntity SelectedCurrencyCombo
        {
            get { return _selectedCurrencyCombo; }
            set {
                // Guarded like the tender type: CurrencyChanged runs only when a different value
                // is assigned.
                if(_selectedCurrencyCombo== value)
                {return;}
                _selectedCurrencyCombo = value; RaisePropertyChanged(() => SelectedCurrencyCombo);CurrencyChanged();
            }
        }

        private CurrencyEntity _selectedCurrencyCodeCombo;
        public CurrencyEntity SelectedCurrencyCodeCombo
        {
            get { return _selectedCurrencyCodeCombo; }
            // Unlike SelectedCurrencyCombo, this setter has no equality check and no follow-up
            // handler.
            set { _selectedCurrencyCodeCombo = value; RaisePropertyChanged(() => SelectedCurrencyCodeCombo); }
        }

        private DepartmentEntity _selectedDepartmentsCombo;
        public DepartmentEntity SelectedDepartmentsCombo
        {
            get { return _selectedDepartmentsCombo; }
            set {
                if(_selectedDepartmentsCombo == value)
                {return;}
                _selectedDepartmentsCombo = value; RaisePropertyChanged(() => SelectedDepartmentsCombo);
                ValidationProcess();
            }
        }

        private string _selectedDeliveryMethodsCombo;
        public string SelectedDeliveryMethodsCombo
        {
            get { return _selectedDeliveryMethodsCombo; }
            // Strings compare by content with ==, so choosing the same delivery text again, or
            // assigning null while the value is already null, skips DeliveryMethodsChanged.
            set { if (_selectedDeliveryMethodsCombo == value) { return; }_selectedDeliveryMethodsCombo = value; RaisePropertyChanged(()=>SelectedDeliveryMethodsCombo);DeliveryMethodsChanged(); }
        }

        private PriceDataEntity _selectedPriceListCombo;
        public PriceDataEntity SelectedPriceListCombo
        {
            get { return _selectedPriceListCombo; }
            set {
                if(_selectedPriceListCombo == value)
                {return;}
                _selectedPriceListCombo = value; RaisePropertyChanged(() => SelectedPriceListCombo);
                // The guard means changing the price list to the one already selected does not
                // trigger validation again.
                ValidationProcess();
            }
        }

        private UtilitySalesPersonEntity _selectedSalesPersonsCombo;
        public UtilitySalesPersonEntity SelectedSalesPersonsCombo
        {
            get { return _selectedSalesPersonsCombo; }
            set {
                if(_selectedSalesPersonsCombo == value)
                {return;}
                _selectedSalesPersonsCombo = value; RaisePropertyChanged(() => SelectedSalesPersonsCombo);
                ValidationProcess();
            }
        }

        private ValueBasedEntity _selectedContractPricingCombo;
        public ValueBasedEntity SelectedContractPricingCombo
        {
            get { return _selectedContractPricingCombo; }
            set {
                if (_selectedContractPricingCombo == value)
                {  return; }
                // Contract pricing, trade discount matrix and sales person all follow the same
                // guarded pattern of store, notify, then validate.
                _selectedContractPricingCombo = value; RaisePropertyChanged(() => SelectedContractPricingCombo);ValidationProcess();
            }
        }

        private TradeDiscountMatrixEntity _selectedTradeDiscountMatrixCombo;
        public TradeDiscountMatrixEntity SelectedTradeDiscountMatrixCombo
        {
            get { return _selectedTradeDiscountMatrixCombo; }
            set {
                if (_selectedTradeDiscountMatrixCombo == value)
                {  return; }
                _selectedTradeDiscountMatrixCombo = value; RaisePropertyChanged(() => SelectedTradeDiscountMatrixCombo);
                ValidationProcess();
            }
        }

        private CustomerEntity _selectedCustomerEntity;
        public CustomerEntity SelectedCustomerEntity
        {
            get { return _selectedCustomerEntity; }
            // No follow-up step runs here; assigning a customer does not by itself trigger
            // validation or refresh the other fields in this file.
            set { _selectedCustomerEntity = value; RaisePropertyChanged(() => SelectedCustomerEntity);}
        }

        private bool _isInActive;
        public bool IsInActive
        {
            get { return _isInActive; }
            // IsInActive and IsBPToolsMode are plain flags that notify on every assignment without
            // any further work.
            set { _isInActive = value; RaisePropertyChanged(() => IsInActive); }
        }
        private bool _isBPToolsMode;

        public bool IsBPToolsMode
        {
            get { return _isBPToolsMode; }
            set { _isBPToolsMode = value; RaisePropertyChanged(() => IsBPToolsMode); }
        }

        private string _searchText;
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                // There is no equality check, so every assignment, even of the same text, runs
                // CustomerSearchFilter once with the value just stored.
                _searchText = value; RaisePropertyChanged(() => SearchText); CustomerSearchFilter();                
            }
        }

        private bool _isAddAnotherBtnVisible;
        public bool IsAddAnotherBtnVisible
        {
            get { return _isAddAnotherBtnVisible; }
            set
            {
                // Plain visibility flag; nothing in this setter reacts to its value.
                _isAddAnotherBtnVisible = value; RaisePropertyChanged(() => IsAddAnotherBtnVisible);
            }
        }

        private NAPrintMethod _nAPrintMethod;
        public NAPrintMethod NAPrintMethod
        {
            get { return _nAPrintMethod; }
            set
            {
                // The display text is updated before NAPrintMethod itself is announced, so by the
                // time listeners hear about the new method, NAPrintMethodText already holds its
                // description.
                _nAPrintMethod = value; NAPrintMethodText = EnumHelper.GetDescriptionAttribute(_nAPrintMethod, true); RaisePropertyChanged(() => NAPrintMethod); 
            }
        }

        private string _nAPrintMethodText;
        public string NAPrintMethodText
        {
            get { return _nAPrintMethodText; }
            set
            {
                // This check stops the two setters from calling each other forever: when
                // NAPrintMethod writes back the same text it just came from, the values are equal
                // and the setter does nothing.
                if (NAPrintMethodText != value)
                {
                    _nAPrintMethodText = value;
                    RaisePropertyChanged(() => NAPrintMethodText);
                    // Example: the user picks text T, which is stored and announced; the loop
                    // finds the item whose description is T and assigns it to NAPrintMethod, whose
                    // setter writes T back here and returns at once. NAPrintMethods must be
                    // non-null whenever the text changes.
                    foreach (var item in NAPrintMethods)
                    {
                        // The loop does not stop at the first match, so if two enum values share a
                        // description the later one wins; if none match, NAPrintMethod keeps its
                        // old value while the text holds the new string.
                        if (_nAPrintMethodText == EnumHelper.GetDescriptionAttribute(item, true))
                        {
                            NAPrintMethod = item;
                        }
                    }
                }
            }
        }

        private bool _isInvWorkflowNewChecked;
        /// <summary>
        /// The three workflow flags are independent properties; setting one here does not change
        /// the other two.
        /// </summary>
        public bool IsInvWorkflowNewChecked
        {
            get { return _isInvWorkflowNewChecked; }
            set { _isInvWorkflowNewChecked = value; RaisePropertyChanged(() => IsInvWorkflowNewChecked); }
        }

        private bool _isInvWorkflowDAChecked;
        public bool IsInvWorkflowDAChecked
        {
            get { return _isInvWorkflowDAChecked; }
            set { _isInvWorkflowDAChecked = value; RaisePropertyChanged(() => IsInvWorkflowDAChecked); }
        }

        private bool _isInvWorkflowSOChecked;
        public bool IsInvWorkflowSOChecked
        {
            get { return _isInvWorkflowSOChecked; }
            set { _isInvWorkflowSOChecked = value; RaisePropertyChanged(() => IsInvWorkflowSOChecked); }
        }

        private string _lastUpdatedLabel;
        public string LastUpdatedLabel
        {
            get { return _lastUpdatedLabel; }
            // Plain label text with no follow-up step.
            set { _lastUpdatedLabel = value; RaisePropertyChanged(() => LastUpdatedLabel); }
        }

        public DateTime SinceDate
        {
            // Plain date with no guard or follow-up; every assignment notifies.
            get { return _sinceDate; }
            set { _sinceDate = value; RaisePropertyChanged(() => SinceDate); }
        }

        public bool IsNationalAccountVisible
        {
            get { return _isNationalAccountVisible; }
            set { _isNationalAccountVisible = value; RaisePropertyChanged(() => IsNationalAccountVisible); }
        }

        private DateTime _limitOverrideExpiryDate;
        public DateTime LimitOverrideExpiryDate
        {
            get { return _limitOverrideExpiryDate; }
            // DateTime == compares ticks, so moving to a different time on the same day still
            // counts as a change and runs CheckExpiryDateAsync, while assigning an identical value
            // runs nothing.
            set { if (_limitOverrideExpiryDate == value) { return; }_limitOverrideExpiryDate = value; RaisePropertyChanged(() => LimitOverrideExpiryDate); CheckExpiryDateAsync(); }
        }

        private OptionFieldsEntity _optionFields;
        public OptionFieldsEntity OptionFields
        {
            get { return _optionFields; }
            // OptionFields and SelectedShippingLocation notify on every assignment and trigger no
            // validation.
            set { _optionFields = value; RaisePropertyChanged(() => OptionFields); }
        }
        private CustomerLocEntity _selectedShippingLocation;
        public CustomerLocEntity SelectedShippingLocation
        {
            get { return _selectedShippingLocation; }
            set { _selectedShippingLocation = value; RaisePropertyChanged(() => SelectedShippingLocation); }
        }

        private ProvinceEntity _selectedProvince;

        public ProvinceEntity SelectedProvince
        {
            get { return _selectedProvince; }
            // Selecting a different province reruns validation; re-selecting the current one does
            // not.
            set { if (_selectedProvince == value) { return; }_selectedProvince = value; RaisePropertyChanged(() => SelectedProvince);ValidationProcess(); }
        }
           

        private string _customerName;
        public string CustomerName
        {
            get { return _customerName; }
            set
            {
                // After a real change, CustomerNameChanged runs before ValidationProcess, so
                // validation sees any fields that handler updates; an unchanged name runs neither.
                if (_customerName == value) { return; }_customerName = value; RaisePropertyChanged(() => CustomerName);CustomerNameChanged();
                ValidationProcess();
            }
        }

        private string _customerNumber;
        public string CustomerNumber
        {
            get { return _customerNumber; }
            // The same guard applies to the number: only a different string notifies and
            // revalidates.
            set { if (_customerNumber == value) { return; }_customerNumber = value; RaisePropertyChanged(() => CustomerNumber);ValidationProcess(); }
        }

        /// <summary>
        /// The visibility and enable flags for the number and name fields only notify; changing
        /// them triggers no validation.
        /// </summary>
        public bool IsCustomerNumberVisible
        {
            get { return _isCustomerNumberVisible; }
            set { _isCustomerNumberVisible = value; RaisePropertyChanged(() => IsCustomerNumberVisible); }
        }

        private bool _isCustomerNameVisible;
        public bool IsCustomerNameVisible
        {
            get { return _isCustomerNameVisible; }
            set { _isCustomerNameVisible = value; RaisePropertyChanged(() => IsCustomerNameVisible); }
        }

        public bool IsCustomerNumberEnable
        {
            get { return _isCustomerNumberEnable; }
            set { _isCustomerNumberEnable = value; RaisePropertyChanged(() => IsCustomerNumberEnable); }
        }

        private bool _isUseCredControl;
        public bool IsUseCredControl
        {
            get { return _isUseCredControl; }
            set
            {
                // UseCredControlChanged runs only when the checkbox value actually flips, not when
                // the same value is set again.
                if (_isUseCredControl == value) { return; }_isUseCredControl = value; RaisePropertyChanged(() => IsUseCredControl);UseCredControlChanged();
            }
        }

        private bool _chkTradSun;
        public bool chkTradSun
        {
            get { return _chkTradSun; }
            // The trading-day flags have no equality check, so each assignment runs its day
            // handler even when the value is unchanged, always after the notification.
            set { _chkTradSun = value; RaisePropertyChanged(() => chkTradSun); TradeSunChanged(); }
        }

        private bool _chkTradMon;
        public bool chkTradMon
        {
            get { return _chkTradMon; }
            set { _chkTradMon = value; RaisePropertyChanged(() => chkTradMon); TradeMonChanged(); }
        }

        private bool _chkTradTue;
        public bool chkTradTue
        {
            get { return _chkTradTue; }
            set { _chkTradTue = value; RaisePropertyChanged(() => chkTradTue); TradeTueChanged(); }
        }

        private bool _chkTradWed;
        public bool chkTradWed
        {
            get { return _chkTradWed; }
            set { _chkTradWed = value; RaisePropertyChanged(() => chkTradWed); TradeWedChanged(); }
        }

        private bool _chkTradThu;
        public bool chkTradThu
        {
            get { return _chkTradThu; }
            // Thursday follows the same pattern, calling TradeThuChanged on every assignment.
            set { _chkTradThu = value; RaisePropertyChanged(() => chkTradThu); TradeThuChanged(); }
        }
    }
}
