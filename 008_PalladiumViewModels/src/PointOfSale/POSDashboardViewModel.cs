/*
 * Holds the state behind the point-of-sale dashboard screen: private backing fields for
 * document-type flags, PL_ settings, totals, next document numbers, layout sizes and device links,
 * plus public fields that other code reads and writes directly. The public properties store a
 * value and call RaisePropertyChanged with a lambda naming themselves, so bound views refresh.
 * Most of them notify on every assignment, while ExchangeValue skips unchanged values.
 * SelectedSalesItem calls RowColChange after each assignment, and SetDiscountValues keeps the edit
 * line's discount percentage and amount in step through EditPrice. QtyMask turns a decimal count
 * into a numeric format string by prefixing "n".
 */
#region

using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO.Ports;
using System.Linq;
using System.Net.NetworkInformation;
using System.Runtime;
using System.Threading;
using System.Threading.Tasks;
using System.Timers;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Markup;
using System.Windows.Media.Imaging;
using DevExpress.Spreadsheet;
using GalaSoft.MvvmLight.CommandWpf;
using Microsoft.Practices.ServiceLocation;
using Newtonsoft.Json;
using Palladium.Common;
using NorreLio.Palladium.Common.Settings;
using static NorreLio.Palladium.Common.Settings.mEntEnums;
using static NorreLio.Palladium.Common.Settings.mEnums;
using NorreLio.Palladium.Common.Tax;
using Palladium.Entities;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities.CommonEntity;
using Palladium.Entities.PointOfSale;
using Palladium.Model;
using Palladium.Reports;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.HelperClasses.CashGuardIntegration;
using Palladium.ViewModels.Inventory;
using Palladium.ViewModels.ViewModels.PointOfSale;
using Microsoft.CSharp.RuntimeBinder;

#endregion

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {
        #region fields

        #region property field

        private bool _isCNReasonVisible;

        /// <summary>
        /// Like every bool field in this block, these start as false by C# default, so each option
        /// they track reads as off until code sets it.
        /// </summary>
        private bool _isOnAccount;
        private bool _isInvoiceChecked;
        private bool _isOrderChecked;
        private bool _isQuoteChecked;
        private bool _isLBChecked;
        private bool _isOrderEnabled;
        private bool _isQuoteEnabled;
        private bool _isLaybyEnabled;
        private bool _isLaybyVisibility;
        private bool _isConvertOrderEnabled;
        private bool _isConvertQuoteEnabled;
        private bool _isConvertLaybyEnabled;
        private bool _isPayoutsEnabled;
        private bool _isAccountPaymentEnabled;
        private bool _isBOMEnabled;
        private bool _isSerialLotEnabled;
        private InvSerialTypeEntity _serialTypeData;

        public List<KeyValuePair<string, string>> SerialNumList;

        private ObservableCollection<SerialNumberEntity> _serialNumbersEntities;

        private SerialNumbersPickersViewModel _serialNumbersPickersViewModel;
        private SerialNumberEntity _serialNumber;

        private bool _isCreditBtnSelected;
        private bool _isSerialOrLotVisible;
        private bool _isMinMarginPercFailed;
        private bool _isCanChangePrice;
        private bool _isPOSEditDiscountEnabled;
        private bool _IsEditUpdateButtonEnabled;
        private bool _isMandatoryFields;
        private bool _isCreditHold;
        private bool _isUpsell;
        private bool _isUpsellItemLoad;
        private bool _isReturnVisible;
        private bool _isChangeVisible;
        private bool _isEmbeddedEnabled;
        private bool _isFoundOne;
        private bool _isRequestVAT;
        private bool _isAutoSMSInv;
        private bool _isCreditInvoice;
        private bool _isUseCreditLimit;
        private bool _isEditBuyoutCostEnabled;
        private bool _isProcessingReturn;

        private bool _isDiscountEnabled;
        private bool _isRemoveItemEnabled;
        private bool _isReturnsEnabled;
        private bool _isVoidEnabled;


        private bool _isMatrixType;
        #endregion

        /// <summary>
        /// The PL_ fields start as false, null or zero by C# defaults, so any check on them before
        /// they are assigned sees each option off and each value empty.
        /// </summary>
        private bool PL_DiscontinuedCoinsRoundingOn;

        private bool PL_POSAllowAcctSales;
        private bool PL_POSCashMode;
        private bool PL_POSAllowDisc;
        private bool PL_POSAllowReturns;
        private bool PL_POSAllowVoids;
        private bool PL_POSAllowPayouts;
        private bool PL_POSAllowChequeSales;
        private bool PL_POSAllowCreditCardSales;
        private bool PL_POSAllowGiftCouponSales;
        private bool PL_POSReturnsRequireInvoice;
        private bool PL_POSTouchscreen;
        private bool PL_POSAutoPrint;
        private bool PL_POSDropWarning;
        private bool PL_POSDropRequired;

        private bool _isShowWarning;
        private bool _isSoToInvoice;
        private bool _isLBToInvoice;
        private bool _isLBToInvoiceDueBalance;
        private bool _isQuoteToInvoice;
        private bool _isAdjusting;

        private bool _isDeserializeExceptionForDocConversion;

        private bool _isAdjustEnable;
        /// <summary>
        /// RevAdjust is a public field, not a property, so writing it raises no change notification
        /// and no bound view learns of the new value.
        /// </summary>
        public bool RevAdjust;

        private bool _isDocDateEnable;
        private bool _isAllowEditingPartNumber;
        private bool _isAllowEditingSerialOrLot;
        private bool _isAllowEditingLocation;
        private bool _isAllowEditingQty;

        private bool _isNotesReadOnly;
        private bool _isRecordEnable;
        private bool _isMenuRecordEnabled;
        private bool _isProjectEnabled;
        private bool _isReceivingProjectsEnabled;
        private bool _isReferenceReadOnly;
        private bool _isAddInfoReadOnly;
        private bool _isChkPrintEnable;
        private bool _isNavPreviousCustomerEnabled;
        private bool _isNavNextCustomerEnabled;
        private bool _isFileRemovedEnable;
        private bool _isRemoveEnable;
        private bool _isShowNotPickedWarning;
        private bool _isChkPrintChecked;
        private bool _isConvertEnable;
        private bool _isPickTicketLoaded;
        private bool _isSNLotCancelled;
        private bool _isAllowDeleting;
        private bool _isISTerm;
        private bool _isLoading;
        private bool _isSplitPaymentEnabled;
        private bool _isAccNumberVisible;
        private bool _isAccDescVisible;
        /// <summary>
        /// These PascalCase private bools are plain fields with no property wrapper here, so they
        /// are read and set directly and never notify the view.
        /// </summary>
        private bool IsGridAllowEditing;
        private bool _columnPriceAllowEditing;
        private bool ColumnDiscountPercentageAllowEditing;
        private bool IsARDefSP;
        private bool IsAllowReceiptOnSalesOrder;
        private bool IsFormResizeSettings;
        private bool _isLockStationEnable;
        private bool _isDiscountLineDiscard;
        private bool _isReturnLineDiscard;
        private bool IsExceededOfflinePeriodFnCall;
        private bool _updateLaybyPrice;
        private bool _newsSubscribed;
        private bool _isAllowChangeUsers;


        private string _totalItemsText;
        private bool _totalItemsVisible;
        /// <summary>
        /// A const, so its text is fixed at compile time and copied into each place that reads it;
        /// changing it means rebuilding every caller.
        /// </summary>
        private const string PL_NameCustomer = "Customer";
        private string _additionalInfo;
        private string _selectedDeliveryMethod;
        private string _tempGuid;
        private string _selectedTerms;
        private string _selectedPayment;
        private string _notes;
        private string _custNumber;
        private string _custInfo;
        private string _shipDescription;
        private string _reference;
        private string _existingSoNumber;
        private string _existingLBNumber;
        private string _existingQuoteNumber;
        private string _accountNumber;
        private string _accountDescription;
        private string _finChargeService;
        private string _installSaleTaxCode;

        private string _drawerDateToday;
        private string _drawerCash;
        private string _changedUser;
        private string _requiredDateToolTip;
        private string _attachFileLabel;
        private string _attachFileGlyph;
        private string PL_PoleDisplayPort;
        private string PL_PoleDisplayIdleLine1;
        private string PL_PoleDisplayIdleLine2;
        private string PL_POSCashCustomer;
        private string PL_POSDrawerSessionID;
        private string PL_POSDrawerName;

        /// <summary>
        /// Optional fields 0 to 11 and 14 are strings, while 12 and 13 are DateTime fields declared
        /// with the dates further down; the visibility flags run from 0 to 13.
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
        private string _optionalField14;

        private bool _optionalField0Visible;
        private bool _optionalField1Visible;
        private bool _optionalField2Visible;
        private bool _optionalField3Visible;
        private bool _optionalField4Visible;
        private bool _optionalField5Visible;
        private bool _optionalField6Visible;
        private bool _optionalField7Visible;
        private bool _optionalField8Visible;
        private bool _optionalField9Visible;
        private bool _optionalField10Visible;
        private bool _optionalField11Visible;
        private bool _optionalField12Visible;
        private bool _optionalField13Visible;

        /// <summary>
        /// Display text for totals and change starts null, so a view that reads these before
        /// assignment shows nothing.
        /// </summary>
        private string _posReference;
        private string _totalHeaderText;
        private string _totalText;
        private string _subtotalTaxt;
        private string _changeText ;

        private string _changeHeaderText ;
       
        
        #region 26.13.2 - Embedded Barcode  changes - START
        private string _embeddedFlag;

        #endregion
        private string _selectedItemcode;
        private string _customerPricelist;
        private string _custVATID;
        private string _tenderType;

        /// <summary>
        /// DefaultInvLocation is public while its description partner below is private, so outside
        /// code can read or set the location but not its description.
        /// </summary>
        public string DefaultInvLocation;
        private string DefaultInvLocationDesc;
        private string _custName;
        private string _cellNumber;

        private string _AutoInvoice;
        private string _AutoSO;
        private string _AutoQuote;
        private string _AutoLB;
        private string _autoSMSInv;
        private string _creditInfoText;




        /// <summary>
        /// These lists start null, so code that binds or iterates them before assignment sees no
        /// list rather than an empty one.
        /// </summary>
        private List<string> _salesPersons;
        private List<string> _listCNReason;
        private List<string> _changeUsers;


        private string _salesPerson;
        private string _itemCodeSearch;
        private string _drawer;
        private string _date;
        private string _vatNo;
        private bool _vatNoEnabled;
        private string _docNumber;
        private string _taxCode;
        private string _editAction;
        private string _indicatorType;
        private string _transactionName;
        private string _screenName;

        private string _matrixType;
        private string _emailAddress;


        /// <summary>
        /// Public field despite its underscore name, so other code sets the print option directly
        /// and no change notification follows.
        /// </summary>
        public PrintOption _printOptionType;

        /// <summary>
        /// These int fields start at zero, so until something assigns them a zero can mean either
        /// none or not yet set.
        /// </summary>
        private int _offlinePeriodHours;
        private int _decPlaces;
        private int _buyoutItemsSelected;
        private int _period;
        private int _fileCount;
        #region 26.13.2 - Embedded Barcode  changes - START
        private int embeddedQtyDec;//get it from embededbarcode setting
        /// <summary>
        /// Each embedded start and end pair is stored as two independent ints that both start at
        /// zero; nothing here keeps a start below its end.
        /// </summary>
        private int _embeddedQtyStart;
        private int _embeddedQtyEnd;
        private int _embeddedPriceStart;
        private int _embeddedPriceEnd;
        private int _embeddedPriceDec;
        private int _embeddedBarStart;
        private int _embeddedBarEnd;
        #endregion


        private int _salesPersonSelectedIndex;
        private int _revisionNumber;
        #region 18.10.2015 - Card Terminals on Visi Card Transactions changes
        /// <summary>
        /// Status is a private int with no property, so it starts at zero and its changes never
        /// reach the view.
        /// </summary>
        private int Status;
        #endregion

        private string _cNReason;
        private int PL_POSProcMode;
        private int PL_POSClearAcctDepartment;

        /// <summary>
        /// Font sizes and panel dimensions start at 0.0 until assigned; their properties further
        /// down pass them to the view unchanged.
        /// </summary>
        private double _posKeyPadFontSize;
        private double _posToolBoxFontSize;

        private string _posScreenItemGridFontFamily;
        private string _posScreenItemGridFontColor;
        private double _TopMenuTextboxWidth;
        private double _POSMenuImageHeight;
        private double _POSMenuImageWidth;
        private double _POSMenuTitleWidth;
        private double _posTotalItemsFontSize;
        private double _posTotalLabelFontSize;
        private double _posTotalTextFontSize;
        private double _posGridHeaderFontSize;
        private double _posGridCellFontSize;
        private double _keyboardHeight;
        private double _keyboardWidth;
        private double _posCashOrAccountHeight;
        private double _posCashOrAccountWidth;
        private double _posTransactionModeHeight;
        private double _posTransactionModeWidth;

        private decimal _editQty;
        private decimal _editPrice;
        private decimal _editDiscount;
        private decimal _drawerOpen;
        private decimal _defDep;
        private decimal _defIns;
        private decimal _defFinCharge;
        /// <summary>
        /// Nullable, unlike the other charges: null means no value has been set, which is distinct
        /// from a charge of zero.
        /// </summary>
        private decimal? _arrPenCharge;
        private decimal _discountPerc;
        private decimal _discount;
        private decimal _discountVAT;
        private decimal _weightCL;
        private decimal _volumetricCL;
        private decimal _deliveryCost;
        private decimal _vAT;
        private decimal _defaultDiscount;
        private decimal _totalTendered;
        /// <summary>
        /// Open is a plain decimal field separate from _drawerOpen above; the two hold their own
        /// values and nothing here keeps them equal.
        /// </summary>
        private decimal Open;
        private decimal PL_DiscontinuedCoinsRoundingAmt;
        private decimal _grandTotal;
        private decimal _subTotal;
        #region 27.06.2016 - Discount on Cash on Tender changes
        /// <summary>
        /// Cash-on-tender figures are held apart from _subTotal and _grandTotal, so the normal
        /// totals and the cash-on-tender totals can differ without either overwriting the other.
        /// </summary>
        private decimal _subTotalForCashOnTender ;
        #endregion
        #region 16.07.2016 - Begin - Discount on Cash on Tender
        private decimal _grandTotalForCashOnTender;
        private decimal _grandTotalDCForCashOnTender;
        private decimal _savingOnCashOnTender;
        private decimal _payableForCashOnTender;
        #endregion
        #region 08.08.2016 - Show warning msg if cash on tender line discount > saving on cash on tender
        /// <summary>
        /// Public field despite its underscore name, so other code may set it directly and no
        /// change notification follows.
        /// </summary>
        public bool _isCashOnTender;
        #endregion
        private decimal _vatTotal;
        private decimal _grandTotalDC;
        private decimal _minValueForVAT;
        private decimal _paymentCHANGE;
        private decimal _creditLimitAmount;
        private decimal PL_POSDropReqValue;
        private decimal PL_POSDropWarnValue;
        private decimal _overDueAmount;
        private decimal _tradeDiscPerc;

        /// <summary>
        /// Next document numbers are long, so counters beyond int's limit of 2,147,483,647 still
        /// fit; each starts at zero until assigned.
        /// </summary>
        private long _nextInvoiceNumber;
        private long _nextOrderNumber;
        private long _nextQuoteNumber;
        private long _nextCNNumber;
        private long _nextLBNumber;
        private long _nextRCNumber;

        /// <summary>
        /// DateTime fields default to DateTime.MinValue, year 1, until assigned, so a comparison
        /// made before loading treats every real date as later than these.
        /// </summary>
        private DateTime _requiredDatePicker;
        private DateTime _minDocDate;
        private DateTime _maxDocDate;
        private DateTime _docDate;
        private DateTime DrawerSessionDate;
        private DateTime _optionalField12;
        private DateTime _optionalField13;
        private DateTime _requestedDate;

        private PL_POSPriceOpts PL_POSPriceOptions;
        private PL_CreditNoteReasonReq _referenceCNReasonRequired;

        private PL_POSReferenceReq PL_POSRefNumRequired;

        private ARSalesType _transactionType;

        private TermEntity _termSingleEntity;
        private Guid CenterID;
        private SalesEntity _selectedSalesItem;

        /// <summary>
        /// SerialPort from System.IO.Ports; the field is null until assigned, and the port must be
        /// created and opened before anything is written through it.
        /// </summary>
        private SerialPort SerialPort1;

        private POSDashboardDB _posDashboardDB;
        private clTaxCodes oTaxCodes;
        private DiscountEntity _posSalesDiscountEntity;
        /// <summary>
        /// Child view models for split payments and authorisation are held in fields, like the
        /// discount and serial picker view models, and stay null until created.
        /// </summary>
        private SplitPaymentsViewModel _splitPaymentsViewModel;
        private AuthorizationViewModel _authorizationViewModel;
        private InvEntity _invList;
        private ProfileEntity _profileEntity;
        private ProfileEntity _shortcutMenuEntity;
        private SalesRetrieveCatSettingsEntity _retrieveCategorySettings;
        private CoOptEntity _defaultOptions;
        private HelperClasses.TradeDiscounts _tradeDiscounts;

        /// <summary>
        /// BuyoutCostList is a public List, so adding to it raises no collection notification; only
        /// code that reads it afterwards sees the change.
        /// </summary>
        public List<BuyoutCostEntity> BuyoutCostList;

        private List<string> _itemCodeList;
        private List<string> _allItemCodeList; //24.01.2017 - Allow Buyin Items in POS
        private List<ProfileItemEntity> _profileItemEntities;
        private List<ProfileItemEntity> _shortcutMenuItemEntities;

        private List<string> _taxNamesList;

        private POSBOMDB _pOSBOMDB;

        /// <summary>
        /// These ObservableCollection fields raise collection-changed events when items are added
        /// or removed, unlike List fields, whose content changes reach no binding.
        /// </summary>
        private ObservableCollection<TenderTypesEntity> _paymentList;
        private ObservableCollection<OrderDocDADTEntity> _orderDocDADTData;
        private ObservableCollection<string> _deliveryMethodList;
        private ObservableCollection<string> _termsList;

        #region For Indicator

        /// <summary>
        /// System.Threading.Timer runs its callback on a thread-pool thread, not the WPF dispatcher
        /// thread, so work it triggers on bound state runs off the UI thread; holding it in a field
        /// keeps the timer referenced so it is not collected.
        /// </summary>
        private System.Threading.Timer objIndicatorTimer;
        #endregion

        #region 20.02.2017 - Discount restriction in CA Advance Settings

        /// <summary>
        /// DontCalcTotals and Posted are public fields, read and set directly by other code with no
        /// change notification.
        /// </summary>
        public bool DontCalcTotals;
        public bool Posted;

        #endregion
        #region 29.03.2017 - Restrict to process PO in multi user mode

        /// <summary>
        /// RecordInProgress and IsISTerm are public fields; IsISTerm is separate storage from the
        /// private _isISTerm declared earlier, so setting one leaves the other unchanged.
        /// </summary>
        public bool RecordInProgress;
        public bool IsISTerm;

        #endregion
        #region 07.07.2017 - Cancel SO/BO changes
        /// <summary>
        /// Adjusting is likewise separate from the private _isAdjusting above; the two can disagree
        /// unless code sets both.
        /// </summary>
        public bool Adjusting;
        public bool CancellBackOrder;
        #endregion
        public bool OpenDA;
        public bool IsLoadingOrConverting;
        public bool IsLoadingInv;
        public int DocumentDepartment;
        public long NextDANumber;
        public DirectoryItemEntity MandatoryFields;
        public CustomerEntity RetrieveCustomerSetting;
        public PL_DelMethod DeliveryMethod;
        public PL_ARPartialBackorders PartialBackorders;
        public clTaxExemptions CustomerExemptions;

        #region 26.13.2 - Report Viewer changes
        /// <summary>
        /// report holds an ActiveReports page document and _timer a second System.Threading.Timer,
        /// separate from objIndicatorTimer; both are public and null until assigned.
        /// </summary>
        public GrapeCity.ActiveReports.Document.PageDocument report;
        public System.Threading.Timer _timer;
        #endregion

        #region Sync async Task part ResetEvent 10-04-2018
        /// <summary>
        /// IsSyncInProgress is a separate field from syncTask, so it reflects the task's state only
        /// when code sets it alongside; strLogPath is null until assigned.
        /// </summary>
        public Task syncTask;
        public bool IsSyncInProgress;
        public string strLogPath;
        #endregion

        /// <summary>
        /// Holds the mask already prefixed by the QtyMask setter, for example "n2", not the bare
        /// count.
        /// </summary>
        private string _qtyMask;

        public bool IsOrderNumberRequired; //CR-16006 - Mandatory validation on Customer Order Number
        /// <summary>
        /// The raw image bytes and the BitmapImage used for binding are kept apart, so changing the
        /// bytes does not update the bitmap by itself.
        /// </summary>
        private byte[] _customerImg;
        private BitmapImage _customerImgTobind;
        private bool _isCashGuardIntegration;
        #region 21.09.2018 - Credit Note from Invoice POS Screen - Start
        private bool _isCreditNoteFromInvoice;
        #endregion
        private decimal _editDiscountAmount;

        /// <summary>
        /// The setter raises notification on every assignment, even when the amount is unchanged,
        /// so each SetDiscountValues call refreshes the bound amount.
        /// </summary>
        public decimal EditDiscountAmount
        {
            get { return _editDiscountAmount; }
            set
            {
                _editDiscountAmount = value;
                RaisePropertyChanged(() => EditDiscountAmount);
            }
        }
        /// <summary>
        /// Keeps the line discount percentage and amount consistent, with EditPrice as the base.
        /// With changeFromPercentage true, EditPrice 200 and EditDiscount 15 give
        /// EditDiscountAmount (200 * 15) / 100 = 30. With it false, an amount of 30 on the same
        /// price gives (30 / 200) * 100 = 15 percent. The false branch divides by EditPrice, so
        /// EditPrice must be non-zero there, since decimal division by zero throws
        /// DivideByZeroException.
        /// </summary>
        public void SetDiscountValues(bool changeFromPercentage)
        {
            if (changeFromPercentage)
            {
                EditDiscountAmount = (EditPrice * EditDiscount) / 100;
            }
            else
            {
                // No cap is applied: an amount of 300 on a price of 200 gives (300 / 200) * 100 =
                // 150 percent, and an amount of 10 on a price of 3 gives 333.33... percent.
                EditDiscount = (EditDiscountAmount / EditPrice) * 100;
            }
        }
        /// <summary>
        /// Stores "n" followed by the assigned text, so assigning "2" yields the .NET standard
        /// numeric format "n2", which shows group separators and two decimals. Assign only the bare
        /// count: writing back the value read from the getter would store "nn2". A null assignment
        /// stores just "n".
        /// </summary>
        public string QtyMask
        {
            get { return _qtyMask; }
            set
            {
                _qtyMask = "n" + value;
                RaisePropertyChanged(() => QtyMask);
            }
        }

        /// <summary>
        /// The delivery location list, the chosen entry and the customer's own delivery location
        /// are separate fields, so selecting a location does not change _customerDeliveryLocation
        /// unless code copies it.
        /// </summary>
        private ObservableCollection<CustomerLocEntity> _deliveryLocationList;
        private CustomerLocEntity _deliveryLocationSelected;
        private CustomerEntity _customerAccountInfo;
        private CustomerLocEntity _customerDeliveryLocation;

        #region 26.13.2 - Embedded Barcode  changes - START
        private int _rowId;

        /// <summary>
        /// The contract prices are held as a list field and also as a single ContractPricing field
        /// below; both start null.
        /// </summary>
        private List<ContractPriceEntity> _contractPriceList;
        #endregion

        private string _contractPricing;

        private ContractPricing _contractPrice;

        #region 26.13.2 - Discount Window - Visi - START
        private DiscountViewModel _discountViewModel;
        #endregion

        #region 28.13.2 - Cash Guard Integration - Start
        /// <summary>
        /// Both are public fields; the inserted amount starts at zero and changes to it raise no
        /// notification.
        /// </summary>
        public CashGuardHelper cashGuardHelper;
        public decimal CashGuardInsertedAmount;
        #endregion
        private string _optionalField0Text;
        private bool _isExchangeVisible;
        #region 08.11.2018 - Custmer image on dashboard for POS - Start
        private bool _isVisiblePOSDefaultCustomerImg;
        private bool _isVisiblePOSCustomCustomerImg;
        #endregion

        private string _cgMode;

        #endregion

        #region public properties

        /// <summary>
        /// Like most properties here, this setter assigns and raises PropertyChanged on every write
        /// with no equality check, so bindings refresh even when the value is unchanged.
        /// </summary>
        public string OnlineIndicator
        {
            get { return _onlineIndicator; }
            set
            {
                _onlineIndicator = value;
                RaisePropertyChanged(() => OnlineIndicator);
            }
        }

        public string IndicatorType
        {
            get { return _indicatorType; }
            set
            {
                _indicatorType = value;
                RaisePropertyChanged(() => IndicatorType);
            }
        }

        public string TransactionName
        {
            get { return _transactionName; }
            set
            {
                _transactionName = value;
                RaisePropertyChanged(() => TransactionName);
            }
        }

        /// <summary>
        /// The layout setters in this group accept any double; zero, negative or NaN values pass
        /// straight to bound controls with no range check.
        /// </summary>
        public double PosGridHeaderFontSize
        {
            get { return _posGridHeaderFontSize; }
            set
            {
                _posGridHeaderFontSize = value;
                RaisePropertyChanged(() => PosGridHeaderFontSize);
            }
        }

        public double POSGridCellFontSize
        {
            get { return _posGridCellFontSize; }
            set
            {
                _posGridCellFontSize = value;
                RaisePropertyChanged(() => POSGridCellFontSize);
            }
        }

        public double KeyboardHeight
        {
            get { return _keyboardHeight; }
            set
            {
                _keyboardHeight = value;
                RaisePropertyChanged(() => KeyboardHeight);
            }
        }
        public double KeyboardWidth
        {
            get { return _keyboardWidth; }
            set
            {
                _keyboardWidth = value;
                RaisePropertyChanged(() => KeyboardWidth);
            }
        }
        public double PosTotalTextFontSize
        {
            get { return _posTotalTextFontSize; }
            set { _posTotalTextFontSize = value; RaisePropertyChanged(() => PosTotalTextFontSize); }
        }
        public double PosTotalLabelFontSize
        {
            get { return _posTotalLabelFontSize; }
            set { _posTotalLabelFontSize = value; RaisePropertyChanged(() => PosTotalLabelFontSize); }
        }
        public double PosTotalItemsFontSize
        {
            get { return _posTotalItemsFontSize; }
            set { _posTotalItemsFontSize = value; RaisePropertyChanged(() => PosTotalItemsFontSize); }
        }

        /// <summary>
        /// Auto-property with no change notification, so a bound view shows a new value only when
        /// it reads the property again; TotalItemsText and TotalItemsVisible below do notify.
        /// </summary>
        public decimal TotalItems { get; set; }

        public string TotalItemsText
        {
            get { return _totalItemsText; }
            set
            {
                _totalItemsText = value;
                RaisePropertyChanged(() => TotalItemsText);
            }
        }

        public bool TotalItemsVisible
        {
            get { return _totalItemsVisible; }
            set
            {
                _totalItemsVisible = value;
                RaisePropertyChanged(() => TotalItemsVisible);
            }
        }

        /// <summary>
        /// Auto-properties without notification; both default to DateTime.MinValue, and nothing
        /// here keeps the start before the end.
        /// </summary>
        public DateTime PickerStartDate { get; set; }
        public DateTime PickerEndDate { get; set; }

        #region Zambia country transaction helper
        /// <summary>
        /// The type is qualified through Entities.CommonEntity, while the Kenya property below
        /// names Entities directly, so the two helper types sit in different namespaces.
        /// </summary>
        public Entities.CommonEntity.ZambiaCountryTransactionHelperEntity ZambiaCountryTransactionHelperEntity
        {
            get
            {
                return _zambiaCountryTransactionHelperEntity;
            }
            set
            {
                _zambiaCountryTransactionHelperEntity = value;
                RaisePropertyChanged(() => ZambiaCountryTransactionHelperEntity);
            }
        }
        #endregion

        #region Kenya eTIMs Call - 11.03.2022
        public Entities.KenyaCountryTransactionHelperEntity KenyaCountryTransactionHelperEntity
        {
            get
            {
                return _kenyaCountryTransactionHelperEntity;
            }
            set
            {
                _kenyaCountryTransactionHelperEntity = value;
                RaisePropertyChanged(() => KenyaCountryTransactionHelperEntity);
            }
        }
        #endregion
        /// <summary>
        /// Unlike most setters here, this one returns early on an equal value, so assigning 1.5
        /// twice raises one notification. Decimal equality ignores trailing zeros, so assigning
        /// 1.50 after 1.5 raises none and keeps the stored 1.5.
        /// </summary>
        public decimal ExchangeValue
        {
            get
            {
                return _exchangeValue;
            }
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
        public double POSToolBoxFontSize
        {
            get { return _posToolBoxFontSize; }
            set
            {
                _posToolBoxFontSize = value;
                RaisePropertyChanged(() => POSToolBoxFontSize);
            }
        }

        public double POSScreenItemGridFontSize
        {
            get { return _posScreenItemGridFontSize; }
            set
            {
                _posScreenItemGridFontSize = value;
                RaisePropertyChanged(() => POSScreenItemGridFontSize);
            }
        }

        public string POSScreenItemGridFontFamily
        {
            get { return _posScreenItemGridFontFamily; }
            set
            {
                _posScreenItemGridFontFamily = value;
                RaisePropertyChanged(() => POSScreenItemGridFontFamily);
            }
        }

        public string POSScreenItemGridFontColor
        {
            get { return _posScreenItemGridFontColor; }
            set
            {
                _posScreenItemGridFontColor = value;
                RaisePropertyChanged(() => POSScreenItemGridFontColor);
            }
        }
        public double POSMenuImageHeight
        {
            get { return _POSMenuImageHeight; }
            set { _POSMenuImageHeight = value; RaisePropertyChanged(() => POSMenuImageHeight); }
        }
        public double POSMenuImageWidth
        {
            get { return _POSMenuImageWidth; }
            set { _POSMenuImageWidth = value; RaisePropertyChanged(() => POSMenuImageWidth); }
        }
        public double POSMenuTitleWidth
        {
            get { return _POSMenuTitleWidth; }
            set { _POSMenuTitleWidth = value; RaisePropertyChanged(() => POSMenuTitleWidth); }
        }
        public double TopMenuTextboxWidth
        {
            get { return _TopMenuTextboxWidth; }
            set { _TopMenuTextboxWidth = value; RaisePropertyChanged(() => TopMenuTextboxWidth); }
        }

        public string ScreenName
        {
            get { return _screenName; }
            set { _screenName = value; RaisePropertyChanged(() => ScreenName); }
        }

        public double POSCashOrAccountHeight
        {
            get { return _posCashOrAccountHeight; }
            set
            {
                _posCashOrAccountHeight = value;
                RaisePropertyChanged(() => POSCashOrAccountHeight);
            }
        }
        public double POSCashOrAccountWidth
        {
            get { return _posCashOrAccountWidth; }
            set
            {
                _posCashOrAccountWidth = value;
                RaisePropertyChanged(() => POSCashOrAccountWidth);
            }
        }
        public double POSTransactionModeHeight
        {
            get { return _posTransactionModeHeight; }
            set
            {
                _posTransactionModeHeight = value;
                RaisePropertyChanged(() => POSTransactionModeHeight);
            }
        }
        public double POSTransactionModeWidth
        {
            get { return _posTransactionModeWidth; }
            set
            {
                _posTransactionModeWidth = value;
                RaisePropertyChanged(() => POSTransactionModeWidth);
            }
        }
        /// <summary>
        /// SaleQty notifies on each write without any check, so zero or negative quantities are
        /// stored as given.
        /// </summary>
        public decimal SaleQty
        {
            get { return _saleQty; }
            set { _saleQty = value; RaisePropertyChanged(() => SaleQty); }
        }

        /// <summary>
        /// The field is set and the change raised before RowColChange runs, so RowColChange and any
        /// handler see the new item. Assigning null, or the same item again, still calls
        /// RowColChange.
        /// </summary>
        public SalesEntity SelectedSalesItem
        {
            get { return _selectedSalesItem; }
            set
            {
                _selectedSalesItem = value;
                RaisePropertyChanged(() => SelectedSalesItem);
                RowColChange();
            }
        }

        public ProfileEntity ProfileEntity
        {
            get { return _profileEntity; }
            set
            {
                _profileEntity = value;
                RaisePropertyChanged(() => ProfileEntity);
            }
        }

        /// <summary>
        /// Replacing the list raises a notification, but adding to or removing from the current
        /// List does not, because List raises no collection events.
        /// </summary>
        public List<ProfileItemEntity> ProfileItemEntities
        {
            get { return _profileItemEntities; }
            set
            {
                _profileItemEntities = value;
                RaisePropertyChanged(() => ProfileItemEntities);
            }
        }

        public ProfileEntity ShortcutMenuEntity
        {
            get { return _shortcutMenuEntity; }
            set
            {
                _shortcutMenuEntity = value;
                RaisePropertyChanged(() => ShortcutMenuEntity);
            }
        }

        public List<ProfileItemEntity> ShortcutMenuItemEntities
        {
            get { return _shortcutMenuItemEntities; }
            set
            {
                _shortcutMenuItemEntities = value;
                RaisePropertyChanged(() => ShortcutMenuItemEntities);
            }
        }
        public bool IsEditBuyoutCostEnabled
        {
            get { return _isEditBuyoutCostEnabled; }
            set
            {
                _isEditBuyoutCostEnabled = value;
                RaisePropertyChanged(() => IsEditBuyoutCostEnabled);
            }
        }

        #region 28.13.2 - Cash Guard Integration - Start
        /// <summary>
        /// Replacing the collection raises PropertyChanged for SalesEntities, while adding or
        /// removing lines in the current ObservableCollection raises that collection's own events
        /// instead. Handlers attached to an old collection stay on it after a replacement.
        /// </summary>
        public ObservableCollection<SalesEntity> SalesEntities
        {
            get { return _SalesEntities; }
            set
            {
                _SalesEntities = value;
                RaisePropertyChanged(() => SalesEntities);
            }
        }

        #region 16.07.2016 - Begin - Discount on Cash on Tender
        /// <summary>
        /// A List rather than an ObservableCollection, so only assigning a new list tells the view;
        /// edits to the current list are silent.
        /// </summary>
        public List<SalesEntity> CashOnTenderEntitis
        {
            get { return _cashOnTenderEntitis; }
            set
            {
                _cashOnTenderEntitis = value;
                RaisePropertyChanged(() => CashOnTenderEntitis);
            }
        }
        #endregion
        #endregion

        #endregion
    }
}
