/*
 * Holds the bindable state of a point-of-sale receipt screen: the customer, tender type, amounts,
 * withholding tax, deposit, exchange values, document dates, attachments and the flags that enable
 * or show parts of the view. Most properties store a backing field and then raise change
 * notification through RaisePropertyChanged, so bound controls refresh. Several setters also call
 * follow-up handlers: CustReceiptAmt, WithholdTax, WithholdTaxAmt, BankAmount, DepositValue,
 * CustExchange, CustNumber, SelectedTaxCode, DocumentSearch and DocumentDate. Assigning one of
 * these can therefore trigger further recalculation. Some of these setters run their handler only
 * when the value really changes, while others run it on every assignment. The remaining fields
 * hold database objects, tax helpers, child view models and flags that other parts of this partial
 * class share.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Diagnostics;
using System.Threading.Tasks;
using System.Transactions;
using System.Web.Script.Serialization;
using System.Windows.Forms;
using System.Windows.Ink;
using System.Windows.Media;
using DevExpress.Mvvm;
using Palladium.ViewModels.HelperClasses.CashGuardIntegration;
using DevExpress.Xpf.Core;
using Newtonsoft.Json;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Reports;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.ControlPanel;
using Palladium.Common;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Tax;
using SystemFonts = System.Drawing.SystemFonts;
using DevExpress.Xpf.Core.DataSources;
using DevExpress.Xpf.Editors;
using OpenPop.Pop3;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ReportViewer;

namespace Palladium.ViewModels.PointOfSale
{
    /// <summary>
    /// this the view model where the implementaion and the change of data occurs
    /// </summary>
    public partial class POSReceiptsViewModel : BaseViewModel
    {
        private bool _isCallFromWorkshop;
        /// <summary>
        /// The three tax helpers start as null. Code that reads them has to handle null until they
        /// are assigned.
        /// </summary>
        private clTaxCodes _taxCodes = null;
        private clTaxLine _clTaxLine = null;
        private clTaxExemptions _oCustomerExemptions = null;
        /// <summary>
        /// These option, helper and entity references have no initialiser here. Each one stays at
        /// its default until other code in the class assigns it.
        /// </summary>
        private CoOptEntity coOptEntity;
        private ReceiptsHelper receiptsHelper;
        private AccountSecurity accountSecurity;
        private LinkedAccount linkedAccount;
        private TenderTypesEntity tenderTypesEntity;
        private PaymentPlanEntity paymentPlanEntity;

        /// <summary>
        /// Holds receipt detail data for the current receipt. It is separate from the picker and
        /// customer entities declared around it.
        /// </summary>
        private ReceiptsDetailsEntity _receiptsDetailsEntity;

        /// <summary>
        /// The database access objects are declared but not created here. Each must be assigned
        /// before any receipt lookup or save can use it.
        /// </summary>
        private CommonAccessDB _commonAccessDB;
        private ContractBillingDB _contractBillingDB;
        private ReceiptsDB _receiptsDB;
        private SalesDB _salesDB;
        private CustomerDB _customerDB;
        private BrowserARDB _browserARDB;
        private POSDashboardDB _posDashboardDB;
        private CustomerPayEntity customerPayEntity;
        private CustomerEntity customerEntity;
        private ReceiptsCustomerEntity receiptsCustomerEntity;
        /// <summary>
        /// Backs SelectedCustomer. It is a separate field from receiptsCustomerEntity above, so
        /// assigning one does not change the other.
        /// </summary>
        private ReceiptsCustomerEntity _selectedCustomer;

        private ObservableCollection<string> _tenderTypesList;

        private ObservableCollection<ReceiptsCustomerEntity> _customersListBinding;
        /// <summary>
        /// Wraps _nextPOSRCNumber without raising change notification. A control bound to it will
        /// not refresh when the number changes. It is also independent of the public NextRCNumber
        /// field.
        /// </summary>
        public long NextPOSRCNumber
        {
            get
            {
                return _nextPOSRCNumber;
            }

            set
            {
                _nextPOSRCNumber = value;
            }
        }

        /// <summary>
        /// Auto-properties without notification. Their values are read and written by code, not
        /// tracked by bindings.
        /// </summary>
        public string POSDrawerName { get; set; }
        public bool IsPOSTransactionSuccessed { get; set; }

        /// <summary>
        /// Replacing the whole list raises TenderTypesList. Adding or removing items in the
        /// existing collection is reported through the collection's own change events instead.
        /// </summary>
        public ObservableCollection<string> TenderTypesList
        {
            get { return _tenderTypesList; }
            set
            {
                _tenderTypesList = value;
                RaisePropertyChanged(() => TenderTypesList);
            }
        }

        public string SelectedTenderType
        {
            get { return _selectedTenderType; }
            set
            {
                _selectedTenderType = value;
                RaisePropertyChanged(() => SelectedTenderType);
            }
        }

        /// <summary>
        /// Unlike SelectedTaxCode, this setter only notifies. It does not call
        /// SelectedTaxCodeValueChanged, so setting the hidden code starts no tax recalculation.
        /// </summary>
        public string SelectedTaxCodeHidden
        {
            get { return _selectedTaxCodeHidden; }
            set
            {
                _selectedTaxCodeHidden = value;
                RaisePropertyChanged(() => SelectedTaxCodeHidden);
            }
        }

        private ObservableCollection<string> _wTTaxCodeHiddenItems;


        /// <summary>
        /// Hidden tax code items, kept apart from WTTaxCodeItems. Replacing one list leaves the
        /// other unchanged.
        /// </summary>
        public ObservableCollection<string> WTTaxCodeHiddenItems
        {
            get
            {
                return _wTTaxCodeHiddenItems;
            }
            set
            {
                _wTTaxCodeHiddenItems = value;
                RaisePropertyChanged(() => WTTaxCodeHiddenItems);
            }
        }

        private ObservableCollection<string> _wTTaxCodeItems;

        public ObservableCollection<string> WTTaxCodeItems
        {
            get
            {
                return _wTTaxCodeItems;
            }
            set
            {
                _wTTaxCodeItems = value;
                RaisePropertyChanged(() => WTTaxCodeItems);
            }
        }

        /// <summary>
        /// CustomersListBinding and CustomersList are separate collections with separate
        /// notifications. Assigning one does not refresh views bound to the other.
        /// </summary>
        public ObservableCollection<ReceiptsCustomerEntity> CustomersListBinding
        {
            get { return _customersListBinding; }
            set
            {
                _customersListBinding = value;
                RaisePropertyChanged(() => CustomersListBinding);
            }
        }

        public ReceiptsCustomerEntity SelectedCustomer
        {
            get { return _selectedCustomer; }
            set
            {
                _selectedCustomer = value;
                RaisePropertyChanged(() => SelectedCustomer);
            }
        }

        private ObservableCollection<ReceiptsCustomerEntity> _customersList;

        public ObservableCollection<ReceiptsCustomerEntity> CustomersList
        {
            get { return _customersList; }
            set
            {
                _customersList = value;
                RaisePropertyChanged(() => CustomersList);
            }
        }

        /// <summary>
        /// Private copies of the receipt picker and customer binding data. They raise no
        /// notification, so the view never observes them directly.
        /// </summary>
        private ObservableCollection<ReceiptsPickerEntity> ReceiptDataCopy;

        private ObservableCollection<ReceiptsCustomerEntity> CustomersListBindingCopy;

        private string _attachFileLabel;
        private string _attachFileGlyph;
        private int _fileCount;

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
        /// Besides its own notification, FileCount drives the attachment label and glyph. Setting
        /// it is the only place in this code where those two properties are derived.
        /// </summary>
        public int FileCount
        {
            get { return _fileCount; }
            set
            {
                _fileCount = value;
                RaisePropertyChanged(() => FileCount);

                // Example: FileCount = 3 sets the label to
                // string.Format(SystemVariables.AttachFilesHot, 3) and the glyph to
                // GlyphPaperclipHot. FileCount = 0, or any negative count, falls back to
                // AttachFiles and GlyphPaperclip.
                AttachFileLabel = value > 0 ?
                    string.Format(SystemVariables.AttachFilesHot, value) : SystemVariables.AttachFiles;

                AttachFileGlyph = value > 0 ?
                    SystemVariables.GlyphPaperclipHot : SystemVariables.GlyphPaperclip;
            }
        }

        private int _receiptAmtIncreBy;
        private int _depositIncreBy;

        private decimal _custReceiptAmt;
        /// <summary>
        /// Amount received from the customer. Changing it can update other amounts through
        /// CustReceiptAmtValueChanged.
        /// </summary>
        public decimal CustReceiptAmt
        {
            get { return _custReceiptAmt; }
            set
            {
                // The handler runs only on a real change. Assigning 100 when the amount is already
                // 100 skips CustReceiptAmtValueChanged but still raises the notification below.
                // When the amount does change, the handler runs before the notification.
                if (_custReceiptAmt != value)
                {
                    _custReceiptAmt = value;
                    CustReceiptAmtValueChanged();
                }
                RaisePropertyChanged(() => CustReceiptAmt);
            }
        }

        private decimal _withholdTax;
        /// <summary>
        /// There is no equality check here. Every assignment, including the same value, notifies
        /// first and then runs WithholdTaxValueChanged. This is the reverse order of
        /// CustReceiptAmt.
        /// </summary>
        public decimal WithholdTax
        {
            get { return _withholdTax; }
            set
            {
                _withholdTax = value;

                RaisePropertyChanged(() => WithholdTax);

                WithholdTaxValueChanged();
            }
        }

        private decimal _bankAmount;
        /// <summary>
        /// Bank-side amount. A change recalculates the customer exchange value through
        /// CalcCustExchange.
        /// </summary>
        public decimal BankAmount
        {
            get { return _bankAmount; }
            set
            {
                if (_bankAmount != value)
                {
                    _bankAmount = value;
                    // _isCalcCustExchange is set to true before CalcCustExchange runs. This setter
                    // never resets it, so it stays true until other code clears it.
                    _isCalcCustExchange = true;
                    CalcCustExchange();
                }
                RaisePropertyChanged(() => BankAmount);
            }
        }

        /// <summary>
        /// Plain notifying property. Setting the bank exchange value here calls no recalculation.
        /// </summary>
        public decimal BankExchangeValue
        {
            get { return _bankExchangeValue; }
            set
            {
                _bankExchangeValue = value;
                RaisePropertyChanged(() => BankExchangeValue);
            }
        }

        private decimal _total;
        private string _documentNumber;
        private string _currencyCode;
        private string _selectedTerms;
        /// <summary>
        /// Task that produces the due amount. Bindings receive the task itself.
        /// </summary>
        private Task<decimal> _dueValue;
        /// <summary>
        /// the amt value of the due value
        /// </summary>
        public Task<decimal> DueValue
        {
            get { return _dueValue; }
            set
            {
                _dueValue = value;
                // Notification is raised only when a new task is assigned, not when an existing
                // task finishes. The completed value surfaces through the task object.
                RaisePropertyChanged(() => DueValue); 
            }
        }

        private decimal _discMatched;
        /// <summary>
        /// DiscMatched and AllocatedReceipt only store and notify. Nothing in these setters keeps
        /// them consistent with the receipt amount.
        /// </summary>
        public decimal DiscMatched
        {
            get { return _discMatched; }
            set
            {
                _discMatched = value;
                RaisePropertyChanged(() => DiscMatched);
            }
        }

        private decimal _allocatedReceipt;
        public decimal AllocatedReceipt
        {
            get { return _allocatedReceipt; }
            set
            {
                _allocatedReceipt = value;
                RaisePropertyChanged(() => AllocatedReceipt);
            }
        }

        private decimal _withholdTaxAmt;
        /// <summary>
        /// Like WithholdTax, it has no equality guard. Each assignment notifies and then calls
        /// WithholdTaxAmtValueChanged. Setting it from inside that handler would therefore run the
        /// handler again.
        /// </summary>
        public decimal WithholdTaxAmt
        {
            get { return _withholdTaxAmt; }
            set
            {
                _withholdTaxAmt = value;

                RaisePropertyChanged(() => WithholdTaxAmt);

                WithholdTaxAmtValueChanged();
            }
        }

        private decimal _depositValue;
        /// <summary>
        /// Deposit amount. DepositValueChanged runs only when the new value differs from the stored
        /// one, and the notification is raised in both cases.
        /// </summary>
        public decimal DepositValue
        {
            get { return _depositValue; }
            set
            {
                if (_depositValue != value)
                {
                    _depositValue = value;
                    DepositValueChanged();
                }
                RaisePropertyChanged(() => DepositValue);
            }
        }

        private decimal _totalValue;
        /// <summary>
        /// Total value, stored and notified with no follow-up calculation.
        /// </summary>
        public decimal TotalValue
        {
            get { return _totalValue; }
            set
            {
                _totalValue = value;
                RaisePropertyChanged(() => TotalValue);
            }
        }

        private decimal _custReceiptUnmatched;
        /// <summary>
        /// Unmatched part of the customer receipt. It is stored as given, and this setter does not
        /// check it against the receipt amount.
        /// </summary>
        public decimal CustReceiptUnmatched
        {
            get { return _custReceiptUnmatched; }
            set
            {
                _custReceiptUnmatched = value;
                RaisePropertyChanged(() => CustReceiptUnmatched);
            }
        }

        /// <summary>
        /// _receiptAmtWHT is a private field distinct from the public ReceiptAmtWHT declared
        /// further down. Writes to one are not seen through the other.
        /// </summary>
        private decimal LocalAmount;
        private decimal _receiptAmtWHT;
        private string _exchangeLable;
        private string _bankExchangeLable;


        /// <summary>
        /// Label text for the customer exchange display. It only stores and notifies.
        /// </summary>
        public string ExchangeLable
        {
            get { return _exchangeLable; }
            set
            {
                _exchangeLable = value;
                RaisePropertyChanged(() => ExchangeLable);
            }
        }

        public string BankExchangeLable
        {
            get { return _bankExchangeLable; }
            set
            {
                _bankExchangeLable = value;
                RaisePropertyChanged(() => BankExchangeLable);
            }
        }

        private ObservableCollection<string> _customerList;

        private long _payIDLoaded;
        private string _custNumber;

        /// <summary>
        /// Every assignment, even of the same number, notifies and then calls CustNumberValueChange
        /// followed by GetCustomerCRMdetails with the new number. Reassigning the current customer
        /// number repeats both calls.
        /// </summary>
        public string CustNumber
        {
            get { return _custNumber; }
            set
            {
                _custNumber = value;
                RaisePropertyChanged(() => CustNumber);
                CustNumberValueChange();
                GetCustomerCRMdetails(CustNumber);
            }
        }

        private string _selectedTaxCode;

        /// <summary>
        /// Unlike SelectedTaxCodeHidden, every assignment runs SelectedTaxCodeValueChanged after
        /// the notification, including reassignment of the same code or null.
        /// </summary>
        public string SelectedTaxCode
        {
            get { return _selectedTaxCode; }
            set
            {
                _selectedTaxCode = value;
                RaisePropertyChanged(() => SelectedTaxCode);
                SelectedTaxCodeValueChanged();
            }
        }

        private string _custName;

        /// <summary>
        /// CustName, AccountDesc, SourceDoc and Account only store and notify. Changing them
        /// triggers no lookup.
        /// </summary>
        public string CustName
        {
            get { return _custName; }
            set
            {
                _custName = value;
                RaisePropertyChanged(() => CustName);
            }
        }

        private string _accountDesc;

        public string AccountDesc
        {
            get { return _accountDesc; }
            set
            {
                _accountDesc = value;
                RaisePropertyChanged(() => AccountDesc);
            }
        }

        private string _sourceDoc;

        public string SourceDoc
        {
            get { return _sourceDoc; }
            set
            {
                _sourceDoc = value;
                RaisePropertyChanged(() => SourceDoc);
            }
        }

        private string _account;

        public string Account
        {
            get { return _account; }
            set
            {
                _account = value;
                RaisePropertyChanged(() => Account);
            }
        }

        public string TotalText
        {
            get { return _totalText; }
            set
            {
                _totalText = value;
                RaisePropertyChanged(() => TotalText);
            }
        }

        private ObservableCollection<DocumentEntity> _searchedFiles;

        private string _tempGuid;

        private string _documentSearch;

        /// <summary>
        /// Each assignment, including the same text or null, notifies and then calls
        /// SearchDocument. How often the search runs therefore follows how often the view writes
        /// this property.
        /// </summary>
        public string DocumentSearch
        {
            get { return _documentSearch; }
            set
            {
                _documentSearch = value;
                RaisePropertyChanged(() => DocumentSearch);
                SearchDocument();
            }
        }

        private string _comment;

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
        /// Customer exchange value. CustExchangeValueChanged runs only on an actual change, and the
        /// notification is raised either way.
        /// </summary>
        public decimal CustExchange
        {
            get { return _custExchange; }
            set
            {
                if (_custExchange != value)
                {
                    _custExchange = value;
                    CustExchangeValueChanged();
                }
                RaisePropertyChanged(() => CustExchange);
            }
        }

        /// <summary>
        /// MaxDocumentDate and MinDocumentDate are set independently. Nothing here checks that the
        /// minimum is not later than the maximum.
        /// </summary>
        private DateTime _maxDocumentDate;
        /// <summary>
        /// the maximum date of the receipts date picker
        /// </summary>
        public DateTime MaxDocumentDate
        {
            get { return _maxDocumentDate; }
            set
            {
                _maxDocumentDate = value;
                RaisePropertyChanged(() => MaxDocumentDate);
            }
        }
        private DateTime _minDocumentDate;
        /// <summary>
        /// the minimum date of the receipts date picker
        /// </summary>
        public DateTime MinDocumentDate
        {
            get { return _minDocumentDate; }
            set
            {
                _minDocumentDate = value;
                RaisePropertyChanged(() => MinDocumentDate);
            }
        }

        /// <summary>
        /// the document date of the receipts date picker
        /// </summary>
        public DateTime DocumentDate
        {
            get { return _documentDate; }
            set
            {
                // Assigning the current date returns before both the notification and
                // DocDateChange. For example, setting the same date twice runs DocDateChange once.
                // CustReceiptAmt differs: it still notifies on an equal value.
                if (DocumentDate == value)
                {
                    return;
                }
                _documentDate = value;
                RaisePropertyChanged(() => DocumentDate);
                DocDateChange();
            }
        }

        /// <summary>
        /// Auto-print flag. It starts as false and is not changed anywhere in these members.
        /// </summary>
        private bool PL_POSAutoPrint = false;
        private ObservableCollection<string> _customerDataList;

        private bool _proccessCreditRequestVisible;
        /// <summary>
        /// this is the visibilty of "Process credit request " fetaures
        /// </summary>
        public bool ProccessCreditRequestVisible
        {
            get
            {
                return _proccessCreditRequestVisible;
            }
            set
            {
                _proccessCreditRequestVisible = value;
                RaisePropertyChanged(() => ProccessCreditRequestVisible);
            }
        }

        /// <summary>
        /// Backs IsTaxCodeComboEnabled. It defaults to false, so the combo starts disabled unless
        /// something sets it.
        /// </summary>
        private bool _isTaxCodeComboEnabled;
        /// <summary>
        /// this is the status of the tax combobox control
        /// false : when the control is disabled
        /// true  : when the control is enabled
        /// </summary>
        public bool IsTaxCodeComboEnabled
        {
            get
            {
                return _isTaxCodeComboEnabled;
            }
            set
            {
                _isTaxCodeComboEnabled = value;
                RaisePropertyChanged(() => IsTaxCodeComboEnabled);
            }
        }

        /// <summary>
        /// this is the status of the button "Process credit request " 
        /// false : when the button is disabled
        /// true  : when the button is enabled
        /// </summary>
        public bool IsProccessCreditRequestEnabled
        {
            get
            {
                return _isProccessCreditRequestEnabled;
            }
            set
            {
                _isProccessCreditRequestEnabled = value;
                RaisePropertyChanged(() => IsProccessCreditRequestEnabled);
            }
        }
        /// <summary>
        /// Private flag with no property wrapper. It is read and written only by code in this
        /// class.
        /// </summary>
        private bool _isFromRecord;
        /// <summary>
        /// this is the status of the reverse feature
        /// </summary>
        public bool IsReverseVisible
        {
            get
            {
                return _isReverseVisible;
            }
            set
            {
                _isReverseVisible = value;
                RaisePropertyChanged(() => IsReverseVisible);
            }
        }

        /// <summary>
        /// this is the status of the reverse feature
        /// </summary>
        public bool IsReverseEnabled
        {
            get
            {
                return _isReverseEnabled;
            }
            set
            {
                _isReverseEnabled = value;
                RaisePropertyChanged(() => IsReverseEnabled);
            }
        }

        /// <summary>
        /// this is the status of the reverse feature
        /// </summary>
        public bool IsOpenReverseVisible
        {
            get
            {
                return _isOpenReverseVisible;
            }
            set
            {
                _isOpenReverseVisible = value;
                RaisePropertyChanged(() => IsOpenReverseVisible);
            }
        }


        /// <summary>
        /// Withholding tax state flags with no notifying wrapper here.
        /// </summary>
        private bool _isWithholdTaxEnabled;

        private bool _isWithholdTaxCust;
        /// <summary>
        /// _fromPOS defaults to false. It is a plain field, so changing it does not refresh
        /// bindings.
        /// </summary>
        bool _fromPOS;

        /// <summary>
        /// Enables the record action. It only stores and notifies.
        /// </summary>
        public bool IsRecordEnabled
        {
            get
            {
                return _isRecordEnabled;
            }
            set
            {
                _isRecordEnabled = value;
                RaisePropertyChanged(() => IsRecordEnabled);
            }
        }


        /// <summary>
        /// this is the status of the bank amount field
        /// false : when the field is disabled
        /// true  : when the field is enabled
        /// </summary>
        public bool IsBankAmountEnable
        {
            get
            {
                return _isBankAmountEnable;
            }
            set
            {
                _isBankAmountEnable = value;
                RaisePropertyChanged(() => IsBankAmountEnable);
            }
        }

        /// <summary>
        /// IsDocSearchEnableBtn and IsDocSearchEnable are separate flags. The search button and the
        /// search field can be enabled independently.
        /// </summary>
        public bool IsDocSearchEnableBtn
        {
            get
            {
                return _isDocSearchEnableBtn;
            }
            set
            {
                _isDocSearchEnableBtn = value;
                RaisePropertyChanged(() => IsDocSearchEnableBtn);
            }
        }

        /// <summary>
        /// this is the status of the document search on the receipts view
        /// </summary>
        public bool IsDocSearchEnable
        {
            get
            {
                return _isDocSearchEnable;
            }
            set
            {
                _isDocSearchEnable = value;
                RaisePropertyChanged(() => IsDocSearchEnable);
            }
        }

        /// <summary>
        /// Backing flags for the exchange, menu and withholding tax code properties below. Set them
        /// through the properties, or bound controls will not update.
        /// </summary>
        bool _isCustExchangeVisible;
        bool _isCustExchangeLabelVisible;
        bool _isMenuFileRecordEnabled;
        bool _isWTTaxCodeEnable;
        private bool _isBankExchangeVisible;

        /// <summary>
        /// this is the status of the file forms setup feature
        /// false : when the feature is disabled
        /// true  : when the feature is enabled
        /// </summary>
        public bool IsFileFormsSetupEnabled
        {
            get
            {
                return _isFileFormsSetupEnabled;
            }
            set
            {
                _isFileFormsSetupEnabled = value;
                RaisePropertyChanged(() => IsFileFormsSetupEnabled);
            }
        }

        /// <summary>
        /// this is the status of the enquiries feature
        /// </summary>
        public bool IsEnquiriesEnabled
        {
            get
            {
                return _isEnquiriesEnabled;
            }
            set
            {
                _isEnquiriesEnabled = value;
                RaisePropertyChanged(() => IsEnquiriesEnabled);
            }
        }

        /// <summary>
        /// The public field IsAllowReceiptOnSalesOrder and the private _isAllowReceiptOnSalesOrder
        /// are two separate values. Setting one leaves the other unchanged.
        /// </summary>
        public bool IsAllowReceiptOnSalesOrder;
        bool _isHPCustomer;
        bool _isAllowReceiptOnSalesOrder;
        bool _isLoading;
        /// <summary>
        /// The public fields from here on are not properties, so assigning them raises no change
        /// notification.
        /// </summary>
        public string _pickedCustomer;
        bool _isWTChanged;
        bool _isDepositChanged;
        public bool _isFlexAfterEditInProgres;
        public string CustomerCurrencyCode;
        public string CBAcctDesc;
        public string CBAccount;
        public string FieldName;
        public int NAConsolidated;
        public int SelectedRowIndex;
        public int SelectedColumnIndex;
        /// <summary>
        /// Set to true by the BankAmount setter just before CalcCustExchange is called.
        /// </summary>
        private bool _isCalcCustExchange;
        private bool _isRecordInProgress;
        private bool _isCommentReadOnly;
        public bool _isPosted;
        /// <summary>
        /// NextRCNumber is separate from NextPOSRCNumber and its backing _nextPOSRCNumber. The two
        /// counters do not track each other.
        /// </summary>
        public long NextRCNumber;
        public decimal ReceiptAmtWHT;

        private bool _isBankAmountFocusable;

        /// <summary>
        /// POS sync flag and picker date range. The dates default to DateTime.MinValue until
        /// assigned.
        /// </summary>
        private bool _isPOSSync;
        private long _nextPOSRCNumber;
        private DateTime _pickerStartDate;
        private DateTime _pickerEndDate;

        /// <summary>
        /// this is the status of the exxchange feature
        /// </summary>
        public bool IsCustExchangeVisible
        {
            get
            {
                return _isCustExchangeVisible;
            }
            set
            {
                _isCustExchangeVisible = value;
                RaisePropertyChanged(() => IsCustExchangeVisible);
            }
        }

        /// <summary>
        /// this is the status of the exchange feature
        /// </summary>
        public bool IsCustExchangeLabelVisible
        {
            get
            {
                return _isCustExchangeLabelVisible;
            }
            set
            {
                _isCustExchangeLabelVisible = value;
                RaisePropertyChanged(() => IsCustExchangeLabelVisible);
            }
        }

        /// <summary>
        /// this is the status of the exchange feature
        /// </summary>
        public bool IsCustExchangeEnable
        {
            get
            {
                return _isCustExchangeEnable;
            }
            set
            {
                _isCustExchangeEnable = value;
                RaisePropertyChanged(() => IsCustExchangeEnable);
            }
        }

        public bool IsMenuFileRecordEnabled
        {
            get
            {
                return _isMenuFileRecordEnabled;
            }
            set
            {
                _isMenuFileRecordEnabled = value;
                RaisePropertyChanged(() => IsMenuFileRecordEnabled);
            }
        }

        /// <summary>
        /// Controls whether the deposit field is read-only. It only stores and notifies.
        /// </summary>
        public bool IsDepositReadOnly
        {
            get
            {
                return _isDepositReadOnly;
            }
            set
            {
                _isDepositReadOnly = value;
                RaisePropertyChanged(() => IsDepositReadOnly);
            }
        }

        public bool IsWTTaxCodeEnable
        {
            get
            {
                return _isWTTaxCodeEnable;
            }
            set
            {
                _isWTTaxCodeEnable = value;
                RaisePropertyChanged(() => IsWTTaxCodeEnable);
            }
        }

        /// <summary>
        /// this is the status of the exchange feature
        /// </summary>
        public bool IsBankExchangeVisible
        {
            get
            {
                return _isBankExchangeVisible;
            }
            set
            {
                _isBankExchangeVisible = value;
                RaisePropertyChanged(() => IsBankExchangeVisible);
            }
        }

        /// <summary>
        /// this is the status of the exchange feature
        /// </summary>
        public bool IsBankExchangeEnable
        {
            get
            {
                return _isBankExchangeEnable;
            }
            set
            {
                _isBankExchangeEnable = value;
                RaisePropertyChanged(() => IsBankExchangeEnable);
            }
        }

        /// <summary>
        /// this is the status of the change with tax  feature
        /// </summary>
        public bool IsChangeWTEnable
        {
            get
            {
                return _isChangeWTEnable;
            }
            set
            {
                _isChangeWTEnable = value;
                RaisePropertyChanged(() => IsChangeWTEnable);
            }
        }

        /// <summary>
        /// Visibility of the withholding tax column. It is stored separately from IsWTTaxCodeEnable
        /// and IsChangeWTEnable, so each has to be set on its own.
        /// </summary>
        public bool IsWHTaxColVisible
        {
            get
            {
                return _isWHTaxColVisible;
            }
            set
            {
                _isWHTaxColVisible = value;
                RaisePropertyChanged(() => IsWHTaxColVisible);
            }
        }

        /// <summary>
        /// this is the status of the  visibilty of the top menu
        /// </summary>
        public bool IsMenuStrip1Visible
        {
            get
            {
                return _isMenuStrip1Visible;
            }
            set
            {
                _isMenuStrip1Visible = value;
                RaisePropertyChanged(() => IsMenuStrip1Visible);
            }
        }

        /// <summary>
        /// this is the status of the enable / disabled top menu
        /// </summary>
        public bool IsMenuStrip1Enabled
        {
            get
            {
                return _isMenuStrip1Enabled;
            }
            set
            {
                _isMenuStrip1Enabled = value;
                RaisePropertyChanged(() => IsMenuStrip1Enabled);
            }
        }

        /// <summary>
        /// this is the status of the enable/disabled new feature
        /// </summary>
        public bool IsNewEnabled
        {
            get
            {
                return _isNewEnabled;
            }
            set
            {
                _isNewEnabled = value;
                RaisePropertyChanged(() => IsNewEnabled);
            }
        }

        /// <summary>
        /// this is the status of the enable/disabled open feature
        /// </summary>
        public bool IsOpenEnabled
        {
            get
            {
                return _isOpenEnabled;
            }
            set
            {
                _isOpenEnabled = value;
                RaisePropertyChanged(() => IsOpenEnabled);
            }
        }

        /// <summary>
        /// this is the visibility of the look up feature
        /// when false : the look up feature will be hidden
        /// when true : the look up feature will be shown
        /// </summary>
        public bool CustLookUPVisible
        {
            get
            {
                return _custLookUPVisible;
            }
            set
            {
                _custLookUPVisible = value;
                RaisePropertyChanged(() => CustLookUPVisible);
            }
        }

        /// <summary>
        /// Both load flags start as false. They are plain fields, so load state is not visible to
        /// bindings.
        /// </summary>
        private bool IsFormLoaded;
        private bool IsInitialLoad;

        private ObservableCollection<string> _accountList;

        private string _selectedAccount;

        private string _searchText;

        /// <summary>
        /// Backing fields for account lists, receipt picker data and the selected receipt. They
        /// have no notifying wrappers here.
        /// </summary>
        private ObservableCollection<ReceiptsPickerEntity> _receiptData;

        private ReceiptsPickerEntity _selectedReceiptDoc;

        private ObservableCollection<string> _accountNumberList;

        private string _selectedAccountNumber;

        private bool _isOKBtnEnable;
        public bool IsUsingCashBook;
        bool _showEmptyGridText;
        public Boolean IsOriginalReportPrinted;
        /// <summary>
        /// Picked customer payment id and sort column. They default to 0 until assigned.
        /// </summary>
        long pickedCustPayID;
        int SortCol;

        /// <summary>
        /// Public references to child view models, report and attachment helpers. None is created
        /// here, so each is null until assigned.
        /// </summary>
        public BrowserARViewModel browserARViewModel;
        public ReversalViewModel reversalViewModel;
        public CustomerPickViewModel customerPickViewModel;
        public AccountPickerViewModel accountPickerViewModel;
        public SalesViewModel salesViewModel;
        public TaxLinePickerViewModel taxLinePickerViewModel;
        public ActiveReportViewerViewModel activeReportViewerViewModel;
        public SplitPaymentsViewModel splitPaymentsViewModel;
        /// <summary>
        /// Report page document, held as a public field.
        /// </summary>
        public GrapeCity.ActiveReports.Document.PageDocument report;
        public List<String> Paths;
        public EmailDocumentAttachmentsViewModel emailDocumentAttachmentsViewModel;
        /// <summary>
        /// Quote data access. Like the other database objects, it is not created here.
        /// </summary>
        FreehandQuotesDB _freehandQuotesDB;
        public arJournalEnt _arJEReports;
        /// <summary>
        /// Document type check flags and the convert flag. They are plain fields, so changes raise
        /// no notification.
        /// </summary>
        private bool _isInvoiceChecked;
        private bool _isOrderChecked;
        private bool _isQuoteChecked;
        private bool _isLBChecked;
        private bool _isConvertEnable;
        /// <summary>
        /// Public cash handling helper. It is not created here.
        /// </summary>
        public CashGuardHelper cashGuardHelper;
        /// <summary>
        /// CRM label text and enabled flag. They have no property wrappers in this code.
        /// </summary>
        private string _cRMLabel;
        private bool _isCRMEnabled;

        private bool _isAllowDeposite;

        /// <summary>
        /// A third customer entity field. It is distinct from receiptsCustomerEntity and
        /// _selectedCustomer, so all three can hold different objects.
        /// </summary>
        private ReceiptsCustomerEntity _receiptsCustomerEntity;

        /// <summary>
        /// DefaultOptions and the private coOptEntity field are separate references of the same
        /// type. Updating one does not update the other.
        /// </summary>
        public CoOptEntity DefaultOptions;

        /// <summary>
        /// This private field and the public splitPaymentsViewModel field are independent. Code
        /// must use the same one consistently to reach the same split payments instance.
        /// </summary>
        private SplitPaymentsViewModel _splitPaymentsViewModel;
    }
}
