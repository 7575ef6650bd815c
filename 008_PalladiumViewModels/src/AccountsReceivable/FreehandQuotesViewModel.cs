/*
 * Holds the state of a freehand quote screen and exposes it as bindable properties. Each setter
 * stores its backing field and then raises an MvvmLight change notification so bound views
 * refresh. Some setters also run the screen's logic: selecting a grid row, a sales person, a
 * delivery method, a currency or a document form calls a handler. Changing the customer name or
 * the document number reloads document and CRM details using both current values. Setters with an
 * equality check skip both the notification and the handler when the value is unchanged. The many
 * fields that have no property here are plain state read and written by the class's other members.
 */
#region Namespace

using GalaSoft.MvvmLight;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using NorreLio.Palladium.Common.Tax;
using Palladium.Common;
using Palladium.ViewModels.ReportViewer;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Xml.Serialization;
using NorreLio.Palladium.Common.Settings;
using Palladium.Entities.CommonEntity;
using Palladium.Report;
using System.Net.Http;
using Newtonsoft.Json;
using System.Net.Http.Headers;
using Dispatcher = System.Windows.Threading.Dispatcher;
using static NorreLio.Palladium.Common.Settings.mEnums;
using GrapeCity.ActiveReports.Document;


#endregion Namespace

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// Class: Freehand Quotes
    /// </summary>
    public partial class FreehandQuotesViewModel : BaseViewModel
    {
        #region Declaration

        // repository
        private FreehandQuotesDB _freehandQuotesDB;

        // consts
        private const string _defaultPricelist = "REGULAR";
        /// <summary>
        /// Plain flags with no notification of their own. Assigning a field directly never updates
        /// a bound view. Only a write through a wrapping property, such as IsVendorMessageVisible
        /// for _isVendorMessageVisible, raises a change event. All of them start false until
        /// something sets them.
        /// </summary>
        private bool _custStockCodes;
        private bool _poApprovalsEnabled;
        private bool _isAutoProjects;
        private bool _isSPLineLevel;
        private bool _isRequireApproval;
        private bool _isARDefSP;
        private bool _isARDefDept;
        private bool _isLocationEnabled;
        private bool _isActivateProcessingDoc;
        private bool _isUseMarkup;
        private bool _isVisibleGridColSalesName;
        private bool _isDeliverMethodEnabled;
        private bool _isDocFormDefault;
        private bool _isARClearDocs;
        private bool _isVendorMessageVisible;
        private bool _isFileFormsSetupEnabled;
        private bool _isRecordInProgress;
        private bool _isDeliveryLocationEnabled;
        private bool _isReferenceReadOnly;
        private bool _isShipDescriptionReadOnly;
        private bool _isCustDescReadOnly;
        private bool _isNotesReadOnly;
        private bool _isAddInfoReadOnly;
        private bool _isApprovalMenuVisible;
        private bool _isApproveVisible;
        private bool _isDeclineVisible;
        private bool _isAllowEditingGridCol;
        private bool _isViewImagesEnabled;
        private bool _isQuoteApproved;
        private bool _isUpsellItemLoad;
        private bool _isCustomerSelected;
        private bool _isAbnormalExit;
        private bool _isProjNotAllocAll;
        private bool _isLoading;
        private bool _isContainerItemsOpened;
        private bool _isMatrixType;
        private bool _isDontCalcTotals;
        private bool _isDiscountLine;
        private bool _isCopyNoUpsell;

        /// <summary>
        /// Public fields rather than properties, so any holder of the view model can read or
        /// overwrite them, and no change event fires when they do.
        /// </summary>
        public bool IsAdjusting;
        public bool IsPosted;
        public bool IsARSalesPersonChangeApproval;
        public bool CurrentUserIsAdmin;

        /// <summary>
        /// _custName backs CustName, whose setter starts a document and CRM lookup. Writing the
        /// field directly stores the name without that lookup.
        /// </summary>
        private string _custName;
        private string _custDesc;

        /// <summary>
        /// Menu captions for filing a record and for moving to the previous or next record, each
        /// exposed through a notifying property.
        /// </summary>
        private string _fileRecordMenuText;
        private string _navPreviousMenuText;
        private string _navNextMenuText;

        private StatusTypesEntity _selectedStatusType;
        private string _useMarkUpText;
        private string _useMarkUpLabel;

        /// <summary>
        /// _selectedSalesPerson backs SelectedSalesPerson. Its setter also copies each new value
        /// into _selectedSalesPersonTag, so the two stay equal unless one of them is written
        /// directly.
        /// </summary>
        private string _selectedSalesPerson;
        private string _selectedDeliveryMethod;
        private string _docNumber;
        private string _custNameTemp;
        private string _selectedDepartment;
        private string _recordTag;

        /// <summary>
        /// Fifteen backing fields, numbered 0 to 14, one for each OptionalField property. They hold
        /// text only and do no validation when set.
        /// </summary>
        private string _optionalField0;
        private string _optionalField1;
        private string _optionalField2;
        private string _optionalField3;
        private string _optionalField4;
        private string _optionalField5;
        private string _optionalField6;
        private string _optionalField7;
        private string _optionalField8;
        private string _optionalField9;
        private string _optionalField10;
        private string _optionalField11;
        private string _optionalField12;
        private string _optionalField13;
        private string _optionalField14;

        /// <summary>
        /// Text and glyph for the attach-file control, exposed through AttachFileLabel and
        /// AttachFileGlyph.
        /// </summary>
        private string _attachFileLabel;
        private string _attachFileGlyph;
        private string _selectedDocumentForm;

        /// <summary>
        /// Free-text header fields of the quote. Only _shipDescription has a setter with side
        /// effects, because its value decides IsLocationEnabled.
        /// </summary>
        private string _reference;
        private string _shipDescription;
        private string _notes;
        private string _additionalInfo;

        private string _convertAPToolTip;
        private string _documentRate;
        private string _customerPriceList;
        private string _cellNumber;
        private string _matrixType;
        private string _contractPricing;
        private string _tempGuid;

        private string _salesPerson;

        private string _matrixSubTotalTag;

        private string _userName;
        private string _selectedSalesPersonTag;
        /// <summary>
        /// Public string fields with no change notification.
        /// </summary>
        public string AutoSearch;
        public string DefaultInvLocation;

        /// <summary>
        /// CustomerName is separate from the CustName property. The ShipDescription setter checks
        /// this field, not CustName, when it decides whether the location control is enabled.
        /// </summary>
        public string FieldName;
        public string TransferType;
        public string CustomerName;

        /// <summary>
        /// Date fields start at DateTime.MinValue until they are assigned. Of these, only
        /// _requiredDatePicker has a property, RequiredDatePicker.
        /// </summary>
        private DateTime _documentDate;
        private DateTime _requiredDatePicker;
        private DateTime _minDocumentDate;
        private DateTime _minRequiredDate;

        /// <summary>
        /// Running quote totals held as decimal, so money sums avoid binary rounding. Each one
        /// starts at zero.
        /// </summary>
        private decimal _total;
        private decimal _totalCost;
        private decimal _totalMarkup;
        private decimal _subTotal;
        private decimal _discountPercent;
        private decimal _discount;
        private decimal _vat;
        private decimal _discountVAT;
        private decimal _weight;
        private decimal _volumetric;
        private decimal _deliveryCost;
        private decimal _matrixSubTotal;
        private decimal _quantityUpsell;
        private decimal _vendorPrice;

        /// <summary>
        /// Public delivery cost amount and its VAT, stored as plain fields that bindings cannot
        /// observe.
        /// </summary>
        public decimal DelCostVAT;
        public decimal DelCostVal;

        private int _selectedTab;
        private int _fileCount;

        /// <summary>
        /// Lists stay null until assigned. Code that reads them, such as the properties that return
        /// them, may hand null to the view.
        /// </summary>
        private List<string> _salesPersonList;
        private List<string> _salesNameListGridCol;
        private List<StatusTypesEntity> _statusTypeList;
        private List<string> _SPListItems;
        private List<string> _departmentList;
        private List<string> _deliveryMethodList;
        private List<string> _documentFormList;
        private List<string> _taxNamesList;
        private List<string> _taxNames;

        /// <summary>
        /// Public date range fields for a picker. Like the other public fields, they raise no
        /// change event.
        /// </summary>
        public DateTime PickerStartDate;
        public DateTime PickerEndDate;

        /// <summary>
        /// Document number counters stored as long. SelectedRowIndex and SelectedColumnIndex are
        /// public and carry no notification.
        /// </summary>
        private long _nextQuoteSystemNumber;
        private long _nextInvoiceNumber;
        private long _nextSONumber;
        private long _nextQuoteNumber;
        private int _reqDays;
        private int _fHQDefault;
        private int _noOfSalesCopy;
        public int SelectedRowIndex;
        public int SelectedColumnIndex;

        /// <summary>
        /// Percentage used for markup or margin calculations, kept as decimal like the other
        /// amounts.
        /// </summary>
        private decimal _markMargPercent;

        /// <summary>
        /// _departmentRequired uses the PL_DepartmentReq type, while _salesPersonRequired is a
        /// plain int.
        /// </summary>
        private PL_DepartmentReq _departmentRequired;
        private int _salesPersonRequired;


        /// <summary>
        /// Single inventory, grid and customer records held for the current quote. Two separate
        /// CustomerEntity fields are kept, one for account info and one for customer info.
        /// </summary>
        private InvEntity _invList;

        private OrderDocQDTEntity _gridData;

        private CustomerEntity _customerAccountInfo;

        private CustomerEntity _customerInfo;

        private CustomerLocEntity _customerDeliveryLocation;

        /// <summary>
        /// Backing collection for FreehandEntites, the quote lines. Replacing the collection
        /// notifies the view, but adding or removing items relies on ObservableCollection's own
        /// events.
        /// </summary>
        private ObservableCollection<FreehandQuotesEntity> _freehandEntites;
        private ObservableCollection<string> _allCurrency;
        private ObservableCollection<string> _allCurrencyCode;
        private ObservableCollection<TermEntity> _allTerms;
        private ObservableCollection<OptFieldsEntity> _optionalFieldNames;
        /// <summary>
        /// Public upsell list, readable and replaceable by other view models without notification.
        /// </summary>
        public ObservableCollection<InvUpsellEntity> InventoryUpsellList;

	    /// <summary>
	    /// View models for delivery costs, authorization, upsell, reason codes, item containers and
	    /// tax-line picking. _inventoryUpsellViewModel is public, so other objects can replace it.
	    /// </summary>
	    private DeliveryCostsViewModel _deliveryCostViewModel;
	    private AuthorizationViewModel _authorizationViewModel;
	    public InventoryUpsellViewModel _inventoryUpsellViewModel;
	    
        private SalesOrderReasonCodeViewModel _salesOrderReasonCodeViewModel;

        private InventoryItemContainerViewModel _inventoryItemContainerViewModel;
        
	    private TaxLinePickerViewModel _taxLinePickerViewModel;

        private PurchasesCopySOViewModel purchasesViewModel;

        /// <summary>
        /// Repository objects used for sales, common and contract billing data access.
        /// </summary>
        private SalesDB _salesDB;
        private CommonAccessDB _commonAccessDB;
        private ContractBillingDB _contractBillingDB;
		
        /// <summary>
        /// Tax exemption and tax code objects. TaxCodes is public, so collaborators can read or
        /// swap it.
        /// </summary>
        private clTaxExemptions CustomerExemptions;
        public clTaxCodes TaxCodes;

        /// <summary>
        /// Helper types are written with full namespace paths. The fields are _formDocSets,
        /// _tradeDiscounts and _contractPricingClass.
        /// </summary>
        private Palladium.ViewModels.HelperClasses.FormDocSets _formDocSets;
        private Palladium.ViewModels.HelperClasses.TradeDiscounts _tradeDiscounts;
        private Palladium.ViewModels.HelperClasses.ContractPricing _contractPricingClass;

        /// <summary>
        /// Tax line object for the current quote.
        /// </summary>
        private clTaxLine _taxLine;

        /// <summary>
        /// Backing field for SelectedFreehandItem. Its setter runs RowColChange on every
        /// assignment.
        /// </summary>
        private FreehandQuotesEntity _selectedFreehandItem;

        private ObservableCollection<DocumentEntity> _searchedFiles;

        /// <summary>
        /// Currency is held twice: as CurrencyEntity fields and as string fields. Each has its own
        /// property, and only SelectedCurrencyCombo calls CurrencyChanged.
        /// </summary>
        private CurrencyEntity _selectedCurrencyCombo1;

        private CurrencyEntity _selectedCurrencyCode1;

        private string _selectedCurrencyCombo;

        private string _selectedCurrencyCode;

        private DefaultNotesOptionsEntity _defaultOptions;

        private string _cRMLabel;

        private int _cRMCount;

        private string _optionalField0Text;

        private CoOptEntity _defaultSalesPersons;

        private TermEntity _selectedTermsCombo;

        private CustomerLocEntity _deliveryLocationSelected;

        /// <summary>
        /// _deliveryCostList is emptied by the SelectedDeliveryMethod setter whenever the method
        /// actually changes.
        /// </summary>
        private List<ContractPriceEntity> _contractPriceList;

        private List<TradeDiscountsEntity> _tradeDiscountList;

        private List<DeliveryCostsEntity> _deliveryCostList;

        private List<DisplayDeliveryMethodRateServicesAndBillingEntity> _deliveryMethodRateBillingList;

        /// <summary>
        /// Delivery locations for the customer and the price entries of the current item.
        /// </summary>
        private ObservableCollection<CustomerLocEntity> _deliveryLocationList;

        private ObservableCollection<InvPriceEntity> _priceEntities;

        /// <summary>
        /// Mandatory field definitions for the quote.
        /// </summary>
        private List<MandatoryFieldsDetail> _mandatoryFields;

        /// <summary>
        /// ActiveReports page document and the viewer view model, both public so that report code
        /// can reach them directly.
        /// </summary>
        public PageDocument report;

        public ActiveReportViewerViewModel activeReportViewerViewModel;

        /// <summary>
        /// Email Document Attachment ViewModel.
        /// </summary>
        public EmailDocumentAttachmentsViewModel emailDocumentAttachmentsViewModel;

        /// <summary>
        /// Public list of file paths with no change notification.
        /// </summary>
        public List<string> Paths;
        #endregion Declaration

        #region Properties

        /// <summary>
        /// Gets or sets the Searched Files.
        /// </summary>
        public ObservableCollection<DocumentEntity> SearchedFiles
        {
            // Replacing the whole collection raises a notification so bindings attach to the new
            // instance. Changes made inside the collection are reported by ObservableCollection
            // itself.
            get { return _searchedFiles; }
            set
            {
                _searchedFiles = value;
                RaisePropertyChanged(() => SearchedFiles);
            }
        }

        /// <summary>
        /// Selected quote line in the grid. There is no equality guard, so every assignment,
        /// including null or the same line again, reaches RowColChange.
        /// </summary>
        public FreehandQuotesEntity SelectedFreehandItem
        {
            get
            {
                return _selectedFreehandItem;
            }
            set
            {
                _selectedFreehandItem = value;
                RaisePropertyChanged(() => SelectedFreehandItem);
                // Runs after the notification, so RowColChange sees the new selection already
                // stored and published.
                RowColChange();
            }
        }

        /// <summary>
        /// Gets or sets the Freehand Quotes Entities.
        /// </summary>
        public ObservableCollection<FreehandQuotesEntity> FreehandEntites
        {
            get
            {
                // Quote lines bound to the grid. Items are replaced as a whole collection through
                // this setter.
                return _freehandEntites;
            }
            set
            {
                _freehandEntites = value;
                RaisePropertyChanged(() => FreehandEntites);
            }
        }

        /// <summary>
        /// Gets or sets whether VendorMessage is visible or not.
        /// </summary>
        public bool IsVendorMessageVisible
        {
            get { return _isVendorMessageVisible; }
            set
            {
                _isVendorMessageVisible = value;
                RaisePropertyChanged(() => IsVendorMessageVisible);
            }
        }

        /// <summary>
        /// Gets or sets whether IsFileFormsSetupEnabled is true or not.
        /// </summary>
        public bool IsFileFormsSetupEnabled
        {
            get { return _isFileFormsSetupEnabled; }
            set
            {
                _isFileFormsSetupEnabled = value;
                RaisePropertyChanged(() => IsFileFormsSetupEnabled);
            }
        }

        /// <summary>
        /// Enables the history drop-down. It follows the same store-then-notify pattern as the
        /// other simple properties.
        /// </summary>
        public bool IsHistoryDropDownEnabled
        {
            get { return _isHistoryDropDownEnabled; }
            set
            {
                _isHistoryDropDownEnabled = value;
                RaisePropertyChanged(() => IsHistoryDropDownEnabled);
            }
        }

        public bool IsProjectEnabled
        {
            get { return _isProjectEnabled; }
            set
            {
                _isProjectEnabled = value;
                RaisePropertyChanged(() => IsProjectEnabled);
            }
        }

        public bool IsUpsellItemEnabled
        {
            get { return _isUpsellItemEnabled; }
            set
            {
                _isUpsellItemEnabled = value;
                RaisePropertyChanged(() => IsUpsellItemEnabled);
            }
        }

        public string FileRecordMenuText
        {
            get { return _fileRecordMenuText; }
            set
            {
                _fileRecordMenuText = value;
                RaisePropertyChanged(() => FileRecordMenuText);
            }
        }
        public string NavPreviousMenuText
        {
            get { return _navPreviousMenuText; }
            set
            {
                _navPreviousMenuText = value;
                RaisePropertyChanged(() => NavPreviousMenuText);
            }
        }

        public string NavNextMenuText
        {
            get { return _navNextMenuText; }
            set
            {
                _navNextMenuText = value;
                RaisePropertyChanged(() => NavNextMenuText);
            }
        }

        public StatusTypesEntity SelectedStatusType
        {
            get
            {
                return _selectedStatusType;
            }
            set
            {
                _selectedStatusType = value;
                RaisePropertyChanged(() => SelectedStatusType);
            }
        }

        public string UseMarkUpText
        {
            get { return _useMarkUpText; }
            set
            {
                _useMarkUpText = value;
                RaisePropertyChanged(() => UseMarkUpText);
            }
        }

        public string UseMarkUpLabel
        {
            get { return _useMarkUpLabel; }
            set
            {
                _useMarkUpLabel = value;
                RaisePropertyChanged(() => UseMarkUpLabel);
            }
        }

        /// <summary>
        /// There is no equality guard, so re-selecting the same sales person still runs
        /// SalesPersonChanged.
        /// </summary>
        public string SelectedSalesPerson
        {
            get { return _selectedSalesPerson; }
            set
            {
                _selectedSalesPerson = value;
                RaisePropertyChanged(() => SelectedSalesPerson);
                // The tag copy is taken before SalesPersonChanged runs, so the handler can read
                // _selectedSalesPersonTag with the new value.
                _selectedSalesPersonTag = _selectedSalesPerson;
                SalesPersonChanged();
            }
        }

        /// <summary>
        /// Changing the delivery method discards the old delivery costs, runs the method-change
        /// handler and then recalculates totals.
        /// </summary>
        public string SelectedDeliveryMethod
        {
            get { return _selectedDeliveryMethod; }
            set
            {
                // Stops here when the value is unchanged, so rebinding the same method does not
                // clear costs or rerun CalcTotals.
                if (_selectedDeliveryMethod == value)
                {
                    return;
                }

                // The cost list is cleared before the new method is stored and before the handler
                // runs. Costs from the old method therefore never reach the recalculation. A null
                // list is skipped.
                if (_deliveryCostList != null)
                {
                    _deliveryCostList.Clear();
                }

                _selectedDeliveryMethod = value;
                RaisePropertyChanged(() => SelectedDeliveryMethod);
                // The handler runs before CalcTotals, so totals are computed after the
                // method-specific handling has finished.
                SelectedDeliveryMethodSelectedIndexChanged();
                // Recalculates totals with false, after the delivery change has been applied.
                CalcTotals(false);
            }
        }

        /// <summary>
        /// Setting the document number reloads details for the current CustName and this number. If
        /// CustName is still the old value, the lookup runs with the old name.
        /// </summary>
        public string DocNumber
        {
            get { return _docNumber; }
            set
            {
                _docNumber = value;
                RaisePropertyChanged(() => DocNumber);
                // Called on every set, even when the number is unchanged, because this setter has
                // no equality guard.
                GetDocNumberdetailsCRMdetails(CustName, DocNumber);
            }
        }

        public string CustNameTemp
        {
            get { return _custNameTemp; }
            set
            {
                _custNameTemp = value;
                RaisePropertyChanged(() => CustNameTemp);
            }
        }

        public string TotalLabel
        {
            get { return _totalLabel; }
            set
            {
                _totalLabel = value;
                RaisePropertyChanged(() => TotalLabel);
            }
        }

        public List<StatusTypesEntity> StatusTypeList
        {
            get { return _statusTypeList; }
            set
            {
                _statusTypeList = value;
                RaisePropertyChanged(() => StatusTypeList);
            }
        }

        public ObservableCollection<string> AllCurrency
        {
            get { return _allCurrency; }
            set
            {
                _allCurrency = value;
                RaisePropertyChanged(() => AllCurrency);
            }
        }

        public ObservableCollection<string> AllCurrencyCode
        {
            get { return _allCurrencyCode; }
            set
            {
                _allCurrencyCode = value;
                RaisePropertyChanged(() => AllCurrencyCode);
            }
        }

        public ObservableCollection<TermEntity> AllTerms
        {
            get { return _allTerms; }
            set
            {
                _allTerms = value;
                RaisePropertyChanged(() => AllTerms);
            }
        }

        /// <summary>
        /// Compares by reference through object casts, so any overloaded equality on CurrencyEntity
        /// is bypassed. The same instance returns early; an equal but distinct instance is stored.
        /// </summary>
        public CurrencyEntity SelectedCurrencyCombo1
        {
            get
            {
                return _selectedCurrencyCombo1;
            }
            set
            {
                if ((object)_selectedCurrencyCombo1 == (object)value)
                {
                    return;
                }
                _selectedCurrencyCombo1 = value;
                // The notification raised names SelectedCurrencyCombo. No currency change handler
                // runs from this setter.
                RaisePropertyChanged(() => SelectedCurrencyCombo);
            }
        }

        public CurrencyEntity SelectedCurrencyCode1
        {
            get
            {
                return _selectedCurrencyCode1;
            }
            set
            {
                if ((object)_selectedCurrencyCode1 == (object)value)
                {
                    return;
                }
                _selectedCurrencyCode1 = value;
                RaisePropertyChanged(() => SelectedCurrencyCode);
            }
        }

        /// <summary>
        /// Selecting a currency by its string value is the path that triggers CurrencyChanged.
        /// </summary>
        public string SelectedCurrencyCombo
        {
            get { return _selectedCurrencyCombo; }
            set
            {
                // String comparison is by value, so assigning the same currency text again does
                // nothing and CurrencyChanged is not repeated.
                if (_selectedCurrencyCombo == value) {
                    return;
                }
                _selectedCurrencyCombo = value;
                RaisePropertyChanged(() => SelectedCurrencyCombo);
                // CurrencyChanged runs after the new value is stored and announced, so it reads
                // the new currency.
                CurrencyChanged();
            }
        }

        /// <summary>
        /// Stores the currency code with an unchanged-value guard. Unlike SelectedCurrencyCombo, it
        /// calls no handler.
        /// </summary>
        public string SelectedCurrencyCode
        {
            get { return _selectedCurrencyCode; }
            set
            {
                if (_selectedCurrencyCode == value) {
                    return;
                }
                _selectedCurrencyCode = value;
                RaisePropertyChanged(() => SelectedCurrencyCode);
            }
        }

        public List<string> DepartmentList
        {
            get { return _departmentList; }
            set
            {
                _departmentList = value;
                RaisePropertyChanged(() => DepartmentList);
            }
        }

        public List<string> SalesPersonsList
        {
            get { return _salesPersonList; }
            set
            {
                _salesPersonList = value;
                RaisePropertyChanged(() => SalesPersonsList);
            }
        }

        public List<string> SalesNameListGridCol
        {
            get { return _salesNameListGridCol; }
            set
            {
                _salesNameListGridCol = value;
                RaisePropertyChanged(() => SalesNameListGridCol);
            }
        }

        public List<string> DeliveryMethodList
        {
            get { return _deliveryMethodList; }
            set
            {
                _deliveryMethodList = value;
                RaisePropertyChanged(() => DeliveryMethodList);
            }
        }

        /// <summary>
        /// Setting the customer name also reloads document and CRM details, using the new name with
        /// the current DocNumber.
        /// </summary>
        public string CustName
        {
            get
            {
                return _custName;
            }
            set
            {
                _custName = value;
                RaisePropertyChanged(() => CustName);
                // Both CustName and DocNumber call this lookup. Whichever is set second passes
                // both new values, and the first call runs with one stale value.
                GetDocNumberdetailsCRMdetails(CustName, DocNumber);
            }
        }

        public string CustDesc
        {
            get
            {
                return _custDesc;
            }
            set
            {
                _custDesc = value;
                RaisePropertyChanged(() => CustDesc);
            }
        }

        public string SelectedDepartment
        {
            get { return _selectedDepartment; }
            set
            {
                _selectedDepartment = value;
                RaisePropertyChanged(() => SelectedDepartment);
            }
        }

        public string OptionalField0
        {
            get { return _optionalField0; }
            set
            {
                _optionalField0 = value;
                RaisePropertyChanged(() => OptionalField0);
            }
        }

        public string OptionalField0Text
        {
            get { return _optionalField0Text; }
            set
            {
                _optionalField0Text = value;
                RaisePropertyChanged(() => OptionalField0Text);
            }
        }

        public string OptionalField1
        {
            get { return _optionalField1; }
            set
            {
                _optionalField1 = value;
                RaisePropertyChanged(() => OptionalField1);
            }
        }

        public string OptionalField2
        {
            get { return _optionalField2; }
            set
            {
                _optionalField2 = value;
                RaisePropertyChanged(() => OptionalField2);
            }
        }

        public string OptionalField3
        {
            get { return _optionalField3; }
            set
            {
                _optionalField3 = value;
                RaisePropertyChanged(() => OptionalField3);
            }
        }

        public string OptionalField4
        {
            get { return _optionalField4; }
            set
            {
                _optionalField4 = value;
                RaisePropertyChanged(() => OptionalField4);
            }
        }

        public string OptionalField5
        {
            get { return _optionalField5; }
            set
            {
                _optionalField5 = value;
                RaisePropertyChanged(() => OptionalField5);
            }
        }

        public string OptionalField6
        {
            get { return _optionalField6; }
            set
            {
                _optionalField6 = value;
                RaisePropertyChanged(() => OptionalField6);
            }
        }

        public string OptionalField7
        {
            get
            {
                return _optionalField7;
            }
            set
            {
                _optionalField7 = value;
                RaisePropertyChanged(() => OptionalField7);
            }
        }

        public string OptionalField8
        {
            get
            {
                return _optionalField8;
            }
            set
            {
                _optionalField8 = value;
                RaisePropertyChanged(() => OptionalField8);
            }
        }

        public string OptionalField9
        {
            get { return _optionalField9; }
            set
            {
                _optionalField9 = value;
                RaisePropertyChanged(() => OptionalField9);
            }
        }

        public string OptionalField10
        {
            get { return _optionalField10; }
            set
            {
                _optionalField10 = value;
                RaisePropertyChanged(() => OptionalField10);
            }
        }

        public string OptionalField11
        {
            get { return _optionalField11; }
            set
            {
                _optionalField11 = value;
                RaisePropertyChanged(() => OptionalField11);
            }
        }

        public string OptionalField12
        {
            get
            {
                return _optionalField12;
            }
            set
            {
                _optionalField12 = value;
                RaisePropertyChanged(() => OptionalField12);
            }
        }

        public string OptionalField13
        {
            get
            {
                return _optionalField13;
            }
            set
            {
                _optionalField13 = value;
                RaisePropertyChanged(() => OptionalField13);
            }
        }

        public string OptionalField14
        {
            get { return _optionalField14; }
            set
            {
                _optionalField14 = value;
                RaisePropertyChanged(() => OptionalField14);
            }
        }

        public string AttachFileLabel
        {
            get { return _attachFileLabel; }
            set
            {
                _attachFileLabel = value;
                RaisePropertyChanged(() => AttachFileLabel);
            }
        }

        public string AttachFileGlyph
        {
            get { return _attachFileGlyph; }
            set
            {
                _attachFileGlyph = value;
                RaisePropertyChanged(() => AttachFileGlyph);
            }
        }

        /// <summary>
        /// Selecting a document form stores it, notifies, and then calls
        /// SelectedDocumentItemChanged on every assignment.
        /// </summary>
        public string SelectedDocumentForm
        {
            get
            {
                return _selectedDocumentForm;
            }
            set
            {
                _selectedDocumentForm = value;
                RaisePropertyChanged(() => SelectedDocumentForm);
                // The handler runs after the new form is stored, so it reads the new selection.
                SelectedDocumentItemChanged();
            }
        }

        public string Reference
        {
            get { return _reference; }
            set
            {
                _reference = value;
                RaisePropertyChanged(() => Reference);
            }
        }

        /// <summary>
        /// Ship description also decides whether the location control is enabled.
        /// </summary>
        public string ShipDescription
        {
            get
            {
                return _shipDescription;
            }
            set
            {
                // An unchanged value returns early, so IsLocationEnabled is not recomputed.
                if (_shipDescription == value)
                {
                    return;
                }

                _shipDescription = value;
                RaisePropertyChanged(() => ShipDescription);
                // Enabled only when the description is neither null nor empty and the CustomerName
                // field is non-empty. For example, ShipDescription "Dock 2" with CustomerName null
                // gives false, and once both have text it gives true. Clearing the description to
                // an empty string disables it again.
                IsLocationEnabled = (ShipDescription != null && ShipDescription != string.Empty) && !string.IsNullOrEmpty(CustomerName);
            }
        }

        public string Notes
        {
            get { return _notes; }
            set
            {
                _notes = value;
                RaisePropertyChanged(() => Notes);
            }
        }

        public string AdditionalInfo
        {
            get { return _additionalInfo; }
            set
            {
                _additionalInfo = value;
                RaisePropertyChanged(() => AdditionalInfo);
            }
        }

        public string ConvertAPToolTip
        {
            get { return _convertAPToolTip; }
            set
            {
                _convertAPToolTip = value;
                RaisePropertyChanged(() => ConvertAPToolTip);
            }
        }

        /// <summary>
        /// Exchange rate value with an unchanged-value guard. It raises only its own notification
        /// and calls no handler.
        /// </summary>
        public decimal ExchangeValue
        {
            get { return _exchangeValue; }
            set
            {
                if (_exchangeValue == value)
                {
                    return;
                }

                _exchangeValue = value;
                RaisePropertyChanged(() => ExchangeValue);
            }
        }

        /// <summary>
        /// Required date for the quote. There is no guard and no handler, so each set simply stores
        /// the date and notifies.
        /// </summary>
        public DateTime RequiredDatePicker
        {
            get
            {
                return _requiredDatePicker;
            }
            set
            {
                _requiredDatePicker = value;
                RaisePropertyChanged(() => RequiredDatePicker);
            }
        }

        #endregion




    }
}
