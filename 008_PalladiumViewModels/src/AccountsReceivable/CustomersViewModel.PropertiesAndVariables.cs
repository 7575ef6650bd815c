/*
 * Holds the state for a customer maintenance view model that is split across partial class files.
 * Bindable lookup collections each replace their whole backing collection on set and then raise a
 * change notification through RaisePropertyChanged. Two setters do more: SelectedCountryCombo
 * re-runs ValidationProcess, and DelMethods fills DelMethodsText and picks a default selection.
 * The remaining members are repository handles, plain public flags and references, and backing
 * fields for trading and delivery times, labels, custom fields, budgets and required-field
 * indicators, all of which hold their type defaults until assigned.
 */
namespace Palladium.ViewModels.AccountsReceivable {
    using Palladium.Common;
    using Palladium.Common.Enums;
    using Palladium.Common.Helpers;
    using static Palladium.Common.Helpers.BarChartCollection;
    using Palladium.DataAccess.Repository;
    using Palladium.DataAccess.Repository.AccountsReceivable;
    using Palladium.DataAccess.Repository.ControlPanel;
    using Palladium.Entities;
    using Palladium.ViewModels.HelperClasses;
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Linq;
    using System.Windows.Media.Imaging;

    public partial class CustomersViewModel : BaseViewModel {
        #region Properties

        /// <summary>
        /// The setter only announces that the collection reference changed. Adds and removes inside
        /// the same collection are reported by ObservableCollection itself, so bindings follow both
        /// kinds of change.
        /// </summary>
        private ObservableCollection<CustomerEntity> _customerData;
        public ObservableCollection<CustomerEntity> CustomerData {
            get { return _customerData; }
            set {
                this._customerData = value;
                RaisePropertyChanged(() => this.CustomerData);
            }
        }

        /// <summary>
        /// A separate reference from CustomerData. Assigning either property leaves the other
        /// collection untouched, so any syncing between them has to be done explicitly.
        /// </summary>
        private ObservableCollection<CustomerEntity> _customerGridData;
        public ObservableCollection<CustomerEntity> CustomerGridData {
            get { return _customerGridData; }
            set {
                this._customerGridData = value;
                RaisePropertyChanged(() => this.CustomerGridData);
            }
        }

        private ObservableCollection<CountryEntity> _allCountries;
        public ObservableCollection<CountryEntity> AllCountries {
            get { return _allCountries; }
            set {
                this._allCountries = value;
                RaisePropertyChanged(() => this.AllCountries);
            }
        }

        /// <summary>
        /// Compared with == before it is stored, so reassigning the current country does nothing.
        /// </summary>
        private CountryEntity _selectedCountryCombo;
        public CountryEntity SelectedCountryCombo {
            get { return this._selectedCountryCombo; }
            set {
                // Returning early here skips both the notification and ValidationProcess. A
                // binding that pushes back the same country object therefore does not trigger
                // another validation pass.
                if (this._selectedCountryCombo == value) {
                    return;
                }
                // The field is written before notifying and validating, so handlers and
                // ValidationProcess read the new country through the getter.
                this._selectedCountryCombo = value;
                RaisePropertyChanged(() => this.SelectedCountryCombo);

                // Validation runs only on a real change of country. Setting the backing field
                // directly bypasses it.
                this.ValidationProcess();
            }
        }

        private ObservableCollection<UtilityCustomerCatEntity> _custCategories;
        public ObservableCollection<UtilityCustomerCatEntity> CustCategories {
            get { return _custCategories; }
            set {
                this._custCategories = value;
                RaisePropertyChanged(() => this.CustCategories);
            }
        }

        private ObservableCollection<TenderTypesEntity> _tenderTypes;
        public ObservableCollection<TenderTypesEntity> TenderTypes {
            get { return _tenderTypes; }
            set {
                this._tenderTypes = value;
                RaisePropertyChanged(() => this.TenderTypes);
            }
        }

        private ObservableCollection<TermEntity> _allTerms;
        public ObservableCollection<TermEntity> AllTerms {
            get { return _allTerms; }
            set {
                this._allTerms = value;
                RaisePropertyChanged(() => this.AllTerms);
            }
        }

        /// <summary>
        /// Holds plain strings rather than entities, so a bound combo works with text values.
        /// </summary>
        private ObservableCollection<string> _cODTermNames;
        public ObservableCollection<string> CODTermNames {
            get {
                return this._cODTermNames;
            }
            set {
                this._cODTermNames = value;
                RaisePropertyChanged(() => this.CODTermNames);
            }
        }

        private ObservableCollection<string> _deliveryMethodsCombo;
        public ObservableCollection<string> DeliveryMethodsCombo {
            get {
                return this._deliveryMethodsCombo;
            }
            set {
                this._deliveryMethodsCombo = value;
                RaisePropertyChanged(() => this.DeliveryMethodsCombo);
            }
        }

        /// <summary>
        /// Like CODTermNames and DeliveryMethodsCombo, this is a string list, unlike TenderTypes,
        /// which holds TenderTypesEntity objects.
        /// </summary>
        private ObservableCollection<string> _accountTendorTypes;
        public ObservableCollection<string> AccountTendorTypes {
            get { return this._accountTendorTypes; }
            set {
                this._accountTendorTypes = value;
                RaisePropertyChanged(() => this.AccountTendorTypes);
            }
        }

        private ObservableCollection<TaxCodeEntity> _allTaxCodes;
        public ObservableCollection<TaxCodeEntity> AllTaxCodes {
            get { return this._allTaxCodes; }
            set {
                this._allTaxCodes = value;
                RaisePropertyChanged(() => this.AllTaxCodes);
            }
        }

        private ObservableCollection<CurrencyEntity> _allCurrency;
        public ObservableCollection<CurrencyEntity> AllCurrency {
            get { return _allCurrency; }
            set {
                this._allCurrency = value;
                RaisePropertyChanged(() => this.AllCurrency);
            }
        }

        private ObservableCollection<DepartmentEntity> _allDepartments;
        public ObservableCollection<DepartmentEntity> AllDepartments {
            get { return _allDepartments; }
            set {
                this._allDepartments = value;
                RaisePropertyChanged(() => this.AllDepartments);
            }
        }


        private ObservableCollection<UtilitySalesPersonEntity> _allSalesPersons;
        public ObservableCollection<UtilitySalesPersonEntity> AllSalesPersons {
            get { return _allSalesPersons; }
            set {
                this._allSalesPersons = value;
                RaisePropertyChanged(() => this.AllSalesPersons);
            }
        }

        private ObservableCollection<FormDocsEntity> _invDocFormCombo;
        public ObservableCollection<FormDocsEntity> InvDocFormCombo {
            get { return this._invDocFormCombo; }
            set {
                this._invDocFormCombo = value;
                RaisePropertyChanged(() => this.InvDocFormCombo);
            }
        }

        private ObservableCollection<FormDocsEntity> _ordDocFormCombo;
        public ObservableCollection<FormDocsEntity> OrdDocFormCombo {
            get { return this._ordDocFormCombo; }
            set {
                this._ordDocFormCombo = value;
                RaisePropertyChanged(() => this.OrdDocFormCombo);
            }
        }

        private ObservableCollection<TradeDiscountMatrixEntity> _allTradeDiscountMatrix;
        public ObservableCollection<TradeDiscountMatrixEntity> AllTradeDiscountMatrix {
            get { return _allTradeDiscountMatrix; }
            set {
                this._allTradeDiscountMatrix = value;
                RaisePropertyChanged(() => this.AllTradeDiscountMatrix);
            }
        }

        private ObservableCollection<ValueBasedEntity> _allValueBasedData;
        public ObservableCollection<ValueBasedEntity> AllValueBasedData {
            get { return _allValueBasedData; }
            set {
                this._allValueBasedData = value;
                RaisePropertyChanged(() => this.AllValueBasedData);
            }
        }

        private ObservableCollection<CustomerContactsEntity> _allCustomerContacts;
        public ObservableCollection<CustomerContactsEntity> AllCustomerContacts {
            get {
                return this._allCustomerContacts;
            }
            set {
                this._allCustomerContacts = value;
                RaisePropertyChanged(() => this.AllCustomerContacts);
            }
        }

        /// <summary>
        /// A separate collection from AllCustomerContacts. Replacing one does not change the other.
        /// </summary>
        private ObservableCollection<CustomerContactsEntity> _selectedCustomerContacts;
        public ObservableCollection<CustomerContactsEntity> SelectedCustomerContacts {
            get {
                return this._selectedCustomerContacts;
            }
            set {
                this._selectedCustomerContacts = value;
                RaisePropertyChanged(() => this.SelectedCustomerContacts);
            }
        }


        /// <summary>
        /// Repository handles start as null. Each must be assigned before any member calls through
        /// it, or the call throws NullReferenceException.
        /// </summary>
        private CustomerDB _customerDB;
        private CompanyOptionsDB _companyOptionsDB;
        private CompanySetupDB _companySetupDB;
        private CountryDB _countryDB;
        private ImportPastelConvWizardDB _importPastelConvWizardDB;
        private TenderTypesDB _tenderTypesDB;
        private TaxesDB _taxesDB;
        private TermDB _termDB;
        private CurrencyDB _currencyDB;
        private CommonAccessDB _commonAccessDB;
        private SalesDB _salesDB;
        private TradeDiscountMatrixDB _tradeDiscountMatrixDB;
        private ProvinceDB _provinceDB;
        private BrowserARDB _browserARDB;
        private CustomersDelLocImportExportDB _customersDelLocImportExportDB;
        private BudgetsTargetsDB _budgetsTargetsDB;
        /// <summary>
        /// Unlike the fields above, it has no leading underscore, and it is not exposed through a
        /// property here.
        /// </summary>
        private GetCustomerDataSetEntity getCustomerDataSetEntity;




        private ObservableCollection<DelMethodEnum> _delMethods;
        public ObservableCollection<DelMethodEnum> DelMethods {
            get {
                return this._delMethods;
            }
            set {
                // The value must be non-null because the loop below enumerates it at once.
                // DelMethodsText must also already exist, because text is appended to it.
                this._delMethods = value;

                // Each enum value is turned into display text and appended in the same order. The
                // entries are added to whatever DelMethodsText already holds, with no clear first.
                foreach (var item in this._delMethods) {
                    // Whatever EnumHelper.GetDescriptionAttribute returns for each value is what
                    // the combo shows and what SelectedDelMethodText is compared against.
                    this.DelMethodsText.Add(EnumHelper.GetDescriptionAttribute(item, true));
                }
                // A default is chosen only when there is at least one method and nothing is
                // selected yet, so an existing choice survives reassignment. Example: three
                // methods with SelectedDelMethodText null picks the first entry of DelMethodsText.
                // With DelMethods empty, the selection stays as it is.
                if (this.DelMethods.Count > 0 && string.IsNullOrEmpty(this.SelectedDelMethodText)) {
                    this.SelectedDelMethodText = this.DelMethodsText.FirstOrDefault();
                }
                // Raised last, so listeners on DelMethods see the text list and default selection
                // already updated.
                RaisePropertyChanged(() => this.DelMethods);
            }
        }















        private CustomerTradingTimesDB _customerTradingTimesDB;

        /// <summary>
        /// Only Friday and Saturday have trading check flags here, while delivery has one flag for
        /// each of the seven days.
        /// </summary>
        private bool _chkTradFri;
        private bool _chkTradSat;

        private bool _chkDelSun;
        private bool _chkDelMon;
        private bool _chkDelTue;
        private bool _chkDelWed;
        private bool _chkDelThu;
        private bool _chkDelFri;
        private bool _chkDelSat;

        /// <summary>
        /// From/To enable flags come in pairs for each day, Sunday through Saturday, giving
        /// fourteen flags. All start false.
        /// </summary>
        private bool _isTradingFromSunEnabled;
        private bool _isTradingToSunEnabled;
        private bool _isTradingFromMonEnabled;
        private bool _isTradingToMonEnabled;
        private bool _isTradingFromTueEnabled;
        private bool _isTradingToTueEnabled;
        private bool _isTradingFromWedEnabled;
        private bool _isTradingToWedEnabled;
        private bool _isTradingFromThuEnabled;
        private bool _isTradingToThuEnabled;
        private bool _isTradingFromFriEnabled;
        private bool _isTradingToFriEnabled;
        private bool _isTradingFromSatEnabled;
        private bool _isTradingToSatEnabled;

        /// <summary>
        /// The same From/To pairing per day as the trading flags, kept separately for delivery
        /// hours.
        /// </summary>
        private bool _isDelFromSunEnabled;
        private bool _isDelToSunEnabled;
        private bool _isDelFromMonEnabled;
        private bool _isDelToMonEnabled;
        private bool _isDelFromTueEnabled;
        private bool _isDelToTueEnabled;
        private bool _isDelFromWedEnabled;
        private bool _isDelToWedEnabled;
        private bool _isDelFromThuEnabled;
        private bool _isDelToThuEnabled;
        private bool _isDelFromFriEnabled;
        private bool _isDelToFriEnabled;
        private bool _isDelFromSatEnabled;
        private bool _isDelToSatEnabled;

        /// <summary>
        /// Trading time bounds, one From and one To per day. As structs they start at
        /// DateTime.MinValue until a value is loaded or set.
        /// </summary>
        private DateTime _tradingFromSun;
        private DateTime _tradingToSun;
        private DateTime _tradingFromMon;
        private DateTime _tradingToMon;
        private DateTime _tradingFromTue;
        private DateTime _tradingToTue;
        private DateTime _tradingFromWed;
        private DateTime _tradingToWed;
        private DateTime _tradingFromThu;
        private DateTime _tradingToThu;
        private DateTime _tradingFromFri;
        private DateTime _tradingToFri;
        private DateTime _tradingFromSat;
        private DateTime _tradingToSat;

        /// <summary>
        /// Delivery time bounds, paired per day like the trading times, and also starting at
        /// DateTime.MinValue.
        /// </summary>
        private DateTime _delFromSun;
        private DateTime _delToSun;
        private DateTime _delFromMon;
        private DateTime _delToMon;
        private DateTime _delFromTue;
        private DateTime _delToTue;
        private DateTime _delFromWed;
        private DateTime _delToWed;
        private DateTime _delFromThu;
        private DateTime _delToThu;
        private DateTime _delFromFri;
        private DateTime _delToFri;
        private DateTime _delFromSat;
        private DateTime _delToSat;

        /// <summary>
        /// Numeric entry values start at zero until loaded.
        /// </summary>
        private decimal _nudCreditLimit;
        private decimal _nudAPR;

        /// <summary>
        /// Text shown in the view, such as labels, headers and tooltips. Each is null until set, so
        /// bound controls show nothing before then.
        /// </summary>
        private string _deptGroupToolTip;
        private string _salesPersonGroupToolTip;
        private bool _isLinkedInCmdEnable;
        private bool _isFacebookCmdEnable;
        private string _cityLabel;
        private string _contactLabel;
        private string _contact2Label;
        private string _provinceLabel;
        private string _postalLabel;
        private string _coRegLabel;
        private string _delMethodLabel;
        private string _chkInactiveText;

        private string _custInfoTabHeader;
        private string _custSinceLabel;
        private string _chkTargetText;

        private string _invWorkflowGroupboxHeader;


        private string _linkedTabHeader;

        private string _pricesTabHeader;
        private string _itemCodeColGridHeader;
        private string _itemDescColGridHeader;

        /// <summary>
        /// Eighteen header captions, with eighteen values below them. The first twelve values are
        /// strings and the last six are bools.
        /// </summary>
        private string _fieldOneHeader;
        private string _fieldTwoHeader;
        private string _fieldThreeHeader;
        private string _fieldFourHeader;
        private string _fieldFiveHeader;
        private string _fieldSixHeader;
        private string _fieldSevenHeader;
        private string _fieldEightHeader;
        private string _fieldNineHeader;
        private string _fieldTenHeader;
        private string _fieldElevenHeader;
        private string _fieldTwelveHeader;
        private string _fieldThirteenHeader;
        private string _fieldFourteenHeader;
        private string _fieldFifteenHeader;
        private string _fieldSixteenHeader;
        private string _fieldSeventeenHeader;
        private string _fieldEighteenHeader;
        /// <summary>
        /// String values start null rather than empty until assigned.
        /// </summary>
        private string _field1;
        private string _field2;
        private string _field3;
        private string _field4;
        private string _field5;
        private string _field6;
        private string _field7;
        private string _field8;
        private string _field9;
        private string _field10;
        private string _field11;
        private string _field12;
        /// <summary>
        /// Bool values start false until assigned.
        /// </summary>
        private bool _field13;
        private bool _field14;
        private bool _field15;
        private bool _field16;
        private bool _field17;
        private bool _field18;
        private string _facebook;
        private string _linkedIn;
        private bool _isWithholdPanelEnable;
        /// <summary>
        /// Starts at DateTime.MinValue until set.
        /// </summary>
        private DateTime _dtpDate;

        /// <summary>
        /// Twelve budget label strings. Only four budget amounts and a total are held as decimals
        /// below.
        /// </summary>
        private string _budget1Label;
        private string _budget2Label;
        private string _budget3Label;
        private string _budget4Label;
        private string _budget5Label;
        private string _budget6Label;
        private string _budget7Label;
        private string _budget8Label;
        private string _budget9Label;
        private string _budget10Label;
        private string _budget11Label;
        private string _budget12Label;

        private bool _isPasswordTextVisible;
        private string _passwordText;

        private bool _isLocationbtnEnable;
        private string _street1Text;
        private string _cityText;

        /// <summary>
        /// Required-field indicators. Each starts false, so no indicator shows until something
        /// turns it on.
        /// </summary>
        private string _requiredLabel;
        private bool _isRequiredCustomerNumberVisible;
        private bool _isRequiredCustomerNameVisible;
        private bool _isRequiredProvinceVisible;
        private string _postalText;
        private bool _isRequiredPostalVisible;
        private string _coRegText;
        private bool _isRequiredCoRegVisible;

        private bool _isRequiredTermsComboVisible;
        private bool _isRequiredSalesPersonComboVisible;
        private bool _isRequiredDeliveryMethodComboVisible;
        private bool _isRequiredCategoryComboVisible;
        private bool _isRequiredCurrencyComboVisible;
        private bool _isRequiredPricelistComboVisible;
        private bool _isRequiredDepartmentComboVisible;
        private bool _isRequiredContractPricingComboVisible;
        private bool _isRequiredInvDocFormComboVisible;
        private bool _isRequiredOrderDocFormComboVisible;
        private bool _isRequiredMatrixTypeComboVisible;
        /// <summary>
        /// Starts false, as do the other bool fields in this group.
        /// </summary>
        private bool _isMatrixTypeChk;
        private bool _isRequiredTaxCodeComboVisible;
        private bool _isChkWithhold;
        private bool _isRequiredStreet1Visible;
        private bool _isRequiredCityVisible;
        private bool _isRequiredPhoneVisible;

        private bool _isRequiredFieldsLabelVisible;

        /// <summary>
        /// Budget amounts start at zero until loaded.
        /// </summary>
        private decimal _totalBudget;
        private decimal _budget1;
        private decimal _budget2;
        private decimal _budget3;
        private decimal _budget4;




        private string _rSTTerminalSyncText;

        #endregion

        #region VARIABLES
        /// <summary>
        /// Public fields instead of notifying properties. Writing them raises no change
        /// notification, so anything bound to them does not refresh.
        /// </summary>
        public bool IsExactMatch;
        public CustomerAdvanceSearchPickerViewModel CustomerAdvanceSearchPickerViewModelObj;
        /// <summary>
        /// Starts false until assigned.
        /// </summary>
        public bool LoadingForm;

        public FormDocSets FormDocSetsObj;
        public bool IsEdit;
        /// <summary>
        /// Null until a dictionary is created. Looking up a key before that throws
        /// NullReferenceException, and looking up an absent key throws KeyNotFoundException.
        /// </summary>
        public Dictionary<string, bool> MandatoryFields;

        //CustName Segment
        public int CustNameSeg1Count = 0;
        /// <summary>
        /// Segment counts start at zero, and each type field starts with an initialized string
        /// value rather than null.
        /// </summary>
        public string CustNameSeg1Type = "";
        public int CustNameSeg2Count = 0;
        public string CustNameSeg2Type = "";
        /// <summary>
        /// Null until assigned.
        /// </summary>
        public string CustNameInDB;

        /// <summary>
        /// Both lists are null until created, so adding to or enumerating either one before then
        /// throws.
        /// </summary>
        public List<string> CustomerChildrens;
        public List<string> CustomerChildernAll;

        public bool EnvironIntegrationEnabled;

        /// <summary>
        /// References to other view models start null and must be assigned before use.
        /// </summary>
        public LinkedCustomerViewModel LinkedCustomerViewModelObj;
        public TaxDefPickerViewModel TaxDefPickerViewModelObj;
        /// <summary>
        /// Both edit flags start false.
        /// </summary>
        public bool IsEditShippingLocation;
        public bool IsEditCustomerContact;
        public ShippingLocationViewModel ShippingLocationViewModelObj;
        public CustomerContactViewModel CustomerContactViewModelObj;
        public InventoryPickerViewModel InventoryPickerViewModelObj;
        #endregion



        public CenterPickerViewModel CenterPickerViewModelObj;
        /// <summary>
        /// Nullable, so null stands for no center set. Use HasValue before reading Value, or an
        /// InvalidOperationException is thrown.
        /// </summary>
        public Guid? CenterID;
        /// <summary>
        /// Both flags default to false.
        /// </summary>
        public bool Used;
        public bool IsFromCustPicker;


        /// <summary>
        /// Null until assigned, like the other label strings.
        /// </summary>
        private string _importLabel;



        /// <summary>
        /// Defaults to false and is not exposed through a property here.
        /// </summary>
        private bool _isFromPOS;
    }
}
