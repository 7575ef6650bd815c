/*
 * Holds the state behind a sales document screen: flags, counters, totals, credit figures, option
 * entities, lists, data-access objects and the child view models it opens, with bindable
 * properties over part of that state. Each property writes its backing field and then calls
 * RaisePropertyChanged with a lambda naming itself, so bound controls refresh. DiscountPercent and
 * ExchangeValue return early when the new value equals the old one, while the other setters notify
 * on every assignment. NoOfSalesCopy never stores less than 1, and FileCount also rewrites
 * AttachFileLabel and AttachFileGlyph from the same count. The many public fields raise no
 * notification, so writes to them reach code that reads them but not a bound view.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Messaging;
using Microsoft.Practices.ServiceLocation;
using Newtonsoft.Json.Linq;
using OpenPop.Mime;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Mail;
using System.Net.Mime;
using System.ServiceModel;
using System.Windows;
using System.Windows.Interop;
using Newtonsoft.Json;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.CommonEntity;
using Palladium.Model;
using Palladium.Reports;
using Palladium.ViewModels.AccountsPayable;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.Inventory;
using NorreLio.Palladium.Common.Tax;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Variables

        #region Bool Variables

        /// <summary>
        /// A public field, not a property, so setting it raises no PropertyChanged. Code that reads
        /// it sees the new value at once, but a control bound to it is not refreshed.
        /// </summary>
        public bool IsSupressPrintEmailMessages;
        // to suppress all show messages

        private SalesInvoiceItemDetailsViewModel _salesInvoiceItemDetailsViewModel;
        public bool CurrentUserIsAdmin; // for role-flow the creator/updater to bypass the approval
        public bool IsInvCanChangeSellingPrice; // Set from Company Profile "Can change selling price."
        public bool IsARBlockDescriptions; // Block description editing in Sales Convert/Invoice/SO etc
        public bool IsARBlockUnits; // Block unit/uom editing in Sales Convert/Invoice/SO etc
        public bool IsARBlockDiscounts; // Block Discounts/line dotm editing in Sales Convert/Invoice/SO etc
        public bool IsARBlockTax; // Block TaxCode editing in Sales Convert/Invoice/SO etc
        public bool IsARSalesPersonChangeApproval; // Block SalesPerson editing in Sales Convert/Invoice/SO etc

        /// <summary>
        /// A decimal amount declared among the flag fields. Because it is a public field, a change
        /// to it is not announced to the view.
        /// </summary>
        public decimal ISSaleValue; // to show sales value in isp status

        public string TestPickedREName;

        #endregion Bool Variables

        #region Int Variables

        /// <summary>
        /// Backing field for NoOfSalesCopy. Writes through the property never leave it below 1, but
        /// writing this field directly skips both that clamp and the change notification.
        /// </summary>
        private int _noOfSalesCopy;

        private int _siCopyDefault;

        private int _salesInvoiceDefault;

        private int _salesOrderDefault;

        private int _creditRequestDefault;

        private int _salesQuoteDefault;

        private int _period;

        private int _decPlaces;

        private int _imageCount;

        /// <summary>
        /// An int kept apart from the bool _isBuyoutItemSelected further down. They are separate
        /// fields, and nothing in these declarations keeps the two in step.
        /// </summary>
        private int _buyoutItemSelected;

        private int _visibleIndex;

        private int _selectedTab;

        /// <summary>
        /// Backing field for FileCount. Assigning it directly skips the refresh of AttachFileLabel
        /// and AttachFileGlyph that the property setter performs.
        /// </summary>
        private int _fileCount;

        /// <summary>
        /// Public grid position fields with no bounds check. Code that indexes rows or columns with
        /// them must check the range itself.
        /// </summary>
        public int SelectedRowIndex;

        public int SelectedColumnIndex;

        public int Module;

        #endregion Int Variables

        #region Cost Price Total

        private decimal _costPriceTotal;

        #endregion Cost Price Total

        #region Quantity Upsell

        private decimal _quantityUpsell;

        #endregion Quantity Upsell

        #region Guid Variables

        private Guid _profitCenterUID;

        #endregion Guid Variables

        #region Long Variables

        /// <summary>
        /// The next-number counters are long, which holds values up to 9,223,372,036,854,775,807,
        /// far past int's limit of 2,147,483,647, so they do not overflow at the int boundary.
        /// </summary>
        private long _nextInvoiceNumber;

        private long _nextSONumber;

        private long _nextLBNumber;

        private long _nextQuoteNumber;

        private long _nextCNNumber;

        private long _nextCRNumber;

        #endregion Long Variables

        #region Enum Variables

        /// <summary>
        /// An enum field holds the member with value 0 until it is assigned. Reading it before then
        /// gives that member, not an error.
        /// </summary>
        private RefCheckEnum _referenceCheckEnforced;

        #endregion Enum Variables

        #region Decimal Variables

        #region Credit Information

        private decimal _accountBalanceTag;

        private decimal _amountAccountBalance;

        private decimal _amountOrdersText;

        private decimal _amountTextQuotes;

        private decimal _amountCreditAvailable;

        #endregion Credit information

        private decimal _defDep;

        private decimal _defIns;

        private decimal _defFinCharge;

        /// <summary>
        /// Nullable, unlike the charge defaults above it, so "no value" (null) can be told apart
        /// from a charge of 0. Arithmetic with a null operand gives null rather than 0.
        /// </summary>
        private decimal? _arrPenCharge;

        private decimal _creditLimitAmount;

        private decimal _openTextOrdersTag;

        private decimal _openQuotesTag;

        private decimal _creditAvailableTag;

        private decimal _balDue;

        private decimal _balDueF;

        private decimal _openOrders;

        private decimal _openOrdersF;

        private decimal _openQuotes;

        private decimal _discountPercent;

        private decimal _discount;

        private decimal _exchangeValue;

        private decimal _weight;

        private decimal _volumetric;

        private decimal _availF;

        private decimal _avail;

        private decimal _overDueAmount;

        private decimal _creditLimit;

        private decimal _total;

        private decimal _subTotal;
        private decimal _vat;
        private decimal _discountVAT;
        private decimal _deliveryCost;

        private decimal _totalMarginPercentage;

        private decimal _matrixSubTotal;

        private decimal _standardCost;

        private decimal _overAllDisc;

        private decimal delCostVAT;

        private decimal delCostValue;

        #endregion Decimal Variables

        #region Datetime Variables

        /// <summary>
        /// Non-nullable DateTime fields start at DateTime.MinValue until they are set, not at the
        /// current date. A check for "not set" must compare against that value.
        /// </summary>
        private DateTime _documentDate;

        private DateTime _minDocumentDate;

        private DateTime _minRequiredDate;

        private DateTime _requiredDatePicker;

        private DateTime _creditLimitExpiryDate;
        /// <summary>
        /// Nullable, so "no date" is null here. The DateTime fields around it cannot be null and
        /// fall back to DateTime.MinValue instead.
        /// </summary>
        public DateTime? SubItemGridCol;

        /// <summary>
        /// Public and unchecked. Nothing here ensures that PickerStartDate is not later than
        /// PickerEndDate.
        /// </summary>
        public DateTime PickerStartDate;
        public DateTime PickerEndDate;

        private DateTime _dueDate;

        #endregion Datetime Variables

        #region Bool Variables

        #region IsShow

        private bool _isShowRecordWarning;

        #endregion IsShow

        #region Boolean Checks

        private bool _isSplitPaymentEnabled;

        private bool _isAccNumberVisible; // to implement the Accounts Receivable Account Numbers setting

        private bool _isAccDescVisible; // to implement the Accounts Receivable Account Numbers setting

        private bool _isChangeVisible;

        private bool _isDeliveryLocationEnabled;

        private bool _isShipDescriptionReadOnly;

        private bool _isLocationEnabled;

        private bool _isAccountBalEnabled;

        private bool _isOpenOrdersEnabled;

        private bool _isOpenQuotesEnabled;

        private bool _isAvailableCreditBtnEnabled;

        private bool _isBookmarkChecked;

        private bool _isReferenceReadOnly;

        private bool _isSkipRequiredFields;

        private bool _isAddInfoReadOnly;

        private bool _isCreditRequestFromReceipt;

        private string _customerNameFromReceipt;

        private bool _isDocumentFormChecked;

        private bool _isRepairChecked;

        private bool _isNotesReadOnly;

        private bool _isBuyoutCostEnabled;

        private bool _isItemImportEnabled;

        private bool _isItemEnquiriesEnabled;

        private bool _isViewImagesEnabled;

        private bool _isVATNoEnabled;

        private bool _isExchangeVisible;

        private bool _isCreditNoteReasonVisible;

        private bool _isDeliverMethodEnabled;

        private bool _isHistoryBookmarksVisible;

        private bool _isApplyToCNVisible;

        private bool _isFileFormsSetupEnabled;

        private bool _isStatsPanelShow;

        private bool _isConvertingDocEnabled;

        private bool _isNavPreviousCustomerEnabled;

        private bool _isNavNextCustomerEnabled;

        private bool _isMarginGridColShow;

        private bool _isOpenQuantityGridColShow;

        private bool _isPriceColShow;

        private bool _isReportJournalEntryMenuShow;

        private bool _isSalesCentersMenuShow;

        private bool _isSalesCenterEnabled;

        private bool _isFileRemovedEnabled;

        private bool _isContainerItemsOpened;

        private bool _isAllowEditingAmount;

        private bool _isAllowEditingPartNumber;

        private bool _isAllowEditingSerialOrLot;

        private bool _isAllowEditingLocation;

        private bool _isAllowEditingQty;

        private bool _isDocFormDefault;

        private bool _isBarManagerShow;

        private bool _isSerialOrLotVisible;

        private bool _isVisibleGridColSalesPerson;

        private bool _isVouchersMenushow;

        private bool _isSPLineLevel;

        private bool _isCustomerChanged;

        private bool _isInvoice;

        private bool _isMultipleDeliveryAdvice;

        private bool _isUserCategoryIS;

        private bool _isCreditHold;

        private bool _isDiscountSetOnCust;

        private bool _isTemporaryLimitSet;

        private bool _isMatrixType;

        /// <summary>
        /// A nullable bool has three states: true, false and null. "== true" treats null as false,
        /// while reading .Value on null throws InvalidOperationException.
        /// </summary>
        private bool? _isCODCustomer;

        private bool _isProfitCenterAutoAssign;

        private bool _isRevAdjust;

        private bool _isCenterCalledByAuto;

        private bool _isCenterAllocPerc;

        private bool _isCreditBtnSelected;

        private bool _isISTerm;

        /// <summary>
        /// Public flags without change notification. Toggling them affects only code that reads
        /// them, not bindings.
        /// </summary>
        public bool IsAdjusting;
        public bool IsAdjustingInv;
        private bool _isDontCalcTotals;

        //SC060 set this when the doc is a line coded from a product
        private bool _isDocumentLine;

        private bool _isSNLotCancelled;

        //SC024
        private bool _isSPIgnore;

        private bool _isRecordInProgress;

        private bool _isMinMarginPercFailed;

        private bool _isDTLinesChanged;

        private bool _isBPToolsModes;

        private bool _isNewLine;

        private bool _isDiscountLine;

        private bool _isBuyoutItemSelected;

        private bool _isBuyoutsPreviouslySelected;

        public bool IsSalesCycleBilling;

        private bool _isDimProSales;

        private bool _isFixDocNumber;

        private bool _isCreditRequestConvert;

        public bool IsSoToInvoice;

        public bool IsLBToInvoice;

        private bool _isSoNumberInv;

        private bool _isCopyNoUpsell;

        private bool _isThirdPartyDoc;

        private bool _isUpsellItemLoad;
        private bool _isPartialBackordersAllowed;

        public bool IsQuoteToSo; // Quote to SO variable

        public bool IsQuoteToInvoice; // Quote to invoice variable

        public bool IsConvertingDA;

        public bool IsMultipleSOSQ;

        public bool IsMultipleDA;

        private bool _isLoading;

        private bool _isDocFormSystem;

        private bool _isQuantityButtonShow;

        //SC011
        private bool _isAllowEditingMarginPercentage;

        //SC020
        private bool _isAllowEditingOpenQty;

        //SC012
        public bool IsSplitPmtUsed;

        private bool _isFileDeliveryNoteEnabled;

        private bool _isInvAdjDisallowed;

        private bool _isOnAccount;

        private bool _isAbnormalExit;

        private bool _isInsertRowAboveVisible;

        private bool _isAllowDeleting;

        private bool _isFlagAdjustingInv;

        public bool IsPosted;

        public bool IsLoadingOrConverting;

        public bool IsSalesFreeHandQuotes;

        /// <summary>
        /// Public despite the underscore prefix. Other classes can read or write it directly, and
        /// no notification is raised.
        /// </summary>
        public bool _isUseCreditLimit;

        public bool IsLaunchConvertDeliveryAdvice;

        public bool IsLoadingInv;
        public bool IsInvBrower;

        public bool IsOriginalInvoicesChecked;

        public bool IsGridEntered;
        public bool IsGridInvExists;

        #endregion Boolean Checks

        #endregion Boolean Variables

        #region String Variables

        private string _title;

        private string _fileRecordMenuText;

        private string _recordbtnText;

        private string _navPreviousMenuText;

        private string _navNextMenuText;

        private string _removeFileDocument;

        private string _removeBtn;

        private string _custName;

        private string _custNameTemp;

        private string _custDesc;

        private string _documentType;

        private string _selectedDepartment;


        private string _selectedPayment;

        private string _selectedDocumentForm;

        private string _selectedDeliveryMethod;

        private string _oldCustomerName;

        private string _defaultSalesPersonName;

        private string _userCenterId;

        private string _documentRate;

        private string _term;

        private string _selectedTerms;

        private string _termsToolTip;

        private string _requiredDateToolTip;

        private string _totalAmount;

        private string _custVATId;

        private string _cellNumber;

        private string _taxCode;

        private string _customerPriceList;

        private string _matrixType;

        #region Contract Pricing

        private string _contractPricing;

        #endregion Contract Pricing

        #region Credit Information

        private string _accountBalanceText;

        private string _openOrdersText;

        private string _openQuotesText;

        private string _creditAvailableText;

        private string _creditAvailableColor;

        #endregion Credit Information

        private string _finChargeService;

        private string _installSaleTaxCode;

        private string _salesPerson;

        private string _selectedCreditNote;

        private string _selectedStatusType;

        private string _selectedSalesPerson;

        private string _vatNoText;

        private CustomerLocEntity _deliveryLocationSelected;

        private string _customerName;

        private string _shipDescription;

        private string _recordTag;

        private string _docNumber;

        private string _selectedRevisionNumber;

        private string _warehouseInfo;

        private string _reference;

        private string _notes;

        private string _accountNumber;

        private string _accountDescription;

        private string _additionalInfo;

        private string _matrixSubTotalTag;

        private string _reName;

        private string _existingQuoteNumber;

        private string _existingSoNumber;

        private string _soNumberInv;

        private string _existingDANumber;

        private string _existingSOSQNumber;

        private string _origDocNumber;

        private string _tempGuid;

        private string _salesPayViaReplace;

        #region Attach File

        private string _attachFileLabel;

        private string _attachFileGlyph;

        #endregion

        #endregion String Variables

        public string SalesFQDocNumber;

        public string AutoSearch;

        public string CustomerPicker;

        public string CustomerCurrencyCode;

        public string PickedDocumentNumber;

        public string PickerDocNumber;

        public string DefaultInvLocation;

        public string FieldName;

        public string RecurringName;

        public string EDI;

        public string PONumber;

        public string CustomerGLN;

        #region Lists

        #region Not Observable

        private List<string> _statusTypeList;

        private List<string> _creditNoteReasonList;

        private List<string> _salesList;

        private List<string> _departmentList;

        private List<string> _deliveryMethodList;

        private List<string> _documentFormList;

        private List<string> _salesPersonListGridCol;

        private List<string> _quantityListGridCol;

        private List<string> _CODTermNames;

        private List<string> _locationNameList;

        private List<string> _taxNames;

        private List<string> _salesName;

        private List<string> _taxNamesList;

        private List<string> _taxName;

        /// <summary>
        /// An ObservableCollection raises CollectionChanged when items are added or removed, so a
        /// bound list updates without the collection being replaced. A List&lt;T&gt; field does not
        /// raise that event.
        /// </summary>
        private ObservableCollection<CustomerLocEntity> _deliveryLocationList;

        private List<string> _revisionNumbers;

        private ObservableCollection<string> _termsList;

        /// <summary>
        /// Public lists declared without an initializer, so they hold null until some code assigns
        /// them. Readers must allow for null.
        /// </summary>
        public List<LineDimensionProfileEntity> DimensionsList;

        public List<BuyoutCostEntity> BuyoutCostList;

        public ObservableCollection<InvUpsellEntity> InventoryUpsellList;
        #endregion Not Observable

        #region Entities

        private CoOptEntity _defaultOptions;

        private CoOptEntity _defaultSalesPersons;

        private CoOptEntity _airInfo;

        private SalesEntity _selectedSalesItem;

        private POSOptEntity _getERPList;

        private InvEntity _invList;

        private SalesInventoryEntity _invData;

        private CustomerLocEntity _customerDeliveryLocation;

        private CustomerEntity _customerAccountInfo;

        private TermEntity _termSingleEntity;

        private InvLocationPickerEntity _getWarehouseDetails;

        private SalesRetrieveCatSettingsEntity _retrieveCategorySettings;

        private InvSerialTypeEntity _serialTypeData;

        /// <summary>
        /// Changes to the items in this collection are announced to bindings. Replacing the whole
        /// collection is not announced unless a property setter raises it.
        /// </summary>
        private ObservableCollection<InvPriceEntity> _priceEntities;

        public CustomerEntity RetrieveCustomerSetting;
        private SerialNumberEntity _serialNumber;

        #endregion Entities

        #region Observable Collection

        private List<DeliveryCostsEntity> _deliveryCostList;


        private List<DisplayDeliveryMethodRateServicesAndBillingEntity> _deliveryMethodRateBillingList;

        private List<SerialNumberEntity> _serialNumbers;

        private List<ContractPriceEntity> _contractPriceList;

        private List<TradeDiscountsEntity> _tradeDiscountList;
        /// <summary>
        /// An ObservableCollection, unlike the List&lt;T&gt; fields just above it. Only this one
        /// raises CollectionChanged on add or remove.
        /// </summary>
        private ObservableCollection<TenderTypesEntity> _paymentList;

        private ObservableCollection<OptFieldsEntity> _optionalFieldNames;

        /// <summary>
        /// Two separate ObservableCollection&lt;SalesEntity&gt; fields. Adding an entity to one
        /// does not place it in the other.
        /// </summary>
        private ObservableCollection<SalesEntity> _salesEntities;

        private ObservableCollection<SalesEntity> _newSalesEntities;

        /// <summary>
        /// Public lists with no initializer. Code that adds to them must make sure a list has been
        /// assigned first.
        /// </summary>
        public List<SalesDocPartialEntity> SalesDocumentChkList;
        public List<InventoryEntity> SelectedInvPickerItem;
        //SC031
        private SerialNumberAdjustEntity _serialNumberAdjust;


        #endregion Observable Collection

        #region Serial Number Picker

        private SerialNumbersPickersViewModel _serialNumbersPickersViewModel;

        private ObservableCollection<SerialNumberEntity> _serialNumbersEntities;

        #endregion Serial Number Picker

        #region Tax Line

        private TaxLinePickerViewModel _taxLinePickerViewModel;

        #endregion Tax Line

        #region Item In A Container Viewmodel

        private InventoryItemContainerViewModel _inventoryItemContainerViewModel;

        #endregion Item In A container Viewmodel

        #region Purchase Part

        private PurchasesCopySOViewModel purchasesViewModel;

        #endregion Purchase Part

        #region Delivery Cost

        private DeliveryCostsViewModel _deliveryCostViewModel;

        #endregion Delivery Cost

        #region InventoryUpsell

        /// <summary>
        /// Public despite the underscore prefix, so outside code can replace the child view model
        /// directly.
        /// </summary>
        public InventoryUpsellViewModel _inventoryUpsellViewModel;

        #endregion InventoryUpsell

        #region Enums

        private ARSalesType _transactionType;

        private DelMethodEnum _deliveryMethod;

        private ARPartialBackordersEnum _partialBackorders;

        private GPCalcInvLevelEnum _gpCalcInvLevel;

        private GPCalcLPPEnum _gpCalcLPP;

        private SOUnavailableEnum _soUnavailableOnHand;
        public TaxType TaxType;

        public ProcessingEnum ReferenceProcessDocsSales;

        #endregion Enums

        #region Form Docsets

        private FormDocSets _formDocSets;

        #endregion Form Docsets

        #region Tax Line

        private clTaxLine _taxLine;

        #endregion Tax Line

        #region Contract Pricing

        private ContractPricing _contractPrice;

        #endregion Contract Pricing

        #region Trade Discounts

        private TradeDiscounts _tradeDiscounts;

        #endregion Trade Discounts

        #endregion Lists

        #region Inventory Picker

        private InventoryPickerViewModel _inventoryPickerViewModel;

        #endregion Inventory Picker

        #region Authorization

        private AuthorizationViewModel _authorizationViewModel;

        #endregion Authorization

        #region Flags

        public clTaxExemptions CustomerExemptions;

        public clTaxCodes TaxCodes;

        #endregion Flags

        #region Mandatory Fields

        private List<MandatoryFieldsDetail> _mandatoryFields;

        #endregion Mandatory Fields

        //this is for <208> Print Label report.
        public List<KeyValuePair<string, string>> SerialNumList;

        //SC020
        private SalesDB _salesDB;

        /// <summary>
        /// Data-access objects held by the view model. They are declared without initializers, so
        /// each stays null until assigned.
        /// </summary>
        private SalesPricePickerDB _salesPricePickerDB;

        private CommonAccessDB _commonAccessDB;

        private InventoryPickerDB _inventoryPickerDB;

        #region Item4 - Reference Modified Date/Time + Serial LotNum

        private bool partNumber;

        #endregion Item4 - Reference Modified Date/Time + Serial LotNum

        #region RE fields

        private SalesREPickerViewModel _salesREPickerViewModel;

        #endregion RE fields

        #region Reserve Stock
        private SalesReserveViewModel _salesReserveViewModel;
        #endregion Reserve Stock

        #region Reserve Use

        private SalesReserveUseViewModel _salesReserveUseViewModel;
        #endregion Reserve Use

        #region OrderReasonCode
        private SalesOrderReasonCodeViewModel _salesOrderReasonCodeViewModel;

        #endregion OrderReasonCode

        #region Payment and Plan

        private PaymentPlanViewModel _paymentPlanViewModel;

        #endregion Payment and Plan

        #region Warehouse Pick Tickets
        /// <summary>
        /// Written with the full Palladium.ViewModels.Warehouse namespace because that namespace is
        /// not among the using directives at the top of the file.
        /// </summary>
        private Palladium.ViewModels.Warehouse.PickTicketsViewModel _warehousePickTicketsViewModel;
        private Palladium.ViewModels.Warehouse.PrintPickTicketsViewModel _warehousePickTicketsPrintViewModel;
        #endregion Warehouse Pick Tickets

        #region Variables only used once

        /// <summary>
        /// it is meant only to change color to grey when REF number is activated.
        /// </summary>
        private string _docNumberBackground;

        private string _buyoutCostBackColor;

        private string _documentTypeForeColor;

        private SplitPaymentsViewModel _splitPaymentsViewModel;

        #endregion Variables only used once

        #region Optional Fields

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

        /// <summary>
        /// Optional fields 12 and 13 are DateTime, while the other optional fields are strings.
        /// They default to DateTime.MinValue instead of null and cannot hold "empty".
        /// </summary>
        private DateTime _optionalField12;

        private DateTime _optionalField13;

        private string _optionalField14;

        #endregion Optional Fields

        private bool _isShowNotPickedWarning;
        private bool _isPickTicketLoaded;

        #endregion Variables

        private bool _isShowWarning;

        #region Deserialize Exception

        /// <summary>
        /// Two separate flags with no link between them; setting one does not affect the other.
        /// </summary>
        private bool _isDeserializeExceptionForDocConversion;

        private bool _isDeserializeExceptionForLoadDA;

        #endregion Deserialize Exception

        private bool _isForeignLoadDA;

        #region Variables for SalesDimensionsPicker

        private int _rowLoadDimensions;

        private SalesDimensionsPickerViewModel _salesDimensionsPickerVM;

        #endregion Variables for SalesDimensionsPicker

        /// <summary>
        /// A System.Net.CookieContainer stores cookies so that a later HttpWebRequest given the
        /// same container sends them back. It is null until a container is assigned.
        /// </summary>
        private CookieContainer _cookie;


        private string _selectedSalesPersonTag;

        #region Fields

        private ObservableCollection<OrderDocDAEntity> _allInvRevData;

        #endregion Fields

        #region Properties

        public ObservableCollection<OrderDocDAEntity> AllInvRevData
        {
            get { return _allInvRevData; }
            // Notifies on every assignment, including reassigning the same instance. Replacing the
            // collection refreshes the binding, while item changes inside it are reported by the
            // collection itself.
            set
            {
                _allInvRevData = value;
                // The lambda form takes the property name from an expression rather than a string.
                // Renaming the property in code therefore keeps the event's name in step.
                RaisePropertyChanged(() => AllInvRevData);
            }
        }

        #endregion Properties

        public int NoOfSalesCopy
        {
            get { return _noOfSalesCopy; }
            set
            {
                // Clamps non-positive counts. For example, 0 or -3 is stored as 1, and 4 stays 4,
                // so a copy count of zero cannot be set through this property.
                if (value <= 0)
                {
                    value = 1;
                }
                _noOfSalesCopy = value;
                // Raised even when the clamped value equals the stored one. Setting 0 twice
                // notifies twice, each time with a stored value of 1.
                RaisePropertyChanged(() => NoOfSalesCopy);
            }
        }

        private string _optionalField0Text;
        /// <summary>
        /// Backing field of IsCreditDocumentVisible, declared further down.
        /// </summary>
        private bool _isCreditDocumentVisible;

        private string _shipTo;

        private string _documentTypeRevision;

        #region Properties

        public int VisibleIndex
        {
            get { return _visibleIndex; }
            // No equality check, as in most setters here. Assigning the current value still raises
            // PropertyChanged, and every handler runs again.
            set
            {
                _visibleIndex = value;
                RaisePropertyChanged(() => VisibleIndex);
            }
        }

        public int SelectedTab
        {
            get { return _selectedTab; }
            // Stored without a range check, so a negative index or one past the last tab is kept
            // exactly as given.
            set
            {
                _selectedTab = value;
                RaisePropertyChanged(() => SelectedTab);
            }
        }

        public int FileCount
        {
            get { return _fileCount; }
            // The order is: store the count, notify FileCount, then set the label and glyph
            // properties, which raise their own notifications. A handler on FileCount therefore
            // still sees the old label and glyph.
            set
            {
                _fileCount = value;
                RaisePropertyChanged(() => FileCount);
                // Worked example: a value of 3 gives string.Format(SystemVariables.AttachFilesHot,
                // 3) and the hot paperclip glyph, while 0 gives the plain AttachFiles text and
                // glyph. A negative count also takes the plain branch because it is not greater
                // than 0.
                AttachFileLabel = value > 0 ? string.Format(SystemVariables.AttachFilesHot, value) : SystemVariables.AttachFiles;
                AttachFileGlyph = value > 0 ? SystemVariables.GlyphPaperclipHot : SystemVariables.GlyphPaperclip;
            }
        }

        /// <summary>
        /// Base Currency DiscountPercent Cost
        /// </summary>
        public decimal DiscountPercent
        {
            get { return _discountPercent; }
            set
            {
                // Returns before storing when the values are equal. Decimal equality ignores
                // scale, so 5.00m equals 5m: the second write is dropped, the field keeps the
                // scale of the first value, and that scale decides how ToString shows it.
                if (_discountPercent == value) return;
                _discountPercent = value;
                RaisePropertyChanged(() => DiscountPercent);
            }
        }

        /// <summary>
        /// Base Currency Discount
        /// </summary>
        public decimal Discount
        {
            get { return _discount; }
            set
            {
                // Unlike DiscountPercent, this setter has no equality check. Each assignment
                // notifies even when the amount is unchanged.
                _discount = value;
                RaisePropertyChanged(() => Discount);
            }
        }

        public decimal ExchangeValue
        {
            get { return _exchangeValue; }
            set
            {
                // Same guard as DiscountPercent. Re-applying an equal rate raises no
                // PropertyChanged, and because 1.50m equals 1.5m, the stored scale stays that of
                // the first write.
                if (_exchangeValue == value) return;
                _exchangeValue = value;
                RaisePropertyChanged(() => ExchangeValue);
            }
        }

        public decimal TotalMarginPercentage
        {
            get { return _totalMarginPercentage; }
            set
            {
                // Stored as given, with no rounding or range check. Any value, including a
                // negative one or one over 100, is kept and shown.
                _totalMarginPercentage = value;
                RaisePropertyChanged(() => TotalMarginPercentage);
            }
        }

        public decimal Weight
        {
            get { return _weight; }
            set
            {
                _weight = value;
                RaisePropertyChanged(() => Weight);
            }
        }

        public decimal Volumetric
        {
            get { return _volumetric; }
            set
            {
                _volumetric = value;
                RaisePropertyChanged(() => Volumetric);
            }
        }

        public decimal Total
        {
            get { return _total; }
            // Each total setter stores only its own value. Setting SubTotal, VAT, DiscountVAT or
            // DeliveryCost does not recompute Total here, so code that changes a component must
            // set Total itself.
            set
            {
                _total = value;
                RaisePropertyChanged(() => Total);
            }
        }

        public decimal SubTotal
        {
            get { return _subTotal; }
            set
            {
                // Independent of MatrixSubTotal; setting one leaves the other unchanged.
                _subTotal = value;
                RaisePropertyChanged(() => SubTotal);
            }
        }

        public decimal VAT
        {
            get { return _vat; }
            set
            {
                _vat = value;
                RaisePropertyChanged(() => VAT);
            }
        }

        public decimal DiscountVAT
        {
            get { return _discountVAT; }
            set
            {
                _discountVAT = value;
                RaisePropertyChanged(() => DiscountVAT);
            }
        }

        public decimal DeliveryCost
        {
            get { return _deliveryCost; }
            set
            {
                _deliveryCost = value;
                RaisePropertyChanged(() => DeliveryCost);
            }
        }

        public decimal MatrixSubTotal
        {
            get { return _matrixSubTotal; }
            set
            {
                _matrixSubTotal = value;
                RaisePropertyChanged(() => MatrixSubTotal);
            }
        }

        public DateTime MinDocumentDate
        {
            get { return _minDocumentDate; }
            set
            {
                // Stored as given. The setter does not compare it with MaxDocumentDate, so keeping
                // the minimum before the maximum rests with the caller.
                _minDocumentDate = value;
                RaisePropertyChanged(() => MinDocumentDate);
            }
        }

        public DateTime MaxDocumentDate
        {
            get { return _maxDocumentDate; }
            set
            {
                _maxDocumentDate = value;
                RaisePropertyChanged(() => MaxDocumentDate);
            }
        }

        public DateTime MinRequiredDate
        {
            get { return _minRequiredDate; }
            set
            {
                // Same as the document-date bounds: there is no check against MaxRequiredDate, and
                // each bound notifies only for itself.
                _minRequiredDate = value;
                RaisePropertyChanged(() => MinRequiredDate);
            }
        }

        public DateTime MaxRequiredDate
        {
            get { return _maxRequiredDate; }
            set
            {
                _maxRequiredDate = value;
                RaisePropertyChanged(() => MaxRequiredDate);
            }
        }

        public bool IsMenuStrip1Enabled
        {
            get { return _isMenuStrip1Enabled; }
            set
            {
                // Plain flag setter. Assigning false here changes only this property; other
                // enablement flags keep their own values.
                _isMenuStrip1Enabled = value;
                RaisePropertyChanged(() => IsMenuStrip1Enabled);
            }
        }

        public bool IsToolStrip1Enabled
        {
            get { return _isToolStrip1Enabled; }
            set
            {
                _isToolStrip1Enabled = value;
                RaisePropertyChanged(() => IsToolStrip1Enabled);
            }
        }

        public bool IsCompanyEnabled
        {
            get { return _isCompanyEnabled; }
            set
            {
                _isCompanyEnabled = value;
                RaisePropertyChanged(() => IsCompanyEnabled);
            }
        }

        public bool IsCreditDocumentVisible
        {
            get { return _isCreditDocumentVisible; }
            set
            {
                // Setting this does not change any other visibility flag, so related controls must
                // be updated separately.
                _isCreditDocumentVisible = value;
                RaisePropertyChanged(() => IsCreditDocumentVisible);
            }
        }

        public bool IsFileFormsSetupEnabled
        {
            get { return _isFileFormsSetupEnabled; }
            set
            {
                _isFileFormsSetupEnabled = value;
                RaisePropertyChanged(() => IsFileFormsSetupEnabled);
            }
        }

        public bool IsStatsPanelShow
        {
            get { return _isStatsPanelShow; }
            set
            {
                _isStatsPanelShow = value;
                RaisePropertyChanged(() => IsStatsPanelShow);
            }
        }

        public bool IsConvertingDocEnabled
        {
            get { return _isConvertingDocEnabled; }
            set
            {
                _isConvertingDocEnabled = value;
                RaisePropertyChanged(() => IsConvertingDocEnabled);
            }
        }

        public bool IsEditChangeReferenceNotesEnabled
        {
            get { return _isEditChangeReferenceNotesEnabled; }
            set
            {
                // Enabled and Visible for this entry are separate properties. Hiding it does not
                // disable it, and disabling it does not hide it.
                _isEditChangeReferenceNotesEnabled = value;
                RaisePropertyChanged(() => IsEditChangeReferenceNotesEnabled);
            }
        }

        public bool IsEditChangeReferenceNotesVisible
        {
            get { return _isEditChangeReferenceNotesVisible; }
            set
            {
                _isEditChangeReferenceNotesVisible = value;
                RaisePropertyChanged(() => IsEditChangeReferenceNotesVisible);
            }
        }

        public bool IsFileEditChangeCustEnabled
        {
            get { return _isFileEditChangeCustEnabled; }
            set
            {
                _isFileEditChangeCustEnabled = value;
                RaisePropertyChanged(() => IsFileEditChangeCustEnabled);
            }
        }

        public bool IsNavPreviousCustomerEnabled
        {
            get { return _isNavPreviousCustomerEnabled; }
            set
            {
                _isNavPreviousCustomerEnabled = value;
                RaisePropertyChanged(() => IsNavPreviousCustomerEnabled);
            }
        }

        public bool IsNavNextCustomerEnabled
        {
            get { return _isNavNextCustomerEnabled; }
            set
            {
                _isNavNextCustomerEnabled = value;
                RaisePropertyChanged(() => IsNavNextCustomerEnabled);
            }
        }

        public bool IsMarginGridColShow
        {
            get { return _isMarginGridColShow; }
            set
            {
                // Each grid-column flag (margin, open quantity, price) is set on its own. Showing
                // one has no effect on the others, and every set notifies, even with an unchanged
                // value.
                _isMarginGridColShow = value;
                RaisePropertyChanged(() => IsMarginGridColShow);
            }
        }

        public bool IsOpenQuantityGridColShow
        {
            get { return _isOpenQuantityGridColShow; }
            set
            {
                _isOpenQuantityGridColShow = value;
                RaisePropertyChanged(() => IsOpenQuantityGridColShow);
            }
        }

        public bool IsPriceColShow
        {
            get { return _isPriceColShow; }
            set
            {
                _isPriceColShow = value;
                RaisePropertyChanged(() => IsPriceColShow);
            }
        }

        #endregion Properties
    }
}
